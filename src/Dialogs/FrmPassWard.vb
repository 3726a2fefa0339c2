Namespace Global.FrmPassWard

    ''' <summary>
    ''' 伝票変更/削除のパスワード: closes with DialogResult.Yes only when the number typed is the
    ''' super password of the common settings (gintIniSuperPassWord); otherwise with No (Cancel for 取消/Esc).
    ''' </summary>
    Public Class frmPassW
        Inherits Form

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
            txtPassWord.MaxLength = 9
            txtPassWord.SetBounds(90, 12, 160, 20)
            btnOK.Name = "btnOK"
            btnOK.Text = "OK"
            btnOK.SetBounds(90, 50, 75, 26)
            btn取消.Name = "btn取消"
            btn取消.Text = "取消"
            btn取消.SetBounds(175, 50, 75, 26)
            btn取消.DialogResult = DialogResult.Cancel
            Controls.AddRange(New Control() {lbl, txtPassWord, btnOK, btn取消})
            AcceptButton = btnOK
            CancelButton = btn取消

            AddHandler btnOK.Click, AddressOf btnOK_Click
        End Sub

        Private Sub btnOK_Click(sender As Object, e As EventArgs)
            Dim intPass As Integer
            If Integer.TryParse(txtPassWord.Text, intPass) AndAlso intPass = SK0209.gintIniSuperPassWord Then
                DialogResult = DialogResult.Yes
            Else
                DialogResult = DialogResult.No
            End If
        End Sub

    End Class

End Namespace
