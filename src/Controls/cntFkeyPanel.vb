' cntFkeyPanel: 画面下のファンクションキー欄 (共通UI部品)
'   12個のキーボタン (F1-F12、Shift中は 13-24) とガイドメッセージ行。
'   キー番号 1-24 ごとに 使用可否・キー名・ボタン名・色 を持つ (添字 0 は使わない)。
Namespace Global.cntFkeyPanel

    Public Class cntFkeyPanel
        Inherits UserControl

        ''' <summary>
        ''' The argument is the key number with the Shift offset applied, so it is 1 to 12 on the
        ''' normal face and 13 to 24 on the Shift face.
        ''' </summary>
        Public Event cntFkey_Down(ByVal e As Integer)
        ''' <summary>
        ''' The Boolean is True on press and False on release, and intI is the offset key number. It
        ''' is raised only for keys enabled when the press happened.
        ''' </summary>
        Public Event cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer)

        ''' <summary>
        ''' These arrays are indexed by key number 1 to 24. A screen fills them and then calls
        ''' cntsubFP_Disp, because the buttons change only when it is called.
        ''' </summary>
        Public mcntFPintF_FUNC(24) As Boolean
        Public mcntFPstrL_NAME(24) As String
        Public mcntFPstrB_NAME(24) As String
        Public mcntFPcolBColor(24) As Color
        Public mcntFPcolFColor(24) As Color
        ''' <summary>
        ''' Shown only when cntsubFP_Disp(5) is called. Setting the field alone changes nothing on
        ''' screen.
        ''' </summary>
        Public mcntFPstrMsg As String = ""

        ''' <summary>
        ''' Added to a button's 1-to-12 position to give the key number used for settings and
        ''' events.
        ''' </summary>
        Private mintOffset As Integer                       ' 0: F1-F12 表示 / 12: 13-24 表示
        Private mlblMsg As Label
        Private mbtnKey(12) As FkeyButton                   ' 1-12

        Public Sub New()
            mlblMsg = New Label With {.BorderStyle = BorderStyle.Fixed3D, .TextAlign = ContentAlignment.MiddleLeft,
                                      .BackColor = Color.LightYellow}
            Controls.Add(mlblMsg)
            For intI As Integer = 1 To 12
                mbtnKey(intI) = New FkeyButton(Me, intI)
                Controls.Add(mbtnKey(intI))
            Next
            ' Until a screen fills the arrays, every key is shown disabled with its default F
            ' label.
            mcntFP_Init()
        End Sub

        Public Sub mcntFP_Init()
            ' ReDim gives fresh arrays of defaults (False, Nothing, Color.Empty), so every key
            ' starts disabled and uncoloured until set again.
            ReDim mcntFPintF_FUNC(24)
            ReDim mcntFPstrL_NAME(24)
            ReDim mcntFPstrB_NAME(24)
            ReDim mcntFPcolBColor(24)
            ReDim mcntFPcolFColor(24)
            mcntFPstrMsg = ""
            mlblMsg.Text = ""
            cntsubFP_Disp(1)
        End Sub

        ' 1: F1-F12 表示 / 2: Shift面 (13-24) 表示 / 5: ガイドメッセージ表示
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Select Case intMode
                Case 1, 2
                    ' Mode 1 gives offset 0 and mode 2 gives offset 12. The offset is kept so
                    ' later key presses and clicks map to the face on display.
                    mintOffset = If(intMode = 2, 12, 0)
                    For intI As Integer = 1 To 12
                        Dim intK As Integer = intI + mintOffset
                        Dim btn As FkeyButton = mbtnKey(intI)
                        Dim strL As String = mcntFPstrL_NAME(intK)
                        ' A blank key name falls back to the button position, so the Shift face's
                        ' third button reads "F3", not "F15".
                        If String.IsNullOrEmpty(strL) Then strL = "F" & intI.ToString
                        btn.Text = strL.Trim & vbCrLf & mcntFPstrB_NAME(intK)
                        btn.Enabled = mcntFPintF_FUNC(intK)
                        ' Color.Empty means no colour was set. Disabled keys always get the system
                        ' colours, whatever is stored.
                        If btn.Enabled AndAlso Not mcntFPcolBColor(intK).IsEmpty Then
                            btn.BackColor = mcntFPcolBColor(intK)
                        Else
                            btn.BackColor = SystemColors.Control
                        End If
                        If btn.Enabled AndAlso Not mcntFPcolFColor(intK).IsEmpty Then
                            btn.ForeColor = mcntFPcolFColor(intK)
                        Else
                            btn.ForeColor = SystemColors.ControlText
                        End If
                    Next
                Case 5
                    mlblMsg.Text = mcntFPstrMsg
            End Select
        End Sub

        ' ファンクションキー押下 (intKey 1-12)。表示中の面のキーが使用可なら cntFkey_Down
        Public Sub cntFkey_Down_Chk(ByVal intKey As Integer)
            If intKey < 1 OrElse intKey > 12 Then Exit Sub
            ' For example, F3 while the Shift face is shown gives 3 + 12 = 15.
            Dim intK As Integer = intKey + mintOffset
            ' A disabled key is ignored without any event.
            If mcntFPintF_FUNC(intK) Then RaiseEvent cntFkey_Down(intK)
        End Sub

        Public Sub cntsubFP_Focus(ByVal intKey As Integer)
            ' Maps any key number to its button. For example, 15 gives (14 Mod 12) + 1 = 3, and 3
            ' also gives button 3. The displayed face is not changed.
            mbtnKey((intKey - 1) Mod 12 + 1).Focus()
        End Sub

        ' 欄そのものへの Focus() で入力中の項目を抜ける (抜けチェックが走る)。
        ' Mono は UserControl 自身へのフォーカスで画面の ActiveControl を替えないため、ここで替える。
        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Dim frm As Form = FindForm()
            ' Does nothing when the panel already holds the form's active control, so focusing a
            ' button inside it does not loop.
            If frm Is Nothing OrElse frm.ActiveControl Is Me OrElse Contains(frm.ActiveControl) Then Exit Sub
            ' Assigning ActiveControl runs the leaving field's Validating. If that field cancels,
            ' ActiveControl stays on it.
            frm.ActiveControl = Me
            ' When validation kept another control active, the focus is handed back to it so the
            ' caret stays in the field that failed.
            If frm.ActiveControl IsNot Me AndAlso frm.ActiveControl IsNot Nothing Then frm.ActiveControl.Focus()
        End Sub

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            ' Layout can run before the constructor has created the buttons, so the last button
            ' serves as a guard.
            If mbtnKey(12) Is Nothing Then Exit Sub
            ' The message row is a third of the height, capped at 28. A height of 60 gives 20, and
            ' a height of 120 gives 28.
            Dim intMsgH As Integer = Math.Min(28, Height \ 3)
            mlblMsg.SetBounds(2, 2, Width - 4, intMsgH)
            ' The width is split evenly among the 12 buttons. For example, Width 800 gives 796 \
            ' 12 = 66 per slot, with each button drawn 64 wide.
            Dim intW As Integer = (Width - 4) \ 12
            For intI As Integer = 1 To 12
                mbtnKey(intI).SetBounds(2 + (intI - 1) * intW, intMsgH + 4, intW - 2, Height - intMsgH - 6)
            Next
        End Sub

        ' ボタン: 押した時 cntFkey_Mouse(True)、クリックで cntFkey_Down、離した時 cntFkey_Mouse(False)
        Private mintMouseKey As Integer                     ' 押下中のキー番号 (0: なし)

        Private Sub subButton_Mouse(ByVal blnDown As Boolean, ByVal btn As FkeyButton)
            If blnDown Then
                Dim intK As Integer = btn.mintNo + mintOffset
                ' A press on a disabled key is not recorded, so its later release raises nothing
                ' either.
                If Not mcntFPintF_FUNC(intK) Then Exit Sub
                mintMouseKey = intK
                RaiseEvent cntFkey_Mouse(True, intK)
            ElseIf mintMouseKey > 0 Then
                Dim intK As Integer = mintMouseKey
                mintMouseKey = 0
                RaiseEvent cntFkey_Mouse(False, intK)
            End If
        End Sub

        Private Sub subButton_Click(ByVal btn As FkeyButton)
            ' A click goes through the same range, offset and enabled checks as a keyboard F-key.
            cntFkey_Down_Chk(btn.mintNo)
        End Sub

        Private Class FkeyButton
            Inherits Button
            ''' <summary>
            ''' The Win32 left-button down and up message values, watched in WndProc.
            ''' </summary>
            Private Const WM_LBUTTONDOWN As Integer = &H201
            Private Const WM_LBUTTONUP As Integer = &H202
            Private ReadOnly mParent As cntFkeyPanel
            Public ReadOnly mintNo As Integer

            Public Sub New(ByVal objParent As cntFkeyPanel, ByVal intNo As Integer)
                mParent = objParent
                mintNo = intNo
                ' With TabStop off, Tab and Enter navigation skip the key buttons.
                TabStop = False
            End Sub

            ' 押した時の通知はフォーカス移動(入力項目の抜けチェック)より前に出す
            Protected Overrides Sub WndProc(ByRef m As Message)
                If m.Msg = WM_LBUTTONDOWN Then mParent.subButton_Mouse(True, Me)
                MyBase.WndProc(m)
                ' The release is reported after base processing, so for a normal click
                ' cntFkey_Down comes before cntFkey_Mouse(False).
                If m.Msg = WM_LBUTTONUP Then mParent.subButton_Mouse(False, Me)
            End Sub

            Protected Overrides Sub OnClick(ByVal e As EventArgs)
                MyBase.OnClick(e)
                mParent.subButton_Click(Me)
            End Sub
        End Class

    End Class

End Namespace

Namespace Global.cntFkeyPanel86

    ' 設定画面用 (中身は cntFkeyPanel と同じ)
    Public Class cntFkeyPanel86
        Inherits Global.cntFkeyPanel.cntFkeyPanel
    End Class

End Namespace
