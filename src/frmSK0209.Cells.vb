' Handles the detail grid mrsMEISAI of an order form, where grid row n always maps to gudtMeisai
' element n+1. Cell edits update that element, keeping each pair of amounts (decDKIN/decDKINS,
' decUKIN/decUKINS) in step according to the row's tax mode. Display routines then write the array
' back to the grid, and subTotal_Mrs sums the shown cells into the total labels. subDisp_MrsGrid
' fills the whole grid, while subDisp_MeisaiArray refreshes one row and stores the ratio that
' subCell_DKIN_RITU compares against. fncMake発注Data sets the gobjHACY key from the header text
' boxes and hands off to fncToObjHacyFromMeisai, which expands each grid row into gobjHACY.mudtM
' entries numbered onward from the shared gintLastMGYO.
Partial Public Class frmSK0209
    Inherits System.Windows.Forms.Form

#Region "メソッド"
#Region "Mrs関連メソッド"
#Region "セル入力処理: To fncCell_ITEM"

    ''' <summary>
    ''' Sets department intBUMON on detail row intMRow, shows it in the ITEM cell, chooses the row's
    ''' tax mode and recomputes the derived member of each amount pair for that mode. Returns the
    ''' department lookup result, or False when the tax mode is outside 0 to 2.
    ''' </summary>
    Private Function fncCell_ITEM(ByVal intMRow As Integer, ByVal intBUMON As Integer) As Boolean

        Dim blnRtn As Boolean
        Dim intDataMode As Integer

        ' gobjBumon uses its first array element as both key and result, so a fresh one-element
        ' array is filled with company and code before fnc部門_get is called.
        gobjBumon.mudtBUMON = New clsBUMON.mclsBUMON.Data(0) {}
        gobjBumon.mudtBUMON(0).mintKAISYA = gintIni会社
        gobjBumon.mudtBUMON(0).mintCD = intBUMON
        blnRtn = gobjBumon.fnc部門_get()

        If blnRtn = True Then
            ' The code is left-padded to width 4, so department 12 shows as two spaces and 12,
            ' then the separator and the name.
            mrsMEISAI(intMRow, "ITEM").Text = intBUMON.ToString.PadLeft(4) & " : " & gobjBumon.mudtBUMON(0).mstrNM
            gudtMeisai(intMRow + 1).intBUMON = intBUMON
        Else
            mrsMEISAI(intMRow, "ITEM").Text = intBUMON.ToString.PadLeft(4) & " : " & "未登録"
            ' An unknown department still shows its code in the cell but stores 0 in the row,
            ' while the amount functions below still receive the entered code.
            gudtMeisai(intMRow + 1).intBUMON = 0
        End If

        ' When lblSOUGAKU shows any text the row is forced to mode 1; otherwise the department's
        ' mintSIRTAX decides, read from gobjBumon even when the lookup failed.
        If lblSOUGAKU.Text.Trim <> "" Then
            intDataMode = 1
        Else
            intDataMode = gobjBumon.mudtBUMON(0).mintSIRTAX
        End If

        ' intSIRTAX and intTAXKUBN get the same value here; the other cell handlers branch on
        ' intTAXKUBN only.
        With gudtMeisai(intMRow + 1)
            .intSIRTAX = intDataMode
            .intTAXKUBN = intDataMode
            ' The member that the mode treats as entered keeps its value and the other is derived
            ' from it: mode 0 derives the S amounts through fncGet税込額, mode 1 derives the plain
            ' ones through fncGet税抜額, mode 2 copies the S amounts over.
            Select Case .intSIRTAX
                Case 0  'なし入力: SIRTAX
                    .decDKINS = fncGet税込額(.decDKIN, gint端数処理, intBUMON)       '        EL計算まとめ 2005/07/20
                    .decUKINS = fncGet税込額(.decUKIN, gint端数処理, intBUMON)       '        EL計算まとめ 2005/07/20

                Case 1  '税込入力: SIRTAX
                    .decDKIN = fncGet税抜額(.decDKINS, gint端数処理, intBUMON)       '        EL計算まとめ 2005/07/20
                    .decUKIN = fncGet税抜額(.decUKINS, gint端数処理, intBUMON)       '        EL計算まとめ 2005/07/20

                Case 2  '非課税入力: SIRTAX
                    .decDKIN = .decDKINS
                    .decUKIN = .decUKINS

                Case Else
                    Dim strWk As String = "税区分データが不正です。  SIRTAX = " + .intSIRTAX.ToString
                    MessageBox.Show(strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Both tax fields have already been overwritten with the bad value when this
                    ' return happens.
                    Return False
            End Select
        End With

        fncCell_ITEM = blnRtn

    End Function
#End Region
#Region "セル入力処理: To subCell_DKIN"

    ''' <summary>
    ''' Applies an edited DKIN cell value: the mode decides whether it is taken as decDKIN or
    ''' decDKINS, and the other member is derived. An unchanged value returns before anything else,
    ''' including the GENKA/PRES step.
    ''' </summary>
    Private Sub subCell_DKIN(ByVal intMRow As Integer, ByVal decDKINN As Decimal)

        With gudtMeisai(intMRow + 1)
            Select Case .intTAXKUBN       'SIRTAX          '1 or 2
                Case 0  'なし
                    If .decDKIN = decDKINN Then Exit Sub        '変更なし
                    .decDKIN = decDKINN
                    .decDKINS = fncGet税込額(.decDKIN, gint端数処理, .intBUMON)       '        EL計算まとめ 2005/07/20

                Case 1  '税込入力: SIRTAX
                    If .decDKINS = decDKINN Then Exit Sub       '変更なし
                    .decDKINS = decDKINN
                    .decDKIN = fncGet税抜額(.decDKINS, gint端数処理, .intBUMON)       '        EL計算まとめ 2005/07/20

                Case 2  '非課税入力: SIRTAX
                    If .decDKINS = decDKINN Then Exit Sub       '変更なし
                    .decDKINS = decDKINN
                    .decDKIN = decDKINN

                Case Else
                    Dim strWk As String = "税区分データが不正です。  TAXKUBN = " + .intTAXKUBN.ToString
                    MessageBox.Show(strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Select

            ' GENKA plus PRES must add up to the entered amount; when they do not, the whole
            ' amount moves into GENKA and PRES is cleared. Example: GENKA 800 and PRES 200 with
            ' input 1000 stay as they are, but input 1100 gives GENKA 1100 and PRES 0. CInt rounds
            ' the input before the compare, and this step also runs after the invalid-mode
            ' message.
            If .intGENKA + .intPRES <> CInt(decDKINN) Then '仮発注原価に入力額、プレス原価に０をセット
                .intGENKA = decDKINN
                .intPRES = 0
            End If
        End With

    End Sub
#End Region
#Region "セル入力処理: To subCell_UKIN"

    ''' <summary>
    ''' Applies an edited UKIN cell value like subCell_DKIN, but leaves GENKA and PRES alone, and in
    ''' mode 2 writes both members without checking for a change.
    ''' </summary>
    Private Sub subCell_UKIN(ByVal intMRow As Integer, ByVal decUKINN As Decimal)

        With gudtMeisai(intMRow + 1)
            Select Case .intTAXKUBN       'SIRTAX          '1 or 2
                Case 0  'なし
                    If .decUKIN = decUKINN Then Exit Sub        '変更なし
                    .decUKIN = decUKINN
                    .decUKINS = fncGet税込額(.decUKIN, gint端数処理, .intBUMON)       '        EL計算まとめ 2005/07/20

                Case 1  '税込入力: SIRTAX
                    If .decUKINS = decUKINN Then Exit Sub       '変更なし
                    .decUKINS = decUKINN
                    .decUKIN = fncGet税抜額(.decUKINS, gint端数処理, .intBUMON)       '        EL計算まとめ 2005/07/20
                Case 2  '非課税入力: SIRTAX
                    .decUKINS = decUKINN
                    .decUKIN = decUKINN

                Case Else
                    Dim strWk As String = "税区分データが不正です。  TAXKUBN = " + .intTAXKUBN.ToString
                    MessageBox.Show(strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select

        End With

    End Sub
#End Region
#Region "セル入力処理: To subCell_DKIN_RITU"

    ''' <summary>
    ''' Rebuilds the DKIN pair from the UKIN pair and an edited percentage; the OLD_RITU cell holds
    ''' the last shown rate, so unchanged input returns at once.
    ''' </summary>
    Private Sub subCell_DKIN_RITU(ByVal intMRow As Integer, ByVal decRITU As Decimal)

        If CDec(mrsMEISAI(intMRow, "OLD_RITU").Value) = decRITU Then Exit Sub

        With gudtMeisai(intMRow + 1)
            Select Case .intTAXKUBN   'SIRTAX RYO_KBN  '1 or 2
                Case 0  'なし入力の計算
                    ' Example: decUKIN 2000 at rate 45 gives decDKIN 900, then GENKA becomes 900
                    ' and PRES 0, since the new cost replaces any split.
                    .decDKIN = .decUKIN * decRITU / 100
                    .decDKINS = fncGet税込額(.decDKIN, gint端数処理, .intBUMON)    '        EL計算まとめ 2005/07/20
                    .intGENKA = .decDKIN
                    .intPRES = 0

                Case 1  '税込入力の計算
                    ' Modes 1 and 2 scale the S amounts, so the rate applies to the member the
                    ' grid shows for that mode.
                    .decDKINS = .decUKINS * decRITU / 100
                    .decDKIN = fncGet税抜額(.decDKINS, gint端数処理, .intBUMON)  '        EL計算まとめ 2005/07/20
                    .intGENKA = .decDKINS
                    .intPRES = 0

                Case 2  '非課税入力の計算
                    .decDKINS = .decUKINS * decRITU / 100
                    .decDKIN = .decDKINS
                    .intGENKA = .decDKINS
                    .intPRES = 0

                Case Else
                    Dim strWk As String = "税区分データが不正です。  TAXKUBN = " + .intTAXKUBN.ToString
                    MessageBox.Show(strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select

        End With

    End Sub
#End Region
#Region "セル入力処理: To subCell_GENKA"

    ''' <summary>
    ''' Applies an edited GENKA; the new GENKA plus the existing PRES becomes the entered member of
    ''' the DKIN pair. Example: GENKA 700 with PRES 300 in mode 0 sets decDKIN to 1000 and decDKINS
    ''' to fncGet税込額 of 1000.
    ''' </summary>
    Private Sub subCell_GENKA(ByVal intMRow As Integer, ByVal decGENKA As Decimal)

        With gudtMeisai(intMRow + 1)
            Dim decGenWk As Decimal
            ' The compare rounds the input with CInt, so an input that rounds to the stored value
            ' counts as no change.
            If .intGENKA = CInt(decGENKA) Then Exit Sub       '変更なし
            .intGENKA = decGENKA

            decGenWk = .intGENKA + .intPRES
            Select Case .intTAXKUBN       'SIRTAX          '1 or 2
                Case 0  'なし入力
                    .decDKIN = decGenWk
                    .decDKINS = fncGet税込額(.decDKIN, gint端数処理, .intBUMON)       '        EL計算まとめ 2005/07/20

                Case 1  '税込入力: SIRTAX
                    .decDKINS = decGenWk
                    .decDKIN = fncGet税抜額(.decDKINS, gint端数処理, .intBUMON)       '        EL計算まとめ 2005/07/20

                Case 2  '非課税入力: SIRTAX
                    .decDKINS = decGenWk
                    .decDKIN = decGenWk

                Case Else
                    Dim strWk As String = "税区分データが不正です。  TAXKUBN = " + .intTAXKUBN.ToString
                    MessageBox.Show(strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select


        End With

    End Sub
#End Region
#Region "セル入力処理: To subCell_PRES"

    ''' <summary>
    ''' Mirror of subCell_GENKA for PRES: the sum with the current GENKA becomes the entered member
    ''' of the DKIN pair.
    ''' </summary>
    Private Sub subCell_PRES(ByVal intMRow As Integer, ByVal decPRES As Decimal)

        With gudtMeisai(intMRow + 1)
            Dim decGenWk As Decimal
            If .intPRES = CInt(decPRES) Then Exit Sub     '変更なし
            .intPRES = decPRES

            decGenWk = .intGENKA + .intPRES
            Select Case .intTAXKUBN        'SIRTAX          '1 or 2
                Case 0  'なし入力
                    .decDKIN = decGenWk
                    .decDKINS = fncGet税込額(.decDKIN, gint端数処理, .intBUMON)       '        EL計算まとめ 2005/07/20

                Case 1  '税込入力: SIRTAX
                    .decDKINS = decGenWk
                    .decDKIN = fncGet税抜額(.decDKINS, gint端数処理, .intBUMON)       '        EL計算まとめ 2005/07/20

                Case 2  '非課税入力: SIRTAX
                    .decDKINS = decGenWk
                    .decDKIN = decGenWk

                Case Else
                    Dim strWk As String = "税区分データが不正です。  TAXKUBN = " + .intTAXKUBN.ToString
                    MessageBox.Show(strWk, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Select

        End With

    End Sub
#End Region
#Region "表示: To subDisp_MeisaiArray"

    ''' <summary>
    ''' Writes one gudtMeisai element back to grid row intMRow; the quantity is taken from the
    ''' grid's KOSU cell, not from the array.
    ''' </summary>
    Private Sub subDisp_MeisaiArray(ByVal intMRow As Integer)

        Dim decDKIN As Decimal                                      '        EL丸め誤差対応 2005/07/19
        Dim decUKIN As Decimal                                      '        EL丸め誤差対応 2005/07/19

        Dim decKOSU As Decimal = mrsMEISAI(intMRow, "KOSU").Value   '単品_DBの手入力数量()
        Dim intMudtRow As Integer

        intMudtRow = intMRow + 1
        mrsMEISAI(intMRow, "HINBAN_CD").Text = gudtMeisai(intMudtRow).strHINBAN
        mrsMEISAI(intMRow, "HINBAN_NM").Text = gudtMeisai(intMudtRow).strNAME
        mrsMEISAI(intMRow, "NDATE").Text = Format(gudtMeisai(intMudtRow).intNDATE, "0000/00/00")
        mrsMEISAI(intMRow, "NDATE1").Text = Format(gudtMeisai(intMudtRow).intNDATE1, "0000/00/00")
        mrsMEISAI(intMRow, "GENKA").Value = gudtMeisai(intMudtRow).intGENKA
        mrsMEISAI(intMRow, "PRES").Value = gudtMeisai(intMudtRow).intPRES
        With gudtMeisai(intMudtRow)
            ' Mode 0 rows show the plain amounts and other modes the S amounts; the line totals
            ' DKEI and UKEI are the shown unit amount times KOSU, e.g. 900 times 3 gives 2700.
            If .intTAXKUBN = 0 Then        'SIRTAX
                mrsMEISAI(intMRow, "DKIN").Value = .decDKIN
                mrsMEISAI(intMRow, "UKIN").Value = .decUKIN
                mrsMEISAI(intMRow, "DKEI").Value = .decDKIN * decKOSU                   '        EL丸め誤差対応 2005/07/22 DKEI,UKEI
                mrsMEISAI(intMRow, "UKEI").Value = .decUKIN * decKOSU                   '        EL丸め誤差対応 2005/07/22 DKEI,UKEI
            Else                'SIRTAX
                mrsMEISAI(intMRow, "DKIN").Value = .decDKINS
                mrsMEISAI(intMRow, "UKIN").Value = .decUKINS
                mrsMEISAI(intMRow, "DKEI").Value = .decDKINS * decKOSU                  '        EL丸め誤差対応 2005/07/22 DKEI,UKEI
                mrsMEISAI(intMRow, "UKEI").Value = .decUKINS * decKOSU                  '        EL丸め誤差対応 2005/07/22 DKEI,UKEI
            End If

            '単品_構成比=発注構成比                    '        D価･消費増：税率計算 2005/08/22
            decDKIN = mrsMEISAI(intMRow, "DKIN").Value                                  '        EL丸め誤差対応 2005/07/19
            decUKIN = mrsMEISAI(intMRow, "UKIN").Value                                  '        EL丸め誤差対応 2005/07/19
            ' The ratio is rebuilt from the cells just written, as a percentage: DKIN 900 over
            ' UKIN 2000 gives 45. A zero or negative UKIN skips it to avoid dividing by zero,
            ' leaving the previous ratio and OLD_RITU in place.
            If 0 < decUKIN Then                                                         '        EL丸め誤差対応 2005/07/19
                mrsMEISAI(intMRow, "DKIN_RITU").Value = decDKIN * 100 / decUKIN         '        EL丸め誤差対応 2005/07/19
                ' OLD_RITU keeps the shown ratio so subCell_DKIN_RITU can tell whether the user
                ' actually changed it.
                mrsMEISAI(intMRow, "OLD_RITU").Value = mrsMEISAI(intMRow, "DKIN_RITU").Value    '        EL丸め誤差対応 2005/07/19
            End If
        End With

    End Sub
#End Region
#Region "表示: To subDisp_MrsGrid"

    ''' <summary>
    ''' Fills the grid from gudtMeisai elements 1 to intReadMax, one grid row each, plus a trailing
    ''' empty row marked with an asterisk.
    ''' </summary>
    Private Sub subDisp_MrsGrid(ByVal udtkey As clsHACY.ClsHACY.Data_Key, ByVal intReadMax As Integer)
        Dim decKOSU As Decimal
        Dim decDKIN As Decimal                                      '        EL丸め誤差対応 2005/07/19
        Dim decUKIN As Decimal                                      '        EL丸め誤差対応 2005/07/19
        Dim intRow As Integer
        Dim btnEditor As GrapeCity.Win.ElTabelle.Editors.ButtonEditor

        'スプレッドシート表示設定
        mrsMEISAI.MaxMRows = intReadMax + 1           '取得件数の表示用Rowを作成／＋１は最終Rowの*表示分

        ' When intReadMax is 0 this loop does nothing and the single grid row becomes the asterisk
        ' row.
        For intRow = 1 To intReadMax
            Dim intMrsRow As Integer = intRow - 1
            '表示設定
            With gudtMeisai(intRow)
                .intLine = intRow
                mrsMEISAI(intMrsRow, "HINBAN_CD").Text = .strHINBAN
                mrsMEISAI(intMrsRow, "HINBAN_NM").Text = .strNAME
                ' The department name here comes from the gdtbBUMON table, not from a gobjBumon
                ' lookup as in fncCell_ITEM.
                mrsMEISAI(intMrsRow, "ITEM").Text = .intBUMON.ToString.PadLeft(4) + " : " + fncGetNM_MyTable(gdtbBUMON, .intBUMON)
                mrsMEISAI(intMrsRow, "NDATE").Text = Format(.intNDATE, "0000/00/00")
                mrsMEISAI(intMrsRow, "NDATE1").Text = Format(.intNDATE1, "0000/00/00")
                mrsMEISAI(intMrsRow, "GENKA").Value = .intGENKA
                mrsMEISAI(intMrsRow, "PRES").Value = .intPRES
                ' The quantity is computed from the row's sub entries in glstMrsSub and then
                ' written to both the array element and the grid, so code reading either sees the
                ' same value.
                decKOSU = fncGetKOSU(glstMrsSub(intRow))             '数量計算処理

                ' gudtMeisai(intMrsRow + 1) is the same element as the one in the With block.
                gudtMeisai(intMrsRow + 1).decKOSU = decKOSU        '２重データ（In Gridと固定フィールド）の不整合を解消する

                mrsMEISAI(intMrsRow, "KOSU").Value = gudtMeisai(intMrsRow + 1).decKOSU

                If .intTAXKUBN = 0 Then         'SIRTAX             '消費税の"のし"計算対応 2005/08/30
                    mrsMEISAI(intMrsRow, "DKIN").Value = .decDKIN
                    mrsMEISAI(intMrsRow, "UKIN").Value = .decUKIN
                    mrsMEISAI(intMrsRow, "DKEI").Value = .decDKIN * decKOSU                '        EL丸め誤差対応 2005/07/22 DKEI,UKEI
                    mrsMEISAI(intMrsRow, "UKEI").Value = .decUKIN * decKOSU                '        EL丸め誤差対応 2005/07/22 DKEI,UKEI

                Else                            'SIRTAX             '消費税の"のし"計算対応 2005/08/30
                    mrsMEISAI(intMrsRow, "DKIN").Value = .decDKINS
                    mrsMEISAI(intMrsRow, "UKIN").Value = .decUKINS
                    mrsMEISAI(intMrsRow, "DKEI").Value = .decDKINS * decKOSU                '        EL丸め誤差対応 2005/07/22 DKEI,UKEI
                    mrsMEISAI(intMrsRow, "UKEI").Value = .decUKINS * decKOSU                '        EL丸め誤差対応 2005/07/22 DKEI,UKEI

                End If

                '単品_構成比=発注構成比                    '        D価･消費増：税率計算 2005/08/22
                decDKIN = mrsMEISAI(intMrsRow, "DKIN").Value                                  '        EL丸め誤差対応 2005/07/19
                decUKIN = mrsMEISAI(intMrsRow, "UKIN").Value                                  '        EL丸め誤差対応 2005/07/19
                If 0 < decUKIN Then                                                         '        EL丸め誤差対応 2005/07/19
                    mrsMEISAI(intMrsRow, "DKIN_RITU").Value = decDKIN * 100 / decUKIN         '        EL丸め誤差対応 2005/07/19
                    mrsMEISAI(intMrsRow, "OLD_RITU").Value = mrsMEISAI(intMrsRow, "DKIN_RITU").Value    '        EL丸め誤差対応 2005/07/19
                End If

                ' Each pass overwrites gintLastMGYO, so after the loop it holds the intMGYO of the
                ' last row read; fncToObjHacyFromMeisai numbers new rows upward from it.
                gintLastMGYO = .intMGYO                             '旧行の場合も設定する(存在するデータの、最大レコードNo)

                ' A positive intSIENDDATE sends the row to subDisable仕入済行.
                If 0 < .intSIENDDATE Then subDisable仕入済行(intMrsRow)

                ' Each button editor is read from its cell, recolored blue and assigned back to
                ' the cell.
                btnEditor = mrsMEISAI(intMrsRow, "HINBAN_INFO").Editor
                btnEditor.ForeColor = Color.Blue
                mrsMEISAI(intMrsRow, "HINBAN_INFO").Editor = btnEditor

                btnEditor = mrsMEISAI(intMrsRow, "MEISAI").Editor
                btnEditor.ForeColor = Color.Blue
                mrsMEISAI(intMrsRow, "MEISAI").Editor = btnEditor
            End With
        Next

        ' MaxMRows - 1 is the extra row added above.
        mrsMEISAI.RowHeaders(mrsMEISAI.MaxMRows - 1, 0, 0).Caption = "*"

    End Sub
#End Region
#Region "集計: To subTotal_Mrs"

    ''' <summary>
    ''' Sums quantity and line totals over every grid row except the asterisk row, skipping rows
    ''' whose intchkDelete is not 0, and shows them in the total labels.
    ''' </summary>
    Private Sub subTotal_Mrs()
        Dim decKOSU As Decimal

        Dim decTotalKOSU As Decimal = 0     '        計算精度(単品数量) 2005/07/13
        Dim decTotalDKEI As Decimal = 0     '        計算精度(単品数量) 2005/07/13
        Dim decTotalUKEI As Decimal = 0     '        計算精度(単品数量) 2005/07/13

        Dim intMudtRow As Integer
        Dim intMrsRow As Integer

        For intMrsRow = 0 To mrsMEISAI.MaxMRows - 2     '最終行の*行は処理対象外
            intMudtRow = intMrsRow + 1                  'gudtMeisaiの一行目は""
            With gudtMeisai(intMudtRow)
                If .intchkDelete = 0 Then   '仮発注削除でない場合は計算に加える
                    decKOSU = mrsMEISAI(intMrsRow, "KOSU").Value
                    decTotalKOSU = decTotalKOSU + decKOSU
                    ' Totals use the DKIN and UKIN grid cells, so each row contributes the amount
                    ' type its tax mode shows, even when rows differ in mode.
                    decTotalDKEI = decTotalDKEI + (mrsMEISAI(intMrsRow, "DKIN").Value * decKOSU)    '        EL丸め誤差対応 2005/07/19
                    decTotalUKEI = decTotalUKEI + (mrsMEISAI(intMrsRow, "UKIN").Value * decKOSU)    '        EL丸め誤差対応 2005/07/19
                End If
            End With
        Next

        With Me
            ' The format has no decimal places, so fractional totals show rounded.
            .lblTkosu.Text = Format(decTotalKOSU, "##,###,###,##0")      ' 数量                    '        計算精度(単品数量) 2005/07/13
            .lblTDkei.Text = Format(decTotalDKEI, "##,###,###,##0")       ' 総額                    '        計算精度(単品数量) 2005/07/13
            .lblTUkei.Text = Format(decTotalUKEI, "##,###,###,##0")       '        計算精度(単品数量) 2005/07/13
        End With

    End Sub
#End Region
#End Region
#End Region
#Region "メソッド処理: To fncMake発注Data"

    ''' <summary>
    ''' Sets the gobjHACY key from the header text boxes, with intKUBN fixed at 1, and returns the
    ''' result of fncToObjHacyFromMeisai.
    ''' </summary>
    Private Function fncMake発注Data(ByVal enmMode As 処理Mode) As Integer

        fncMake発注Data = 0

        With gobjHACY
            .mudtKey.intTENPO = fncCheck_CInt(txtTenpo.Text)
            .mudtKey.intS_DATE = fncCheck_CInt(txtSDate.Text)
            .mudtKey.intKUBN = 1                                  '（本発注、修正用）
            .mudtKey.intSIIRE = fncCheck_CInt(txtSiire.Text)
            .mudtKey.intDENP = fncCheck_CInt(txtDenp.Text)

            ' The memo is held only on element 1, the first grid row, so it reaches gobjHACY.mudtM
            ' only through that row's entries.
            gudtMeisai(1).strMEMO1 = txtBiko.Text.TrimEnd
            fncMake発注Data = fncToObjHacyFromMeisai()        '発注データの集約
        End With

    End Function
#End Region
#Region "発注Meisai→発注Table配列: To fncToObjHacyFromMeisai"

    ''' <summary>
    ''' Flattens the grid into gobjHACY.mudtM: each grid row adds one entry per sub entry in
    ''' glstMrsSub, combining the row's shared fields with the sub entry's JAN, size, color,
    ''' quantity and tag values. A row with no sub entries adds nothing. Returns 0.
    ''' </summary>
    Private Function fncToObjHacyFromMeisai() As Integer

        Dim intMCnt As Integer
        Dim intMDCnt As Integer
        Dim intMrsMRow As Integer
        Dim intSubChekDelete As Integer
        Dim intMudtSub As Integer
        Dim strCOLONAME As String = ""
        Dim intSZNAME_LEN As Integer = 10
        intMCnt = 0
        intMDCnt = 0
        ' Both arrays restart with a single blank element 0, so entries are stored from index 1.
        gobjHACY.mudtM = New clsHACY.ClsHACY.Data_M(0) {}
        gobjHACY.mudtMD = New clsHACY.ClsHACY.Data_D(intMDCnt) {}

        For intMrsMRow = 0 To mrsMEISAI.MaxMRows - 2  'スプレッドＲow △
            Dim intMudtRow As Integer = intMrsMRow + 1
            ' Rows still numbered 0 get the next numbers after gintLastMGYO; with gintLastMGYO 5,
            ' two new rows become 6 and 7.
            If gudtMeisai(intMudtRow).intMGYO = 0 Then
                gintLastMGYO = gintLastMGYO + 1     '行数を足す
                gudtMeisai(intMudtRow).intMGYO = gintLastMGYO
            End If
            ' The row-level delete flag is captured before the inner loop because the loop
            ' overwrites intchkDelete for each sub entry; reading the field instead would let a
            ' deleted first sub entry mark the later ones as deleted too.
            intSubChekDelete = gudtMeisai(intMudtRow).intchkDelete

            'glstMrsSubからgudtMeisaiのサイズ（カラー・サイズ数）分をコピーする
            For intMudtSub = 0 To glstMrsSub(intMudtRow).Count - 1
                intMCnt = intMCnt + 1
                ' mudtM grows by one element for each sub entry.
                ReDim Preserve gobjHACY.mudtM(intMCnt)

                '個別情報
                With gudtMeisai(intMudtRow)
                    ' intLine is the running entry count across all rows, not the grid row number.
                    .intLine = intMCnt
                    '取引先マスタより
                    .lngTANTO = fncCheck_CInt(txtTanto.Text)

                    '単品マスタ
                    .lngJAN = glstMrsSub(intMudtRow)(intMudtSub).lngJAN
                    .intJAN_Flag = 0

                    '仮発注DB
                    .intSIZENO = glstMrsSub(intMudtRow)(intMudtSub).intSIZENO
                    .intCOLONO = glstMrsSub(intMudtRow)(intMudtSub).intCOLONO

                    '名称マスタより
                    .strSIZENAME = fncGetSIZE_NM(0, .intSIZENO, .intBUMON)        '0:発注型式略称名の取得(最大文字数)
                    strCOLONAME = fncGetNM_MyTable(gdtbCOLOR, .intCOLONO)
                    ' Color names are cut to intSZNAME_LEN, 10, by fncTrimByteSize.
                    .strCOLONAME = fncTrimByteSize(strCOLONAME, intSZNAME_LEN)
                    .strHINKUBNNM = fncGet品番区分名称(.intHINKUBN1, .intHINKUBN2)
                    .strKISETUNM = fncGetNM_MyTable(gdtb季節, .intKISETU)
                    .strBumonNm = fncGetBumonNMForTag(.intBUMON, .intKIKAKCD1)   '商品タグ版は下記の項目も加える
                    .decTAGKOSU = glstMrsSub(intMudtRow)(intMudtSub).decTAG      '        タグ数(需要)対応 2005/08/03
                    .intTAG_Flag = glstMrsSub(intMudtRow)(intMudtSub).intTAG_Flag        '        タグ数(欠品,在庫)対応 2005/08/11(Fri)
                    .decKOSU = glstMrsSub(intMudtRow)(intMudtSub).decKOSU        '        数量計算処理 2005/08/16(Tue)
                    .intGYO = glstMrsSub(intMudtRow)(intMudtSub).intGYO
                    If intSubChekDelete = 1 Or glstMrsSub(intMudtRow)(intMudtSub).intchkDelete = 1 Then
                        .intchkDelete = 1
                    Else
                        .intchkDelete = 0
                    End If

                    ' Only the first sub entry of a row keeps its intHINBAN_Flag; later entries
                    ' get 0.
                    If 0 < intMudtSub Then
                        'カラーサイズの複数入力時もカラーサイズ以外の情報は複製する
                        .intHINBAN_Flag = 0
                    End If

                    ' An intGYO of 0 from the sub entry marks a new line whose fields get
                    ' defaults, with intTAG_Flag set to 2 when the tag count is positive; existing
                    ' lines instead copy intSIDATE, decSIKOSU, intSIDENP and intSIENDDATE from the
                    ' sub entry.
                    If .intGYO = 0 Then                 '新規追加行のみ初期値を作成する
                        .intMAKER = fncCheck_CInt(txtSiire.Text)
                        .intTOKUBAI = 0
                        .intHAKUBN = gint発注区分
                        .intHAHOU = gint発注方法
                        .intIRISUU = 0
                        .intSIDATE = 0
                        .decSIKOSU = 0
                        .intSIDENP = 0
                        .intSENDDATE = 0
                        .strMEMO2 = " "
                        .intSIENDDATE = 0

                        'タグ数の初期値
                        '商品タグの時に一番目のレコードのタグは売上数
                        If 0 < .decTAGKOSU Then
                            .intTAG_Flag = 2            '        仮発注タグ更新区分 2005/08/11(Thu)
                        End If

                    Else                                'データが存在する場合
                        .intSIDATE = glstMrsSub(intMudtRow)(intMudtSub).intSIDATE
                        .decSIKOSU = glstMrsSub(intMudtRow)(intMudtSub).decSIKOSU
                        .intSIDENP = glstMrsSub(intMudtRow)(intMudtSub).intSIDENP
                        .intSIENDDATE = glstMrsSub(intMudtRow)(intMudtSub).intSIENDDATE
                    End If
                End With

                '原単位から総額算出
                If gudtMeisai(intMudtRow).intchkDelete = 0 Then    '仮発注削除
                    ' subMake分配 runs only for entries not flagged for deletion; intMDCnt is passed
                    ' in and its value after the loops is recorded as mintMD_udt_Max.
                    subMake分配(intMDCnt, glstMrsSub(intMudtRow).Item(intMudtSub), gudtMeisai(intMudtRow))      '        タグ印字対応 2005/08/03
                End If
                ' The same gudtMeisai element, now holding this sub entry's values, is written
                ' into mudtM at intMCnt, so each entry reflects its own pass.
                Array.ConstrainedCopy(gudtMeisai, intMudtRow, gobjHACY.mudtM, intMCnt, 1)

            Next
        Next

        ' Because index 0 stays blank, the entry count is also the highest used index.
        gobjHACY.mintM_udt_Max = intMCnt        '１行目は常にブランクの為
        gobjHACY.mintMD_udt_Max = intMDCnt      '１行目は常にブランクの為

        fncToObjHacyFromMeisai = 0
    End Function
#End Region
End Class
