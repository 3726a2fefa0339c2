Imports System.ComponentModel
Imports System.Reflection

' The shared controls: the function-key bar and NnsTextBox, on shown forms under Xvfb.
Public Class ControlsTests

    ' Hands a window message to the control as its window procedure would get it.
    Private Shared Sub SendMsg(ByVal ctl As Control, ByVal intMsg As Integer, ByVal intW As Integer, ByVal intL As Integer)
        ' WndProc is protected, so it is called through reflection. This handles the message at
        ' once, without going through the message queue.
        Dim m As Message = Message.Create(ctl.Handle, intMsg, New IntPtr(intW), New IntPtr(intL))
        GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, New Object() {m})
    End Sub

    Private Shared Function KeyButton(ByVal fp As cntFkeyPanel.cntFkeyPanel, ByVal strLabel As String) As Button
        ' The label is matched together with the line break after it, so "F1" does not also pick
        ' the F10 to F12 buttons.
        Return fp.Controls.OfType(Of Button)().First(Function(b) b.Text.StartsWith(strLabel & vbCrLf))
    End Function

    Private Shared Function NewBox(ByVal frm As Form, ByVal intTop As Integer) As NnsTextBox.NnsTextBox
        ' Every box starts in decimal mode with the range 1 to 100 and no message, and each test
        ' changes only what it needs.
        Dim txt As New NnsTextBox.NnsTextBox With {.Top = intTop, .NnsMode = NnsTextBox.NnsTextBox.USE_MODE.decimal,
                                                   .NnsMinValue = 1D, .NnsMaxValue = 100D, .NnsMsg = ""}
        frm.Controls.Add(txt)
        Return txt
    End Function

    ' Runs the validation the way leaving the box does and tells whether it refused the value.
    Private Shared Function Refused(ByVal txt As NnsTextBox.NnsTextBox, ByVal strText As String) As Boolean
        txt.Text = strText
        Dim e As New CancelEventArgs
        ' OnValidating is protected and is invoked directly. The assert also checks that
        ' NnsErrValue agrees with the Cancel flag the box set.
        GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txt, New Object() {e})
        Assert.Equal(e.Cancel, txt.NnsErrValue)
        Return e.Cancel
    End Function

    <Fact>
    Public Sub FunctionKeysRaiseOnlyEnabledKeysOnTheShownPage()
        Dim fp As New cntFkeyPanel86.cntFkeyPanel86 With {.Dock = DockStyle.Bottom, .Height = 100}
        Using frm As New Form With {.Width = 1012}
            frm.Controls.Add(fp)
            frm.Show()
            Dim lstDown As New List(Of Integer)
            AddHandler fp.cntFkey_Down, Sub(n) lstDown.Add(n)
            ' The handler is attached before Init, and the key arrays are filled after Init.
            fp.mcntFP_Init()
            fp.mcntFPintF_FUNC(1) = True
            fp.mcntFPstrL_NAME(1) = "F1"
            fp.mcntFPstrB_NAME(1) = "終了"
            fp.mcntFPcolBColor(1) = Color.LightCoral
            fp.mcntFPintF_FUNC(13) = True
            fp.mcntFPstrB_NAME(13) = "担当者"
            fp.cntsubFP_Disp(1)
            Assert.True(KeyButton(fp, "F1").Enabled)
            Assert.Equal(Color.LightCoral, KeyButton(fp, "F1").BackColor)
            ' F3 was never given mcntFPintF_FUNC, so its button stays disabled.
            Assert.False(KeyButton(fp, "F3").Enabled)

            ' On page 1, Chk(1) raises 1 and Chk(3) raises nothing. On page 2 the same button
            ' position stands for key 13, so Chk(1) raises 13 and Chk(5) raises nothing, which
            ' gives {1, 13}.
            fp.cntFkey_Down_Chk(1)
            fp.cntFkey_Down_Chk(3)
            fp.cntsubFP_Disp(2)                                 ' Shift held: keys 13-24
            Assert.StartsWith("F1" & vbCrLf & "担当者", KeyButton(fp, "F1").Text)
            fp.cntFkey_Down_Chk(1)
            fp.cntFkey_Down_Chk(5)
            Assert.Equal({1, 13}, lstDown)
        End Using
    End Sub

    ' A click on F1 announces itself before the focus leaves the box, so the form can turn the
    ' exit check off (as frmSK0209 does) and a bad value does not block the click.
    <Fact>
    Public Sub ButtonClickRaisesMouseDownKeyMouseUpBeforeTheExitCheck()
        Dim fp As New cntFkeyPanel.cntFkeyPanel With {.Dock = DockStyle.Bottom, .Height = 100}
        Using frm As New Form With {.Width = 1012, .Height = 300}
            Dim txt = NewBox(frm, 10)
            frm.Controls.Add(fp)
            frm.Show()
            fp.mcntFPintF_FUNC(1) = True
            fp.cntsubFP_Disp(1)
            Dim lstEv As New List(Of String)
            AddHandler fp.cntFkey_Mouse, Sub(blnDown, n)
                                             lstEv.Add(If(blnDown, "M+", "M-") & n)
                                             ' The shared NnsExitCheckSh is turned off on
                                             ' mouse-down and back on on mouse-up, so the
                                             ' validation run as the focus moves from the box to
                                             ' the button is skipped.
                                             NnsTextBox.NnsTextBox.NnsExitCheckSh = Not blnDown
                                         End Sub
            AddHandler fp.cntFkey_Down, Sub(n) lstEv.Add("D" & n)
            txt.Focus()
            Application.DoEvents()
            txt.Text = "500"                                    ' out of range
            Dim btn = KeyButton(fp, "F1")
            ' wParam 1 is the left-button flag, and the lParam packs y in the high word and x in
            ' the low word: 5 << 16 Or 5 is the point (5, 5), inside the button.
            SendMsg(btn, &H201, 1, 5 << 16 Or 5)                ' WM_LBUTTONDOWN
            SendMsg(btn, &H202, 0, 5 << 16 Or 5)                ' WM_LBUTTONUP
            Assert.Equal({"M+1", "D1", "M-1"}, lstEv)
            ' "500" is outside 1 to 100, yet NnsErrValue stays False because the check was off
            ' while the focus left. NnsExitCheckSh ends True, so the tests that follow see
            ' checking on.
            Assert.False(txt.NnsErrValue)
            Assert.True(NnsTextBox.NnsTextBox.NnsExitCheckSh)
        End Using
    End Sub

    ' frmSK0209's F12 calls CntFP.Focus() so that the field being typed in is left (and checked)
    ' before the slip is saved.
    <Fact>
    Public Sub FocusOnTheBarLeavesTheFieldThroughItsExitCheck()
        Dim fp As New cntFkeyPanel.cntFkeyPanel With {.Dock = DockStyle.Bottom, .Height = 100}
        Using frm As New Form
            Dim txt = NewBox(frm, 10)
            frm.Controls.Add(fp)
            frm.Show()
            txt.Focus()
            ' "0" is below NnsMinValue 1, so the move to the bar is refused and the box keeps the
            ' focus. "1" is the minimum and is accepted.
            txt.Text = "0"
            fp.Focus()
            Assert.True(txt.NnsErrValue)
            Assert.Same(txt, frm.ActiveControl)
            txt.Text = "1"
            fp.Focus()
            Assert.Same(fp, frm.ActiveControl)
        End Using
    End Sub

    ' Enter on a box with a value out of range: the form's KeyDown sees the Enter, the box shows
    ' NnsMsg, sets NnsErrValue and keeps the focus; with a good value Enter moves on.
    <Fact>
    Public Sub EnterWithOutOfRangeNumberShowsMessageAndKeepsFocus()
        Using frm As New Form With {.KeyPreview = True}
            Dim txt1 = NewBox(frm, 10)
            Dim txt2 = NewBox(frm, 40)
            txt1.NnsMsg = "範囲外です"
            Dim intFormEnter As Integer = 0
            ' KeyPreview makes the form see the Enter before the box does. The count must be
            ' exactly 1, so the box's handling must not raise a second Enter on the form.
            AddHandler frm.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter Then intFormEnter += 1
            frm.Show()
            txt1.Focus()
            Application.DoEvents()

            Dim lstMsg As New List(Of String)
            ' The error box is modal and blocks inside SendMsg. A WinForms Timer still ticks in
            ' that modal loop, so it finds the window titled 入力エラー, records its private
            ' msgbox_text (or its title if there is no such field), and closes it.
            Dim tmr As New Timer With {.Interval = 200}
            AddHandler tmr.Tick, Sub()
                                     ' OpenForms is copied with ToList because closing a form
                                     ' inside the loop changes the collection.
                                     For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                         If f.Text = "入力エラー" Then
                                             Dim fld = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                             lstMsg.Add(If(fld Is Nothing, f.Text, CStr(fld.GetValue(f))))
                                             f.Close()
                                         End If
                                     Next
                                 End Sub
            tmr.Start()
            txt1.Text = "101"
            SendMsg(txt1, &H100, Keys.Enter, 0)                 ' WM_KEYDOWN
            tmr.Stop()
            Assert.Equal(1, intFormEnter)
            Assert.Equal({"範囲外です"}, lstMsg)
            Assert.True(txt1.NnsErrValue)
            Assert.Same(txt1, frm.ActiveControl)

            ' The upper bound 100 is inclusive, so Enter is accepted and moves the focus to txt2.
            txt1.Text = "100"
            SendMsg(txt1, &H100, Keys.Enter, 0)
            Assert.False(txt1.NnsErrValue)
            Assert.Same(txt2, frm.ActiveControl)
        End Using
    End Sub

    <Fact>
    Public Sub ExitCheckRulesByMode()
        Using frm As New Form
            Dim txt = NewBox(frm, 10)
            txt.NnsMinValue = -10D
            txt.NnsDecimal = 1
            ' With NnsDecimal 1, "2.5" passes and "2.55" fails. "-1" is within -10 to 100 but is
            ' still refused until Nnsﾏｲﾅｽ is set.
            Assert.False(Refused(txt, "2.5"))
            Assert.True(Refused(txt, "2.55"))                   ' too many decimals
            Assert.True(Refused(txt, "-1"))                     ' negative needs Nnsﾏｲﾅｽ
            txt.Nnsﾏｲﾅｽ = True
            Assert.False(Refused(txt, "-1"))
            Assert.True(Refused(txt, "abc"))
            txt.NnsDefault = "0"
            ' An empty box with NnsDefault "0" is accepted and filled with "0".
            Assert.False(Refused(txt, ""))
            Assert.Equal("0", txt.Text)

            txt.NnsExitCheck = False
            ' Turning off either the box's own NnsExitCheck or the shared NnsExitCheckSh skips the
            ' check. The shared flag is set back to True because it would otherwise carry over
            ' into other tests.
            Assert.False(Refused(txt, "abc"))
            txt.NnsExitCheck = True
            NnsTextBox.NnsTextBox.NnsExitCheckSh = False
            Assert.False(Refused(txt, "abc"))
            NnsTextBox.NnsTextBox.NnsExitCheckSh = True

            txt.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.標準
            txt.NnsOnlyChar = "01"
            Assert.True(Refused(txt, "2"))

            txt.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.str
            txt.NnsOnlyChar = ""
            txt.NnsMaxByte = 4
            ' Half-width kana count one byte each and hiragana two, so "ｱｲｳｴ" is 4 bytes, within
            ' NnsMaxByte 4, while "あいう" is 6.
            Assert.False(Refused(txt, "ｱｲｳｴ"))                  ' half-width kana: 1 byte each
            Assert.True(Refused(txt, "あいう"))                 ' 6 bytes

            txt.NnsMode = NnsTextBox.NnsTextBox.USE_MODE.dates
            ' NnsMaxByte is raised again so the 4-byte limit does not cut the 10-character date.
            txt.NnsMaxByte = 32767
            txt.NnsFormat = "0000/00/00"
            ' Eight digits are laid out by NnsFormat as 2024/02/29, a valid leap day. 20230229 is
            ' refused because 2023 has no 29 February.
            Assert.False(Refused(txt, "20240229"))
            Assert.Equal("2024/02/29", txt.Text)
            Assert.False(Refused(txt, "2024/02/29"))
            Assert.True(Refused(txt, "20230229"))
        End Using
    End Sub

    <Fact>
    Public Sub NumberCharModeTypesOnlyWhatANumberNeeds()
        Using frm As New Form
            Dim txt = NewBox(frm, 10)
            txt.NnsCharMode = NnsTextBox.NnsTextBox.CHAR_MODE.Number
            frm.Show()
            txt.Focus()
            ' Each character goes in as WM_CHAR. Only "1" and "2" get through: "a" is not part of
            ' a number, and "-" and "." are dropped while Nnsﾏｲﾅｽ is off and NnsDecimal is left as
            ' NewBox made it.
            For Each c As Char In "1a-.2"
                SendMsg(txt, &H102, AscW(c), 0)                 ' WM_CHAR
            Next
            Assert.Equal("12", txt.Text)
            txt.Nnsﾏｲﾅｽ = True
            txt.NnsDecimal = 1
            txt.Text = ""
            For Each c As Char In "-1.5"
                SendMsg(txt, &H102, AscW(c), 0)
            Next
            ' With Nnsﾏｲﾅｽ on and one decimal allowed, the sign and the point are both typed
            ' through.
            Assert.Equal("-1.5", txt.Text)
        End Using
    End Sub

End Class
