' Sets up and runs the header of a slip entry form: the function-key panel, the MultiRow detail
' grid, the XML-driven layout of the header fields, and the lookup and checking of the header key
' fields. subXml_画面定义_Read deserializes the definition file into mXml画面定義. subXml_to_項目Data splits
' each comma-separated entry into a slot of gudt項目Data indexed by KeyCtrl, and sub画面項目セット処理 then
' shows, hides and orders the header controls from those slots. gudt項目Data is shared state that
' subInit_KeyControl (defaults), subSetFocus_KeyControl (first focus) and HeddaControl_GotFocus
' (guide text) all read later, so the XML must be loaded before any of them run. mblnChk_Cancel is
' raised around value and focus changes made by code, so that fncGetNM returns without checking
' while it is set.
Option Strict On
Option Explicit On

Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.ElTabelle.Editors
Imports System.ComponentModel

Imports NnsTextBox
Imports clsCommDB
Imports clsSYSTM
Imports clsBUMON
Imports clsTANTO
Imports clsTENPO
Imports clsSIIRE

Imports cls共通処理

Partial Public Class frmSK0209
    Inherits System.Windows.Forms.Form

#Region "Fkey関連ルーチン"
    ''' <summary>
    ''' Resets the CntFP panel, fills each slot with its key label, caption and colours, and then
    ''' copies the enabled flags for slots 1 to C_MAX_Fkey into the caller's array. Slot 0 is set in
    ''' the panel but is not copied, so blnFkeyUse(0) keeps whatever the caller put there.
    ''' </summary>
    Private Sub subInit_FuncPanel(ByRef blnFkeyUse() As Boolean)
        '-----------------------------------------------------------------------
        '　機能　　：　Fキーパネルの内容設定処理　V3.0.0～
        '-----------------------------------------------------------------------
        '　戻り値　：　なし
        '-----------------------------------------------------------------------
        '　機能説明：　Fキー使用に関して配列にセットする
        '　　　　　：　   f名称は表示、使わないものは表示しない、使用不可のものはＦキー表示を消す
        '-----------------------------------------------------------------------
        Dim i As Integer
        With CntFP
            .mcntFP_Init()                                                     '初期化

            ' Only F1 and the Shift+F1/Shift+F5 keys start enabled. The others are defined here
            ' but stay off.
            .mcntFPintF_FUNC(0) = True
            .mcntFPintF_FUNC(1) = True                                         'F 1
            .mcntFPstrL_NAME(1) = "F1"
            .mcntFPstrB_NAME(1) = "終了"
            .mcntFPcolBColor(1) = Color.LightCoral
            .mcntFPcolFColor(1) = Color.Black
            ' From F3 to F12 each key gets a caption and colours but starts disabled. F5 to F9
            ' take their colours from the shared gcolB…/gcolF… globals rather than from fixed
            ' Color values.
            .mcntFPintF_FUNC(3) = False                                        'F 3
            .mcntFPstrL_NAME(3) = "F3"
            .mcntFPstrB_NAME(3) = "中止"
            .mcntFPcolBColor(3) = Color.LightPink
            .mcntFPcolFColor(3) = Color.Red
            .mcntFPintF_FUNC(5) = False                                        'F 5
            .mcntFPstrL_NAME(5) = "F5"
            .mcntFPstrB_NAME(5) = "EOS仕入"
            .mcntFPcolBColor(5) = gcolBフリー
            .mcntFPcolFColor(5) = gcolFフリー

            .mcntFPintF_FUNC(6) = False                                        'F 6
            .mcntFPstrL_NAME(6) = "F6"
            .mcntFPstrB_NAME(6) = "新規"
            .mcntFPcolBColor(6) = gcolB新規
            .mcntFPcolFColor(6) = gcolF新規
            .mcntFPintF_FUNC(7) = False                                        'F 7
            .mcntFPstrL_NAME(7) = "F7"
            .mcntFPstrB_NAME(7) = "変更"
            .mcntFPcolBColor(7) = gcolB変更
            .mcntFPcolFColor(7) = gcolF変更
            .mcntFPintF_FUNC(8) = False                                        'F 8
            .mcntFPstrL_NAME(8) = "F8"
            .mcntFPstrB_NAME(8) = "削除"
            .mcntFPcolBColor(8) = gcolB削除
            .mcntFPcolFColor(8) = gcolF削除

            .mcntFPintF_FUNC(9) = False                                        'F 9
            .mcntFPstrL_NAME(9) = "F9"
            .mcntFPstrB_NAME(9) = "印刷"
            .mcntFPcolBColor(9) = gcolB印字
            .mcntFPcolFColor(9) = gcolF印字

            .mcntFPintF_FUNC(11) = False                                       'F11
            .mcntFPstrL_NAME(11) = "F11"
            .mcntFPstrB_NAME(11) = "検索"
            .mcntFPcolBColor(11) = Color.LightGray
            .mcntFPcolFColor(11) = Color.Black

            .mcntFPintF_FUNC(12) = False                                       'F12
            .mcntFPstrL_NAME(12) = "F12"
            .mcntFPstrB_NAME(12) = "実行"
            .mcntFPcolBColor(12) = Color.WhiteSmoke
            .mcntFPcolFColor(12) = Color.DarkGreen

            '---------------------------------CntrlKey（ファンクション１画面）
            .mcntFPintF_FUNC(13) = True
            ' The label text here carries a trailing space ("F1 "), unlike slot 1's "F1", even
            ' though the key name is the same.
            .mcntFPstrL_NAME(13) = "F1 "
            .mcntFPstrB_NAME(13) = "担当者"
            .mcntFPcolBColor(13) = Color.LightGray
            .mcntFPcolFColor(13) = Color.Black

            .mcntFPintF_FUNC(17) = True
            .mcntFPstrL_NAME(17) = "F5 "
            .mcntFPstrB_NAME(17) = "設定"
            .mcntFPcolBColor(17) = Color.LightGray
            .mcntFPcolFColor(17) = Color.Black

            ' The caller's array must have at least 25 elements. Entries 13 to 24 hold the
            ' Shift-key panel, so 13 is Shift+F1 and 17 is Shift+F5.
            For i = 1 To C_MAX_Fkey
                blnFkeyUse(i) = .mcntFPintF_FUNC(i)
            Next i
        End With
    End Sub
#End Region

#Region "MultiRowのプロバティーセット"
    ''' <summary>
    ''' Configures the detail grid once: an alternating row colour pattern, an F4 shortcut entry,
    ''' click-to-edit, arrow keys leaving the grid at its edges, and no rows added by the user.
    ''' </summary>
    Private Sub subSet_MrsPropaty()
        '-----------------------------------------------------------------------
        '　機能　　：　MultiRowのプロパティ設定処理
        '-----------------------------------------------------------------------
        '　機能説明：　Mrの諸設定
        '-----------------------------------------------------------------------

        '----------------------------------------------------------------------------------
        '　交互に色付け設定
        '----------------------------------------------------------------------------------
        Dim cl(1) As Color
        Dim flgR As Integer()

        mrsMEISAI.AlternateMRowColor = True

        cl(0) = Color.White
        ' With two colours in the pattern, rows alternate white, pale cyan (192,255,255), white,
        ' and so on.
        cl(1) = Color.FromArgb(192, 255, 255)
        mrsMEISAI.MRowColorPattern = cl

        ReDim flgR(0)
        flgR(0) = -1
        ' The shortcut for F4 is registered with a one-element action array that holds only -1.
        mrsMEISAI.Shortcuts.Add(Keys.F4, flgR)
        mrsMEISAI.KeepHighlighted = False

        mrsMEISAI.ColumnHeaders.AllowResize = DirectionMode.Both               '行ヘッダと列ヘッダのサイズ変更をユーザーが行なえるかどうかの指定、Both-行、列ヘッダのサイズ変更をユーザーが行える
        mrsMEISAI.EditType = EditType.ClickClickAction
        mrsMEISAI.HighlightEditText = True
        '======================================
        'キー操作の設定
        mrsMEISAI.ExitOnArrows = True       ' カーソルキーで上端および下端からのスクロールを行わない
        '   セルの移動順序は TabIndex 順
        ' TABで左から右へ行き、右端まで行くと次の LINEの左に行く
        ' リターンは行わない
        mrsMEISAI.AllowUserToAddMRows = False
        ' Vertical scrolling moves by whole multi-rows rather than by single lines.
        mrsMEISAI.VScrollUnit = VScrollUnit.MRow

    End Sub
#End Region

    ''' <summary>
    ''' Reads the screen-definition XML from gstrAPL_PATH &amp; C_FILE_MyXML using the system
    ''' default encoding. It converts the result into gudt項目Data and then lays out the header
    ''' controls. Any exception raised inside the Try closes the reader, shows a warning and ends
    ''' the whole process with End. This covers a bad XML shape as well as a bad field count or
    ''' number during conversion.
    ''' </summary>
    Private Sub subXml_画面定義_Read()
        '-----------------------------------------------------------------------
        '   機能：   伝票画面項目定義をROADする
        '   備考： 
        '-----------------------------------------------------------------------
        Dim objXmlSer As System.Xml.Serialization.XmlSerializer
        Dim objStrRed As IO.StreamReader
        Dim strFile As String = gstrAPL_PATH & C_FILE_MyXML
        Dim strMsg As String
        Dim objSettings As System.Xml.XmlReaderSettings

        '-------<<<< MYXML >>>>---------------------------------------------------------
        objXmlSer = New System.Xml.Serialization.XmlSerializer(GetType(XmlData))
        objStrRed = New IO.StreamReader(strFile, System.Text.Encoding.Default)
        '-------------------------------------------------------------------------------
        Try
            ' DTD processing is ignored and XmlResolver is Nothing, so the reader does not fetch
            ' any external resource that the file refers to.
            objSettings = New System.Xml.XmlReaderSettings()
            objSettings.DtdProcessing = System.Xml.DtdProcessing.Ignore
            objSettings.XmlResolver = Nothing
            mXml画面定義 = CType(objXmlSer.Deserialize(System.Xml.XmlReader.Create(objStrRed, objSettings)), XmlData)
            ' The reader is closed before the conversion steps, so the file is released even
            ' though the later layout work could still fail.
            objStrRed.Close()
            ' Must run before sub画面項目セット処理, because the layout step reads only the gudt項目Data
            ' slots that this call fills.
            subXml_to_項目Data()                            'データ受け取り用配列へ
            '-------------------------------------------------------------------------------
            sub画面項目セット処理()
            '-------------------------------------------------------------------------------
        Catch ex As Exception
            objStrRed.Close()
            strMsg = "運用設定情報の取得エラー" & vbCrLf & "プログラムを終了します"
            MessageBox.Show(strMsg, "確認",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Warning)
            End
        End Try
        '-------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Slots 0 and 1 take their XML strings whole as the title and the printer name. Every other
    ''' header field is a comma-separated entry, split and handed to sub各項目定義変換処理 together with its
    ''' KeyCtrl slot.
    ''' </summary>
    Private Sub subXml_to_項目Data()
        '-----------------------------------------------------------------------
        '   機能：   Xml定義より項目Dataへセットする
        '   備考： 
        '-----------------------------------------------------------------------
        Dim strData() As String

        gudt項目Data(0).strName = mXml画面定義.XmlTitle                      ' タイトル
        gudt項目Data(1).strName = mXml画面定義.XmlMyPrinter                 ' 店内用プリンタ

        strData = Split(mXml画面定義.Xml区分, ",")                                  ' 区分
        Call sub各項目定義変換処理(strData, KeyCtrl.区分)
        strData = Split(mXml画面定義.Xml委託仕入, ",")                              '委託仕入
        Call sub各項目定義変換処理(strData, KeyCtrl.委託仕入)
        strData = Split(mXml画面定義.Xml伝票印刷, ",")                              '伝票印刷
        Call sub各項目定義変換処理(strData, KeyCtrl.伝票印刷)
        strData = Split(mXml画面定義.Xml店舗, ",")                                  ' 店舗
        Call sub各項目定義変換処理(strData, KeyCtrl.店舗)
        strData = Split(mXml画面定義.Xml仕入先, ",")                                ' 仕入先
        Call sub各項目定義変換処理(strData, KeyCtrl.仕入先)
        strData = Split(mXml画面定義.Xml担当者, ",")                                ' 担当者
        Call sub各項目定義変換処理(strData, KeyCtrl.担当者)
        strData = Split(mXml画面定義.Xml備考, ",")                                  ' 備考
        Call sub各項目定義変換処理(strData, KeyCtrl.備考)
        strData = Split(mXml画面定義.Xml処理日付, ",")                              ' 処理日付
        Call sub各項目定義変換処理(strData, KeyCtrl.処理日付)
        strData = Split(mXml画面定義.Xml納品日付, ",")                              ' 納品日付
        Call sub各項目定義変換処理(strData, KeyCtrl.納品日付)
        strData = Split(mXml画面定義.Xml伝票番号, ",")                              ' 伝票番号
        Call sub各項目定義変換処理(strData, KeyCtrl.伝票番号)

    End Sub

    ''' <summary>
    ''' Maps the nine comma fields of one entry onto a slot in order: name, level, init, tab index,
    ''' tab stop, focus, default value, memo1, memo2. For example, "店舗,1,0,5,1,1,0,guide,x" gives
    ''' intLevel 1, intInit 0, intIndex 5, intTabStop 1, intFocus 1 and strNewSet "0". Fewer than
    ''' nine fields, or a non-number in fields 1 to 5, throws. That exception is caught by
    ''' subXml_画面定義_Read, which then ends the program.
    ''' </summary>
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        '-----------------------------------------------------------------------
        '   機能：   Xml定義を画面属性に変換をしDATA用配列へセットする
        '   
        '-----------------------------------------------------------------------
        Dim intINDEX As Integer

        intINDEX = intI


        gudt項目Data(intINDEX).strName = strData(0)
        gudt項目Data(intINDEX).intLevel = CInt(strData(1))
        gudt項目Data(intINDEX).intInit = CInt(strData(2))
        gudt項目Data(intINDEX).intIndex = CInt(strData(3))
        gudt項目Data(intINDEX).intTabStop = CInt(strData(4))
        gudt項目Data(intINDEX).intFocus = CInt(strData(5))
        ' The default value and memo1 are trimmed at both ends. memo2 is only trimmed at the end,
        ' so leading spaces in it survive.
        gudt項目Data(intINDEX).strNewSet = strData(6).Trim()
        gudt項目Data(intINDEX).strMemo1 = strData(7).Trim().TrimEnd
        gudt項目Data(intINDEX).strMemo2 = strData(8).TrimEnd

    End Sub

    Private Sub sub画面項目セット処理()
        '-----------------------------------------------------------------------
        '　機能　　：　画面定義情報をもとに画面処理を行う
        '                               
        '-----------------------------------------------------------------------
        '　機能説明：　
        '-----------------------------------------------------------------------

        If gintIni発仕分配 = 0 Then                                                                         ' 分配
            ' When gintIni発仕分配 is 0, the delivery-date slot is forced to level 0, so subSet画面項目属性
            ' leaves its label and btn分配 hidden whatever the XML says.
            gudt項目Data(KeyCtrl.納品日付).intLevel = 0
        End If

        '----------------------------------------------------------------------
        '　使用ヘッダー項目属性検出処理 
        '----------------------------------------------------------------------
        With Me
            '     項目ID                        Label                Control             Label(コメント)
            Call subSet画面項目属性(KeyCtrl.区分, .lbl区分, .cboKUBUN)                                                  ' 区分
            ' The two check boxes pass Nothing for the label, so the name from the XML is never
            ' written to any caption for them.
            Call subSet画面項目属性(KeyCtrl.委託仕入, Nothing, .chkItaku)                                                 ' 委託仕入
            Call subSet画面項目属性(KeyCtrl.伝票印刷, Nothing, .chkPrint)                                                  ' 伝票印刷
            ' In the four-argument calls, the last label is the name display shown next to the
            ' code field. It is shown and hidden together with the field.
            Call subSet画面項目属性(KeyCtrl.店舗, .lblTenpoCD, .txtTenpo, .lblTenpoNM)                                  ' 仕入事業部
            Call subSet画面項目属性(KeyCtrl.仕入先, .lblSiireCD, .txtSiire, .lblSiireNM)                                  ' 仕入先
            Call subSet画面項目属性(KeyCtrl.担当者, .lblTantoCD, .txtTanto, .lblTantoNM)                                  ' 担当者
            Call subSet画面項目属性(KeyCtrl.備考, .lblBiko, .txtBiko)                                                  ' 備考
            Call subSet画面項目属性(KeyCtrl.処理日付, .lblSDate, .txtSDate)                                               ' 処理日
            ' The delivery-date slot controls btn分配, the store-distribution button, not a date
            ' text box.
            Call subSet画面項目属性(KeyCtrl.納品日付, .lblDDate, .btn分配)                                                ' 納品日
            Call subSet画面項目属性(KeyCtrl.伝票番号, .lblDenp, .txtDenp)                                                 ' 伝票№

        End With

    End Sub

    ''' <summary>
    ''' Hides the label, the control and the optional comment label first, and shows them again only
    ''' when the slot's intLevel is above 0. At level 0 or below, the controls stay hidden and their
    ''' TabIndex and TabStop are left untouched.
    ''' </summary>
    Private Sub subSet画面項目属性(ByVal intI As Integer,
                                   ByVal lbl項目名 As Label,
                                   ByVal ctl項目 As Control,
                                   Optional ByVal lblコメント As Label = Nothing)
        '-----------------------------------------------------------------------
        '　機能　　：　使用項目にて画面項目属性セットする
        '                               
        '-----------------------------------------------------------------------
        '　機能説明：　
        '-----------------------------------------------------------------------

        If lbl項目名 IsNot Nothing Then lbl項目名.Visible = False
        ctl項目.Visible = False
        If lblコメント IsNot Nothing Then lblコメント.Visible = False
        '----------------------------------------------------------------------
        Dim intINDEX As Integer

        intINDEX = intI

        If gudt項目Data(intINDEX).intLevel > 0 Then

            If lbl項目名 IsNot Nothing Then lbl項目名.Visible = True
            ctl項目.Visible = True

            If lbl項目名 IsNot Nothing Then lbl項目名.Text = Trim(gudt項目Data(intINDEX).strName)                                                   ' 項目名称 
            ctl項目.TabIndex = gudt項目Data(intINDEX).intIndex
            ' Any non-zero intTabStop turns the tab stop on. For example, 2 gives True and 0 gives
            ' False.
            ctl項目.TabStop = If(gudt項目Data(intINDEX).intTabStop = 0, False, True)

            If lblコメント IsNot Nothing Then lblコメント.Visible = True                                                   ' 項目名称 

            ' Only the supplier slot also shows lblSOUGAKU, and this method only ever turns that
            ' label on.
            If intI = KeyCtrl.仕入先 Then
                lblSOUGAKU.Visible = True
            End If

        End If

    End Sub

#Region "MultiRowに必要項目のマスターセット処理"
    ''' <summary>
    ''' Builds a new combo editor for template cell (1,0), with one item per row of dtb in the form
    ''' CD left-padded to 4 characters, then " : ", then NM. For example, CD 12 with NM "ABC" gives
    ''' "  12 : ABC". A five-digit code is not cut, so 12345 gives "12345 : …". An empty table gives
    ''' an empty list, and dtb must have CD and NM columns.
    ''' </summary>
    Private Sub subSet_TemplateItem(ByVal dtb As DataTable)
        '-----------------------------------------------------------------------
        '　機能　　：　明細テンプレートへのマスター項目セット処理
        '-----------------------------------------------------------------------
        '　機能説明：　ＩＤ列のコンボボックスへマスターデータをセットする
        '-----------------------------------------------------------------------

        '----------------------------------------------------------------------------------
        ' マスターデータのセット 
        '----------------------------------------------------------------------------------
        Dim strData As String
        Dim cmbID As ComboBoxEditor
        Dim tmpSheet As Template
        tmpSheet = mrsMEISAI.Template

        cmbID = New ComboBoxEditor

        '----------------------------------------------------------------------------------
        '   Table別マスター毎での読込とセットが必要
        '----------------------------------------------------------------------------------
        For Each dr As DataRow In dtb.Rows
            strData = dr("CD").ToString.PadLeft(4) & " : "
            cmbID.Items.Add(strData & dr("NM").ToString)
        Next

        tmpSheet.Cells(1, 0).Editor = cmbID
        mrsMEISAI.Template = tmpSheet

    End Sub
#End Region

    ''' <summary>
    ''' fncShowAllTenpo fills the shared list glst対象店舗 with the stores picked. The button caption
    ''' then shows the count, so 3 gives "3 件", and 0 gives back "店舗選択", the same text that
    ''' subInit_KeyControl resets it to.
    ''' </summary>
    Private Sub btn分配_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn分配.Click
        '-----------------------------------------------------------------------
        '　機能　　：　分配ボタン
        '　　　　　：　
        '-----------------------------------------------------------------------
        '　機能説明：
        '-----------------------------------------------------------------------

        Call fncShowAllTenpo(1, glst対象店舗)
        If 0 < glst対象店舗.Count Then
            btn分配.Text = glst対象店舗.Count.ToString & " 件"
        Else
            btn分配.Text = "店舗選択"
        End If

        ' Focus goes to the grid once it has rows. Otherwise it returns to the processing-date
        ' field.
        If 0 < mrsMEISAI.MaxMRows Then
            mrsMEISAI.Focus()
        Else
            txtSDate.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Enter on the button repeats the Click handler's steps. Every other key, Tab included, does
    ''' nothing here.
    ''' </summary>
    Private Sub btn分配_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btn分配.KeyDown
        '-----------------------------------------------------------------------
        '　機能　　：　
        '　　　　　：　
        '-----------------------------------------------------------------------
        '　機能説明：
        '-----------------------------------------------------------------------
        If e.KeyCode = Keys.Enter Then                                      '
            Call fncShowAllTenpo(1, glst対象店舗)
            If 0 < glst対象店舗.Count Then
                btn分配.Text = glst対象店舗.Count.ToString & " 件"
            Else
                btn分配.Text = "店舗選択"
            End If

            If 0 < mrsMEISAI.MaxMRows Then
                mrsMEISAI.Focus()
            Else
                txtSDate.Focus()
            End If
        ElseIf e.KeyCode = Keys.Tab Then
        End If

    End Sub

    ''' <summary>
    ''' Starts a new slip. It checks the header keys, refuses when fncGetDenpCount already finds the
    ''' slip, and locks the store and supplier inputs so that the slip's key cannot change while
    ''' details are entered. It then makes sure the grid has a row, sets the function keys for
    ''' genmMode, and puts the cursor in the first cell.
    ''' </summary>
    Private Sub sub新規表入力()
        '-----------------------------------------------------------------------
        '　機能　　：　新規時のヘッダー入力後と、ボタン選択時に呼ばれる  
        '-----------------------------------------------------------------------
        '　機能説明：　
        '-----------------------------------------------------------------------

        Dim strMSG As String = ""
        ' fncCheck_HeddaKeyValue shows its own message and moves focus, so this method only has to
        ' stop.
        If fncCheck_HeddaKeyValue() = False Then Exit Sub

        If 0 < fncGetDenpCount() Then
            strMSG = "既にこの伝票はあります。" & " 処理を中止します。"
            MessageBox.Show(strMSG, "確認",
                MessageBoxButtons.OK,
                MessageBoxIcon.Warning)
            Exit Sub
        End If

        With Me
            .txtTenpo.Enabled = False
            .cboTenpo.Enabled = False
            .txtSiire.Enabled = False
            .cboSiire.Enabled = False
        End With

        ' Because users cannot add rows, an empty grid gets one row marked "*" here so that there
        ' is a cell to type into.
        If mrsMEISAI.MaxMRows = 0 Then
            mrsMEISAI.MaxMRows = 1
            mrsMEISAI.RowHeaders(0, 0, 0).Caption = "*"
        End If

        Call sub処理区分Fkey設定(genmMode)
        mrsMEISAI.Focus()

        mrsMEISAI.KeyAction(MKeyAction.FirstColumn)
        mrsMEISAI.KeyAction(MKeyAction.FirstMRow)

    End Sub

#Region "コントロールＫＥＹイベント"
    ''' <summary>
    ''' On Enter only, the search keys are checked, one slip is fetched and then shown. If either
    ''' the check or the fetch fails, the method stops without any further message from here.
    ''' </summary>
    Private Sub txtDenp_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDenp.KeyDown
        '-----------------------------------------------------------------------
        '　機能　　：　伝票№入力による 伝票入力処理
        '-----------------------------------------------------------------------
        '　機能説明：　
        '-----------------------------------------------------------------------

        If e.KeyCode <> Keys.Enter Then Exit Sub

        If fncCheck_HeddaKey検索() = False Then Exit Sub

        If fncGet_1伝票() = True Then
            Call sub表示_1伝票()
        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' The typed code passes through fncCheck_CInt and is looked up in gdtb事業部. The label receives
    ''' whatever comes back, including "未登録" when the code is not found.
    ''' </summary>
    Private Sub txtTenpo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTenpo.Validated
        '---------------------------------------------------------------------
        '   機能：   店舗ｶｰｿﾙ移動時処理
        '   引数：   sender, e - ｲﾍﾞﾝﾄﾊﾝﾄﾞﾗ定義引数
        '---------------------------------------------------------------------

        lblTenpoNM.Text = fncGetNM_MyTable(gdtb事業部, fncCheck_CInt(txtTenpo.Text))
        lblTenpoNM.Refresh()

    End Sub

    ''' <summary>
    ''' On success, fncGetSiireInfo has already filled the name and tax labels, so this handler only
    ''' writes "未登録" and clears the tax label when the lookup fails.
    ''' </summary>
    Private Sub txtSiire_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSiire.Validated
        '---------------------------------------------------------------------
        '   機能：   仕入先ｶｰｿﾙ移動時処理
        '   引数：   sender, e - ｲﾍﾞﾝﾄﾊﾝﾄﾞﾗ定義引数
        '---------------------------------------------------------------------

        If fncGetSiireInfo(fncCheck_CInt(txtSiire.Text)) = False Then
            lblSiireNM.Text = "未登録"
            lblSOUGAKU.Text = ""
        End If

    End Sub

    Private Sub txtTanto_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTanto.Validated
        '-----------------------------------------------------------------------
        '　機能　　：　担当者ｶｰｿﾙ移動時処理
        '-----------------------------------------------------------------------
        '　機能説明：　担当者名称を表示する
        '-----------------------------------------------------------------------
        lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, fncCheck_CInt(txtTanto.Text))
        lblTantoNM.Refresh()
    End Sub

#End Region

    ''' <summary>
    ''' Uses gobjSiire's single-element mudtSIIRE array as both request and result. The company
    ''' comes from gintIni会社 and the code from the caller, then fnc仕入先_get runs. On success, the
    ''' name and the 内税 marker (shown when mintSOUGAKU is 1) go to the labels, and the tax and
    ''' ordering settings are copied into the global gint… fields. On failure those globals keep
    ''' their previous values.
    ''' </summary>
    Private Function fncGetSiireInfo(ByVal intSiire As Integer) As Boolean
        '-----------------------------------------------------------------------
        '　機能　　：　仕入先の存在チェック
        '　引数　　：　I-仕入先コード
        '
        '-----------------------------------------------------------------------
        '　機能説明：　仕入先マスタから指定仕入先を取得する
        '-----------------------------------------------------------------------
        Dim blnRtn As Boolean = False

        ' ReDim without Preserve replaces the array, so no field left over from an earlier lookup
        ' reaches this request.
        ReDim gobjSiire.mudtSIIRE(0)
        gobjSiire.mudtSIIRE(0).mintKAISYA = gintIni会社  ' 環境設定から
        gobjSiire.mudtSIIRE(0).mintCD = intSiire
        blnRtn = gobjSiire.fnc仕入先_get()

        If blnRtn = True Then
            lblSiireNM.Text = gobjSiire.mudtSIIRE(0).mstrNM.TrimEnd
            lblSOUGAKU.Text = ""
            If gobjSiire.mudtSIIRE(0).mintSOUGAKU = 1 Then
                lblSOUGAKU.Text = "内税"
            End If
            gintTAXKUBN = gobjSiire.mudtSIIRE(0).mintTAXKUBN
            gintTAXCOMP = gobjSiire.mudtSIIRE(0).mintTAXCOMP
            gint発注区分 = gobjSiire.mudtSIIRE(0).mintHAKUBN
            gint発注方法 = gobjSiire.mudtSIIRE(0).mintHAHOU
        End If

        lblSiireNM.Refresh()
        lblSOUGAKU.Refresh()
        Return blnRtn
    End Function

    ''' <summary>
    ''' Checks the text of an NnsTextBox sender against dtb. sender must be that type, or the cast
    ''' throws. mblnERR_On starts True and is cleared only when the code is found, or when it is
    ''' missing but bln未登録_許可 allows that. strNM is written only when the code is found (return 1).
    ''' mblnChk_Cancel is cleared on every exit, so one raise of the flag suppresses only the next
    ''' call.
    ''' </summary>
    Public Function fncGetNM(ByVal bln未登録_許可 As Boolean, sender As Object, ByRef strNM As String, ByVal dtb As DataTable) As Integer
        '---------------------------------------------------------------------
        '   機能：   名称取得処理
        '   戻値：   1-登録あり / -1-未登録 / 0-未処理

        '---------------------------------------------------------------------
        Dim strNme As String = ""
        Dim objCD As Object
        Dim txt As NnsTextBox.NnsTextBox = CType(sender, NnsTextBox.NnsTextBox)
        Dim intRTN As Integer = 0
        '---------------------------------------------------------------------
        mblnERR_On = True
        ' While cancel is raised, or the box already reports an error, nothing is checked, the
        ' return value stays 0 and mblnERR_On stays True.
        If mblnChk_Cancel Or txt.NnsErrValue = True Then
            '   キャンセル中またはエラー中は処理しない
        ElseIf txt.Text = "" Then
            '---------------------------------------------------------------------
            txt.Focus()
            mblnERR_On = True
        Else
            objCD = txt.Text
            strNme = fncGetNM_MyTable(dtb, objCD)

            If strNme <> "未登録" Then
                txt.Text = objCD.ToString
                mblnERR_On = False
                strNM = strNme
                intRTN = 1
            Else
                intRTN = -1
                ' When an unknown code is not allowed, the text is selected and focus stays in the
                ' box. The return value is -1 either way.
                If bln未登録_許可 = True Then
                    mblnERR_On = False
                Else
                    txt.SelectAll()
                    txt.Focus()
                    mblnERR_On = True
                End If
            End If

        End If
        mblnChk_Cancel = False
        Return intRTN
    End Function

#Region "Keyコントロールにデフォルト値処理"
    ''' <summary>
    ''' Fills the header slots 2 to 11 from their XML defaults. When bln初期化 is False, only slots
    ''' with intInit above 0 are filled; when it is True, every slot is reset. mblnChk_Cancel is
    ''' raised again on each pass because fncGetNM clears it after every call it handles, and it is
    ''' lowered once the loop ends.
    ''' </summary>
    Private Sub subInit_KeyControl(ByVal bln初期化 As Boolean)
        '-----------------------------------------------------------------------
        '　機能　　：　Keyコントロールへの初期値セット処理
        '-----------------------------------------------------------------------
        '　機能説明：　初期値使用の項目または初期化時に値をセットする
        '-----------------------------------------------------------------------
        Dim intI As Integer

        For intI = 2 To 11
            If gudt項目Data(intI).intInit > 0 Or bln初期化 Then                      '使用の場合
                mblnChk_Cancel = True
                Select Case intI
                    Case 2
                        ' strNewSet must hold an integer here, or CInt throws. For example, "1"
                        ' selects index 1, and cboKUBUN_SelectedIndexChanged then paints the box
                        ' red.
                        cboKUBUN.SelectedIndex = CInt(gudt項目Data(intI).strNewSet)
                    Case 3
                        ' CBool accepts numeric text, so "0" gives unchecked and "1" (or any other
                        ' non-zero number) gives checked.
                        chkItaku.Checked = CBool(gudt項目Data(intI).strNewSet)
                    Case 4
                        chkPrint.Checked = CBool(gudt項目Data(intI).strNewSet)
                    Case 5
                        ' A configured store other than the head-office value C_本部店舗 is filled in
                        ' together with its name. Head office leaves the store blank for the user
                        ' to enter.
                        If gintIni処理店舗 <> C_本部店舗 Then
                            mctrlKey(intI).Text = gintIni処理店舗.ToString
                            lblTenpoNM.Text = fncGetNM_MyTable(gdtb事業部, gintIni処理店舗)
                        Else
                            mctrlKey(intI).Text = ""                                            ' 
                            lblTenpoNM.Text = ""
                        End If
                    Case 6
                        mctrlKey(intI).Text = gudt項目Data(intI).strNewSet
                        lblSiireNM.Text = ""                                                ' 
                        lblSOUGAKU.Text = ""                                                ' 
                    Case 7
                        mctrlKey(intI).Text = glngIni担当者.ToString
                        lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, glngIni担当者)
                    Case 9
                        ' A blank or 0 default leaves the date empty. Any other integer puts in
                        ' today's date as yyyy/MM/dd. OrElse keeps CInt from ever seeing the blank
                        ' text.
                        If Trim(gudt項目Data(intI).strNewSet) = "" _
                            OrElse CInt(gudt項目Data(intI).strNewSet) = 0 Then

                            mctrlKey(intI).Text = ""

                        Else
                            mctrlKey(intI).Text = Format(Today, "yyyy/MM/dd")
                        End If
                    Case 10
                        ' Resetting this slot also empties the shared store list that btn分配 fills,
                        ' so no earlier selection carries over.
                        glst対象店舗.Clear()
                        mctrlKey(intI).Text = "店舗選択"
                    Case 11
                        ' In new mode the slip number is not overwritten.
                        If genmMode = 処理Mode.新規 Then Exit Select
                        mctrlKey(intI).Text = gudt項目Data(intI).strNewSet
                    Case Else
                        mctrlKey(intI).Text = gudt項目Data(intI).strNewSet                             '
                End Select
            End If
        Next intI
        mblnChk_Cancel = False
    End Sub
#End Region

#Region "Keyコントロールへの初期フォーカルセット処理"
    ''' <summary>
    ''' Gives focus to the first slot from 2 to 11 whose intFocus is above 0. In new mode the
    ''' slip-number slot sends focus to txtSDate instead. If no slot asks for focus, the supplier
    ''' box gets it. The cancel flag is raised during the move, so fncGetNM returns without checking
    ''' if it is reached along the way.
    ''' </summary>
    Private Sub subSetFocus_KeyControl()
        '-----------------------------------------------------------------------
        '　機能　　：　Keyコントロールへの初期フォーカスセット処理
        '-----------------------------------------------------------------------
        '　機能説明：　フォーカス指定の最初の項目へフォーカスを移す
        '-----------------------------------------------------------------------

        Dim intI As Integer

        mblnChk_Cancel = True
        For intI = 2 To 11
            If gudt項目Data(intI).intFocus > 0 Then                      '使用の場合
                If genmMode = 処理Mode.新規 AndAlso intI = 11 Then
                    txtSDate.Focus()
                Else
                    mctrlKey(intI).Focus()
                End If
                mblnChk_Cancel = False
                Exit Sub
            End If
        Next intI

        mctrlKey(KeyCtrl.仕入先).Focus()
        mblnChk_Cancel = False


    End Sub
#End Region

    ''' <summary>
    ''' Checks the keys for a new slip in three steps. First, the first empty required field among
    ''' slots 5, 6, 7, 9 and 11 raises a message; remarks (8) and the distribution button (10) are
    ''' skipped. Second, store, supplier and staff are checked against their masters, in that order,
    ''' stopping at the first one missing. Third, a slip number of 0 fails with no message. For
    ''' example, store "3" with an empty supplier stops at slot 6 with the brand message and focus
    ''' in that box.
    ''' </summary>
    Private Function fncCheck_HeddaKeyValue() As Boolean
        '-----------------------------------------------------------------------
        '　機能　　：　Keyコントロールへの値を返す（入力されて、エラー） 
        '　　　　　：　（Ｋеyﾌｨｰﾙﾄﾞのみのチェック）
        '-----------------------------------------------------------------------
        '　機能説明：　 
        '-----------------------------------------------------------------------
        Dim strMSG As String = ""
        Dim intI As Integer

        For intI = 5 To 11
            If intI = 8 Then Continue For                     ' 備考
            If mctrlKey(intI).Text = "" Then                        ' 必須項目であれば

                Select Case intI
                    Case 5
                        strMSG = "仕入事業部の入力がありません"
                    Case 6
                        strMSG = "ブランドの入力がありません"
                    Case 7
                        strMSG = "担当者の入力がありません"
                    Case 9
                        strMSG = "処理日の入力がありません"
                    Case 10
                        Continue For
                    Case 11
                        strMSG = "伝票番号の入力がありません"
                    Case Else
                        Exit For
                End Select
                Exit For
            End If
        Next intI

        If strMSG <> "" Then
            MessageBox.Show(strMSG, "確認",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Warning)
            mctrlKey(intI).Focus()
            Return False

        End If

        '----店舗の存在チェック--------------------------------------
        If "未登録" = fncGetNM_MyTable(gdtb事業部, CInt(txtTenpo.Text)) Then
            strMSG = "仕入事業部の登録がありません"
            intI = KeyCtrl.店舗
        End If

        If strMSG = "" Then
            ' Each master check runs only while no earlier one has failed, so only the first
            ' missing master is reported and gets focus.
            If "未登録" = fncGetNM_MyTable(gdtbSIIRE, CInt(txtSiire.Text)) Then
                strMSG = "ブランドの登録がありません"
                intI = KeyCtrl.仕入先
            End If
        End If

        If strMSG = "" Then
            If "未登録" = fncGetNM_MyTable(gdtbTANTO, CInt(txtTanto.Text)) Then
                strMSG = "担当者番号の登録がありません"
                intI = KeyCtrl.担当者
            End If
        End If

        If strMSG <> "" Then
            MessageBox.Show(strMSG, "確認",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Warning)
            mctrlKey(intI).Focus()
            Return False
        End If

        ' A slip number such as "0" or "000" makes the check fail silently, after the earlier
        ' steps have passed.
        If CInt(mctrlKey(KeyCtrl.伝票番号).Text.Trim) = 0 Then
            Return False
        End If

        Return True


    End Function

    ''' <summary>
    ''' Checks the keys used to look up an existing slip. A field counts as missing when
    ''' fncCheck_CLng gives 0 for it, so "0" fails just as an empty box does. Staff (7) is optional
    ''' here, remarks and distribution are skipped, and no master check is done, unlike
    ''' fncCheck_HeddaKeyValue.
    ''' </summary>
    Private Function fncCheck_HeddaKey検索() As Boolean
        '-----------------------------------------------------------------------
        '　機能　　：　検索用のKeyコントロールのエラーチェックを行う。　 
        '　　　　　：　（Ｋеyﾌｨｰﾙﾄﾞのみのチェック）
        '-----------------------------------------------------------------------
        '　機能説明：　 
        '-----------------------------------------------------------------------

        Dim strMSG As String = ""
        Dim intI As Integer

        For intI = 5 To 11
            If intI = 10 Then Continue For
            If intI = 8 Then Continue For
            If fncCheck_CLng(mctrlKey(intI).Text) = 0 Then                       ' 必須項目であれば

                Select Case intI
                    Case 5
                        strMSG = "仕入事業部の入力がありません"
                    Case 6
                        strMSG = "ブランドの入力がありません"
                    Case 7
                        Continue For
                    Case 9
                        strMSG = "処理日の入力がありません"
                    Case 10
                    Case 11
                        strMSG = "伝票番号の入力がありません"
                    Case Else
                        Exit For
                End Select
                Exit For
            End If
        Next intI

        If strMSG <> "" Then
            MessageBox.Show(strMSG, "確認",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Warning)
            mctrlKey(intI).Focus()
            Return False

        End If

        Return True

    End Function

#Region "コントロールGotFocusイベント"
    ''' <summary>
    ''' Index 0 shows black on white. Any other selection shows white on red.
    ''' </summary>
    Private Sub cboKUBUN_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboKUBUN.SelectedIndexChanged
        '-----------------------------------------------------------------------
        '　機能　　：　Flag区分色変更
        '-----------------------------------------------------------------------
        '　機能説明：　
        '-----------------------------------------------------------------------
        If cboKUBUN.SelectedIndex = 0 Then
            cboKUBUN.ForeColor = Color.Black
            cboKUBUN.BackColor = Color.White
        Else
            cboKUBUN.ForeColor = Color.White
            cboKUBUN.BackColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Shows the guide text of the field that has just received focus. The control's Tag is
    ''' converted to a slot index, and that slot's strMemo1 is passed to the panel with
    ''' cntsubFP_Disp(5). A Tag of Nothing converts to 0 and shows slot 0's memo.
    ''' </summary>
    Private Sub HeddaControl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtBiko.GotFocus, txtNDate.GotFocus, txtSDate.GotFocus, txtDenp.GotFocus, txtTenpo.GotFocus,
        txtTanto.GotFocus, txtSiire.GotFocus, cboKUBUN.GotFocus, chkItaku.GotFocus, chkPrint.GotFocus,
        btn分配.GotFocus
        '-----------------------------------------------------------------------
        '　機能　　：　Controlが Focus を得たときに発生する
        '-----------------------------------------------------------------------
        '　機能説明：
        '-----------------------------------------------------------------------
        Dim intI As Integer

        ' A one-shot skip: when the flag is set, this single focus event keeps the current message
        ' and clears the flag for the next one.
        If gblnFlgGuidMsg残す = True Then                                                    ' Key入力で店舗選択は残す
            gblnFlgGuidMsg残す = False
            Exit Sub
        End If
        intI = CInt(CType(sender, Control).Tag)
        CntFP.mcntFPstrMsg = gudt項目Data(intI).strMemo1                                       ' メモをヘッダーのメイユンへセット
        CntFP.cntsubFP_Disp(5)
    End Sub

    ''' <summary>
    ''' Home opens the master search (kind 31). Any result of 0 or above replaces the store code. A
    ''' negative result leaves the code as it is and only refreshes its name. The label is refreshed
    ''' on every key.
    ''' </summary>
    Private Sub txtTenpo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTenpo.KeyDown

        Dim intKIND As Integer
        Dim lngSelect As Long

        If e.KeyCode = Keys.Home Then                                      ' Home Key Then
            intKIND = 31                                                   ' 検索区分
            lngSelect = fnc検索ByMasterGet(intKIND, lblTenpoNM)
            If -1 < lngSelect Then
                txtTenpo.Text = lngSelect.ToString
            Else
                lblTenpoNM.Text = fncGetNM_MyTable(gdtb事業部, fncCheck_CInt(txtTenpo.Text))
            End If
        End If
        lblTenpoNM.Refresh()

    End Sub

    ''' <summary>
    ''' Runs from a double-click on the box or a click on its label, but only while txtTenpo is
    ''' enabled. After sub新規表入力 disables it, the store cannot be changed this way. A pick moves
    ''' focus on to the supplier, and a cancel keeps focus on the store.
    ''' </summary>
    Private Sub txtTenpo_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTenpo.DoubleClick, lblTenpoCD.Click
        Dim intKIND As Integer
        Dim lngSelect As Long

        intKIND = 31
        If txtTenpo.Enabled = True Then
            lngSelect = fnc検索ByMasterGet(intKIND, lblTenpoNM)
            If -1 < lngSelect Then
                txtTenpo.Text = lngSelect.ToString
                txtSiire.Focus()
            Else
                lblTenpoNM.Text = fncGetNM_MyTable(gdtb事業部, fncCheck_CInt(txtTenpo.Text))
                txtTenpo.Focus()
            End If
            lblTenpoNM.Refresh()
        End If
    End Sub

#End Region

End Class
