' Event handlers for an order-entry form: they look up supplier and staff codes in the header
' fields, keep code boxes, name labels and combo boxes in step, and validate each cell of the
' detail grid mrsMEISAI as the user moves through it. Cell values that pass the checks in
' fncCheckSet_MrsValue are written into the shared array gudtMeisai at grid row + 1, then shown
' again and totalled through subDisp_MeisaiArray and subTotal_Mrs. Two modal sub-forms, for
' product info and detail quantities, open from buttons in the grid; gintIndex carries the row
' (again row + 1) to them. The flag mblnHINBAN_INFO is set when a known product code is accepted,
' and the next EnterEdit uses it to jump to the product-info cell.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.MultiRow
Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.ElTabelle.Editors
Imports System.Data.OracleClient

Partial Public Class frmSK0209
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで使用されます。 "

#End Region

    ''' <summary>
    ''' Home opens the master search; a result of -1 or less leaves the code box as it was. Either
    ''' way the supplier info is then reloaded from whatever code the box now holds, so a cancelled
    ''' search still re-checks the current code; a failed lookup shows 未登録 and clears lblSOUGAKU.
    ''' </summary>
    Private Sub txtSiire_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSiire.KeyDown
        Dim lngValue As Long
        Dim intKIND As Int32

        If e.KeyCode = Keys.Home Then
            intKIND = 8
            lngValue = fnc検索ByMasterGet(intKIND, lblSiireNM)
            If lngValue > -1 Then
                txtSiire.Text = lngValue.ToString
            End If

            If fncGetSiireInfo(fncCheck_CInt(txtSiire.Text)) = False Then
                lblSiireNM.Text = "未登録"
                lblSOUGAKU.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Also runs when lblSiireCD is clicked, and does nothing while txtSiire is disabled. After the
    ''' lookup, focus stays on the supplier box if the code is unknown and moves on to txtTanto if
    ''' it is known.
    ''' </summary>
    Private Sub txtSiire_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSiire.DoubleClick, lblSiireCD.Click
        Dim lngValue As Long
        Dim intKIND As Int32

        intKIND = 8
        If txtSiire.Enabled = True Then
            lngValue = fnc検索ByMasterGet(intKIND, lblSiireNM)
            If lngValue > -1 Then
                txtSiire.Text = lngValue.ToString
            End If

            If fncGetSiireInfo(fncCheck_CInt(txtSiire.Text)) = False Then
                lblSiireNM.Text = "未登録"
                lblSOUGAKU.Text = ""
                txtSiire.Focus()
            Else
                txtTanto.Focus()
            End If
        End If
    End Sub

    Private Sub txtTanto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTanto.KeyDown
        Dim lngValue As Long
        Dim intKIND As Int32

        ' Unlike the supplier handlers, the name is taken from gdtbTANTO only when the search
        ' returns -1 or less, so that the label matches the code already in the box. The label is
        ' refreshed at once in both cases.
        If e.KeyCode = Keys.Home Then
            intKIND = 14
            lngValue = fnc検索ByMasterGet(intKIND, lblTantoNM)
            If lngValue > -1 Then
                txtTanto.Text = lngValue.ToString
            Else
                lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(txtTanto.Text))
            End If
            lblTantoNM.Refresh()
        End If
    End Sub

    Private Sub txtTanto_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTanto.DoubleClick, lblTantoCD.Click
        Dim lngValue As Long
        Dim intKIND As Int32

        ' Focus moves on to txtBiko only when the search returns a code; otherwise the label is
        ' reloaded from the current code and focus returns to the staff box.
        intKIND = 14
        If txtTanto.Enabled = True Then
            lngValue = fnc検索ByMasterGet(intKIND, lblTantoNM)
            If lngValue > -1 Then
                txtTanto.Text = lngValue.ToString
                txtBiko.Focus()
            Else
                lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(txtTanto.Text))
                txtTanto.Focus()
            End If
            lblTantoNM.Refresh()
        End If
    End Sub

    Private Sub cboTenpo_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenpo.DropDown
        ' The combo is widened by the name label's width only while its list is open, and
        ' DropDownClosed takes the same width off again; the two handlers must stay paired or the
        ' combo grows or shrinks on every open.
        cboTenpo.Width += lblTenpoNM.Width
    End Sub

    Private Sub cboTenpo_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenpo.DropDownClosed
        cboTenpo.Width -= lblTenpoNM.Width

        txtSiire.Focus()
    End Sub

    Private Sub cboTenpo_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenpo.SelectionChangeCommitted
        ' SelectedIndex is used directly as a row index into gdtb事業部, so the combo items must be
        ' in the same order as that table's rows. Both the code and the name are copied from that
        ' row.
        txtTenpo.Text = gdtb事業部.Rows(cboTenpo.SelectedIndex).Item("CD").ToString
        lblTenpoNM.Text = gdtb事業部.Rows(cboTenpo.SelectedIndex).Item("NM").ToString

        txtSiire.Focus()
    End Sub

    Private Sub cboSiire_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSiire.DropDown
        cboSiire.Width += lblSiireNM.Width
    End Sub

    Private Sub cboSiire_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSiire.DropDownClosed
        cboSiire.Width -= lblSiireNM.Width

        txtTanto.Focus()
    End Sub

    Private Sub cboSiire_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSiire.SelectionChangeCommitted
        ' Same index-to-row rule as the store combo, here against gdtbSIIRE; after the code is
        ' copied, the supplier info is checked against the master just as for a typed code.
        txtSiire.Text = gdtbSIIRE.Rows(cboSiire.SelectedIndex).Item("CD").ToString
        lblSiireNM.Text = gdtbSIIRE.Rows(cboSiire.SelectedIndex).Item("NM").ToString

        If fncGetSiireInfo(fncCheck_CInt(txtSiire.Text)) = False Then
            lblSiireNM.Text = "未登録"
            lblSOUGAKU.Text = ""
        End If
    End Sub

    Private Sub cboTanto_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto.DropDown
        cboTanto.Width += lblTantoNM.Width
    End Sub

    Private Sub cboTanto_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto.DropDownClosed
        cboTanto.Width -= lblTantoNM.Width

        txtBiko.Focus()
    End Sub

    Private Sub cboTanto_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTanto.SelectionChangeCommitted
        ' Same index-to-row rule against gdtbTANTO; unlike the supplier combo, no further lookup
        ' is done, and focus moves straight to txtBiko.
        txtTanto.Text = gdtbTANTO.Rows(cboTanto.SelectedIndex).Item("CD").ToString
        lblTantoNM.Text = gdtbTANTO.Rows(cboTanto.SelectedIndex).Item("NM").ToString
        txtBiko.Focus()
    End Sub

    '=============================================================================
    '   機能    ：   発注日付
    '=============================================================================
    Private Sub txtSDate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDate.DoubleClick
        subShowCalendar(sender)
    End Sub

    Private Sub lblSDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSDate.Click
        ' The label passes txtSDate itself, while the text-box handlers pass sender, so the
        ' calendar always targets the order-date box.
        subShowCalendar(txtSDate)
    End Sub

    Private Sub txtSDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSDate.KeyDown
        ' Home opens the calendar and ends the handler, so the Enter logic below never runs for
        ' it.
        If e.KeyCode = Keys.Home Then
            Call subShowCalendar(sender)
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            If genmMode = 処理Mode.新規 Then
                ' In new-entry mode, pending window messages are handled before sub新規表入力 is
                ' called; in other modes Enter simply moves focus on to txtDenp.
                My.Application.DoEvents()
                Call sub新規表入力()
            Else
                txtDenp.Focus()
            End If
        End If
    End Sub

    Private Sub txtNDate_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNDate.DoubleClick
    End Sub

    Private Sub lblDDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDDate.Click
    End Sub

    Private Sub txtNDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNDate.KeyDown
    End Sub

    Private Sub mrsMEISAI_CellNotify(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.MCellNotifyEventArgs) Handles mrsMEISAI.CellNotify
        Dim intMRow As Int32

        intMRow = mrsMEISAI.ActiveMRowIndex

        Select Case e.Name
            Case GrapeCity.Win.ElTabelle.CellNotifyEvents.ButtonClick
                ' The delete flag toggles between 0 and 1, and any nonzero value counts as
                ' checked. The grid cell and gudtMeisai at row + 1 get the same value, and the
                ' totals are recomputed at once.
                If CInt(mrsMEISAI(intMRow, "chkDelete").Value) = 0 Then
                    mrsMEISAI(intMRow, "chkDelete").Value = 1
                    gudtMeisai(intMRow + 1).intchkDelete = 1
                Else
                    mrsMEISAI(intMRow, "chkDelete").Value = 0
                    gudtMeisai(intMRow + 1).intchkDelete = 0
                End If
                Call subTotal_Mrs()

            Case GrapeCity.Win.ElTabelle.CellNotifyEvents.ButtonClosed
            Case GrapeCity.Win.ElTabelle.CellNotifyEvents.ButtonOpened
        End Select
    End Sub

    Private Sub mrsMEISAI_EnterEdit(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.MEnterEditEventArgs) Handles mrsMEISAI.EnterEdit
        ' Entering a cell clears the error flag that mrsMEISAI_Validated sets.
        mblnFlgMrsNG = False
        ' fncCell_HINBAN sets this flag after a known product code is accepted, so the first edit
        ' after that is moved to the HINBAN_INFO cell. The flag is cleared so the jump happens
        ' only once.
        If mblnHINBAN_INFO = True Then
            mrsMEISAI.ActiveCellKey = "HINBAN_INFO"
            mblnHINBAN_INFO = False
        End If

        Select Case mrsMEISAI.ActiveCellKey
            Case "HINBAN_CD"            '品番コード
                CntFP.mcntFPstrMsg = "品番コードを入力して下さい"

            Case "HINBAN_NM"            '品番名称
                CntFP.mcntFPstrMsg = "品番名称を確認、入力して下さい"

            Case "ITEM"                 'アイテム
                CntFP.mcntFPstrMsg = "アイテム区分コードを入力するか、ｓｈｉｆｔ ＋ ↑ ↓で 選択出来ます"

            Case "HINBAN_INFO"          '品番情報
                CntFP.mcntFPstrMsg = "品番情報を表示、入力します"

            Case "NDATE"                '店頭投入日
                CntFP.mcntFPstrMsg = "店頭投入日を入力して下さい"

            Case "NDATE1"                '製品仕上日
                CntFP.mcntFPstrMsg = "製品仕上日を入力して下さい"

            Case "UKIN"                 '上代
                CntFP.mcntFPstrMsg = "上代を入力して下さい"

            Case "DKIN_RITU"            '下代率
                CntFP.mcntFPstrMsg = "下代率を入力して下さい"

            Case "DKIN"                 '下代
                CntFP.mcntFPstrMsg = "下代を入力してください"

            Case "GENKA"                '原価
                CntFP.mcntFPstrMsg = "原価を入力して下さい"

            Case "PRES"                 'プレス検品
                CntFP.mcntFPstrMsg = "プレス検品額を入力して下さい"

            Case "KOSU"                 '合計数量
                CntFP.mcntFPstrMsg = "合計数量を入力して下さい"

            Case "MEISAI"               'サブ画面明細
                CntFP.mcntFPstrMsg = "明細の入力画面を表示します"

            Case "chkDelete"               '削除チェック
                If genmMode = 処理Mode.新規 Then
                    CntFP.mcntFPstrMsg = "この行を取り消す（登録しない）場合、チェックして下さい"
                Else
                    CntFP.mcntFPstrMsg = "この行を削除する場合、チェックして下さい"
                End If

        End Select

        ' The prompt chosen above is shown through CntFP; cell keys with no case here leave the
        ' previous message in mcntFPstrMsg.
        Call CntFP.cntsubFP_Disp(5)
    End Sub

    Private Sub mrsMEISAI_MRowInserted(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.MRowInsertedEventArgs) Handles mrsMEISAI.MRowInserted
    End Sub

    Private Sub mrsMEISAI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mrsMEISAI.KeyDown
        Dim intIndex As Int32
        intIndex = mrsMEISAI.ActiveMRowIndex
        ' A negative index means no row is active, so no key is handled.
        If intIndex < 0 Then Exit Sub

        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter on the product-info button opens its dialog and then moves to NDATE1.
                ' Setting Handled keeps the grid from also acting on the key. Enter on MEISAI
                ' opens the detail dialog, and Enter anywhere else moves to the next cell.
                If mrsMEISAI.ActiveCellKey = "HINBAN_INFO" Then         '品番情報入力
                    Call subShow_frm品番情報(intIndex)
                    mrsMEISAI.ActiveCellKey = "NDATE1"
                    e.Handled = True
                ElseIf mrsMEISAI.ActiveCellKey = "MEISAI" Then         '明細入力
                    Call subShow_frm発注明細(intIndex)
                Else
                    mrsMEISAI.KeyAction(MKeyAction.NextCell)
                End If

            Case Else

        End Select
    End Sub

    Private Sub mrsMEISAI_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsMEISAI.DoubleClick
    End Sub

    Private Sub mrsMEISAI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsMEISAI.Click
        Dim intIndex As Int32
        intIndex = mrsMEISAI.ActiveMRowIndex
        ' A click does the same as Enter on the two button cells, but a click on any other cell
        ' does not move the active cell.
        If intIndex < 0 Then Exit Sub

        If mrsMEISAI.ActiveCellKey = "HINBAN_INFO" Then         '品番情報入力
            Call subShow_frm品番情報(intIndex)
            mrsMEISAI.ActiveCellKey = "NDATE1"
        ElseIf mrsMEISAI.ActiveCellKey = "MEISAI" Then         '明細入力
            Call subShow_frm発注明細(intIndex)
        End If
    End Sub


#Region "サブ画面（品番情報，発注明細）"

    '================================================================
    '   機能    : 品番画面をモーダル表示する
    '   説明    :
    '   備考    :
    '   引数    :
    '   戻値    : なし
    '================================================================
    Private Sub subShow_frm品番情報(ByVal intMRow As Int32)
        Dim colOld As System.Drawing.Color
        Dim btnEditor As ButtonEditor

        ' The row is painted in gcol選択行 while the dialog is open, and the saved color is put back
        ' whatever the dialog returns. gintIndex is set to row + 1 before ShowDialog, so the
        ' dialog sees the same index that gudtMeisai uses.
        colOld = mrsMEISAI.MRows(intMRow).BackColor
        mrsMEISAI.MRows(intMRow).BackColor = gcol選択行
        gintIndex = intMRow + 1

        With frm品番情報
            .lbl品番.Text = mrsMEISAI(intMRow, "HINBAN_CD").Text
            .lbl品番名称.Text = mrsMEISAI(intMRow, "HINBAN_NM").Text
            .lblITEM.Text = mrsMEISAI(intMRow, "ITEM").Text
        End With
        frm品番情報.ShowDialog()
        '-----------------------------------------------------------------

        If frm品番情報.DialogResult = System.Windows.Forms.DialogResult.Yes Then
            ' Only a Yes result turns the HINBAN_INFO button text blue; the changed editor is
            ' assigned back to the cell.
            btnEditor = mrsMEISAI(intMRow, "HINBAN_INFO").Editor
            btnEditor.ForeColor = Color.Blue
            mrsMEISAI(intMRow, "HINBAN_INFO").Editor = btnEditor
        End If

        mrsMEISAI.MRows(intMRow).BackColor = colOld
    End Sub

    '================================================================
    '   機能    : サブ画面を表示する
    '   説明    :
    '   備考    :
    '   引数    :
    '   戻値    : なし
    '================================================================
    Private Sub subShow_frm発注明細(ByVal intMRow As Int32)
        Dim blnOK As Boolean
        Dim strSubMsg As String
        Dim btnEditor As ButtonEditor
        Dim intBUMON As Int32
        Dim colOld As System.Drawing.Color

        ' Val turns a blank or non-numeric ITEM cell into 0. That value is then looked up as the
        ' division code for the company in gintIni会社, through a one-element array in gobjBumon.
        intBUMON = Val(mrsMEISAI(intMRow, "ITEM").Text)
        colOld = mrsMEISAI.MRows(intMRow).BackColor

        gobjBumon.mudtBUMON = New clsBUMON.mclsBUMON.Data(0) {}
        gobjBumon.mudtBUMON(0).mintKAISYA = gintIni会社
        gobjBumon.mudtBUMON(0).mintCD = intBUMON
        blnOK = gobjBumon.fnc部門_get()

        ' On a failed lookup the handler warns and returns before the row is highlighted or
        ' gintIndex is set, so no dialog opens.
        If blnOK = False Then
            strSubMsg = "アイテム区分情報の取得失敗"
            Call MessageBox.Show(strSubMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        mrsMEISAI.MRows(intMRow).BackColor = gcol選択行

        ' The size list is looked up using the size class of the division just read, before the
        ' dialog opens.
        Call subMF_Index_Get_その他名(gdtbSIZE, gobjBumon.mudtBUMON(0).mintSIZEKUBN, Nothing)
        With frm発注明細
            .lbl品番.Text = mrsMEISAI(intMRow, "HINBAN_CD").Text
            .lbl品番名称.Text = mrsMEISAI(intMRow, "HINBAN_NM").Text
            .lblItem.Text = mrsMEISAI(intMRow, "ITEM").Text
            .lblKOSU.Text = mrsMEISAI(intMRow, "KOSU").Text
        End With

        ' gintIndex is set just before ShowDialog, so the dialog and the code after it both work
        ' on gudtMeisai and glstMrsSub at row + 1.
        gintIndex = intMRow + 1
        Call frm発注明細.ShowDialog()
        Me.Refresh()

        If frm発注明細.DialogResult = System.Windows.Forms.DialogResult.Yes Then
            ' On Yes, the row's stored total quantity is recomputed from the detail list that the
            ' dialog edited, and the MEISAI button turns blue.
            gudtMeisai(gintIndex).decKOSU = fncGetKOSU(glstMrsSub(gintIndex))
            mrsMEISAI.MRows(intMRow).BackColor = colOld

            btnEditor = mrsMEISAI(intMRow, "MEISAI").Editor
            btnEditor.ForeColor = Color.Blue
            mrsMEISAI(intMRow, "MEISAI").Editor = btnEditor

            '入力行が最終行の場合は一行追加する
            If intMRow + 1 = mrsMEISAI.MaxMRows Then
                ' A new blank row is added only when the edited row is the last row and the grid
                ' is below C_MAX_GYO. For example, with MaxMRows = 3 and intMRow = 2, row 2's
                ' header becomes "3", MaxMRows becomes 4, row 3's header is "*", and the cursor
                ' moves to it.
                If mrsMEISAI.MaxMRows < C_MAX_GYO Then
                    mrsMEISAI.RowHeaders(intMRow, 0, 0).Caption = (intMRow + 1).ToString
                    mrsMEISAI.MaxMRows += 1
                    mrsMEISAI.RowHeaders(mrsMEISAI.MaxMRows - 1, 0, 0).Caption = "*"
                    mrsMEISAI.ActivePosition = New MPosition(mrsMEISAI.MaxMRows - 1, 0, 0)
                End If
            End If
        Else
            mrsMEISAI.MRows(intMRow).BackColor = colOld
        End If
    End Sub

#End Region

    Private Sub mrsMEISAI_LeaveCell(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.MLeaveCellEventArgs) Handles mrsMEISAI.LeaveCell
        Dim intMRow As Int32
        Dim bln矢印key As Boolean

        intMRow = mrsMEISAI.ActiveMRowIndex
        bln矢印key = False
        ' Any move other than the two Tab statuses counts as an arrow-key move here, and only such
        ' moves may leave a blank last row.
        If e.MoveStatus <> MoveStatus.MovedByTab AndAlso e.MoveStatus <> MoveStatus.MovedStoppedByTab Then
            bln矢印key = True
        End If

        ' If the cell fails its check, cancelling the leave keeps the cursor in the cell;
        ' otherwise the row is shown again from gudtMeisai and the totals are recomputed.
        If fncCheckSet_MrsValue(sender, bln矢印key) = True Then
            Call subDisp_MeisaiArray(intMRow)
            Call subTotal_Mrs()
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub mrsMEISAI_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsMEISAI.Validated
        Dim intMRow As Int32
        Dim bln矢印key As Boolean = False

        intMRow = mrsMEISAI.ActiveMRowIndex
        ' Nothing is checked when no row is active or when mblnChk_Cancel is set.
        If intMRow < 0 Or mblnChk_Cancel = True Then
            Exit Sub
        End If

        ' bln矢印key is False here, so a blank code or date on the last row fails this check, even
        ' though the same value passes when the cell is left by arrow.
        If fncCheckSet_MrsValue(sender, bln矢印key) = True Then
            Call subDisp_MeisaiArray(intMRow)
            Call subTotal_Mrs()
        Else
            ' On failure, focus is pulled back to the grid and mblnFlgMrsNG is set, but only when
            ' the active row is not the last row.
            If intMRow + 1 < mrsMEISAI.MaxMRows Then
                mrsMEISAI.Focus()
                mblnFlgMrsNG = True
            End If
        End If
    End Sub

    Private Function fncCheckSet_MrsValue(ByVal sender As Object, ByVal bln矢印key As Boolean) As Boolean
        Dim intMRow As Int32
        Dim strMSG As String = ""
        Dim strDate As String = ""

        intMRow = mrsMEISAI.ActiveMRowIndex
        '------------------------------------
        If gudtMeisai.Length <= mrsMEISAI.MaxMRows Then
            ' The array grows so that index MaxMRows is always valid, with five spare slots. For
            ' example, Length 4 and MaxMRows 4 give an upper bound of 9, which is a length of 10.
            ReDim Preserve gudtMeisai(mrsMEISAI.MaxMRows + 5)
        End If

        Dim btnEditor As ButtonEditor

        Select Case mrsMEISAI.ActiveCellKey
            Case "HINBAN_CD"            '品番コード
                ' A blank code is accepted only on the last row and only when the cell is left by
                ' arrow; it is rejected in every other case.
                If Trim(mrsMEISAI.ActiveCell.Text) = "" Then
                    If intMRow + 1 = mrsMEISAI.MaxMRows Then
                        If bln矢印key Then
                            Return True
                        End If
                    End If
                    Return False
                End If

                '変更があったか。
                If gudtMeisai(intMRow + 1).strHINBAN = Trim(mrsMEISAI.ActiveCell.Text) Then
                    Return True
                End If

                ' A code equal to the one already stored returns True above without being checked
                ' again; a changed code goes through the full checks in fncCell_HINBAN.
                Return fncCell_HINBAN(intMRow, Trim(mrsMEISAI.ActiveCell.Text))

            Case "HINBAN_NM"            '品番名称
                gudtMeisai(intMRow + 1).strNAME = mrsMEISAI.ActiveCell.Text

            Case "ITEM"                 'アイテム
                Dim intValue As Int32

                intValue = Val(mrsMEISAI.ActiveCell.Text)
                ' The same positive value returns at once; 0 always goes on to fncCell_ITEM.
                If gudtMeisai(intMRow + 1).intBUMON = intValue AndAlso intValue > 0 Then
                    'フィールドにＥｎｔｅｒキーを入力すると値にかかわらず無条件に更新して
                    'しまうのを防止
                    Return True
                End If

                ' When fncCell_ITEM fails, a 0 is still accepted on the last row if the cell was
                ' left by arrow; any other failing value is rejected.
                If fncCell_ITEM(intMRow, intValue) = False Then
                    If intValue = 0 Then
                        If bln矢印key AndAlso intMRow + 1 = mrsMEISAI.MaxMRows Then
                            Return True
                        End If
                    End If

                    Return False
                End If

            Case "UKIN"                 '上代
                ' The amount cells pass CDec of the cell's Value to their handlers, and this
                ' function then returns True for them.
                Call subCell_UKIN(intMRow, CDec(mrsMEISAI.ActiveCell.Value))

            Case "DKIN_RITU"            '下代率
                Call subCell_DKIN_RITU(intMRow, CDec(mrsMEISAI.ActiveCell.Value))

            Case "DKIN"                 '下代
                Call subCell_DKIN(intMRow, CDec(mrsMEISAI.ActiveCell.Value))

            Case "GENKA"                '原価
                Call subCell_GENKA(intMRow, CDec(mrsMEISAI.ActiveCell.Value))

            Case "PRES"                 'プレス検品
                Call subCell_PRES(intMRow, CDec(mrsMEISAI.ActiveCell.Value))

            Case "NDATE"                '店頭投入日
                ' A non-empty result from fcCheckDate is written back into the cell. Its integer
                ' form must not be below that of txtSDate, and only a value that passes is stored
                ' in intNDATE.
                strDate = fcCheckDate(mrsMEISAI.ActiveCell.Text)
                If strDate <> "" Then
                    mrsMEISAI.ActiveCell.Text = strDate
                    If fncCheck_CInt(strDate) < fncCheck_CInt(txtSDate.Text) Then
                        strMSG = "発注日付より以前の入力は出来ません"
                        Call MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    gudtMeisai(intMRow + 1).intNDATE = fncCheck_CInt(strDate)
                Else
                    ' An empty result is still accepted when the cell's integer form is 0 and the
                    ' cell is the last row left by arrow; anything else is rejected.
                    If fncCheck_CInt(mrsMEISAI.ActiveCell.Text) = 0 Then
                        If intMRow + 1 = mrsMEISAI.MaxMRows Then
                            If bln矢印key Then
                                Return True
                            End If
                        End If
                    End If
                    Return False
                End If

            Case "NDATE1"                '製品仕上日
                ' Same rules as NDATE, but the value is stored in intNDATE1.
                strDate = fcCheckDate(mrsMEISAI.ActiveCell.Text)
                If strDate <> "" Then
                    mrsMEISAI.ActiveCell.Text = strDate
                    If fncCheck_CInt(strDate) < fncCheck_CInt(txtSDate.Text) Then
                        strMSG = "発注日付より以前の入力は出来ません"
                        Call MessageBox.Show(strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                    gudtMeisai(intMRow + 1).intNDATE1 = fncCheck_CInt(strDate)
                Else
                    If fncCheck_CInt(mrsMEISAI.ActiveCell.Text) = 0 Then
                        If intMRow + 1 = mrsMEISAI.MaxMRows Then
                            If bln矢印key Then
                                Return True
                            End If
                        End If
                    End If
                    Return False
                End If

            Case "KOSU"                 '合計数量
                ' A quantity of exactly "0" is rejected on any row but the last.
                If mrsMEISAI.ActiveCell.Text = "0" AndAlso intMRow + 1 <> mrsMEISAI.MaxMRows Then
                    Return False
                End If
                btnEditor = mrsMEISAI(intMRow, "MEISAI").Editor
                ' The MEISAI button turns blue only when the stored detail total is positive and
                ' equals the quantity just typed; otherwise it turns red, to show that the details
                ' and the total do not match.
                If gudtMeisai(intMRow + 1).decKOSU > 0 AndAlso gudtMeisai(intMRow + 1).decKOSU = CDec(mrsMEISAI.ActiveCell.Value) Then
                    btnEditor.ForeColor = Color.Blue
                Else
                    btnEditor.ForeColor = Color.Red
                End If
                mrsMEISAI(intMRow, "MEISAI").Editor = btnEditor

        End Select

        ' Cell keys with no case above, such as MEISAI or chkDelete, always pass.
        Return True
    End Function

    Private Function fncCell_HINBAN(ByVal intMRow As Int32, ByVal strHINBAN As String) As Boolean
        Dim intRtn As Int32
        Dim strSubMsg As String = ""
        Dim btnEditor As ButtonEditor

        '半角英数字チェック
        If fncCheck_2ByteStr(strHINBAN) = True Then
            strSubMsg = "全角文字は使用出来ません。"
            Call MessageBox.Show(strSubMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        '重複チェック
        intRtn = fncCheckSameHINBAN(strHINBAN, intMRow)
        ' fncCheckSameHINBAN returns the 0-based row of another row that has the same code, or -1
        ' when there is none; the message adds 1 to show the row number to the user.
        If intRtn > -1 Then
            strSubMsg = "既に同じ品番コードが " & (intRtn + 1).ToString & "行目に在ります。"
            Call MessageBox.Show(strSubMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        btnEditor = mrsMEISAI(intMRow, "HINBAN_INFO").Editor
        '------------------------------------------------------
        '品番情報が有った場合はアイテム属性をセットする
        '------------------------------------------------------
        intRtn = fncCheck_品番Table(intMRow, strHINBAN)
        ' When the result is 1, the product exists: its stored division is applied to the row
        ' through fncCell_ITEM, the info button turns blue, and the flag is set so that the next
        ' EnterEdit jumps to HINBAN_INFO. When the result is 0, the button only turns red, and any
        ' other result leaves it as it was.
        If intRtn = 1 Then
            fncCell_ITEM(intMRow, gudtMeisai(intMRow + 1).intBUMON)

            btnEditor.ForeColor = Color.Blue
            mrsMEISAI(intMRow, "HINBAN_INFO").Editor = btnEditor
            mblnHINBAN_INFO = True
        ElseIf intRtn = 0 Then
            btnEditor.ForeColor = Color.Red
            mrsMEISAI(intMRow, "HINBAN_INFO").Editor = btnEditor
        End If
        ' The code is accepted even when it is not in the product table; only double-byte
        ' characters or a duplicate reject it.
        Return True
    End Function
End Class
