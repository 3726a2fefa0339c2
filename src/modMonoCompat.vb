' Mono's Windows Forms raises Shown only the first time a form is shown, and ignores Close on a
' modeless form while a modal one is closing. The dialogs below are shown again and again as one
' instance and build their screens in Shown (as on .NET, where Shown comes with every ShowDialog),
' and frm発注明細 closes its side window frmSizeColor when it closes: these overrides give them
' that behaviour under Mono too.
Module modMonoCompat
    Private ReadOnly mfldShown As Reflection.FieldInfo =
        GetType(Form).GetField("shown_raised", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

    ''' <summary>Lets the next ShowDialog raise Shown again.</summary>
    Sub subShownAgain(ByVal frm As Form)
        If mfldShown IsNot Nothing Then mfldShown.SetValue(frm, False)
    End Sub
End Module

Partial Class frm発注明細
    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        MyBase.OnFormClosed(e)
        ' the side window that the FormClosed handler closed
        If frmSizeColor.Visible Then frmSizeColor.Dispose()
        subShownAgain(Me)
    End Sub
End Class

Partial Class frm分配店舗
    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        MyBase.OnFormClosed(e)
        subShownAgain(Me)
    End Sub
End Class

Partial Class frm品番情報
    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        MyBase.OnFormClosed(e)
        subShownAgain(Me)
    End Sub
End Class
