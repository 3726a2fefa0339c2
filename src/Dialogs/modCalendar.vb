''' <summary>
''' 日付入力のカレンダー: subShowCalendar opens a month of day buttons on the box's date (today when
''' the box holds none); a click on a day, or Enter on the day chosen with the arrow keys (PageUp and
''' PageDown change the month), puts it into the box as yyyy/MM/dd; Esc or 取消 leaves the box as it was.
''' </summary>
Public Module modCalendar

    Public Sub subShowCalendar(ByVal txt As Control)
        Using frm As New frmCalendar
            Dim dtm As Date
            If Date.TryParseExact(txt.Text.Trim, New String() {"yyyy/MM/dd", "yyyyMMdd"},
                                  Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtm) Then
                frm.mdtmDate = dtm
            End If
            frm.subShowMonth()
            If frm.ShowDialog() = DialogResult.OK Then
                txt.Text = frm.mdtmDate.ToString("yyyy/MM/dd")
            End If
        End Using
    End Sub

    Friend Class frmCalendar
        Inherits Form

        Friend mdtmDate As Date = Today
        Private ReadOnly lblMonth As New Label
        Private ReadOnly mbtnDay(41) As Button

        Public Sub New()
            Text = "日付選択"
            StartPosition = FormStartPosition.CenterParent
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            Font = New Font("ＭＳ ゴシック", 9.0!)
            ClientSize = New Size(254, 250)

            Dim btnPrev As New Button With {.Text = "<", .Bounds = New Rectangle(8, 8, 32, 24)}
            Dim btnNext As New Button With {.Text = ">", .Bounds = New Rectangle(214, 8, 32, 24)}
            lblMonth.SetBounds(44, 8, 166, 24)
            lblMonth.TextAlign = ContentAlignment.MiddleCenter
            AddHandler btnPrev.Click, Sub() subMove(mdtmDate.AddMonths(-1))
            AddHandler btnNext.Click, Sub() subMove(mdtmDate.AddMonths(1))
            Controls.AddRange(New Control() {btnPrev, lblMonth, btnNext})
            For intI As Integer = 0 To 6
                Controls.Add(New Label With {.Text = "日月火水木金土".Substring(intI, 1), .TextAlign = ContentAlignment.MiddleCenter,
                                             .Bounds = New Rectangle(8 + intI * 34, 36, 32, 18)})
            Next
            For intI As Integer = 0 To 41
                mbtnDay(intI) = New Button With {.Bounds = New Rectangle(8 + (intI Mod 7) * 34, 56 + (intI \ 7) * 26, 32, 24)}
                AddHandler mbtnDay(intI).Click, AddressOf btnDay_Click
                Controls.Add(mbtnDay(intI))
            Next
            Dim btnOK As New Button With {.Name = "btnOK", .Text = "OK", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(90, 216, 75, 26)}
            Dim btn取消 As New Button With {.Name = "btn取消", .Text = "取消", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(171, 216, 75, 26)}
            Controls.AddRange(New Control() {btnOK, btn取消})
            AcceptButton = btnOK
            CancelButton = btn取消
        End Sub

        ' the month of mdtmDate, its days named day1.. and the chosen one marked
        Friend Sub subShowMonth()
            lblMonth.Text = mdtmDate.ToString("yyyy/MM")
            Dim dtmFirst As New Date(mdtmDate.Year, mdtmDate.Month, 1)
            For intI As Integer = 0 To 41
                Dim dtm As Date = dtmFirst.AddDays(intI - CInt(dtmFirst.DayOfWeek))
                With mbtnDay(intI)
                    .Tag = dtm
                    .Text = dtm.Day.ToString
                    .Visible = dtm.Month = mdtmDate.Month
                    .Name = If(dtm.Month = mdtmDate.Month, "day" & .Text, "")
                    .BackColor = If(dtm = mdtmDate, Color.LightSkyBlue, SystemColors.Control)
                End With
            Next
        End Sub

        Private Sub subMove(ByVal dtm As Date)
            mdtmDate = dtm
            subShowMonth()
        End Sub

        ' a click on a day picks it
        Private Sub btnDay_Click(sender As Object, e As EventArgs)
            mdtmDate = CDate(CType(sender, Button).Tag)
            DialogResult = DialogResult.OK
        End Sub

        ' arrows choose the day, PageUp/PageDown the month, Enter takes it (Esc is 取消)
        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.Left : subMove(mdtmDate.AddDays(-1))
                Case Keys.Right : subMove(mdtmDate.AddDays(1))
                Case Keys.Up : subMove(mdtmDate.AddDays(-7))
                Case Keys.Down : subMove(mdtmDate.AddDays(7))
                Case Keys.PageUp : subMove(mdtmDate.AddMonths(-1))
                Case Keys.PageDown : subMove(mdtmDate.AddMonths(1))
                Case Keys.Enter : DialogResult = DialogResult.OK
                Case Else : Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
            Return True
        End Function

    End Class

End Module
