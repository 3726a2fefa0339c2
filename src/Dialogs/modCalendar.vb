''' <summary>
''' 日付入力のカレンダー: subShowCalendar opens a month calendar on the box's date (today when the box
''' holds none); a picked date (click on a day, Enter or OK) goes into the box as yyyy/MM/dd, Esc or
''' 取消 leaves the box as it was.
''' </summary>
Public Module modCalendar

    Public Sub subShowCalendar(ByVal txt As Control)
        Using frm As New frmCalendar
            Dim dtm As Date
            If Date.TryParseExact(txt.Text.Trim, New String() {"yyyy/MM/dd", "yyyyMMdd"},
                                  Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtm) Then
                frm.calDate.SetDate(dtm)
            End If
            If frm.ShowDialog() = DialogResult.OK Then
                txt.Text = frm.calDate.SelectionStart.ToString("yyyy/MM/dd")
            End If
        End Using
    End Sub

    Friend Class frmCalendar
        Inherits Form

        Friend ReadOnly calDate As New MonthCalendar
        Private ReadOnly btnOK As New Button
        Private ReadOnly btn取消 As New Button

        Public Sub New()
            Text = "日付選択"
            StartPosition = FormStartPosition.CenterParent
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            KeyPreview = True

            calDate.Name = "calDate"
            calDate.MaxSelectionCount = 1
            calDate.Location = New Point(8, 8)
            btnOK.Name = "btnOK"
            btnOK.Text = "OK"
            btnOK.DialogResult = DialogResult.OK
            btn取消.Name = "btn取消"
            btn取消.Text = "取消"
            btn取消.DialogResult = DialogResult.Cancel
            Controls.AddRange(New Control() {calDate, btnOK, btn取消})
            Dim sz As Size = calDate.Size
            btnOK.SetBounds(sz.Width - 160, sz.Height + 16, 75, 26)
            btn取消.SetBounds(sz.Width - 75, sz.Height + 16, 75, 26)
            ClientSize = New Size(sz.Width + 16, sz.Height + 52)
            AcceptButton = btnOK
            CancelButton = btn取消

            AddHandler calDate.DateSelected, AddressOf calDate_DateSelected
        End Sub

        ' a click on a day picks it
        Private Sub calDate_DateSelected(sender As Object, e As DateRangeEventArgs)
            DialogResult = DialogResult.OK
        End Sub

        ' Enter picks the selected day, Esc cancels, also while the calendar has the focus
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.Enter Then
                DialogResult = DialogResult.OK
                e.Handled = True
            ElseIf e.KeyCode = Keys.Escape Then
                DialogResult = DialogResult.Cancel
                e.Handled = True
            End If
            MyBase.OnKeyDown(e)
        End Sub

    End Class

End Module
