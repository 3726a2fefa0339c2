' NnsTextBox: 入力チェック付きテキストボックス (共通UI部品)
'   Enterで次の項目へ、抜ける時(Validating)のチェック、空欄の初期値、入力時の全選択、数字のみ入力。
Namespace Global.NnsTextBox

    Public Class NnsTextBox
        Inherits TextBox

        ''' <summary>
        ''' Picks the branch in fncExitCheck. Normal, ゼロ表示 and str fall outside the Select, so they
        ''' get only the blank-default, NnsOnlyChar and byte-count checks.
        ''' </summary>
        Public Enum USE_MODE
            Normal      ' チェックなし(文字)
            標準        ' 整数
            [decimal]   ' 小数あり数値
            ゼロ表示    ' 文字 (空欄は初期値)
            str         ' 文字 (バイト数・使用文字)
            dates       ' 日付 (yyyyMMdd を NnsFormat で表示)
        End Enum

        ''' <summary>
        ''' Only Number has an effect in OnKeyPress. The other two values leave typed characters
        ''' unfiltered.
        ''' </summary>
        Public Enum CHAR_MODE
            英数字
            Number      ' 数字のみ入力可
            defaultIME
        End Enum

        ' 全項目の抜けチェックの可否 (取消・終了ボタンを押している間は False)
        Public Shared Property NnsExitCheckSh As Boolean = True

        Public Property NnsMode As USE_MODE = USE_MODE.Normal
        Public Property NnsCharMode As CHAR_MODE = CHAR_MODE.defaultIME
        ''' <summary>
        ''' The highest number of digits allowed after the '.', checked on leaving the box. A value
        ''' above 0 also lets the '.' key through in Number mode.
        ''' </summary>
        Public Property NnsDecimal As Integer = 0
        ''' <summary>
        ''' When the trimmed text is blank, leaving the box replaces it with this value, and no mode
        ''' checks are applied to it.
        ''' </summary>
        Public Property NnsDefault As String = ""
        ''' <summary>
        ''' Reset on every Validating and set to True only when the check fails, so it reflects the
        ''' last time the box was left.
        ''' </summary>
        Public Property NnsErrValue As Boolean = False
        Public Property NnsExitCheck As Boolean = True
        Public Property NnsFormat As String = ""
        ''' <summary>
        ''' A limit in Shift-JIS bytes, counted by fncByteCount, not in characters. A full-width
        ''' character counts as 2.
        ''' </summary>
        Public Property NnsMaxByte As Integer = 32767
        ''' <summary>
        ''' NnsMaxValue and NnsMinValue are checked only in the 標準 and decimal modes. Because the
        ''' minimum defaults to 0, accepting a negative value needs both Nnsﾏｲﾅｽ and a lowered
        ''' NnsMinValue.
        ''' </summary>
        Public Property NnsMaxValue As Decimal = 99999999D
        Public Property NnsMinValue As Decimal = 0D
        Public Property NnsMsg As String = "入力の値が正しくありません"
        Public Property NnsNextFocus As Boolean = True
        Public Property NnsOnlyChar As String = ""
        Public Property NnsSelAll As Boolean = True
        ''' <summary>
        ''' Lets the '-' key through in Number mode and allows a negative value in the exit check.
        ''' </summary>
        Public Property Nnsﾏｲﾅｽ As Boolean = False

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            If NnsSelAll Then SelectAll()
        End Sub

        ' フォームの KeyDown が先に Enter を受け、そのあとで次の項目へ移る
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            ' If a handler on the form has already set Handled for Enter, the box does not move
            ' the focus itself.
            If e.KeyCode = Keys.Enter AndAlso NnsNextFocus AndAlso Not e.Handled Then
                Dim frm As Form = FindForm()
                ' 画面側の KeyDown がフォーカスを移した時はそのまま
                If frm IsNot Nothing AndAlso frm.ActiveControl Is Me Then frm.SelectNextControl(Me, True, True, True, True)
            End If
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            ' Swallowing the carriage return stops the beep. Moving to the next field is done in
            ' OnKeyDown, not here.
            If e.KeyChar = ControlChars.Cr Then
                e.Handled = True                                    ' Enterの確定音を出さない
            ElseIf NnsCharMode = CHAR_MODE.Number AndAlso Not Char.IsControl(e.KeyChar) Then
                ' Control characters such as Backspace skip this filter because of the
                ' Char.IsControl test. The filter admits '-' and '.' at any position, and
                ' malformed text such as "1-2" is caught only by fncExitCheck.
                Dim blnOK As Boolean = e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c
                If e.KeyChar = "-"c AndAlso Nnsﾏｲﾅｽ Then blnOK = True
                If e.KeyChar = "."c AndAlso NnsDecimal > 0 Then blnOK = True
                If Not blnOK Then e.Handled = True
            End If
            ' The base call comes last, so KeyPress handlers on the screen see Handled already set
            ' for rejected keys.
            MyBase.OnKeyPress(e)
        End Sub

        ' 抜けチェック: 誤りならメッセージを出し、フォーカスを留める (Validated は起きない)
        Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
            NnsErrValue = False
            ' The check runs only when both this box's flag and the shared flag are True. Clearing
            ' the shared flag lets a cancel or exit button take the focus without an error
            ' message.
            If NnsExitCheck AndAlso NnsExitCheckSh Then
                If Not fncExitCheck() Then
                    NnsErrValue = True
                    If NnsMsg <> "" Then
                        MessageBox.Show(NnsMsg, "入力エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    ' Cancelling keeps the focus in the box, and the text is reselected so the
                    ' user can retype it at once.
                    e.Cancel = True
                    SelectAll()
                End If
            End If
            MyBase.OnValidating(e)
        End Sub

        ' 値をモードに合わせて確認し、表示を整える。誤りなら False
        Private Function fncExitCheck() As Boolean
            ' All checks use the trimmed text, so leading and trailing blanks never count against
            ' NnsMaxByte or NnsOnlyChar.
            Dim strText As String = Text.Trim()

            If strText = "" Then
                Text = NnsDefault
                Return True
            End If

            ' Dates skip the allowed-character list because the '/' separators are removed further
            ' down.
            If NnsMode <> USE_MODE.dates AndAlso NnsOnlyChar <> "" Then
                For Each c As Char In strText
                    If NnsOnlyChar.IndexOf(c) < 0 Then Return False
                Next
            End If
            If fncByteCount(strText) > NnsMaxByte Then Return False

            Select Case NnsMode
                Case USE_MODE.標準, USE_MODE.decimal
                    Dim decValue As Decimal
                    ' With NumberStyles.Number and the invariant culture, a sign, thousands commas
                    ' and a '.' are accepted. For example, "1,234.5" parses as 1234.5.
                    If Not Decimal.TryParse(strText, Globalization.NumberStyles.Number,
                                            Globalization.CultureInfo.InvariantCulture, decValue) Then Return False
                    If decValue < 0 AndAlso Not Nnsﾏｲﾅｽ Then Return False
                    If decValue < NnsMinValue OrElse decValue > NnsMaxValue Then Return False
                    Dim intDot As Integer = strText.IndexOf("."c)
                    ' Counts the digits after the first '.'. With NnsDecimal 2, "12.345" has 3 and
                    ' is refused. With NnsDecimal 0, "1.0" is refused even in decimal mode.
                    If intDot >= 0 AndAlso strText.Length - intDot - 1 > NnsDecimal Then Return False
                    ' The box is rewritten only when a format is set. For example, "#,##0" turns
                    ' "1234" into "1,234", which still parses on the next exit because commas are
                    ' allowed.
                    If NnsFormat <> "" Then Text = Format(decValue, NnsFormat)

                Case USE_MODE.dates
                    ' Slashes are dropped, so both the typed form with slashes and the bare eight
                    ' digits are accepted, and then parsed exactly as yyyyMMdd.
                    Dim strDigits As String = strText.Replace("/", "")
                    Dim dtm As Date
                    If strDigits.Length <> 8 OrElse Not Date.TryParseExact(strDigits, "yyyyMMdd",
                            Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dtm) Then Return False
                    ' The eight digits are formatted as an integer. A format such as "0000/00/00"
                    ' puts the slashes back for display.
                    If NnsFormat <> "" Then Text = Format(CInt(strDigits), NnsFormat)
            End Select
            Return True
        End Function

        ' Shift-JIS のバイト数 (エンコーディングが無い時は全角を2と数える)
        Private Shared Function fncByteCount(ByVal str As String) As Integer
            ' Code page 932 is Shift-JIS. Where the runtime cannot supply it, GetEncoding throws
            ' and the count falls back to the loop below.
            Try
                Return System.Text.Encoding.GetEncoding(932).GetByteCount(str)
            Catch ex As Exception
                Dim intCnt As Integer = 0
                For Each c As Char In str
                    ' ASCII and half-width katakana (U+FF61 to U+FF9F) count 1 byte, and
                    ' everything else counts 2, approximating Shift-JIS lengths.
                    If AscW(c) <= &H7F OrElse (AscW(c) >= &HFF61 AndAlso AscW(c) <= &HFF9F) Then
                        intCnt += 1
                    Else
                        intCnt += 2
                    End If
                Next
                Return intCnt
            End Try
        End Function

    End Class

End Namespace
