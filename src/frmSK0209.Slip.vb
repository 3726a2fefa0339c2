' Loads one purchase order slip from its header key and prepares it for the grid. fncGet_1伝票 reads
' the slip into gobjHACY and, when it has detail lines, reads its store distribution records into
' gobjBunpai. sub表示_1伝票 then relies on that state: fncToMeisaiFromObjHacy folds the detail rows
' into 1-based gudtMeisai groups with per-group lists in glstMrsSub, and fncGet分配店舗 packs each
' line's stores into slash-terminated strings that subMake分配 later splits back into
' gobjHACY.mudtMD rows. The check helpers map grid row ii to gudtMeisai(ii + 1), and the search
' dialogs write their picks back into the header text boxes.
Option Strict On
Option Explicit On

Imports System.Data.OracleClient
Imports GrapeCity.Win.MultiRow
Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.ElTabelle.Editors

Partial Public Class frmSK0209
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' １発注から複数仕入へ分配
    ''' </summary>
    ''' <param name="intLastMD"></param>
    ''' <param name="udtMrsSub"></param>
    ''' <param name="udtMeisai"></param>
    ''' <remarks></remarks>
    Private Sub subMake分配(ByRef intLastMD As Integer, _
                            ByVal udtMrsSub As MrsSub, _
                            ByVal udtMeisai As clsHACY.ClsHACY.Data_M)

        ' These three arrays are parallel: index ii in each refers to the same store, because
        ' fncGet分配店舗 appends one entry to each string per distribution record.
        Dim strCD() As String
        Dim strNM() As String
        Dim strKOSU() As String

        Dim intTenpoCnt As Integer
        Dim ii As Integer

        ' Each split string ends with "/", so Split returns one empty element after the last
        ' store. That makes intTenpoCnt the number of real stores: for "12/15/", Split gives three
        ' parts, intTenpoCnt is 2, and two rows are added.
        strCD = udtMrsSub.strTenpoCD.Split("/"c)
        strNM = udtMrsSub.strTenpoNM.Split("/"c)
        strKOSU = udtMrsSub.strTenpoKOSU.Split("/"c)
        ' An empty code string splits into a single empty element, so intTenpoCnt is 0, the ReDim
        ' below keeps the current upper bound, and the loop adds no rows.
        intTenpoCnt = strCD.Length - 1

        ' Grows the array by exactly the number of stores. The loop below fills indexes
        ' intLastMD+1 through intLastMD+intTenpoCnt, and intLastMD is returned through ByRef as the new
        ' last index.
        ReDim Preserve gobjHACY.mudtMD(intLastMD + intTenpoCnt)
        For ii = 0 To intTenpoCnt - 1
            intLastMD += 1
            With gobjHACY
                ' Every row added for one detail line repeats the same item keys (line, item,
                ' colour, size, JAN) and differs only in store and count.
                .mudtMD(intLastMD).intLine = udtMeisai.intLine
                .mudtMD(intLastMD).strHinban = udtMeisai.strHINBAN
                .mudtMD(intLastMD).intColono = udtMeisai.intCOLONO
                .mudtMD(intLastMD).intSizeno = udtMeisai.intSIZENO
                .mudtMD(intLastMD).lngJAN = udtMeisai.lngJAN

                ' CInt turns the text back into integers; fncGet分配店舗 builds these parts from
                ' integer ToString calls, so each part before the final slash is numeric.
                .mudtMD(intLastMD).intOutTenpo = CInt(strCD(ii))
                .mudtMD(intLastMD).intKosu = CInt(strKOSU(ii))
            End With
        Next

    End Sub


    ''' <summary>
    ''' 発注データを表形式に受け渡す処理
    ''' </summary>
    ''' <param name="udtkey"></param>
    ''' <param name="intReadMax"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function fncToMeisaiFromObjHacy(ByVal udtkey As clsHACY.ClsHACY.Data_Key, ByVal intReadMax As Integer) As Integer


        ' intIDX is the 1-based index of the current group in both gudtMeisai and glstMrsSub, and
        ' the final value is returned as the number of groups.
        Dim intIDX As Integer
        Dim ii As Integer
        Dim intFLG_Tag As Integer
        Dim blnTAG_Check As Boolean

        Dim intMGYOCHK As Integer
        Dim udtBUNPAI As DistriTenpo

        Dim mrs_Sub As New MrsSub

        intIDX = 0
        intMGYOCHK = -1

        ' There can be no more groups than source rows, so intReadMax + 1 slots are enough. Slot 0
        ' is never filled, and each list is created on first use below.
        ReDim glstMrsSub(intReadMax)

        For ii = 1 To intReadMax

            ' Rows sharing intMGYO are folded into one grid row only when they are consecutive, so
            ' mudtM must come ordered by MGYO. The first row always starts a group because
            ' intMGYOCHK begins at -1.
            If gobjHACY.mudtM(ii).intMGYO <> intMGYOCHK Then
                intIDX += 1
                '配列オーバーの場合、サイズを拡張する。
                If gudtMeisai.Length <= intIDX Then
                    ' The new upper bound is Length + 5, so the array gains six slots. For
                    ' example, length 3 with intIDX 3 becomes length 9.
                    ReDim Preserve gudtMeisai(gudtMeisai.Length + 5)
                End If
                '前の行に上書き
                System.Array.ConstrainedCopy(gobjHACY.mudtM, ii, gudtMeisai, intIDX, 1)
                ''check 品番マスター
                With gobjHinban
                    .mintKAISYA = gintIni会社
                    .mintMAKER = gudtMeisai(intIDX).intMAKER
                    .mstrHINBAN = gudtMeisai(intIDX).strHINBAN
                End With
                ' Flag 1 means the item was found and the name is filled. Flag 2 means it was not
                ' found and the name is blank, which fncCheckValue later reports as an error row.
                If gobjHinban.Fnc品番_Check = True Then
                    gudtMeisai(intIDX).strNAME = gobjHinban.mstrHINBAN_NM
                    gudtMeisai(intIDX).intHINBAN_Flag = 1
                Else
                    gudtMeisai(intIDX).strNAME = ""
                    gudtMeisai(intIDX).intHINBAN_Flag = 2
                End If
                intMGYOCHK = gobjHACY.mudtM(ii).intMGYO
            End If

            ' Any later row of the group with a positive SIENDDATE overwrites the group's value,
            ' so the last positive one wins.
            If 0 < gobjHACY.mudtM(ii).intSIENDDATE Then
                gudtMeisai(intIDX).intSIENDDATE = gobjHACY.mudtM(ii).intSIENDDATE
            End If

            If glstMrsSub(intIDX) Is Nothing Then
                glstMrsSub(intIDX) = New List(Of MrsSub)
            End If

            'TAGデータを読んでタックシール枚数優先
            With gobjTag
                .mintKAISYA = udtkey.intKAISYA
                .mintS_DATE = udtkey.intS_DATE
                .mintTENPO = udtkey.intTENPO
                ' The slip type 33 matches the one passed to the slip search dialog in
                ' fnc検索_FrmDENP_GET.
                .mintDENPNO = 33
                .mintKUBN = udtkey.intKUBN
                .mintSIIRE = udtkey.intSIIRE
                .mintDENP = udtkey.intDENP
                .mintSEQ = udtkey.intDENP
                .mintGYO = gobjHACY.mudtM(ii).intGYO
                .mintMGYO = gobjHACY.mudtM(ii).intMGYO
            End With
            intFLG_Tag = 0
            blnTAG_Check = gobjTag.FncTAG_KOSU_Check()
            ' LABELNO changes only on a successful tag check. decTAG and intHDATE below are taken
            ' from gobjTag whatever the check returned, and intTAG_Flag records whether the check
            ' succeeded.
            If blnTAG_Check = True Then
                intFLG_Tag = 1
                gudtMeisai(intIDX).intLABELNO = gobjTag.mintLABELNO
            End If

            With gobjHACY
                mrs_Sub.lngJAN = .mudtM(ii).lngJAN
                mrs_Sub.intGYO = .mudtM(ii).intGYO
                mrs_Sub.intSIZENO = .mudtM(ii).intSIZENO
                mrs_Sub.intCOLONO = .mudtM(ii).intCOLONO
                mrs_Sub.decKOSU = .mudtM(ii).decKOSU
                mrs_Sub.intSIENDDATE = .mudtM(ii).intSIENDDATE

                mrs_Sub.decTAG = gobjTag.mdecKOSU
                mrs_Sub.intTAG_Flag = intFLG_Tag
                mrs_Sub.intHDATE = gobjTag.mintHDATE
                mrs_Sub.intSIDATE = .mudtM(ii).intSIDATE
                mrs_Sub.decSIKOSU = .mudtM(ii).decSIKOSU
                mrs_Sub.intSIDENP = .mudtM(ii).intSIDENP

                ' Distribution records are matched to this source row by GYO alone.
                udtBUNPAI = fncGet分配店舗(.mudtM(ii).intGYO)
                mrs_Sub.strTenpoCD = udtBUNPAI.strCD
                mrs_Sub.strTenpoNM = udtBUNPAI.strNM
                mrs_Sub.strTenpoKOSU = udtBUNPAI.strKOSU

                glstMrsSub(intIDX).Add(mrs_Sub)

            End With
        Next

        ' When intReadMax is 0 the loop is skipped and 0 is returned.
        Return intIDX

    End Function

    ''' <summary>
    ''' 処理行に伴う分配情報
    ''' </summary>
    ''' <param name="intGYO"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function fncGet分配店舗(ByVal intGYO As Integer) As DistriTenpo

        Dim result As DistriTenpo

        Dim strTenpoCd As String = ""
        Dim strTenpoNm As String = ""
        Dim strTenpoKosu As String = ""

        Dim sameData() As clsBUNPAI.mclsBUNPAI.Data

        ' Array.FindAll takes a one-argument predicate, so the line to match is passed through the
        ' mintFindGYO field. It must be set before FindAll runs.
        mintFindGYO = intGYO
        ' FindAll keeps array order, which is the ORDER BY TENPO, OUTTENPO, MGYO, GYO used when
        ' gobjBunpai was read.
        sameData = Array.FindAll(gobjBunpai.mudtBUNPAI, AddressOf GetSameGyoData)

        For Each dt As clsBUNPAI.mclsBUNPAI.Data In sameData
            ' Each entry ends with "/". For example, stores 12 and 15 with counts 3 and 4 give
            ' "12/15/" and "3/4/". With no match, all three strings stay empty.
            strTenpoCd = strTenpoCd & dt.mintOUTTENPO.ToString & "/"
            strTenpoNm = strTenpoNm & fncGetNM_MyTable(gdtbTENPO, dt.mintOUTTENPO) & "/"
            strTenpoKosu = strTenpoKosu & dt.mintKOSU.ToString & "/"
        Next

        result.strCD = strTenpoCd
        result.strNM = strTenpoNm
        result.strKOSU = strTenpoKosu

        Return result

    End Function

    ''' <summary>
    ''' 行に対してGROUP BY
    ''' </summary>
    ''' <param name="udt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSameGyoData(ByVal udt As clsBUNPAI.mclsBUNPAI.Data) As Boolean

        If udt.mintGYO = mintFindGYO Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' 行の数量合算
    ''' </summary>
    ''' <param name="lstMrsSub"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function fncGetKOSU(ByVal lstMrsSub As List(Of MrsSub)) As Decimal

        ' Sums decKOSU over every source row folded into one group. An empty list gives 0.
        fncGetKOSU = 0

        For Each udtSub As MrsSub In lstMrsSub
            fncGetKOSU += udtSub.decKOSU
        Next


    End Function

    Private Sub mrsMEISAI_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mrsMEISAI.KeyPress

        ' With no rows in the grid, no key filtering is done.
        If mrsMEISAI.MaxMRows < 1 Then Exit Sub

        ' The two date cells and ITEM accept only digits and backspace. "/" is also accepted in
        ' the date cells but not in ITEM. Setting e.Handled to True discards the keystroke.
        If mrsMEISAI.ActiveCellKey = "NDATE" Or _
           mrsMEISAI.ActiveCellKey = "NDATE1" Or _
           mrsMEISAI.ActiveCellKey = "ITEM" Then

            Select Case e.KeyChar
                Case "0"c To "9"c, Chr(8)   'BackSpace
                Case "/"c
                    If mrsMEISAI.ActiveCellKey = "ITEM" Then
                        e.Handled = True
                    End If
                Case Else
                    e.Handled = True
            End Select

        End If

    End Sub

    ''' <summary>
    ''' 入庫済行は行削除以外の項目入力不可
    ''' </summary>
    ''' <param name="intMRow"></param>
    ''' <remarks></remarks>
    Private Sub subDisable仕入済行(ByVal intMRow As Integer)

        ' The listed cells of the given grid row are disabled, and nothing in this method enables
        ' them again.
        With Me
            .mrsMEISAI(intMRow, "HINBAN_CD").Enabled = False
            .mrsMEISAI(intMRow, "HINBAN_NM").Enabled = False
            .mrsMEISAI(intMRow, "ITEM").Enabled = False
            .mrsMEISAI(intMRow, "HINBAN_INFO").Enabled = False

            .mrsMEISAI(intMRow, "NDATE").Enabled = False
            .mrsMEISAI(intMRow, "NDATE1").Enabled = False
            .mrsMEISAI(intMRow, "UKIN").Enabled = False
            .mrsMEISAI(intMRow, "DKIN_RITU").Enabled = False
            .mrsMEISAI(intMRow, "DKIN").Enabled = False
            .mrsMEISAI(intMRow, "GENKA").Enabled = False
            .mrsMEISAI(intMRow, "PRES").Enabled = False
            .mrsMEISAI(intMRow, "KOSU").Enabled = False

            .mrsMEISAI(intMRow, "chkDelete").Enabled = False
        End With

    End Sub

    ''' <summary>
    ''' 重複キーのチェック
    ''' </summary>
    ''' <param name="strHINBAN"></param>
    ''' <param name="intIn_MRow"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function fncCheckSameHINBAN(ByVal strHINBAN As String, ByVal intIn_MRow As Integer) As Integer

        Dim ii As Integer
        Dim intInRow As Integer
        ' The last grid row is skipped (sub表示_1伝票 adds a total row), and grid row ii is read from
        ' gudtMeisai(ii + 1). The result is the first other row that is not marked deleted and has
        ' the same item. For example, with "A" in row 2, checking "A" for row 0 returns 2. If
        ' there is no match, the result is -1.
        For ii = 0 To mrsMEISAI.MaxMRows - 2
            intInRow = ii + 1
            With gudtMeisai(intInRow)
                If .intchkDelete = 0 Then
                    '当該行以外に重複キーがあった場合処理不可とする。
                    If intIn_MRow <> ii Then
                        If strHINBAN = .strHINBAN Then
                            Return ii
                        End If
                    End If
                End If
            End With
        Next
        Return -1

    End Function

    ''' <summary>
    ''' 入力にエラーがある行数を返す
    ''' </summary>
    ''' <returns>入力エラー行を返す 因みに無い場合-1</returns>
    ''' <remarks></remarks>
    Private Function fncCheckValue() As Integer

        Dim ii As Integer
        Dim btnEditor As ButtonEditor

        ' Rows are scanned in the same range as fncCheckSameHINBAN. The first row that fails any
        ' of the three checks, in the order shown, is returned.
        For ii = 0 To mrsMEISAI.MaxMRows - 2

            btnEditor = DirectCast(mrsMEISAI(ii, "HINBAN_INFO").Editor, ButtonEditor)
            ' 品番用の場合マスターチェックエラーの確認
            If btnEditor.ForeColor = Drawing.Color.Red Then
                Return ii
            End If

            btnEditor = DirectCast(mrsMEISAI(ii, "MEISAI").Editor, ButtonEditor)
            ' 明細部の場合マスターチェックエラーの確認
            If btnEditor.ForeColor = Drawing.Color.Red Then
                Return ii
            End If

            'チェックで品名がなくなっていいたらエラー
            If Trim(gudtMeisai(ii + 1).strNAME) = "" Then
                Return ii
            End If

        Next

        Return -1

    End Function

    ''' <summary>
    ''' 品番マスターのチェック
    ''' </summary>
    ''' <param name="intMRow"></param>
    ''' <param name="strHINBAN"></param>
    ''' <remarks></remarks>
    Private Function fncCheck_品番Table(ByVal intMRow As Integer, ByVal strHINBAN As String) As Integer

        Dim intInRow As Integer
        Dim intRED As Integer
        intRED = 0

        ' Grid row intMRow is stored in gudtMeisai(intMRow + 1).
        intInRow = intMRow + 1
        gudtMeisai(intInRow).intHINBAN_Flag = 2

        With gobjHinban
            .mintKAISYA = gintIni会社
            ' The maker key comes from the supplier text box, while fncToMeisaiFromObjHacy uses
            ' the row's own intMAKER.
            .mintMAKER = fncCheck_CInt(txtSiire.Text)
            .mstrHINBAN = strHINBAN
        End With

        ' The result array is reset to one element, and the lookup result is read from index 0.
        ReDim gobjHinban.mudtHINBAN(0)
        If gobjHinban.Fnc品番_Get = True Then
            With gudtMeisai(intInRow)
                .intHINBAN_Flag = 1
                .strHINBAN = strHINBAN
                ' During the execute action only the flag and item are updated, and 9 is returned
                ' at once. Name and price fields keep their earlier values.
                If mblnAction実行 = True Then
                    Return 9
                Else
                    .strNAME = gobjHinban.mudtHINBAN(0).mstrHINBAN_Nm
                    .intKISETU = gobjHinban.mudtHINBAN(0).mintKISETU
                    .intBUMON = gobjHinban.mudtHINBAN(0).mintITEM
                    .intKIKAKCD1 = gobjHinban.mudtHINBAN(0).mintKIKAKCD1
                    .intKIKAKCD2 = gobjHinban.mudtHINBAN(0).mintKIKAKCD2
                    .intKIKAKCD3 = gobjHinban.mudtHINBAN(0).mintKIKAKCD3
                    .intKIKAKCD4 = gobjHinban.mudtHINBAN(0).mintKIKAKCD4
                    .intKIKAKCD5 = gobjHinban.mudtHINBAN(0).mintKIKAKCD5
                    .intKIKAKCD6 = gobjHinban.mudtHINBAN(0).mintKIKAKCD6
                    .intHINKUBN1 = gobjHinban.mudtHINBAN(0).mintHINKUBN1
                    .intHINKUBN2 = gobjHinban.mudtHINBAN(0).mintHINKUBN2
                    .intLABELNO = gobjHinban.mudtHINBAN(0).mintLABELNO
                    .intITAK = gobjHinban.mudtHINBAN(0).mintITAK
                    .decUKIN = gobjHinban.mudtHINBAN(0).mdecUKIN
                    ' Tax-included prices are derived from the tax-excluded ones using the
                    ' rounding mode gint端数処理 and the department.
                    .decUKINS = fncGet税込額(.decUKIN, gint端数処理, .intBUMON)
                    ' CInt rounds halves to the nearest even integer, so 2.5 becomes 2.
                    .intGENKA = CInt(gobjHinban.mudtHINBAN(0).mdecGENKA)
                    .intPRES = CInt(gobjHinban.mudtHINBAN(0).mdecPRES)
                    ' DKIN is the sum of the two parts. For example, 800 + 200 gives 1000.
                    .decDKIN = .intGENKA + .intPRES
                    .decDKINS = fncGet税込額(.decDKIN, gint端数処理, .intBUMON)
                End If
                intRED = 1
            End With
        Else
            With gudtMeisai(intInRow)
                .intHINBAN_Flag = 2
                .strHINBAN = strHINBAN
                .strNAME = ""
                .intKISETU = 0
                .intBUMON = 0
                .intKIKAKCD1 = 0
                .intKIKAKCD2 = 0
                .intKIKAKCD3 = 0
                .intKIKAKCD4 = 0
                .intKIKAKCD5 = 0
                .intKIKAKCD6 = 0
                .intHINKUBN1 = 0
                .intHINKUBN2 = 0
                .intLABELNO = 0
                .intITAK = 0
                .decUKIN = 0
                .decUKINS = 0
                .intGENKA = 0
                .intPRES = 0
                .decDKIN = 0
                .decDKINS = 0
            End With
        End If

        ' Returns 1 when the item was found and 0 when it was not. The execute-action case has
        ' already returned 9.
        Return intRED

    End Function

    ''' <summary>
    ''' 1伝票の読込み処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function fncGet_1伝票() As Boolean

        Dim strMSG As String
        Dim result As Boolean

        strMSG = ""
        result = False

        '対象となる発注伝票の単位で取得する
        gobjHACY.mintKaisya = gintIni会社
        ' The key comes from the header text boxes, with KUBN fixed at 1. The same key is built in
        ' fncGetDenpCount.
        With gobjHACY
            .mudtKey.intKAISYA = gintIni会社
            .mudtKey.intS_DATE = fncCheck_CInt(txtSDate.Text)
            .mudtKey.intTENPO = fncCheck_CInt(txtTenpo.Text)
            .mudtKey.intKUBN = 1
            .mudtKey.intSIIRE = fncCheck_CInt(txtSiire.Text)
            .mudtKey.intDENP = fncCheck_CInt(txtDenp.Text)
        End With

        result = gobjHACY.FncHACYU_DATA_Get(0)

        If result = True Then
            ' A successful read with zero detail lines is treated as a missing slip: a message is
            ' shown and False is returned. A failed read returns False without a message.
            If gobjHACY.mintM_Raed_Max > 0 Then

                ' Distribution records are filtered by company, BFLAG 1, date and slip number
                ' only, not by store or supplier.
                With gobjBunpai
                    .mintKAISYA = gobjHACY.mudtKey.intKAISYA
                    .mintBFLAG = 1
                    .mintSDATE = gobjHACY.mudtKey.intS_DATE
                    .mintDENP = gobjHACY.mudtKey.intDENP
                End With

                ' 全件読込み
                gobjBunpai.Fnc分配_Read(" ORDER BY TENPO, OUTTENPO, MGYO, GYO")
            Else
                strMSG = "この発注伝票はありません。" & vbCrLf _
                       & "    処理を中止します"
                MessageBox.Show(strMSG, "確認", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                Return False
            End If
        End If

        Return result

    End Function

    Private Sub sub表示_1伝票()

        Dim intMeisaiCnt As Integer
        Dim strMSG As String

        strMSG = ""

        '読み込んだ総数で表示を行う
        gintReadMax = gobjHACY.mintM_Raed_Max


        intMeisaiCnt = fncToMeisaiFromObjHacy(gobjHACY.mudtKey, _
                                   gintReadMax)

        If fncGetSiireInfo(gobjHACY.mudtKey.intSIIRE) = False Then
            strMSG = "ブランド情報 なし"
        End If

        With Me
            .txtTenpo.Text = gobjHACY.mudtKey.intTENPO.ToString
            .lblTenpoNM.Text = fncGetNM_MyTable(gdtb事業部, fncCheck_CInt(txtTenpo.Text))
            ' Header values are taken from gudtMeisai(1), the first group, so at least one group
            ' must exist.
            .lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, gudtMeisai(1).lngTANTO)
            .txtTanto.Text = gudtMeisai(1).lngTANTO.ToString
            .txtSDate.Text = Format(gobjHACY.mudtKey.intS_DATE, "0000/00/00")
            .btn分配.Enabled = False
            .txtBiko.Text = gudtMeisai(1).strMEMO1
        End With

        ' The detail rows are shown before subTotal_Mrs adds the total row.
        Call subDisp_MrsGrid(gobjHACY.mudtKey, intMeisaiCnt)

        ' 合計行を設定する為に、行を１行増やさなければならない
        Call subTotal_Mrs()
        ' 検索結果ヘルプに納品日が有った場合の処理
        Call sub処理区分Fkey設定(genmMode)

        ' The key fields are locked so the key of the displayed slip cannot be changed while it is
        ' open.
        With Me
            .txtTenpo.Enabled = False
            .cboTenpo.Enabled = False
            .txtSiire.Enabled = False
            .cboSiire.Enabled = False
            .txtSDate.Enabled = False
            .txtDenp.Enabled = False
        End With

        ' In change mode the grid gets the focus. In delete mode a prompt is shown and the focus
        ' moves to the execute function key.
        If genmMode = 処理Mode.変更 Then
            '変更中のﾒｯｾｰｼﾞは掲示しない為とﾌｫｰｶｽセット
            Call Me.mrsMEISAI.Focus()
            Call Me.mrsMEISAI.KeyAction(MKeyAction.ExitCellEdit)
            '２ＲＯＷ目にカレント行セット
            Call Me.mrsMEISAI.KeyAction(MKeyAction.NextRow)


        ElseIf genmMode = 処理Mode.削除 Then
            CntFP.mcntFPstrMsg = " F12実行で、この伝票を削除します。"
            Call CntFP.cntsubFP_Disp(5)
            CntFP.cntsubFP_Focus(F実行)

        End If

    End Sub

    ''' <summary>
    ''' ヘルプ検索（共通クラス）
    ''' </summary>
    ''' <remarks></remarks>
    Private Function fnc検索_FrmDENP_GET() As Boolean

        Dim blnRet As Boolean

        blnRet = False

        With mobjDENP_Get
            .mcnnMate = gobjCommDB.mcnnMate
            ' "伝票番号取得"
            .gintInMode = 1

            .gintInDenpNo = 33
            .gintInIKaisya = gintIni会社
            ' 区分判定を行い渡す
            .gintIn区分 = 1
            .gintIn処理日付 = 99999999
            .gintIn伝票日付 = 99999999
            .gintIn店舗 = fncCheck_CInt(txtTenpo.Text)
            .glngIn担当者 = 0
            .gintIn伝票番号 = 0
            .gintIn仕入先 = fncCheck_CInt(txtSiire.Text)

        End With

        mobjDENP_Get.ShowDialog()

        Me.Refresh()

        ' The header text boxes change only when the dialog returns a selection. The returned 区分 1
        ' maps to combo index 0.
        If mobjDENP_Get.gblnOutFlag = True Then
            With mobjDENP_Get
                Me.cboKUBUN.SelectedIndex = .gintOut区分 - 1
                Me.txtSDate.Text = Format(.gintOut処理日付, "0000/00/00")
                Me.txtTenpo.Text = .gintOut店舗.ToString
                Me.txtDenp.Text = .gintOut伝票番号.ToString
                Me.txtSiire.Text = .gintOut仕入先.ToString
            End With
            blnRet = True
        End If
        Return blnRet

    End Function


    Private Function fnc検索ByMasterGet(ByVal intMaster As Integer, _
                                        Optional ByVal lblNM As Label = Nothing) As Long

        Dim alngWork As Long

        alngWork = -1

        With gFrmMs_Get
            .mblnInCond1_Flag = False
            .mstrInCond1_Name = ""
            .mlngInCond1_From = 0
            .mlngInCond1_To = 0
            .mblnInCond2_Flag = False
            .mstrInCond2_Name = ""
            .mlngInCond2_From = 0
            .mlngInCond2_To = 0

            ' A negative code opens the same master as its absolute value, but the signed value
            ' still selects the branch after the dialog closes. For example, -14 opens master 14
            ' and then stores the code for subTANTO_Get.
            If intMaster < 0 Then
                .mintInMaster = intMaster * -1
            Else
                .mintInMaster = intMaster
            End If

            .mintInKaisya = gintIni会社

            ' Masters 3, 5, 8 and 31 get a first search condition with a fixed code range. Any
            ' other master gets none.
            Select Case .mintInMaster
                Case 3
                    .mblnInCond1_Flag = True
                    .mstrInCond1_Name = "店舗:"
                    .mlngInCond1_From = 0
                    .mlngInCond1_To = 999
                Case 5
                    .mblnInCond1_Flag = True
                    .mstrInCond1_Name = "部門:"
                    .mlngInCond1_From = 0
                    .mlngInCond1_To = 9999
                Case 8
                    .mblnInCond1_Flag = True
                    .mstrInCond1_Name = "ブランド:"
                    .mlngInCond1_From = 1
                    .mlngInCond1_To = 999999
                Case 31
                    .mblnInCond1_Flag = True
                    .mstrInCond1_Name = "仕入事業部:"
                    .mlngInCond1_From = 1
                    .mlngInCond1_To = 999999
            End Select

            ' The dialog is made taller only when a condition row is shown.
            If .mblnInCond1_Flag = True Then
                .Height = 500
                If .mblnInCond2_Flag = True Then
                    .Height = 525
                End If
            End If
        End With

        ' mblnChk_Cancel stays True only while the dialog is open.
        mblnChk_Cancel = True
        gFrmMs_Get.ShowDialog()
        Me.Refresh()
        mblnChk_Cancel = False

        With gFrmMs_Get
            If .mblnOutFlag = True Then
                Select Case intMaster
                    Case -14
                        Me.CntHP.mcntHP_NAME(8) = .mlngOutCD.ToString
                        Call subTANTO_Get(True)
                    Case 5
                        '①部門
                    Case Else
                        ' For masters without their own branch, a selection moves the focus to the
                        ' next control.
                        SelectNextControl(ActiveControl, True, True, True, True)
                End Select
                alngWork = .mlngOutCD
                If lblNM IsNot Nothing Then lblNM.Text = .mstrOutNM.TrimEnd()
            End If
        End With

        ' Returns -1 when the dialog is cancelled, otherwise the chosen code.
        Return alngWork

    End Function

    ''' <summary>
    ''' KEYにより読み込んだ伝票数を返す
    ''' </summary>
    ''' <remarks></remarks>
    Private Function fncGetDenpCount() As Integer

        ' 伝票数を確認する為の設定
        gobjHACY.mintKaisya = gintIni会社
        ' The key is built as in fncGet_1伝票, and the count from FncHACYU_Check(False) is returned
        ' unchanged.
        With gobjHACY
            .mudtKey.intKAISYA = gintIni会社
            .mudtKey.intS_DATE = fncCheck_CInt(txtSDate.Text)
            .mudtKey.intTENPO = fncCheck_CInt(txtTenpo.Text)
            .mudtKey.intKUBN = 1
            .mudtKey.intSIIRE = fncCheck_CInt(txtSiire.Text)
            .mudtKey.intDENP = fncCheck_CInt(txtDenp.Text)
        End With
        ' 読込件数を戻す
        Return gobjHACY.FncHACYU_Check(False)

    End Function

    ''' <summary>
    ''' Every field is a String, so numbers and dates must be held as text.
    ''' </summary>
    Public Structure XmlData
        Public Xml名称 As String
        Public XmlTitle As String
        Public XmlMyPrinter As String
        Public Xml区分 As String
        Public Xml委託仕入 As String
        Public Xml伝票印刷 As String
        Public Xml店舗 As String
        Public Xml仕入先 As String
        Public Xml担当者 As String
        Public Xml備考 As String
        Public Xml処理日付 As String
        Public Xml納品日付 As String
        Public Xml伝票番号 As String
    End Structure

End Class
