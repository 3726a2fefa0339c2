' The masters: their classes, modSK0209MF_Get's tables and the shared helpers (mod共通処理),
' on the sample data of company 1 (tax 10% in force, BUMON 4 non-taxable, BUMON 3 ZONE 1).
Public Class MastersTests

    ''' <summary>
    ''' The constructor runs before every test, and the shared gobjCommDB connection is opened only
    ''' if it is not already open. The start routine is called before the open. gintIni会社 is reset
    ''' to 1 on every construction, even when the connection was already open.
    ''' </summary>
    Public Sub New()
        If gobjCommDB.mcnnMate.State <> ConnectionState.Open Then
            ' Both trailing separators are trimmed because the log path is later built as mstrPATH
            ' & "\LOG\SK0209.log". A trailing slash here would double the separator.
            gobjCommDB.mstrPATH = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
            gobjCommDB.pfc共通開始()
            gobjCommDB.pfcDBOpen()
        End If
        gintIni会社 = 1
    End Sub

    <Fact>
    Public Sub TantoFoundAndNotFound()
        ' Tanto is looked up by company and code set on the object itself, not on an array
        ' element.
        Dim obj As New clsTANTO.mclsTANTO With {.mcnnMate = gobjCommDB.mcnnMate, .mobjcommDB = gobjCommDB, .mintKAISYA = 1, .mlngCD = 2}
        Assert.True(obj.fncTANTO_Check())
        Assert.Equal("佐藤花子", obj.mstrTANTO_Name)
        Assert.Equal(9, obj.mintLevel)
        Assert.Equal(1234, obj.mintPassWord)
        ' A missing code must return False and also reset mintPassWord to 0, so a previous hit's
        ' password cannot linger.
        obj.mlngCD = 99
        Assert.False(obj.fncTANTO_Check())
        Assert.Equal(0, obj.mintPassWord)
    End Sub

    <Fact>
    Public Sub SiireFoundAndNotFound()
        Dim obj As New clsSIIRE.mclsSIIRE With {.mcnnMate = gobjCommDB.mcnnMate, .mobjcommDB = gobjCommDB}
        ' Siire takes its key from element 0 of mudtSIIRE, and the result is read back from the
        ' same element.
        obj.mudtSIIRE(0).mintKAISYA = 1 : obj.mudtSIIRE(0).mintCD = 20
        Assert.True(obj.fnc仕入先_get())
        With obj.mudtSIIRE(0)
            Assert.Equal("ブランドＢ", .mstrNM)
            Assert.Equal({1, 0, 0, 2, 3}, {.mintSOUGAKU, .mintTAXKUBN, .mintTAXCOMP, .mintHAKUBN, .mintHAHOU})
        End With
        ' The same code 20 under company 2 must not be found, so the company is part of the key.
        obj.mudtSIIRE(0).mintKAISYA = 2
        Assert.False(obj.fnc仕入先_get())
    End Sub

    <Fact>
    Public Sub BumonFoundAndNotFound()
        Dim obj As New clsBUMON.mclsBUMON With {.mcnnMate = gobjCommDB.mcnnMate, .mobjcommDB = gobjCommDB}
        obj.mudtBUMON(0).mintKAISYA = 1 : obj.mudtBUMON(0).mintCD = 3
        Assert.True(obj.fnc部門_get())
        With obj.mudtBUMON(0)
            Assert.Equal("雑貨", .mstrNM)
            Assert.Equal({1, 103, 201, 1}, {.mintSIRTAX, .mintSIZEKUBN, .mintHINKUBN, .mintZONE})
        End With
        obj.mudtBUMON(0).mintCD = 99
        Assert.False(obj.fnc部門_get())
    End Sub

    <Fact>
    Public Sub SystemParameterOfTheCompanyOnly()
        Dim obj As New clsSYSTM.mclsSYSTM With {.mcnnMate = gobjCommDB.mcnnMate, .mobjcommDB = gobjCommDB}
        ' The array is cleared before each read, so a False result for company 2 cannot be masked
        ' by data left from company 1.
        obj.subシステム_Clear_All()
        obj.mudtSYSTM(0).mintKAISYA = 1
        Assert.True(obj.fncシステム_get())
        Assert.Equal(1, obj.mudtSYSTM(0).mintHASU)
        obj.subシステム_Clear_All()
        obj.mudtSYSTM(0).mintKAISYA = 2
        Assert.False(obj.fncシステム_get())
    End Sub

    <Fact>
    Public Sub HinbanIsKeyedByMaker()
        ' The item key is company, maker and item number. B2001 exists under maker 20, and
        ' switching to maker 10 must fail both Get and Check.
        Dim obj As New clsHINBAN.mclsHINBAN With {.mcnnMate = gobjCommDB.mcnnMate, .mobjcommDB = gobjCommDB,
                                                  .mintKAISYA = 1, .mintMAKER = 20, .mstrHINBAN = "B2001"}
        Assert.True(obj.Fnc品番_Get())
        With obj.mudtHINBAN(0)
            Assert.Equal("デニムパンツ", .mstrHINBAN_Nm)
            Assert.Equal({2, 3, 1, 202, 1, 2}, {.mintITEM, .mintKISETU, .mintKIKAKCD6, .mintHINKUBN1, .mintHINKUBN2, .mintLABELNO})
            Assert.Equal({9800D, 3900D, 200D}, {.mdecUKIN, .mdecGENKA, .mdecPRES})
        End With
        Assert.True(obj.Fnc品番_Check())
        Assert.Equal("デニムパンツ", obj.mstrHINBAN_NM)
        obj.mintMAKER = 10
        Assert.False(obj.Fnc品番_Get())
        Assert.False(obj.Fnc品番_Check())
        ' A failed Check must blank mstrHINBAN_NM rather than keep the earlier name.
        Assert.Equal("", obj.mstrHINBAN_NM)
    End Sub

    <Fact>
    Public Sub TaxRateInForceOnTheDate()
        Dim obj As New clsTAXMF.mclsTAXMF With {.mcnnMate = gobjCommDB.mcnnMate, .mobjcommDB = gobjCommDB, .mintKAISYA = 1}
        ' The rate is chosen by date: 20191001 falls in the 10% period, the day before gives 8%,
        ' and 19970331 has no rate at all, so the call returns False with rate 0.
        obj.mintDATE = 20191001
        Assert.True(obj.fnc消費税_get())
        Assert.Equal(10D, obj.mdecRITU)
        obj.mintDATE = 20190930
        Assert.True(obj.fnc消費税_get())
        Assert.Equal(8D, obj.mdecRITU)
        obj.mintDATE = 19970331
        Assert.False(obj.fnc消費税_get())
        Assert.Equal(0D, obj.mdecRITU)
    End Sub

    <Fact>
    Public Sub TaxIncludedRoundsAsTheSystemSays()
        ' With department 1 at 10%, 1234 has tax 123.4. Mode 1 truncates it to 123, giving 1357.
        ' Mode 2 rounds up to 124, giving 1358. Mode 3 rounds half up, giving 123 here and 124 for
        ' 1235's 123.5, which makes 1359.
        Assert.Equal(1357D, fncGet税込額(1234D, 1, 1))      '123.4 切り捨て
        Assert.Equal(1358D, fncGet税込額(1234D, 2, 1))      '切り上げ
        Assert.Equal(1357D, fncGet税込額(1234D, 3, 1))      '四捨五入
        Assert.Equal(1359D, fncGet税込額(1235D, 3, 1))      '123.5
        ' For a negative amount, mode 2 moves away from zero: -123.4 becomes -124.
        Assert.Equal(-124D, fnc端数処理(-123.4D, 2))
    End Sub

    <Fact>
    Public Sub NetAmountAndNonTaxableDepartment()
        ' The net amount takes tax out of a gross figure as gross × 10 / 110. For 1100 the tax is
        ' exactly 100, giving 1000. For 1000 the tax is 90.909…, which truncates to 90 (net 910)
        ' or rounds up to 91 (net 909).
        Assert.Equal(1000D, fncGet税抜額(1100D, 1, 1))
        Assert.Equal(910D, fncGet税抜額(1000D, 1, 1))       '内税 90.9 切り捨て
        Assert.Equal(909D, fncGet税抜額(1000D, 2, 1))
        ' Department 4 is non-taxable, so both directions return the amount unchanged. Department
        ' 99 has no record and is taxed like a normal department.
        Assert.Equal(1000D, fncGet税込額(1000D, 1, 4))      '非課税の部門
        Assert.Equal(1000D, fncGet税抜額(1000D, 1, 4))
        Assert.Equal(1100D, fncGet税込額(1000D, 1, 99))     '未登録の部門は課税
    End Sub

    <Fact>
    Public Sub DatesGoodAndBad()
        ' Valid dates come back as yyyy/MM/dd with zero padding. Impossible dates, too-short input
        ' and empty input all give an empty string.
        Assert.Equal("2026/12/15", fcCheckDate("20261215"))
        Assert.Equal("2026/01/05", fcCheckDate("2026/1/5"))
        Assert.Equal("", fcCheckDate("20260230"))
        Assert.Equal("", fcCheckDate("1215"))
        Assert.Equal("", fcCheckDate(""))
    End Sub

    <Fact>
    Public Sub DigitReading()
        ' Slashes and commas are stripped before conversion. A value beyond the Integer range,
        ' such as 9999999999, gives 0 from fncCheck_CInt, while fncCheck_CLng keeps it.
        Assert.Equal(20261215, fncCheck_CInt("2026/12/15"))
        Assert.Equal(1234, fncCheck_CInt("1,234"))
        Assert.Equal(0, fncCheck_CInt(""))
        Assert.Equal(-12, fncCheck_CInt("-12"))
        Assert.Equal(0, fncCheck_CInt("9999999999"))
        Assert.Equal(9999999999L, fncCheck_CLng("9999999999"))
    End Sub

    <Fact>
    Public Sub FullWidthAndByteTrim()
        ' The string with a full-width Ｂ passes. The one made only of half-width letters, digits,
        ' hyphen and half-width kana fails.
        Assert.False(fncCheck_2ByteStr("AB-12ｱｲ"))
        Assert.True(fncCheck_2ByteStr("AＢ1"))
        ' The trim counts bytes and never cuts a double-byte character in half. Five katakana at 2
        ' bytes each fill 10 bytes. In AあいB with a limit of 4, A plus あ makes 3 bytes, and い would
        ' make 5, so it is dropped.
        Assert.Equal("ネイビーブ", fncTrimByteSize("ネイビーブルー", 10))
        Assert.Equal("Aあ", fncTrimByteSize("AあいB", 4))
    End Sub

    <Fact>
    Public Sub NewJanHasCheckDigitAndNeverRepeats()
        ' This is the EAN/JAN check digit. For 490123456789, the odd positions 4+0+2+4+6+8 sum to
        ' 24, and the even positions 9+1+3+5+7+9 sum to 34, which times 3 is 102. The total is
        ' 126, and 10 − 6 gives 4.
        Assert.Equal(4, fncGetJANCheckDigit("490123456789"))
        Dim lng1 As Long = fncGetNewJAN()
        Dim lng2 As Long = fncGetNewJAN()
        Assert.NotEqual(lng1, lng2)
        ' Each generated code must be 13 digits long, start with 2, and end in the check digit of
        ' its first 12 digits.
        For Each lng As Long In {lng1, lng2}
            Dim str As String = lng.ToString
            Assert.Equal(13, str.Length)
            Assert.Equal("2"c, str(0))
            Assert.Equal(fncGetJANCheckDigit(str.Substring(0, 12)), CInt(Val(str(12))))
        Next
    End Sub

    <Fact>
    Public Sub LoadersFillTablesAndCombosInOrder()
        Dim cbo As New ComboBox
        ' The supplier loader fills gdtbSIIRE (3 rows) and the combo box. Combo items are the code
        ' right-aligned in 4 characters, then " : " and the name. Name lookup accepts a string or
        ' numeric key and answers 未登録 for an unknown or non-numeric key.
        subMF_Index_Get_Siire(cbo)
        Assert.Equal(3, gdtbSIIRE.Rows.Count)
        Assert.Equal("  20 : ブランドＢ", cbo.Items(1).ToString)
        Assert.Equal("ブランドＢ", fncGetNM_MyTable(gdtbSIIRE, "20"))
        Assert.Equal("未登録", fncGetNM_MyTable(gdtbSIIRE, 99L))
        Assert.Equal("未登録", fncGetNM_MyTable(gdtbSIIRE, "x"))
        Dim dtb As DataTable = Nothing
        ' dtb starts as Nothing and is expected to come back filled for kind 3, with code 4 named
        ' 冬.
        subMF_Index_Get_その他名(dtb, 3, Nothing)
        Assert.Equal("冬", fncGetNM_MyTable(dtb, 4))
        ' The combo box still holds supplier items, yet afterwards it has exactly 2 items, so this
        ' loader replaces the combo contents instead of appending.
        subMF_Index_Get_KIKAK_NM(gdtbKIKAK(2), 1, 2, cbo)
        Assert.Equal("ストライプ", fncGetNM_MyTable(gdtbKIKAK(2), 2))
        Assert.Equal(2, cbo.Items.Count)
        subMF_Index_Get_KIKAK_NM0(2, Nothing)
        Assert.Equal("シルエット", gdtbKIKAK_0.Rows(1)("NM"))
    End Sub

    <Fact>
    Public Sub NamesStoredForTags()
        ' An unknown size number yields an empty name, not 未登録.
        Assert.Equal("M", fncGetSIZE_NM(0, 2, 1))
        Assert.Equal("", fncGetSIZE_NM(0, 9, 1))
        Assert.Equal("新作", fncGet品番区分名称(201, 2))
        ' The tag name depends on the department's ZONE: 0 gives the department name, 1 gives the
        ' name of 詳細1, and an unknown department gives an empty string.
        Assert.Equal("トップス", fncGetBumonNMForTag(1, 1))  'ZONE 0: 部門名
        Assert.Equal("革", fncGetBumonNMForTag(3, 1))        'ZONE 1: 詳細1の名称
        Assert.Equal("", fncGetBumonNMForTag(99, 1))
    End Sub

    <Fact>
    Public Sub ClosedConnectionFailsAndIsLogged()
        ' The connection is new and never opened, so the check must fail and write its method name
        ' into LOG\SK0209.log under mstrPATH.
        Dim obj As New clsTANTO.mclsTANTO With {.mcnnMate = New System.Data.OracleClient.OracleConnection, .mobjcommDB = gobjCommDB, .mintKAISYA = 1, .mlngCD = 2}
        Assert.False(obj.fncTANTO_Check())
        Assert.Contains("fncTANTO_Check", IO.File.ReadAllText(gobjCommDB.mstrPATH & "\LOG\SK0209.log"))
    End Sub
End Class
