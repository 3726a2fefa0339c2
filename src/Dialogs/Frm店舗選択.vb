Imports System.Data.OracleClient

Namespace Global.Frm店舗選択

    ''' <summary>
    ''' 店舗選択: the stores (TENPO) with check boxes and the store groups (TENPO_GRP) whose tick ticks
    ''' (and untick unticks) their stores. Shows the selection handed in (mintTenpo_Max > 0); OK hands back
    ''' every store and group with its tick (mudtTENPO_SET, mudtGROUP_SET) and mblnOutFlag = True;
    ''' 取消, Esc or close leave the arrays and set mblnOutFlag = False.
    ''' The company is the common settings' Xml会社 (gobjcommDB).
    ''' </summary>
    Public Class mFrm店舗選択
        Inherits Form

        ''' <summary>
        ''' One store: its code, its name, and whether it is ticked.
        ''' </summary>
        Public Structure T_Data
            Public intCd As Integer
            Public strTNM As String
            Public blnTSEL As Boolean
        End Structure

        ''' <summary>
        ''' One store group: its code, its name, and whether it is ticked.
        ''' </summary>
        Public Structure G_Data
            Public intCd As Integer
            Public strGNM As String
            Public blnGSEL As Boolean
        End Structure

        Public mcnnMate As OracleConnection
        Public gobjcommDB As clsCommDB.mclsCommDB
        Public mint店舗選択 As Integer
        ''' <summary>
        ''' When not blank, it replaces the window title on each showing.
        ''' </summary>
        Public mstr名称 As String = ""
        ''' <summary>
        ''' A value above 0 tells the form that mudtTENPO_SET holds a selection to restore. After
        ''' OK, it is set to the full store count.
        ''' </summary>
        Public mintTenpo_Max As Integer
        Public mudtTENPO_SET() As T_Data
        Public mintGroup_Max As Integer
        Public mudtGROUP_SET() As G_Data
        ''' <summary>
        ''' True only after OK, and reset to False each time the form is shown.
        ''' </summary>
        Public mblnOutFlag As Boolean

        ''' <summary>
        ''' Filled in code order by fncLoad. List box item i always stands for element i, which is
        ''' what lstGroup_ItemCheck and btnOK_Click rely on.
        ''' </summary>
        Private mudtTenpo As New List(Of T_Data)
        Private mudtGroup As New List(Of G_Data)
        ''' <summary>
        ''' Group code to the store codes of that group, built from TENPO_GRP.
        ''' </summary>
        Private mdicGroupTenpo As New Dictionary(Of Integer, List(Of Integer))
        ''' <summary>
        ''' True while the boxes are being refilled, so restored group ticks do not cascade onto the
        ''' store ticks restored just before.
        ''' </summary>
        Private mblnRestoring As Boolean

        Private ReadOnly lstGroup As New CheckedListBox
        Private ReadOnly lstTenpo As New CheckedListBox
        Private ReadOnly btnOK As New Button
        Private ReadOnly btn取消 As New Button

        Public Sub New()
            Text = "店舗選択"
            StartPosition = FormStartPosition.CenterScreen
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            ClientSize = New Size(440, 400)

            Dim lblGroup As New Label With {.Text = "グループ", .Location = New Point(8, 8), .AutoSize = True}
            Dim lblTenpo As New Label With {.Text = "店舗", .Location = New Point(200, 8), .AutoSize = True}
            lstGroup.Name = "lstGroup"
            ' CheckOnClick makes a single click toggle the tick, not just select the item.
            lstGroup.CheckOnClick = True
            lstGroup.SetBounds(8, 28, 180, 320)
            lstTenpo.Name = "lstTenpo"
            lstTenpo.CheckOnClick = True
            lstTenpo.SetBounds(200, 28, 230, 320)
            btnOK.Name = "btnOK"
            btnOK.Text = "OK"
            btnOK.SetBounds(260, 360, 80, 28)
            btn取消.Name = "btn取消"
            btn取消.Text = "取消"
            btn取消.SetBounds(350, 360, 80, 28)
            ' The Cancel result closes the form without running any handler, so the selection
            ' arrays stay exactly as handed in.
            btn取消.DialogResult = DialogResult.Cancel
            Controls.AddRange(New Control() {lblGroup, lblTenpo, lstGroup, lstTenpo, btnOK, btn取消})
            AcceptButton = btnOK
            CancelButton = btn取消

            ' Only group ticks cascade. Ticking a store never changes any group's tick.
            AddHandler lstGroup.ItemCheck, AddressOf lstGroup_ItemCheck
            ' OK is handled in code and not through the button's DialogResult, so the arrays are
            ' copied before the dialog closes.
            AddHandler btnOK.Click, AddressOf btnOK_Click
        End Sub

        ' The same instance is shown again and again: every showing reloads the masters and the selection.
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Not Visible Then Return
            ' Reset here so that any close other than OK reports False.
            mblnOutFlag = False
            If mstr名称 <> "" Then Text = mstr名称
            ' The masters are reread on every showing, so stores or groups added since the last
            ' showing appear.
            fncLoad()
            mblnRestoring = True
            lstTenpo.Items.Clear()
            For Each udt As T_Data In mudtTenpo
                ' Each item shows "code name", and its tick comes from the previous selection
                ' matched by code.
                lstTenpo.Items.Add(udt.intCd.ToString & " " & udt.strTNM, fncWasSelected(udt.intCd))
            Next
            lstGroup.Items.Clear()
            For Each udt As G_Data In mudtGroup
                lstGroup.Items.Add(udt.intCd.ToString & " " & udt.strGNM, fncWasGroupSelected(udt.intCd))
            Next
            mblnRestoring = False
            lstTenpo.Focus()
        End Sub

        Private Function fncWasSelected(intCd As Integer) As Boolean
            ' With no previous selection, every store starts unticked. A store missing from the
            ' handed-in array also starts unticked.
            If mintTenpo_Max <= 0 OrElse mudtTENPO_SET Is Nothing Then Return False
            For Each udt As T_Data In mudtTENPO_SET
                If udt.intCd = intCd Then Return udt.blnTSEL
            Next
            Return False
        End Function

        Private Function fncWasGroupSelected(intCd As Integer) As Boolean
            If mintTenpo_Max <= 0 OrElse mudtGROUP_SET Is Nothing Then Return False
            For Each udt As G_Data In mudtGROUP_SET
                If udt.intCd = intCd Then Return udt.blnGSEL
            Next
            Return False
        End Function

        ' stores, groups and the stores of each group of the company
        Private Function fncLoad() As Boolean
            mudtTenpo.Clear()
            mudtGroup.Clear()
            mdicGroupTenpo.Clear()
            ' Val reads the leading number of the setting, so a non-numeric setting gives company
            ' 0.
            Dim intKaisya As Integer = CInt(Val(gobjcommDB.Xml初期設定.Xml会社))
            Dim SQL As String = "SELECT CD, NM FROM TENPO WHERE KAISYA = :KAISYA ORDER BY CD"
            Try
                Using cmd As New OracleCommand(SQL, mcnnMate)
                    cmd.Parameters.Add("KAISYA", OracleType.Number).Value = intKaisya
                    Using dr As OracleDataReader = cmd.ExecuteReader
                        While dr.Read
                            ' NM goes through ToString, so a NULL name becomes an empty string. A
                            ' NULL CD would throw and end the load.
                            mudtTenpo.Add(New T_Data With {.intCd = CInt(dr("CD")), .strTNM = dr("NM").ToString})
                        End While
                    End Using
                    ' The same command is reused with a new text, and its :KAISYA parameter is
                    ' still bound.
                    SQL = "SELECT GRPCD, GRPNM, TENPO FROM TENPO_GRP WHERE KAISYA = :KAISYA ORDER BY GRPCD, TENPO"
                    cmd.CommandText = SQL
                    Using dr As OracleDataReader = cmd.ExecuteReader
                        ' Because rows arrive sorted by GRPCD, the first row of each group adds it
                        ' once, with that row's name, and later rows only add stores.
                        While dr.Read
                            Dim intGrp As Integer = CInt(dr("GRPCD"))
                            If Not mdicGroupTenpo.ContainsKey(intGrp) Then
                                mdicGroupTenpo.Add(intGrp, New List(Of Integer))
                                mudtGroup.Add(New G_Data With {.intCd = intGrp, .strGNM = dr("GRPNM").ToString})
                            End If
                            mdicGroupTenpo(intGrp).Add(CInt(dr("TENPO")))
                        End While
                    End Using
                End Using
                Return True
            Catch ex As Exception
                ' On failure the lists keep whatever was read before the error, and the form shows
                ' that.
                gobjcommDB.psbログ出力ERR("mFrm店舗選択.fncLoad", SQL, ex)
                Return False
            End Try
        End Function

        ' a group's tick ticks its stores, its untick unticks them
        Private Sub lstGroup_ItemCheck(sender As Object, e As ItemCheckEventArgs)
            If mblnRestoring Then Return
            ' ItemCheck fires before the tick changes, so NewValue gives the state the user is
            ' moving to.
            Dim blnOn As Boolean = (e.NewValue = CheckState.Checked)
            ' For example, if group 10 holds stores 3 and 7, ticking it ticks both stores and
            ' unticking it unticks both, even if another group also ticked them. Store codes
            ' missing from TENPO give index -1 and are skipped.
            For Each intTenpo As Integer In mdicGroupTenpo(mudtGroup(e.Index).intCd)
                Dim intIdx As Integer = mudtTenpo.FindIndex(Function(t) t.intCd = intTenpo)
                ' lstTenpo has no ItemCheck handler, so this cannot cascade further.
                If intIdx >= 0 Then lstTenpo.SetItemChecked(intIdx, blnOn)
            Next
        End Sub

        Private Sub btnOK_Click(sender As Object, e As EventArgs)
            ' Every loaded store is returned, ticked or not. With no stores, Dim with an upper
            ' bound of -1 gives an empty array.
            Dim udtTenpo(mudtTenpo.Count - 1) As T_Data
            For i As Integer = 0 To mudtTenpo.Count - 1
                udtTenpo(i) = mudtTenpo(i)
                ' The tick is read by position, which matches mudtTenpo because both were filled
                ' in the same order.
                udtTenpo(i).blnTSEL = lstTenpo.GetItemChecked(i)
            Next
            Dim udtGroup(mudtGroup.Count - 1) As G_Data
            For i As Integer = 0 To mudtGroup.Count - 1
                udtGroup(i) = mudtGroup(i)
                udtGroup(i).blnGSEL = lstGroup.GetItemChecked(i)
            Next
            ' The public arrays are replaced only here, so cancelling leaves the caller's previous
            ' selection untouched.
            mudtTENPO_SET = udtTenpo
            mintTenpo_Max = udtTenpo.Length
            mudtGROUP_SET = udtGroup
            mintGroup_Max = udtGroup.Length
            mblnOutFlag = True
            ' Setting DialogResult closes the form when it is shown modally, with OK.
            DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
