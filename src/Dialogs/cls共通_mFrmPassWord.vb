Namespace Global.cls共通

    ''' <summary>
    ''' パスワード入力: a number entry. After ShowDialog, mintPassWord holds the number typed
    ''' (0 when nothing was typed or the entry was cancelled).
    ''' </summary>
    Public Class mFrmPassWord
        Inherits Form

        ''' <summary>
        ''' Reset to 0 each time the dialog is shown and written only by btnOK_Click, so after 取消,
        ''' Esc or closing the window it still holds 0.
        ''' </summary>
        Public mintPassWord As Integer

        Private ReadOnly txtPassWord As New TextBox
        Private ReadOnly btnOK As New Button
        Private ReadOnly btn取消 As New Button

        Public Sub New()
            Text = "パスワード"
            StartPosition = FormStartPosition.CenterScreen
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            ClientSize = New Size(260, 90)

            Dim lbl As New Label With {.Text = "パスワード:", .Location = New Point(10, 15), .AutoSize = True}
            txtPassWord.Name = "txtPassWord"
            txtPassWord.PasswordChar = "*"c
            ' Nine digits at most (up to 999,999,999) always fits in an Integer, so a digit-only
            ' entry never fails to parse because it is too large.
            txtPassWord.MaxLength = 9
            txtPassWord.SetBounds(90, 12, 160, 20)
            btnOK.Name = "btnOK"
            btnOK.Text = "OK"
            btnOK.SetBounds(90, 50, 75, 26)
            btn取消.Name = "btn取消"
            btn取消.Text = "取消"
            btn取消.SetBounds(175, 50, 75, 26)
            ' 取消 only closes the dialog; it never touches mintPassWord.
            btn取消.DialogResult = DialogResult.Cancel
            Controls.AddRange(New Control() {lbl, txtPassWord, btnOK, btn取消})
            AcceptButton = btnOK
            CancelButton = btn取消

            AddHandler txtPassWord.KeyPress, AddressOf txtPassWord_KeyPress
            AddHandler btnOK.Click, AddressOf btnOK_Click
        End Sub

        ' shown again and again: every showing starts empty
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            If Not Visible Then Return
            mintPassWord = 0
            txtPassWord.Text = ""
            ' Focus after clearing, so typing goes straight into the emptied box.
            txtPassWord.Focus()
        End Sub

        ' digits only
        Private Sub txtPassWord_KeyPress(sender As Object, e As KeyPressEventArgs)
            ' Control characters such as Backspace pass through, so the entry can still be edited;
            ' a typed "a" is dropped.
            If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
        End Sub

        Private Sub btnOK_Click(sender As Object, e As EventArgs)
            ' TryParse writes 0 when the text does not parse, for example an empty box; leading
            ' zeros are lost, so "0123" gives 123.
            Integer.TryParse(txtPassWord.Text, mintPassWord)
            ' btnOK has no DialogResult of its own, so the dialog is closed here, after the number
            ' is stored.
            DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
