Imports System.Data.OracleClient

' clsHACY / clsBUNPAI / clsTAGTR: a slip saved, read back, changed, deleted, driven the way
' fncToObjHacyFromMeisai fills gobjHACY and fncGet_1伝票 / fncToMeisaiFromObjHacy read it.
Public Class OrdersTests

    ' one colour/size entry of a grid row (MrsSub): GYO, size, colour, quantity, tags, deleted, stores "12/15/" and quantities "3/2/"
    Private Class Entry
        ''' <summary>
        ''' GYO is the slip line number. 0 asks for a new line, and a nonzero value refers to an
        ''' existing stored line.
        ''' </summary>
        Public GYO, SIZENO, COLONO As Integer
        Public KOSU, TAG As Decimal
        Public DEL As Integer
        ''' <summary>
        ''' TenpoCD and TenpoKOSU are parallel lists in which every value ends with "/". For
        ''' example, "12/15/" with "2/1/" means store 12 gets 2 and store 15 gets 1.
        ''' </summary>
        Public TenpoCD As String = "", TenpoKOSU As String = ""
    End Class

    ''' <summary>
    ''' Each test opens its own connection through this object and closes it at the end.
    ''' </summary>
    Private mobjDB As clsCommDB.mclsCommDB

    Private Function NewHacy() As clsHACY.ClsHACY
        mobjDB = New clsCommDB.mclsCommDB
        mobjDB.mstrPATH = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        Assert.True(mobjDB.pfc共通開始())
        Assert.True(mobjDB.pfcDBOpen())
        ' The sequence fetched here becomes the slip number, which keeps slips and new item
        ' numbers built from it distinct between runs.
        Assert.True(mobjDB.pfcGetHacyuSEQ_999())
        Dim obj As New clsHACY.ClsHACY
        obj.mcnnMate = mobjDB.mcnnMate
        obj.mobjcommDB = mobjDB
        obj.mintKaisya = 1
        obj.mintTNMTNO = 1
        obj.mlngTANTO = 2
        obj.mstrPGMID = "SK0209"
        With obj.mudtKey
            .intKAISYA = 1 : .intS_DATE = 20240501 : .intTENPO = 1 : .intKUBN = 1 : .intSIIRE = 10
            .intDENP = mobjDB.mintHacyuSEQ_999
        End With
        Return obj
    End Function

    ' a grid row (gudtMeisai element) with the item data the forms fill
    Private Function Row(ByVal intMGYO As Integer, ByVal strHINBAN As String, ByVal strNAME As String, ByVal intFlag As Integer) As clsHACY.ClsHACY.Data_M
        ' Row 1 uses flag 1 for an item already in HINBAN. Row 2 uses flag 2 for a new item, which
        ' saving is expected to add to HINBAN.
        Dim m As New clsHACY.ClsHACY.Data_M
        m.intMGYO = intMGYO : m.strHINBAN = strHINBAN : m.strNAME = strNAME : m.intHINBAN_Flag = intFlag
        m.lngTANTO = 2 : m.intBUMON = 1 : m.intMAKER = 10 : m.intKISETU = 1 : m.intKIKAKCD1 = 1 : m.intKIKAKCD6 = 2
        m.intHINKUBN1 = 201 : m.intHINKUBN2 = 1 : m.intLABELNO = 1 : m.intITAK = 0
        m.decUKIN = 5900 : m.decUKINS = 6490 : m.decDKIN = 2400.5D : m.decDKINS = 2640.55D : m.intGENKA = 2400 : m.intPRES = 0
        m.intTAXKUBN = 0 : m.intSIRTAX = 0 : m.intHAKUBN = 1 : m.intHAHOU = 3 : m.intNDATE = 20240510 : m.intNDATE1 = 20240520
        m.strKISETUNM = "春" : m.strHINKUBNNM = "トップス" : m.strBumonNm = "メンズ" : m.strMEMO1 = "備考" : m.strMEMO2 = " "
        Return m
    End Function

    Private Function E(ByVal intGYO As Integer, ByVal intSIZE As Integer, ByVal intCOLO As Integer, ByVal decKOSU As Decimal,
                       ByVal decTAG As Decimal, Optional ByVal strCD As String = "", Optional ByVal strKOSU As String = "",
                       Optional ByVal intDEL As Integer = 0) As Entry
        Return New Entry With {.GYO = intGYO, .SIZENO = intSIZE, .COLONO = intCOLO, .KOSU = decKOSU, .TAG = decTAG,
                               .TenpoCD = strCD, .TenpoKOSU = strKOSU, .DEL = intDEL}
    End Function

    ' what fncToObjHacyFromMeisai (+ subMake分配) does: one mudtM element per entry, shares tied by intLine
    Private Sub Fill(ByVal obj As clsHACY.ClsHACY, ByVal rows As clsHACY.ClsHACY.Data_M(), ByVal entries As Entry()())
        ' Index 0 of both arrays stays unused, and filling starts at 1. intM and intMD end as the
        ' Max counters.
        Dim intM As Integer = 0, intMD As Integer = 0
        obj.mudtM = New clsHACY.ClsHACY.Data_M(0) {}
        obj.mudtMD = New clsHACY.ClsHACY.Data_D(0) {}
        For r As Integer = 0 To rows.Length - 1
            For k As Integer = 0 To entries(r).Length - 1
                Dim en As Entry = entries(r)(k)
                Dim m As clsHACY.ClsHACY.Data_M = rows(r)
                intM += 1
                ReDim Preserve obj.mudtM(intM)
                ' intLine is the element's own index in mudtM, and the shares in mudtMD point back
                ' to it with the same value.
                m.intLine = intM
                m.intGYO = en.GYO : m.intSIZENO = en.SIZENO : m.intCOLONO = en.COLONO : m.decKOSU = en.KOSU
                ' A made-up JAN that is unique per size and colour, for example size 2 and colour
                ' 1 give 2000000000201.
                m.lngJAN = 2000000000000L + en.SIZENO * 100 + en.COLONO
                m.strSIZENAME = "S" & en.SIZENO : m.strCOLONAME = "C" & en.COLONO
                m.decTAGKOSU = en.TAG : m.intTAG_Flag = If(en.TAG > 0, 2, 0)
                ' An entry is treated as deleted if either its grid row or the entry itself is
                ' marked deleted.
                m.intchkDelete = If(rows(r).intchkDelete = 1 Or en.DEL = 1, 1, 0)
                ' Only a row's first entry carries the item flag, so the row's item is created or
                ' handled once rather than once per colour/size.
                If k > 0 Then m.intHINBAN_Flag = 0
                If m.intchkDelete = 0 Then
                    ' The values end in "/", so splitting yields one trailing empty string.
                    ' "12/15/" gives 3 parts, so the array grows by 2 and the loop stops before
                    ' the empty part. An empty TenpoCD gives 1 part and adds nothing.
                    Dim strCD() As String = en.TenpoCD.Split("/"c), strKOSU() As String = en.TenpoKOSU.Split("/"c)
                    ReDim Preserve obj.mudtMD(intMD + strCD.Length - 1)
                    For i As Integer = 0 To strCD.Length - 2
                        intMD += 1
                        obj.mudtMD(intMD) = New clsHACY.ClsHACY.Data_D With {.intLine = intM, .strHinban = m.strHINBAN,
                            .intColono = m.intCOLONO, .intSizeno = m.intSIZENO, .lngJAN = m.lngJAN, .intOutTenpo = CInt(strCD(i)), .intKosu = CInt(strKOSU(i))}
                    Next
                End If
                ' Deleted entries still take a mudtM slot, but they get no shares.
                obj.mudtM(intM) = m
            Next
        Next
        obj.mintM_udt_Max = intM
        obj.mintMD_udt_Max = intMD
    End Sub

    ' what a saved slip must read back as: its live lines (fields HACYU holds), shares by GYO, tags by GYO
    Private Sub AssertSlip(ByVal obj As clsHACY.ClsHACY, ByVal saved As clsHACY.ClsHACY.Data_M(), ByVal intMD_Max As Integer,
                           ByVal shares As clsHACY.ClsHACY.Data_D())
        ' The expected lines are the live ones in the saved array, skipping unused index 0 and
        ' ordered by grid row and then line. FncHACYU_DATA_Get must return them in that order.
        Dim expect = saved.Skip(1).Where(Function(m) m.intchkDelete = 0).OrderBy(Function(m) m.intMGYO).ThenBy(Function(m) m.intGYO).ToList
        Assert.True(obj.FncHACYU_DATA_Get(0))
        Assert.Equal(expect.Count, obj.mintM_Raed_Max)
        ' Both sides go through Stored, so fields HACYU does not keep cannot cause a mismatch.
        Assert.Equal(expect.Select(AddressOf Stored), obj.mudtM.Skip(1).Take(obj.mintM_Raed_Max).Select(AddressOf Stored))

        Dim tag As New clsTAGTR.mclsTAGTR With {.mcnnMate = mobjDB.mcnnMate, .mobjcommDB = mobjDB}
        For Each m In expect
            With tag
                .mintKAISYA = 1 : .mintS_DATE = obj.mudtKey.intS_DATE : .mintTENPO = obj.mudtKey.intTENPO : .mintDENPNO = 33
                ' SEQ is set to the slip number as well as DENP.
                .mintKUBN = 1 : .mintSIIRE = obj.mudtKey.intSIIRE : .mintDENP = obj.mudtKey.intDENP : .mintSEQ = obj.mudtKey.intDENP
                .mintGYO = m.intGYO : .mintMGYO = m.intMGYO
            End With
            Assert.Equal(m.decTAGKOSU > 0, tag.FncTAG_KOSU_Check())
            Assert.Equal(m.decTAGKOSU, tag.mdecKOSU)
            ' A tag record exists only for lines with a tag count. When present, it must carry the
            ' line's label number. Otherwise count and label read as 0.
            Assert.Equal(If(m.decTAGKOSU > 0, m.intLABELNO, 0), tag.mintLABELNO)
        Next

        Dim bun As New clsBUNPAI.mclsBUNPAI With {.mcnnMate = mobjDB.mcnnMate, .mobjcommDB = mobjDB,
            .mintKAISYA = 1, .mintBFLAG = 1, .mintSDATE = obj.mudtKey.intS_DATE, .mintDENP = obj.mudtKey.intDENP}
        Assert.True(bun.Fnc分配_Read(" ORDER BY TENPO, OUTTENPO, MGYO, GYO"))
        ' Each expected share is rewritten as line:store:quantity, finding the line through
        ' saved(intLine). The shares are ordered by output store and line to match the ORDER BY
        ' given to Fnc分配_Read.
        Dim want = shares.Skip(1).Take(intMD_Max).Select(Function(d) New With {.O = d.intOutTenpo, .G = saved(d.intLine).intGYO, .K = d.intKosu}) _
                         .OrderBy(Function(x) x.O).ThenBy(Function(x) x.G).Select(Function(x) $"{x.G}:{x.O}:{x.K}")
        Assert.Equal(want, bun.mudtBUNPAI.Select(Function(d) $"{d.mintGYO}:{d.mintOUTTENPO}:{d.mintKOSU}"))
    End Sub

    ' the part of a line that HACYU holds (flags, tag count and intLine live elsewhere)
    Private Function Stored(ByVal m As clsHACY.ClsHACY.Data_M) As clsHACY.ClsHACY.Data_M
        ' The line number, delete and item/JAN flags, tag count and tag flag are zeroed, so only
        ' HACYU's own fields take part in the comparison.
        m.intLine = 0 : m.intchkDelete = 0 : m.intHINBAN_Flag = 0 : m.intJAN_Flag = 0 : m.decTAGKOSU = 0 : m.intTAG_Flag = 0
        Return m
    End Function

    Private Function Scalar(ByVal SQL As String, ByVal strHINBAN As String) As Object
        Dim cmd As New OracleCommand(SQL, mobjDB.mcnnMate)
        ' Every query passes through here with a HINBAN parameter, whether or not its SQL uses
        ' :HINBAN.
        cmd.Parameters.Add("HINBAN", OracleType.Char).Value = strHINBAN
        Return cmd.ExecuteScalar
    End Function

    <Fact>
    Public Sub SlipIsSavedReadChangedAndDeleted()
        Dim obj = NewHacy()
        Dim strNew As String = "N" & obj.mudtKey.intDENP         'an item number not in HINBAN yet
        Dim rows = {Row(1, "A1001", "オックスフォードシャツ", 1), Row(2, strNew, "新規品番", 2)}
        Dim entries = {({E(0, 1, 1, 3, 3, "12/15/", "2/1/"), E(0, 2, 1, 2, 0, "12/", "2/")}),
                       ({E(0, 1, 2, 5, 0, "15/", "5/"), E(0, 2, 2, 1, 1), E(0, 3, 2, 9, 0, "12/", "9/", 1)})}
        Fill(obj, rows, entries)

        Assert.Equal(0, obj.FncHACYU_Check(False))
        Assert.True(obj.FncHACYU_Insert_Syori())
        Assert.Equal({1, 2, 3, 4, 0}, obj.mudtM.Skip(1).Select(Function(m) m.intGYO))      'deleted entry not stored
        ' FncHACYU_Check is expected to give 0 before the save and 4 after, the number of live
        ' lines.
        Assert.Equal(4, obj.FncHACYU_Check(False))
        AssertSlip(obj, obj.mudtM, obj.mintMD_udt_Max, obj.mudtMD)
        ' The new item from row 2 (flag 2) must now be in HINBAN under maker 10 with the row's
        ' name.
        Assert.Equal("新規品番", Scalar("SELECT NM FROM HINBAN WHERE KAISYA = 1 AND MAKER = 10 AND HINBAN = :HINBAN", strNew))

        ' change: row 1's 2nd entry deleted, row 2 gets a new entry, a quantity and a split changed
        entries = {({E(1, 1, 1, 4, 3, "12/15/", "3/1/"), E(2, 2, 1, 2, 0, "12/", "2/", 1)}),
                   ({E(0, 4, 2, 6, 2, "12/", "6/"), E(3, 1, 2, 5, 0, "15/", "5/"), E(4, 2, 2, 1, 1)})}
        ' The insert created row 2's item, so it is now flagged like an existing one.
        rows(1).intHINBAN_Flag = 1
        Fill(obj, rows, entries)
        Assert.True(obj.FncHACYU_Update_Syori())
        Assert.Equal(5, obj.mudtM(3).intGYO)
        Assert.Equal(4, obj.FncHACYU_Check(False))
        AssertSlip(obj, obj.mudtM, obj.mintMD_udt_Max, obj.mudtMD)

        Assert.True(obj.FncHACYU_Delete_Syori())
        Assert.Equal(0, obj.FncHACYU_Check(False))
        ' After deletion, reading must still succeed but find no lines, no tags and no shares.
        AssertSlip(obj, New clsHACY.ClsHACY.Data_M(0) {}, 0, New clsHACY.ClsHACY.Data_D(0) {})
        Assert.Null(Scalar("SELECT SIZENO FROM HACYU WHERE HINBAN = :HINBAN AND DELDATE = 0", strNew))   'frmSizeColor's query
        Assert.Equal(5L, CLng(Scalar("SELECT COUNT(*) FROM HACYU WHERE DELDATE <> 0 AND DENP = " & obj.mudtKey.intDENP, strNew)))  'kept, marked deleted
        mobjDB.mcnnMate.Close()
    End Sub

    <Fact>
    Public Sub FailedInsertLeavesNothing()
        Dim obj = NewHacy()
        Dim strNew As String = "F" & obj.mudtKey.intDENP
        ' The second item number is 25 characters long, and saving this slip is expected to fail.
        Dim rows = {Row(1, strNew, "新規品番", 2), Row(2, New String("X"c, 25), "長すぎる品番", 2)}
        Fill(obj, rows, {({E(0, 1, 1, 3, 3, "12/", "3/")}), ({E(0, 1, 1, 1, 0)})})
        Assert.False(obj.FncHACYU_Insert_Syori())
        ' After the failure the first line has no line number assigned, and none of the four
        ' tables holds a row for this slip or for the new item.
        Assert.Equal(0, obj.mudtM(1).intGYO)
        Dim strWhere As String = " WHERE DENP = " & obj.mudtKey.intDENP & " OR HINBAN = :HINBAN"
        For Each strTable In {"HACYU", "TAGTR", "BUNPAI", "HINBAN"}
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM " & strTable & If(strTable = "HINBAN", " WHERE HINBAN = :HINBAN", strWhere), strNew)))
        Next
        Assert.Contains("FncHACYU_Insert_Syori", IO.File.ReadAllText(mobjDB.mstrPATH & "\LOG\SK0209.log"))
        mobjDB.mcnnMate.Close()
    End Sub
End Class
