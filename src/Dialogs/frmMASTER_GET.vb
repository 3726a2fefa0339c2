Imports System.Data.OracleClient

Namespace Global.frmMASTER_GET

    ''' <summary>
    ''' マスタ検索: lists the codes and names of one master (3 店舗, 5 部門, 8 仕入先, 14 担当者,
    ''' 31 事業部) within the given code ranges, narrowed by the typed code or name.
    ''' Enter, double-click or 選択 picks the row (mblnOutFlag, mlngOutCD, mstrOutNM); Esc or close = no pick.
    ''' </summary>
    Public Class mfrmMASTER_GET
        Inherits Form

        ''' <summary>
        ''' fncLoadMaster runs its query on this connection and never opens it, so the caller must
        ''' set it and open it before showing the form.
        ''' </summary>
        Public mcnnMate As OracleConnection
        ''' <summary>
        ''' Used only to log a failed master read.
        ''' </summary>
        Public mobjCmn As clsCommDB.mclsCommDB

        ''' <summary>
        ''' fncTableName maps this number to a table; any other value gives an empty list.
        ''' </summary>
        Public mintInMaster As Integer
        Public mintInKaisya As Integer
        ''' <summary>
        ''' When a flag is False, its range row is hidden and fncInRange lets every code through.
        ''' </summary>
        Public mblnInCond1_Flag As Boolean
        Public mstrInCond1_Name As String = ""
        ''' <summary>
        ''' These values are copied into the range boxes on each showing. After that, the list
        ''' filters on the box text, which the user may edit, not on these fields.
        ''' </summary>
        Public mlngInCond1_From As Long
        Public mlngInCond1_To As Long
        Public mblnInCond2_Flag As Boolean
        Public mstrInCond2_Name As String = ""
        Public mlngInCond2_From As Long
        Public mlngInCond2_To As Long

        ''' <summary>
        ''' The outputs are cleared on each showing and set only by sub選択.
        ''' </summary>
        Public mblnOutFlag As Boolean
        Public mlngOutCD As Long
        Public mstrOutNM As String = ""

        ''' <summary>
        ''' Holds every row of the master for the company, reloaded on each showing. All narrowing
        ''' is then done in memory by subFillList, with no further queries.
        ''' </summary>
        Private mdtbMaster As New DataTable
        Private ReadOnly pnlCond As New Panel
        Private ReadOnly lblCond1 As New Label
        Private ReadOnly txtCond1From As New TextBox
        Private ReadOnly txtCond1To As New TextBox
        Private ReadOnly lblKara1 As New Label
        Private ReadOnly lblCond2 As New Label
        Private ReadOnly txtCond2From As New TextBox
        Private ReadOnly txtCond2To As New TextBox
        Private ReadOnly lblKara2 As New Label
        Private ReadOnly lbl検索 As New Label
        Private ReadOnly txt検索 As New TextBox
        Private ReadOnly lvwList As New ListView
        Private ReadOnly pnlButton As New Panel
        Private ReadOnly btn選択 As New Button
        Private ReadOnly btn取消 As New Button

        Public Sub New()
            Text = "マスタ検索"
            StartPosition = FormStartPosition.CenterScreen
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            Size = New Size(420, 450)

            ' Tops 8 and 33 put the two range rows above the search row at 58.
            subAddCond(lblCond1, txtCond1From, lblKara1, txtCond1To, 8, "txtCond1")
            subAddCond(lblCond2, txtCond2From, lblKara2, txtCond2To, 33, "txtCond2")
            lbl検索.SetBounds(8, 61, 90, 20)
            lbl検索.Text = "コード/名称:"
            txt検索.Name = "txt検索"
            txt検索.SetBounds(100, 58, 290, 20)
            pnlCond.Controls.AddRange(New Control() {lbl検索, txt検索})
            pnlCond.Dock = DockStyle.Top
            pnlCond.Height = 86

            lvwList.Name = "lvwList"
            lvwList.View = View.Details
            lvwList.FullRowSelect = True
            lvwList.MultiSelect = False
            lvwList.HideSelection = False
            lvwList.Columns.Add("コード", 90, HorizontalAlignment.Right)
            lvwList.Columns.Add("名称", 280)
            lvwList.Dock = DockStyle.Fill

            btn選択.Name = "btn選択"
            btn選択.Text = "選択"
            btn選択.SetBounds(220, 8, 80, 26)
            btn取消.Name = "btn取消"
            btn取消.Text = "取消"
            btn取消.SetBounds(310, 8, 80, 26)
            btn取消.DialogResult = DialogResult.Cancel
            pnlButton.Controls.AddRange(New Control() {btn選択, btn取消})
            pnlButton.Dock = DockStyle.Bottom
            pnlButton.Height = 42

            ' the list fills what the top and bottom panels leave
            Controls.Add(lvwList)
            ' lvwList is added before the panels because docking lays out the last-added control
            ' first. The Fill list is therefore laid out last and takes only the space the two
            ' panels leave.
            Controls.Add(pnlCond)
            Controls.Add(pnlButton)
            AcceptButton = btn選択
            CancelButton = btn取消

            ' Any edit to the search text or to a range box refills the list at once, through
            ' sub条件_Changed.
            AddHandler txt検索.TextChanged, AddressOf sub条件_Changed
            AddHandler txtCond1From.TextChanged, AddressOf sub条件_Changed
            AddHandler txtCond1To.TextChanged, AddressOf sub条件_Changed
            AddHandler txtCond2From.TextChanged, AddressOf sub条件_Changed
            AddHandler txtCond2To.TextChanged, AddressOf sub条件_Changed
            ' Handling KeyDown on the search box lets the user move through the list without
            ' leaving the box.
            AddHandler txt検索.KeyDown, AddressOf txt検索_KeyDown
            AddHandler lvwList.DoubleClick, AddressOf sub選択
            AddHandler btn選択.Click, AddressOf sub選択
        End Sub

        ''' <summary>
        ''' Lays out one range row at height intTop: label, From box, "～", To box. The boxes are
        ''' named by adding From and To to strName.
        ''' </summary>
        Private Sub subAddCond(lbl As Label, txtFrom As TextBox, lblKara As Label, txtTo As TextBox, intTop As Integer, strName As String)
            lbl.SetBounds(8, intTop + 3, 90, 20)
            txtFrom.Name = strName & "From"
            txtFrom.SetBounds(100, intTop, 80, 20)
            txtTo.Name = strName & "To"
            txtTo.SetBounds(200, intTop, 80, 20)
            lblKara.Text = "～"
            lblKara.SetBounds(182, intTop + 3, 18, 20)
            pnlCond.Controls.AddRange(New Control() {lbl, txtFrom, lblKara, txtTo})
        End Sub

        ' The same instance is shown again and again: every showing starts from the caller's inputs.
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            ' Only a showing resets the form; hiding it does nothing more.
            If Not Visible Then Return
            mblnOutFlag = False
            mlngOutCD = 0
            mstrOutNM = ""
            ' The range boxes are filled before loading and filling, because subFillList reads
            ' their text.
            subSetCond(lblCond1, txtCond1From, lblKara1, txtCond1To, mblnInCond1_Flag, mstrInCond1_Name, mlngInCond1_From, mlngInCond1_To)
            subSetCond(lblCond2, txtCond2From, lblKara2, txtCond2To, mblnInCond2_Flag, mstrInCond2_Name, mlngInCond2_From, mlngInCond2_To)
            txt検索.Text = ""
            ' The result is ignored. On failure, mdtbMaster has its columns but no rows, or only
            ' the rows read before the error, so the list shows only those.
            fncLoadMaster()
            subFillList()
            txt検索.Focus()
        End Sub

        Private Sub subSetCond(lbl As Label, txtFrom As TextBox, lblKara As Label, txtTo As TextBox, blnFlag As Boolean,
                               strName As String, lngFrom As Long, lngTo As Long)
            lbl.Text = strName
            txtFrom.Text = lngFrom.ToString
            txtTo.Text = lngTo.ToString
            ' Hidden boxes still hold their text, but fncInRange skips them because it checks the
            ' same flag.
            lbl.Visible = blnFlag
            txtFrom.Visible = blnFlag
            txtTo.Visible = blnFlag
            lblKara.Visible = blnFlag
        End Sub

        Private Function fncTableName() As String
            Select Case mintInMaster
                Case 3 : Return "TENPO"
                Case 5 : Return "BUMON"
                Case 8 : Return "SIIRE"
                Case 14 : Return "TANTO"
                Case 31 : Return "JIGYOBU"
            End Select
            ' An empty name tells fncLoadMaster there is no table to read.
            Return ""
        End Function

        ' reads every code and name of the master of the company
        Private Function fncLoadMaster() As Boolean
            ' A new table on each call means no rows survive from an earlier master. The columns
            ' are added before the early return, so subFillList can always read CD and NM.
            mdtbMaster = New DataTable
            mdtbMaster.Columns.Add("CD", GetType(Long))
            mdtbMaster.Columns.Add("NM", GetType(String))
            Dim strTable As String = fncTableName()
            If strTable = "" Then Return False
            ' The table name comes only from the fixed list in fncTableName; the company is bound
            ' as a parameter.
            Dim SQL As String = "SELECT CD, NM FROM " & strTable & " WHERE KAISYA = :KAISYA ORDER BY CD"
            Try
                Using cmd As New OracleCommand(SQL, mcnnMate)
                    cmd.Parameters.Add("KAISYA", OracleType.Number).Value = mintInKaisya
                    Using dr As OracleDataReader = cmd.ExecuteReader
                        While dr.Read
                            mdtbMaster.Rows.Add(CLng(dr("CD")), dr("NM").ToString)
                        End While
                    End Using
                End Using
                Return True
            Catch ex As Exception
                ' Logs the method name, the SQL and the exception. Rows read before the failure
                ' stay in mdtbMaster.
                mobjCmn.psbログ出力ERR("mfrmMASTER_GET.fncLoadMaster", SQL, ex)
                Return False
            End Try
        End Function

        Private Sub sub条件_Changed(sender As Object, e As EventArgs)
            ' Changes made while the form is hidden do not refill the list.
            If Visible Then subFillList()
        End Sub

        ' rows within the shown ranges whose code starts with, or whose name holds, the typed text
        Private Sub subFillList()
            ' Trim means a search of only spaces lists every row in range.
            Dim strKey As String = txt検索.Text.Trim
            lvwList.BeginUpdate()
            lvwList.Items.Clear()
            For Each row As DataRow In mdtbMaster.Rows
                Dim lngCD As Long = CLng(row("CD"))
                Dim strNM As String = row("NM").ToString
                If Not fncInRange(lngCD, mblnInCond1_Flag, txtCond1From, txtCond1To) Then Continue For
                If Not fncInRange(lngCD, mblnInCond2_Flag, txtCond2From, txtCond2To) Then Continue For
                ' With key "12", codes 12 and 1205 match by prefix. Code 312 matches only if its
                ' name contains "12". The name test is case-sensitive.
                If strKey <> "" AndAlso Not lngCD.ToString.StartsWith(strKey) AndAlso Not strNM.Contains(strKey) Then Continue For
                lvwList.Items.Add(New ListViewItem(New String() {lngCD.ToString, strNM}))
            Next
            ' Selecting the first row lets Enter (btn選択) pick it at once.
            If lvwList.Items.Count > 0 Then lvwList.Items(0).Selected = True
            lvwList.EndUpdate()
        End Sub

        Private Function fncInRange(lngCD As Long, blnFlag As Boolean, txtFrom As TextBox, txtTo As TextBox) As Boolean
            If Not blnFlag Then Return True
            Dim lngFrom, lngTo As Long
            ' An empty or non-numeric From means no lower bound, and the same goes for To and the
            ' upper bound. With From "" and To "500", codes up to 500 are kept. A From greater
            ' than To keeps nothing.
            If Not Long.TryParse(txtFrom.Text, lngFrom) Then lngFrom = Long.MinValue
            If Not Long.TryParse(txtTo.Text, lngTo) Then lngTo = Long.MaxValue
            Return lngCD >= lngFrom AndAlso lngCD <= lngTo
        End Function

        ' Up/Down in the search box move the selection in the list
        Private Sub txt検索_KeyDown(sender As Object, e As KeyEventArgs)
            If lvwList.Items.Count = 0 Then Return
            ' With nothing selected the start is row 0, so Down lands on the second row and Up on
            ' the first.
            Dim intIdx As Integer = If(lvwList.SelectedIndices.Count > 0, lvwList.SelectedIndices(0), 0)
            If e.KeyCode = Keys.Down Then
                intIdx = Math.Min(intIdx + 1, lvwList.Items.Count - 1)
            ElseIf e.KeyCode = Keys.Up Then
                intIdx = Math.Max(intIdx - 1, 0)
            Else
                Return
            End If
            lvwList.Items(intIdx).Selected = True
            lvwList.EnsureVisible(intIdx)
            ' Handled keeps the arrow key from moving the caret in the search box.
            e.Handled = True
        End Sub

        Private Sub sub選択(sender As Object, e As EventArgs)
            ' With an empty list nothing happens and the dialog stays open.
            If lvwList.SelectedItems.Count = 0 Then Return
            ' The code column was written as lngCD.ToString, so CLng turns it back into the same
            ' number.
            mlngOutCD = CLng(lvwList.SelectedItems(0).SubItems(0).Text)
            mstrOutNM = lvwList.SelectedItems(0).SubItems(1).Text
            mblnOutFlag = True
            ' Setting DialogResult closes the modal dialog with OK.
            DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
