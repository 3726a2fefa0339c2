' Edits one detail record, gudtMeisai(gintIndex): a season code, a 0/1 purchase-or-consignment
' flag, six detail codes, a product-number category and a tag type. Each field has a code text
' box, a picker combo and a name label, and leaving the box or committing a combo choice keeps the
' three in step. Load fetches department data for the code in lblITEM into gobjBumon.mudtBUMON(0),
' and fnc実行 reads it again when saving. Shown copies the stored record into the boxes. F12 or
' btn設定 saves only after fncCheck_txtValue returns 0, then closes with Yes; F1 and btnClose close
' with Cancel.
Option Explicit On

Public Class frm品番情報

    ''' <summary>
    ''' Both arrays are sized 0 to 6 and only slots 1 to 6 are used, so each slot number equals the
    ''' Tag of the matching 詳細 control and the index into gdtbKIKAK.
    ''' </summary>
    Private mlbl詳細_NM(6) As Label
    Private mcbo詳細(6) As ComboBox
    ''' <summary>
    ''' Set to True only while the Up key moves focus backward, and reset right after.
    ''' </summary>
    Private mblnFlgUpKey As Boolean

    Public Sub New()
        InitializeComponent()
        With Me
            MaximizeBox = False
            MinimizeBox = False
            ControlBox = False
            StartPosition = FormStartPosition.CenterScreen
            ' KeyPreview lets the form-level KeyDown handler see F1, F12 and the arrow keys even
            ' while a text box or combo has focus.
            KeyPreview = True
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            Text = "品番情報"
        End With

        With Me
            ' The Tag values 1 to 6 let one shared handler per event find its slot in mcbo詳細,
            ' mlbl詳細_NM and gdtbKIKAK.
            txt詳細1.Tag = 1
            txt詳細2.Tag = 2
            txt詳細3.Tag = 3
            txt詳細4.Tag = 4
            txt詳細5.Tag = 5
            txt詳細6.Tag = 6
            cbo詳細1.Tag = 1
            cbo詳細2.Tag = 2
            cbo詳細3.Tag = 3
            cbo詳細4.Tag = 4
            cbo詳細5.Tag = 5
            cbo詳細6.Tag = 6
            mcbo詳細(1) = .cbo詳細1
            mcbo詳細(2) = .cbo詳細2
            mcbo詳細(3) = .cbo詳細3
            mcbo詳細(4) = .cbo詳細4
            mcbo詳細(5) = .cbo詳細5
            mcbo詳細(6) = .cbo詳細6

            mlbl詳細_NM(1) = .lbl詳細1_NM
            mlbl詳細_NM(2) = .lbl詳細2_NM
            mlbl詳細_NM(3) = .lbl詳細3_NM
            mlbl詳細_NM(4) = .lbl詳細4_NM
            mlbl詳細_NM(5) = .lbl詳細5_NM
            mlbl詳細_NM(6) = .lbl詳細6_NM
        End With

        With cbo季節
            ' Binding the season and tag-type combos straight to their tables keeps each list
            ' position equal to a row number. The SelectionChangeCommitted handlers rely on that.
            .DataSource = gdtb季節
            .DisplayMember = "NM"
        End With

        With cboタグ種別
            .DataSource = gdtbLABEL
            .DisplayMember = "NM"
        End With

    End Sub

    ''' <summary>
    ''' Category taken from the department record at Load. It stays 0 if the lookup fails, and fnc実行
    ''' saves it as intHINKUBN1 whatever the user types.
    ''' </summary>
    Private mintHINKUBN1 As Integer

    ''' <summary>
    ''' Runs before Shown, so the combos are filled before subInitValue copies the stored values
    ''' into the boxes.
    ''' </summary>
    Private Sub frm品番情報_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intHINBAN_CD As Integer
        Dim blnRTN As Boolean  'メソッド戻り値
        Dim intHINKUBN As Integer

        ' Val reads the leading number in the label text, so text without a leading number gives
        ' code 0.
        intHINBAN_CD = CInt(Val(lblITEM.Text))

        '部門情報取得

        ReDim gobjBumon.mudtBUMON(0)
        ' The array is reset to one entry keyed by company and code. fnc部門_get fills that entry,
        ' and fnc実行 reads mintZONE and mstrNM from it again when saving.
        gobjBumon.mudtBUMON(0).mintKAISYA = gintIni会社
        gobjBumon.mudtBUMON(0).mintCD = intHINBAN_CD
        blnRTN = gobjBumon.fnc部門_get()
        ' On failure intHINKUBN stays 0, and that 0 is passed on to the category combo fill below.
        If blnRTN = True Then
            intHINKUBN = gobjBumon.mudtBUMON(0).mintHINKUBN
            mintHINKUBN1 = intHINKUBN
        End If

        ' Fills the category combo and the six detail combos for this product code from their
        ' tables.
        Call subMF_Index_Get_その他名(gdtb品番区分名, intHINKUBN, cbo品番区分)
        Call subMF_Index_Get_KIKAK_NM(gdtbKIKAK(1), intHINBAN_CD, gintKIKAK_CD(1), cbo詳細1)
        Call subMF_Index_Get_KIKAK_NM(gdtbKIKAK(2), intHINBAN_CD, gintKIKAK_CD(2), cbo詳細2)
        Call subMF_Index_Get_KIKAK_NM(gdtbKIKAK(3), intHINBAN_CD, gintKIKAK_CD(3), cbo詳細3)
        Call subMF_Index_Get_KIKAK_NM(gdtbKIKAK(4), intHINBAN_CD, gintKIKAK_CD(4), cbo詳細4)
        Call subMF_Index_Get_KIKAK_NM(gdtbKIKAK(5), intHINBAN_CD, gintKIKAK_CD(5), cbo詳細5)
        Call subMF_Index_Get_KIKAK_NM(gdtbKIKAK(6), intHINBAN_CD, gintKIKAK_CD(6), cbo詳細6)
        Call subMF_Index_Get_KIKAK_NM0(intHINBAN_CD, Nothing)
    End Sub


    ''' <summary>
    ''' Loads the values only after the form is visible, then puts the caret in the first field with
    ''' its text selected so typing replaces it.
    ''' </summary>
    Private Sub frm品番情報_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Call subInitValue()
        txt季節.Focus()
        txt季節.SelectAll()

    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' F1 cancels. F12 saves the same way as btn設定, and the form stays open if validation fails. Up
    ''' and Down move through the tab order and wrap around at either end.
    ''' </summary>
    Private Sub frm品番情報_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.F1
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case System.Windows.Forms.Keys.F12
                If fnc実行() Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.Yes
                    Me.Close()
                End If
            Case System.Windows.Forms.Keys.Up
                ' Season is the first field, so Up does nothing there instead of wrapping to the
                ' last control.
                If Me.ActiveControl Is txt季節 Then
                Else
                    mblnFlgUpKey = True
                    Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
                End If
                mblnFlgUpKey = False
            Case System.Windows.Forms.Keys.Down
                Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End Select

    End Sub

    ''' <summary>
    ''' Each Validated handler re-displays the name for the typed code when focus leaves the box,
    ''' using the same lookup table that validation checks against.
    ''' </summary>
    Private Sub txt季節_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt季節.Validated
        Dim intCD As Integer
        intCD = fncCheck_CInt(txt季節.Text)
        lbl季節_NM.Text = fncGetNM_MyTable(gdtb季節, (intCD))
    End Sub

    '＊＊＊買取委託
    Private Sub txt買取委託_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt買取委託.Validated
        Dim intCD As Integer
        intCD = fncCheck_CInt(txt買取委託.Text)
        ' Only "0" and "1" are valid. Their names come from combo items 0 and 1, so the combo's
        ' item order defines the meaning of each code.
        If txt買取委託.Text = "0" Then
            lbl買取委託_NM.Text = cbo買取委託.Items(0).ToString.Trim
        ElseIf txt買取委託.Text = "1" Then
            lbl買取委託_NM.Text = cbo買取委託.Items(1).ToString.Trim
        Else
            lbl買取委託_NM.Text = "未 登 録"
        End If
    End Sub

    '＊＊＊詳細
    Private Sub txt詳細_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt詳細1.Validated, txt詳細2.Validated, txt詳細3.Validated, txt詳細4.Validated, txt詳細5.Validated, txt詳細6.Validated
        Dim intIndX As Integer
        Dim txt詳細 As Control
        ' The sender's Tag picks the slot, for example txt詳細3 (Tag 3) looks up its code in
        ' gdtbKIKAK(3) and writes the name to lbl詳細3_NM.
        intIndX = CInt(CType(sender, Control).Tag)
        txt詳細 = CType(sender, Control)
        mlbl詳細_NM(intIndX).Text = fncGetNM_MyTable(gdtbKIKAK(intIndX), (fncCheck_CInt(txt詳細.Text)))
    End Sub

    '＊＊＊品番区分
    Private Sub txt品番区分_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt品番区分.Validated
        Dim intCD As Integer
        intCD = fncCheck_CInt(txt品番区分.Text)
        lbl品番区分_NM.Text = fncGetNM_MyTable(gdtb品番区分名, (intCD))
    End Sub

    '＊＊＊タグ種別
    Private Sub txtタグ種別_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtタグ種別.Validated
        Dim intCD As Integer
        intCD = fncCheck_CInt(txtタグ種別.Text)
        lblタグ種別_NM.Text = fncGetNM_MyTable(gdtbLABEL, (intCD))
    End Sub

    '＊＊＊季節
    Private Sub cbo季節_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo季節.DropDown
        ' The combo is widened over its name label while the list is open and narrowed by the same
        ' width when it closes. The two handlers must stay symmetric or the width drifts each
        ' time.
        cbo季節.Width += lbl季節_NM.Width
    End Sub
    Private Sub cbo季節_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo季節.DropDownClosed
        cbo季節.Width -= lbl季節_NM.Width
    End Sub
    Private Sub cbo季節_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo季節.SelectionChangeCommitted
        ' The selected index is used as a row number in gdtb季節, which holds because the combo is
        ' bound to that table. The handler then moves on to the next field.
        txt季節.Text = gdtb季節.Rows(cbo季節.SelectedIndex).Item("CD").ToString
        lbl季節_NM.Text = gdtb季節.Rows(cbo季節.SelectedIndex).Item("NM").ToString
        txt買取委託.Focus()
    End Sub

    '＊＊＊買取委託
    Private Sub cbo買取委託_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo買取委託.DropDown
        cbo買取委託.Width += lbl買取委託_NM.Width
    End Sub
    Private Sub cbo買取委託_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo買取委託.DropDownClosed
        cbo買取委託.Width -= lbl買取委託_NM.Width
    End Sub
    Private Sub cbo買取委託_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo買取委託.SelectionChangeCommitted
        ' The list position itself is the stored code, so item 0 gives "0" and item 1 gives "1".
        txt買取委託.Text = CStr(cbo買取委託.SelectedIndex)
        lbl買取委託_NM.Text = cbo買取委託.Text.Trim

        txt詳細1.Focus()
    End Sub

    '＊＊＊詳細
    Private Sub cbo詳細_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo詳細1.DropDown, cbo詳細2.DropDown, cbo詳細3.DropDown, cbo詳細4.DropDown, cbo詳細5.DropDown, cbo詳細6.DropDown
        Dim intIndX As Integer
        intIndX = CInt(CType(sender, Control).Tag)
        ' The slot's combo is widened over the slot's label, using the same Tag-to-slot mapping as
        ' the text boxes.
        mcbo詳細(intIndX).Width += mlbl詳細_NM(intIndX).Width
    End Sub
    Private Sub cbo詳細_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo詳細1.DropDownClosed, cbo詳細2.DropDownClosed, cbo詳細3.DropDownClosed, cbo詳細4.DropDownClosed, cbo詳細5.DropDownClosed, cbo詳細6.DropDownClosed
        Dim intIndX As Integer
        intIndX = CInt(CType(sender, Control).Tag)
        mcbo詳細(intIndX).Width -= mlbl詳細_NM(intIndX).Width

    End Sub
    Private Sub cbo詳細_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo詳細1.SelectionChangeCommitted, cbo詳細2.SelectionChangeCommitted, cbo詳細3.SelectionChangeCommitted, cbo詳細4.SelectionChangeCommitted, cbo詳細5.SelectionChangeCommitted, cbo詳細6.SelectionChangeCommitted
        Dim intIndX As Integer
        intIndX = CInt(CType(sender, Control).Tag)
        ' The selected index is read as a row of gdtbKIKAK(n), so the combo items must be in the
        ' same order as that table's rows. For example, choosing item 2 in cbo詳細4 copies row 2's
        ' NM and CD, then moves focus to txt詳細5.
        mlbl詳細_NM(intIndX).Text = gdtbKIKAK(intIndX).Rows(mcbo詳細(intIndX).SelectedIndex).Item("NM").ToString

        Select Case intIndX
            Case 1
                txt詳細1.Text = gdtbKIKAK(intIndX).Rows(mcbo詳細(intIndX).SelectedIndex).Item("CD").ToString
                txt詳細2.Focus()
            Case 2
                txt詳細2.Text = gdtbKIKAK(intIndX).Rows(mcbo詳細(intIndX).SelectedIndex).Item("CD").ToString
                txt詳細3.Focus()
            Case 3
                txt詳細3.Text = gdtbKIKAK(intIndX).Rows(mcbo詳細(intIndX).SelectedIndex).Item("CD").ToString
                txt詳細4.Focus()
            Case 4
                txt詳細4.Text = gdtbKIKAK(intIndX).Rows(mcbo詳細(intIndX).SelectedIndex).Item("CD").ToString
                txt詳細5.Focus()
            Case 5
                txt詳細5.Text = gdtbKIKAK(intIndX).Rows(mcbo詳細(intIndX).SelectedIndex).Item("CD").ToString
                txt詳細6.Focus()
            Case 6
                txt詳細6.Text = gdtbKIKAK(intIndX).Rows(mcbo詳細(intIndX).SelectedIndex).Item("CD").ToString
                txt品番区分.Focus()
        End Select

    End Sub

    '＊＊＊品番区分
    Private Sub cbo品番区分_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo品番区分.DropDown
        cbo品番区分.Width += lbl品番区分_NM.Width
    End Sub
    Private Sub cbo品番区分_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo品番区分.DropDownClosed
        cbo品番区分.Width -= lbl品番区分_NM.Width
    End Sub
    Private Sub cbo品番区分_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo品番区分.SelectionChangeCommitted
        txt品番区分.Text = gdtb品番区分名.Rows(cbo品番区分.SelectedIndex).Item("CD").ToString
        lbl品番区分_NM.Text = gdtb品番区分名.Rows(cbo品番区分.SelectedIndex).Item("NM").ToString

        txtタグ種別.Focus()

    End Sub

    '＊＊＊タグ種別
    Private Sub cboタグ種別_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboタグ種別.DropDown
        cboタグ種別.Width += lblタグ種別_NM.Width
    End Sub
    Private Sub cboタグ種別_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboタグ種別.DropDownClosed
        cboタグ種別.Width -= lblタグ種別_NM.Width
    End Sub
    Private Sub cboタグ種別_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboタグ種別.SelectionChangeCommitted
        txtタグ種別.Text = gdtbLABEL.Rows(cboタグ種別.SelectedIndex).Item("CD").ToString
        lblタグ種別_NM.Text = gdtbLABEL.Rows(cboタグ種別.SelectedIndex).Item("NM").ToString

        btn設定.Focus()

    End Sub

    ''' <summary>
    ''' Returns False and focuses the first bad field when validation fails. Otherwise it writes
    ''' every field into gudtMeisai(gintIndex) and returns True, and only then does the caller close
    ''' with Yes.
    ''' </summary>
    Private Function fnc実行() As Boolean
        Dim intRET As Integer
        Dim strMSg As String
        Dim intIndex As Integer
        '入力値チェック
        intRET = fncCheck_txtValue()
        ' Any positive code is the number of the first failing field. For example, 13 means detail
        ' 3 and puts focus in txt詳細3.
        If 0 < intRET Then
            '正しくない設定値の項目があります
            strMSg = "正しくない設定値の項目があります"
            Call MessageBox.Show(strMSg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Select Case intRET
                Case 1
                    txt季節.Focus()
                Case 2
                    txt買取委託.Focus()
                Case 11
                    txt詳細1.Focus()
                Case 12
                    txt詳細2.Focus()
                Case 13
                    txt詳細3.Focus()
                Case 14
                    txt詳細4.Focus()
                Case 15
                    txt詳細5.Focus()
                Case 16
                    txt詳細6.Focus()
                Case 20
                    txt品番区分.Focus()
                Case 21
                    txtタグ種別.Focus()
            End Select
            Return False
        End If
        ' The record is written only after all checks pass, so a rejected save leaves gudtMeisai
        ' unchanged.
        intIndex = gintIndex
        With gudtMeisai(intIndex)
            .intKISETU = fncCheck_CInt(txt季節.Text)
            .intITAK = fncCheck_CInt(txt買取委託.Text)
            .intKIKAKCD1 = fncCheck_CInt(txt詳細1.Text)
            .intKIKAKCD2 = fncCheck_CInt(txt詳細2.Text)
            .intKIKAKCD3 = fncCheck_CInt(txt詳細3.Text)
            .intKIKAKCD4 = fncCheck_CInt(txt詳細4.Text)
            .intKIKAKCD5 = fncCheck_CInt(txt詳細5.Text)
            .intKIKAKCD6 = fncCheck_CInt(txt詳細6.Text)

            '部コードに紐づく品番区分のままにする
            .intHINKUBN1 = mintHINKUBN1

            .intHINKUBN2 = fncCheck_CInt(txt品番区分.Text)

            .intLABELNO = fncCheck_CInt(txtタグ種別.Text)

            ' When the department's mintZONE is 1, the saved name is the one shown for detail 1.
            ' Otherwise it is the department name from the Load lookup.
            If gobjBumon.mudtBUMON(0).mintZONE = 1 Then
                .strBumonNm = Me.lbl詳細1_NM.Text
            Else
                .strBumonNm = gobjBumon.mudtBUMON(0).mstrNM
            End If
        End With

        Return True

    End Function

    Private Sub btn設定_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn設定.Click
        If fnc実行() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Yes
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Column headings come from the first six rows of gdtbKIKAK_0, and any further rows are
    ''' skipped. With fewer rows, the remaining headings stay blank.
    ''' </summary>
    Private Sub subInitValue()
        Dim intLoop As Integer
        Dim intIn As Integer
        With Me
            .lbl企画名1.Text = "" : .lbl企画名2.Text = "" : .lbl企画名3.Text = ""
            .lbl企画名4.Text = "" : .lbl企画名5.Text = "" : .lbl企画名6.Text = ""
            For intLoop = 0 To gdtbKIKAK_0.Rows.Count - 1
                Select Case intLoop
                    Case 0 : .lbl企画名1.Text = gdtbKIKAK_0.Rows(intLoop).Item("NM").ToString
                    Case 1 : .lbl企画名2.Text = gdtbKIKAK_0.Rows(intLoop).Item("NM").ToString
                    Case 2 : .lbl企画名3.Text = gdtbKIKAK_0.Rows(intLoop).Item("NM").ToString
                    Case 3 : .lbl企画名4.Text = gdtbKIKAK_0.Rows(intLoop).Item("NM").ToString
                    Case 4 : .lbl企画名5.Text = gdtbKIKAK_0.Rows(intLoop).Item("NM").ToString
                    Case 5 : .lbl企画名6.Text = gdtbKIKAK_0.Rows(intLoop).Item("NM").ToString
                End Select
            Next
        End With
        ' Each code is shown as stored, including 0. A name is looked up only for codes above 0,
        ' so a 0 shows an empty label rather than a lookup result.
        intIn = gintIndex
        txt季節.Text = gudtMeisai(intIn).intKISETU.ToString
        If 0 < gudtMeisai(intIn).intKISETU Then
            lbl季節_NM.Text = fncGetNM_MyTable(gdtb季節, gudtMeisai(intIn).intKISETU)
        Else
            lbl季節_NM.Text = ""
        End If

        txt買取委託.Text = gudtMeisai(intIn).intITAK.ToString

        ' Only 0 and 1 have combo items. Any other stored value shows its number with a blank
        ' name, and that value will fail check 2 on save.
        If gudtMeisai(intIn).intITAK = 0 Or gudtMeisai(intIn).intITAK = 1 Then
            lbl買取委託_NM.Text = cbo買取委託.Items(gudtMeisai(intIn).intITAK).ToString.Trim
        Else
            lbl買取委託_NM.Text = ""
        End If

        txt詳細1.Text = gudtMeisai(intIn).intKIKAKCD1.ToString

        If 0 < gudtMeisai(intIn).intKIKAKCD1 Then
            lbl詳細1_NM.Text = fncGetNM_MyTable(gdtbKIKAK(1), (gudtMeisai(intIn).intKIKAKCD1))
        Else
            lbl詳細1_NM.Text = ""
        End If

        txt詳細2.Text = gudtMeisai(intIn).intKIKAKCD2.ToString

        If 0 < gudtMeisai(intIn).intKIKAKCD2 Then
            lbl詳細2_NM.Text = fncGetNM_MyTable(gdtbKIKAK(2), (gudtMeisai(intIn).intKIKAKCD2))
        Else
            lbl詳細2_NM.Text = ""
        End If
        txt詳細3.Text = gudtMeisai(intIn).intKIKAKCD3.ToString
        If 0 < gudtMeisai(intIn).intKIKAKCD3 Then
            lbl詳細3_NM.Text = fncGetNM_MyTable(gdtbKIKAK(3), (gudtMeisai(intIn).intKIKAKCD3))
        Else
            lbl詳細3_NM.Text = ""
        End If
        txt詳細4.Text = gudtMeisai(intIn).intKIKAKCD4.ToString
        If 0 < gudtMeisai(intIn).intKIKAKCD4 Then
            lbl詳細4_NM.Text = fncGetNM_MyTable(gdtbKIKAK(4), (gudtMeisai(intIn).intKIKAKCD4))
        Else
            lbl詳細4_NM.Text = ""
        End If
        txt詳細5.Text = gudtMeisai(intIn).intKIKAKCD5.ToString
        If 0 < gudtMeisai(intIn).intKIKAKCD5 Then
            lbl詳細5_NM.Text = fncGetNM_MyTable(gdtbKIKAK(5), (gudtMeisai(intIn).intKIKAKCD5))
        Else
            lbl詳細5_NM.Text = ""
        End If
        txt詳細6.Text = gudtMeisai(intIn).intKIKAKCD6.ToString
        If 0 < gudtMeisai(intIn).intKIKAKCD6 Then
            lbl詳細6_NM.Text = fncGetNM_MyTable(gdtbKIKAK(6), (gudtMeisai(intIn).intKIKAKCD6))
        Else
            lbl詳細6_NM.Text = ""
        End If

        '品番区分
        If 0 < gudtMeisai(intIn).intHINKUBN2 Then
            txt品番区分.Text = gudtMeisai(intIn).intHINKUBN2.ToString
            lbl品番区分_NM.Text = fncGetNM_MyTable(gdtb品番区分名, (gudtMeisai(intIn).intHINKUBN2))
        Else
            txt品番区分.Text = ""
            lbl品番区分_NM.Text = ""
        End If

        'タグ種別
        If 0 < gudtMeisai(intIn).intLABELNO Then
            txtタグ種別.Text = gudtMeisai(intIn).intLABELNO.ToString
        Else

            ' A missing tag type defaults to 1, so the save check never sees 0 here unless the
            ' user clears the box.
            txtタグ種別.Text = "1"
        End If

        ' The tag-type box always holds digits at this point, from the stored number or the
        ' default "1", so CInt receives an integer string.
        lblタグ種別_NM.Text = fncGetNM_MyTable(gdtbLABEL, CInt(txtタグ種別.Text))

    End Sub
    ''' <summary>
    ''' Checks the fields in screen order and returns the number of the first failure: 1 season, 2
    ''' purchase-or-consignment, 11 to 16 details, 20 category, 21 tag type, or 0 when everything
    ''' passes. A code fails when its name lookup gives "未登録".
    ''' </summary>
    Private Function fncCheck_txtValue() As Integer
        'RETURN
        '0:OK
        Dim strNM As String
        Dim intValue As Integer
        '季節
        strNM = ""
        intValue = fncCheck_CInt(txt季節.Text)
        strNM = fncGetNM_MyTable(gdtb季節, (intValue))

        ' Season 0 is accepted as no season. Only a nonzero code that is missing from gdtb季節 is
        ' rejected.
        If strNM = "未登録" AndAlso 0 < intValue Then
            Return 1
        End If
        '買取委託
        If txt買取委託.Text = "0" Or txt買取委託.Text = "1" Then
        Else
            ' Compared as text, so "01" or " 1" is rejected even though it means 1.
            Return 2
        End If
        '詳細１
        intValue = fncCheck_CInt(txt詳細1.Text)
        ' Detail 1 may be left at 0 only when the department's mintZONE is 0. In every other case
        ' the code must exist in gdtbKIKAK(1).
        If gobjBumon.mudtBUMON(0).mintZONE = 0 AndAlso intValue = 0 Then
        Else
            strNM = fncGetNM_MyTable(gdtbKIKAK(1), (intValue))
            If strNM = "未登録" Then Return 11
        End If

        intValue = fncCheck_CInt(txt詳細2.Text)
        If intValue = 0 Then
            ' Details 2 to 6 may be 0 only when their table is empty. For example, 0 in detail 2
            ' with three rows in gdtbKIKAK(2) returns 12.
            If 0 < gdtbKIKAK(2).Rows.Count Then Return 12
        Else
            If "未登録" = fncGetNM_MyTable(gdtbKIKAK(2), (intValue)) Then Return 12
        End If


        '詳細３
        intValue = fncCheck_CInt(txt詳細3.Text)
        If intValue = 0 Then
            If 0 < gdtbKIKAK(3).Rows.Count Then Return 13
        Else
            If "未登録" = fncGetNM_MyTable(gdtbKIKAK(3), (intValue)) Then Return 13
        End If

        '詳細４
        intValue = fncCheck_CInt(txt詳細4.Text)
        If intValue = 0 Then
            If 0 < gdtbKIKAK(4).Rows.Count Then Return 14
        Else
            If "未登録" = fncGetNM_MyTable(gdtbKIKAK(4), (intValue)) Then Return 14
        End If
        '詳細５
        intValue = fncCheck_CInt(txt詳細5.Text)
        If intValue = 0 Then
            If 0 < gdtbKIKAK(5).Rows.Count Then Return 15
        Else
            If "未登録" = fncGetNM_MyTable(gdtbKIKAK(5), (intValue)) Then Return 15
        End If
        '詳細6
        intValue = fncCheck_CInt(txt詳細6.Text)
        If intValue = 0 Then
            If 0 < gdtbKIKAK(6).Rows.Count Then Return 16
        Else
            If "未登録" = fncGetNM_MyTable(gdtbKIKAK(6), (intValue)) Then Return 16
        End If
        '品番区分
        intValue = fncCheck_CInt(txt品番区分.Text)
        ' Category and tag type are always looked up, with no allowance for 0, so a blank category
        ' box fails unless the table has a code 0.
        strNM = fncGetNM_MyTable(gdtb品番区分名, (intValue))
        If strNM = "未登録" Then Return 20

        'タグ種別
        intValue = fncCheck_CInt(txtタグ種別.Text)
        strNM = fncGetNM_MyTable(gdtbLABEL, (intValue))
        If strNM = "未登録" Then Return 21

        ' 0 means every field passed, and fnc実行 then saves.
        Return 0

    End Function
End Class
