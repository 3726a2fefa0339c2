Imports System.Data.OracleClient

Namespace Global.frmSK_DENP_GET

    ''' <summary>
    ''' 伝票検索: lists the saved order slips (HACYU, DELDATE = 0; gintInDenpNo 33), one row per slip key,
    ''' with staff, line count and quantity. Enter, double-click or 選択 picks the slip (gblnOutFlag and
    ''' gintOut*); Esc or close = no pick.
    ''' Filters: company and 区分 always; 処理日付/伝票日付 unless 99999999 (both are the slip's S_DATE);
    ''' 店舗, 担当者, 伝票番号 and 仕入先 unless 0.
    ''' </summary>
    Public Class mFrmSK_DENP_GET
        Inherits Form

        ''' <summary>
        ''' subFillList never opens this connection, so the caller must open it before showing the
        ''' form.
        ''' </summary>
        Public mcnnMate As OracleConnection
        Public gobjCommDB As clsCommDB.mclsCommDB

        Public gintInMode As Integer
        Public gintInDenpNo As Integer
        ''' <summary>
        ''' Bound to :KAISYA; together with 区分, it always filters.
        ''' </summary>
        Public gintInIKaisya As Integer
        Public gintIn区分 As Integer
        ''' <summary>
        ''' 99999999 turns the date filter off; any other value must equal S_DATE.
        ''' </summary>
        Public gintIn処理日付 As Integer
        Public gintIn伝票日付 As Integer
        Public gintIn店舗 As Integer
        Public glngIn担当者 As Long
        Public gintIn伝票番号 As Integer
        Public gintIn仕入先 As Integer

        ''' <summary>
        ''' Cleared on each showing and set to True only by sub選択, together with the gintOut*
        ''' values.
        ''' </summary>
        Public gblnOutFlag As Boolean
        Public gintOut区分 As Integer
        Public gintOut処理日付 As Integer
        Public gintOut店舗 As Integer
        Public gintOut伝票番号 As Integer
        Public gintOut仕入先 As Integer

        Private ReadOnly lvwList As New ListView
        Private ReadOnly pnlButton As New Panel
        Private ReadOnly btn選択 As New Button
        Private ReadOnly btn取消 As New Button

        Public Sub New()
            Text = "伝票検索"
            StartPosition = FormStartPosition.CenterScreen
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            Size = New Size(700, 450)

            lvwList.Name = "lvwList"
            lvwList.View = View.Details
            lvwList.FullRowSelect = True
            lvwList.MultiSelect = False
            lvwList.HideSelection = False
            ' The column order matters: sub選択 reads sub-items 0 to 4 by index to rebuild the slip
            ' key.
            lvwList.Columns.Add("処理日付", 90)
            lvwList.Columns.Add("店舗", 60, HorizontalAlignment.Right)
            lvwList.Columns.Add("区分", 40, HorizontalAlignment.Right)
            lvwList.Columns.Add("仕入先", 70, HorizontalAlignment.Right)
            lvwList.Columns.Add("伝票番号", 80, HorizontalAlignment.Right)
            lvwList.Columns.Add("担当者", 150)
            lvwList.Columns.Add("行数", 50, HorizontalAlignment.Right)
            lvwList.Columns.Add("数量", 80, HorizontalAlignment.Right)
            lvwList.Dock = DockStyle.Fill

            btn選択.Name = "btn選択"
            btn選択.Text = "選択"
            btn選択.SetBounds(500, 8, 80, 26)
            btn取消.Name = "btn取消"
            btn取消.Text = "取消"
            btn取消.SetBounds(590, 8, 80, 26)
            btn取消.DialogResult = DialogResult.Cancel
            pnlButton.Controls.AddRange(New Control() {btn選択, btn取消})
            pnlButton.Dock = DockStyle.Bottom
            pnlButton.Height = 42

            Controls.Add(lvwList)
            Controls.Add(pnlButton)
            AcceptButton = btn選択
            CancelButton = btn取消

            AddHandler lvwList.DoubleClick, AddressOf sub選択
            AddHandler btn選択.Click, AddressOf sub選択
        End Sub

        ' The same instance is shown again and again: every showing starts from the caller's inputs.
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Not Visible Then Return
            gblnOutFlag = False
            ' Each showing runs the query again, so slips saved since the last showing appear.
            subFillList()
            lvwList.Focus()
        End Sub

        Private Sub subFillList()
            ' Grouping by the slip key (S_DATE, TENPO, KUBN, SIIRE, DENP) turns all of a slip's
            ' lines into one row. MAX picks one staff code and name, and LEFT JOIN keeps slips
            ' whose staff is not in TANTO, with a null name.
            Dim SQL As String = "SELECT H.S_DATE, H.TENPO, H.KUBN, H.SIIRE, H.DENP, MAX(H.TANTO) AS TANTO, MAX(T.NM) AS TANTONM," &
                                " COUNT(*) AS GYOSU, SUM(H.KOSU) AS KOSU" &
                                " FROM HACYU H LEFT JOIN TANTO T ON T.KAISYA = H.KAISYA AND T.CD = H.TANTO" &
                                " WHERE H.KAISYA = :KAISYA AND H.KUBN = :KUBN AND H.DELDATE = 0"
            lvwList.BeginUpdate()
            lvwList.Items.Clear()
            Try
                ' The command starts with no text, because the SQL is still growing while its
                ' parameters are added; the finished text is assigned just before ExecuteReader.
                Using cmd As New OracleCommand("", mcnnMate)
                    cmd.Parameters.Add("KAISYA", OracleType.Number).Value = gintInIKaisya
                    cmd.Parameters.Add("KUBN", OracleType.Number).Value = gintIn区分
                    If gintIn処理日付 <> 99999999 Then
                        SQL &= " AND H.S_DATE = :SDATE"
                        cmd.Parameters.Add("SDATE", OracleType.Number).Value = gintIn処理日付
                    End If
                    If gintIn伝票日付 <> 99999999 Then
                        ' Both date filters compare against S_DATE, so when both are given with
                        ' different values, no slip matches.
                        SQL &= " AND H.S_DATE = :DDATE"
                        cmd.Parameters.Add("DDATE", OracleType.Number).Value = gintIn伝票日付
                    End If
                    If gintIn店舗 <> 0 Then
                        SQL &= " AND H.TENPO = :TENPO"
                        cmd.Parameters.Add("TENPO", OracleType.Number).Value = gintIn店舗
                    End If
                    If glngIn担当者 <> 0 Then
                        SQL &= " AND H.TANTO = :TANTO"
                        cmd.Parameters.Add("TANTO", OracleType.Number).Value = glngIn担当者
                    End If
                    If gintIn伝票番号 <> 0 Then
                        SQL &= " AND H.DENP = :DENP"
                        cmd.Parameters.Add("DENP", OracleType.Number).Value = gintIn伝票番号
                    End If
                    If gintIn仕入先 <> 0 Then
                        SQL &= " AND H.SIIRE = :SIIRE"
                        cmd.Parameters.Add("SIIRE", OracleType.Number).Value = gintIn仕入先
                    End If
                    ' GROUP BY must follow every optional condition, so it is appended last.
                    ' Newest dates and highest slip numbers come first.
                    SQL &= " GROUP BY H.S_DATE, H.TENPO, H.KUBN, H.SIIRE, H.DENP ORDER BY H.S_DATE DESC, H.DENP DESC"
                    cmd.CommandText = SQL
                    Using dr As OracleDataReader = cmd.ExecuteReader
                        While dr.Read
                            lvwList.Items.Add(New ListViewItem(New String() {
                                Format(CInt(dr("S_DATE")), "0000/00/00"), dr("TENPO").ToString, dr("KUBN").ToString,
                                dr("SIIRE").ToString, dr("DENP").ToString, (dr("TANTO").ToString & " " & dr("TANTONM").ToString).Trim,
                                dr("GYOSU").ToString, CDec(dr("KOSU")).ToString("#,0.##")}))
                        End While
                    End Using
                End Using
            Catch ex As Exception
                ' A failed query is only logged. The list keeps any rows added before the error,
                ' and the dialog stays usable.
                gobjCommDB.psbログ出力ERR("mFrmSK_DENP_GET.subFillList", SQL, ex)
            End Try
            ' Selecting the first row lets Enter pick it straight away.
            If lvwList.Items.Count > 0 Then lvwList.Items(0).Selected = True
            lvwList.EndUpdate()
        End Sub

        Private Sub sub選択(sender As Object, e As EventArgs)
            If lvwList.SelectedItems.Count = 0 Then Return
            With lvwList.SelectedItems(0)
                ' Removing the slashes reverses the display format, giving back the 8-digit S_DATE
                ' number.
                gintOut処理日付 = CInt(.SubItems(0).Text.Replace("/", ""))
                gintOut店舗 = CInt(.SubItems(1).Text)
                gintOut区分 = CInt(.SubItems(2).Text)
                gintOut仕入先 = CInt(.SubItems(3).Text)
                gintOut伝票番号 = CInt(.SubItems(4).Text)
            End With
            gblnOutFlag = True
            ' Closes the modal dialog with OK after the outputs are set.
            DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
