Imports System.Data.OracleClient
Imports System.Globalization

''' <summary>
''' 共通処理: 画面がそのまま呼ぶ数値・日付・文字の変換、税額、タグ用名称、インストアJAN。
''' 会社は gintIni会社、接続は gobjCommDB.mcnnMate を使う。
''' </summary>
Module mod共通処理

    '文字列の数字だけを読む ("2026/12/15" → 20261215, "1,234" → 1234)。先頭の "-" は負。数字が無い・桁あふれは 0
    Public Function fncCheck_CLng(ByVal strText As String) As Long
        Dim strDigits As String = ""
        Dim lngValue As Long
        If strText Is Nothing Then Return 0
        For Each ch As Char In strText
            If ch >= "0"c AndAlso ch <= "9"c Then strDigits &= ch
        Next
        ' No digits, or more than 19 digits, make TryParse fail, so both give 0. Digits are joined
        ' wherever they stand, so "12-3" reads as 123.
        If Not Long.TryParse(strDigits, lngValue) Then Return 0
        ' Only a leading minus counts: "-5" gives -5, while "5-" gives 5.
        If strText.TrimStart.StartsWith("-") Then lngValue = -lngValue
        Return lngValue
    End Function

    Public Function fncCheck_CInt(ByVal strText As String) As Integer
        Dim lngValue As Long = fncCheck_CLng(strText)
        ' A value outside the Integer range gives 0, not a clipped value.
        If lngValue > Integer.MaxValue OrElse lngValue < Integer.MinValue Then Return 0
        Return CInt(lngValue)
    End Function

    '入力日付 (20261215, 2026/12/15, 2026/1/5) を "yyyy/MM/dd" に。日付でなければ ""
    Public Function fcCheckDate(ByVal strText As String) As String
        Dim dt As Date
        If strText Is Nothing Then Return ""
        ' Only these two shapes parse, in the invariant culture. "M" and "d" also take two digits,
        ' so "2026/01/05" passes, while a time or another separator gives "".
        If Date.TryParseExact(strText.Trim, {"yyyyMMdd", "yyyy/M/d"}, CultureInfo.InvariantCulture, DateTimeStyles.None, dt) Then
            ' The escaped slash is a literal "/", so "2026/1/5" becomes "2026/01/05".
            Return dt.ToString("yyyy\/MM\/dd", CultureInfo.InvariantCulture)
        End If
        Return ""
    End Function

    '全角 (2バイト) の文字が有ればTrue
    Public Function fncCheck_2ByteStr(ByVal strText As String) As Boolean
        For Each ch As Char In If(strText, "")
            If fncByteSize(ch) = 2 Then Return True
        Next
        Return False
    End Function

    '文字列をバイト数 (半角1・全角2) 以内に切る。全角文字の途中では切らない
    Public Function fncTrimByteSize(ByVal strText As String, ByVal intByte As Integer) As String
        Dim intSize As Integer = 0
        Dim intLen As Integer = 0
        For Each ch As Char In If(strText, "")
            intSize += fncByteSize(ch)
            ' Stopping at the first character that passes the limit never splits a wide one:
            ' "ABあい" with 4 counts 1, 2, 4, 6 and returns "ABあ".
            If intSize > intByte Then Exit For
            intLen += 1
        Next
        Return If(strText, "").Substring(0, intLen)
    End Function

    '半角 (ASCII・半角カナ) は1バイト、他は2バイト
    Private Function fncByteSize(ByVal ch As Char) As Integer
        Dim intCode As Integer = AscW(ch)
        ' Half-width katakana (U+FF61 to U+FF9F) count as one byte like ASCII, and every other
        ' character counts as two.
        If intCode <= &H7F OrElse (intCode >= &HFF61 AndAlso intCode <= &HFF9F) Then Return 1
        Return 2
    End Function

    '税込額: 金額 + 消費税 (税率は部門の課税と本日有効の税率、端数は int端数処理 1: 切り捨て 2: 切り上げ 3: 四捨五入)
    Public Function fncGet税込額(ByVal dec金額 As Decimal, ByVal int端数処理 As Integer, ByVal intBUMON As Integer) As Decimal
        Dim decRITU As Decimal = fncGet税率(intBUMON)
        ' With 1000 at 10% and truncation, 100 is added, giving 1100.
        Return dec金額 + fnc端数処理(dec金額 * decRITU / 100D, int端数処理)
    End Function

    '税抜額: 税込金額 - 内消費税
    Public Function fncGet税抜額(ByVal dec金額 As Decimal, ByVal int端数処理 As Integer, ByVal intBUMON As Integer) As Decimal
        Dim decRITU As Decimal = fncGet税率(intBUMON)
        ' For 1000 at 10% the inner tax is 90.909…, so truncation gives 910, and rounding up or
        ' half-up gives 909.
        Return dec金額 - fnc端数処理(dec金額 * decRITU / (100D + decRITU), int端数処理)
    End Function

    '端数処理 1: 切り捨て 2: 切り上げ 3: 四捨五入 (0 から離れる向き)
    Friend Function fnc端数処理(ByVal decValue As Decimal, ByVal int端数処理 As Integer) As Decimal
        Select Case int端数処理
            ' Rounding up moves away from zero, so -2.3 gives -3.
            Case 2 : Return Math.Sign(decValue) * Math.Ceiling(Math.Abs(decValue))
            Case 3 : Return Math.Round(decValue, MidpointRounding.AwayFromZero)
            ' Mode 1 and any unknown mode truncate toward zero, so -2.7 gives -2.
            Case Else : Return Math.Truncate(decValue)
        End Select
    End Function

    '税率 (%): 非課税の部門 (SIRTAX 2) は 0、他は本日有効の税率 (無ければ 0)
    Private Function fncGet税率(ByVal intBUMON As Integer) As Decimal
        Dim udtBUMON As clsBUMON.mclsBUMON.Data
        ' A failed department lookup does not give 0; the rate is still read for today.
        If fncGet部門(intBUMON, udtBUMON) AndAlso udtBUMON.mintSIRTAX = 2 Then Return 0
        Dim objTAX As New clsTAXMF.mclsTAXMF
        objTAX.mcnnMate = gobjCommDB.mcnnMate
        objTAX.mobjcommDB = gobjCommDB
        objTAX.mintKAISYA = gintIni会社
        objTAX.mintDATE = CInt(Today.ToString("yyyyMMdd"))
        ' The Boolean result is not checked, so the rate is whatever mdecRITU then holds. Nothing
        ' is cached: every amount conversion looks up the department and the rate again.
        objTAX.fnc消費税_get()
        Return objTAX.mdecRITU
    End Function

    '部門の読込 (gobjBumon の内容を変えないよう別インスタンスで)
    Private Function fncGet部門(ByVal intBUMON As Integer, ByRef udtBUMON As clsBUMON.mclsBUMON.Data) As Boolean
        Dim objBUMON As New clsBUMON.mclsBUMON
        objBUMON.mcnnMate = gobjCommDB.mcnnMate
        objBUMON.mobjcommDB = gobjCommDB
        objBUMON.mudtBUMON(0).mintKAISYA = gintIni会社
        objBUMON.mudtBUMON(0).mintCD = intBUMON
        If Not objBUMON.fnc部門_get() Then Return False
        ' On False udtBUMON keeps its earlier value, so callers must check the result first.
        udtBUMON = objBUMON.mudtBUMON(0)
        Return True
    End Function

    'サイズ名称 (部門の SIZEKUBN の名称)。intMode 0: 発注の略称 (名称そのまま)。無ければ ""
    Public Function fncGetSIZE_NM(ByVal intMode As Integer, ByVal intSIZENO As Integer, ByVal intBUMON As Integer) As String
        Dim udtBUMON As clsBUMON.mclsBUMON.Data
        If Not fncGet部門(intBUMON, udtBUMON) Then Return ""
        ' SIZEKUBN serves as the kind and the size number as the code in the other-names lookup.
        Return fncGetその他名(udtBUMON.mintSIZEKUBN, intSIZENO)
    End Function

    '品番区分名称: 種別 HINKUBN1 のコード HINKUBN2 の名称。無ければ ""
    Public Function fncGet品番区分名称(ByVal intHINKUBN1 As Integer, ByVal intHINKUBN2 As Integer) As String
        Return fncGetその他名(intHINKUBN1, intHINKUBN2)
    End Function

    'タグの部門名: ZONE 1 の部門は詳細1 (規格1) の名称、他は部門名。無ければ ""
    Public Function fncGetBumonNMForTag(ByVal intBUMON As Integer, ByVal intKIKAKCD1 As Integer) As String
        Dim udtBUMON As clsBUMON.mclsBUMON.Data
        Dim dtb As DataTable = Nothing
        If Not fncGet部門(intBUMON, udtBUMON) Then Return ""
        If udtBUMON.mintZONE <> 1 Then Return udtBUMON.mstrNM
        subMF_Index_Get_KIKAK_NM(dtb, intBUMON, 1, Nothing)
        Return fncNM_or_Blank(fncGetNM_MyTable(dtb, intKIKAKCD1))
    End Function

    Private Function fncGetその他名(ByVal intSYUBETU As Integer, ByVal intCD As Integer) As String
        Dim dtb As DataTable = Nothing
        subMF_Index_Get_その他名(dtb, intSYUBETU, Nothing)
        Return fncNM_or_Blank(fncGetNM_MyTable(dtb, intCD))
    End Function

    Private Function fncNM_or_Blank(ByVal strNM As String) As String
        ' The C_未登録 marker becomes "", so callers get a blank name.
        Return If(strNM = C_未登録, "", strNM)
    End Function

    'インストアJAN: "2" + JAN_SEQ の11桁 + チェックデジット (13桁)。失敗時は 0
    Public Function fncGetNewJAN() As Long
        Dim SQL As String = "SELECT JAN_SEQ.NEXTVAL FROM DUAL"
        Try
            Dim str12 As String
            Using cmd As New OracleCommand(SQL, gobjCommDB.mcnnMate)
                ' Padding to 11 digits behind "2" gives the 12 digits the check digit needs, so 42
                ' becomes "200000000042".
                str12 = "2" & CLng(cmd.ExecuteScalar).ToString("00000000000")
            End Using
            ' For "200000000042" the weighted sum is 2 + 4 + 2×3 = 12, so the check digit is 8,
            ' giving 2000000000428.
            Return CLng(str12 & fncGetJANCheckDigit(str12).ToString)
        Catch ex As Exception
            gobjCommDB.psbログ出力ERR("fncGetNewJAN", SQL, ex)
            ' Any failure is logged and returned as 0, which callers must read as no code.
            Return 0
        End Try
    End Function

    'EAN-13 のチェックデジット (先頭12桁から: 左から奇数桁×1 + 偶数桁×3 の合計を10の倍数に)
    Friend Function fncGetJANCheckDigit(ByVal str12 As String) As Integer
        Dim intSum As Integer = 0
        For i As Integer = 0 To 11
            ' Even indexes weigh 1 and odd ones 3; a string shorter than 12 characters throws.
            intSum += CInt(Val(str12(i))) * If(i Mod 2 = 0, 1, 3)
        Next
        ' The outer Mod 10 makes a sum already divisible by 10 give 0, not 10.
        Return (10 - intSum Mod 10) Mod 10
    End Function

End Module
