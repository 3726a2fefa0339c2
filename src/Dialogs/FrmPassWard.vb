Namespace Global.FrmPassWard

    ''' <summary>
    ''' 伝票変更/削除のパスワード: the number entry of cls共通.mFrmPassWord, closing with
    ''' DialogResult.Yes only when the number typed is the super password of the common settings
    ''' (gintIniSuperPassWord); otherwise with No (Cancel for 取消/Esc).
    ''' </summary>
    Public Class frmPassW
        Inherits cls共通.mFrmPassWord

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            If DialogResult = DialogResult.OK Then
                DialogResult = If(mintPassWord = SK0209.gintIniSuperPassWord, DialogResult.Yes, DialogResult.No)
            End If
            MyBase.OnFormClosing(e)
        End Sub

    End Class

End Namespace
