' Runs one 発注 slip entry screen in three modes, 新規, 変更 and 削除. The constructor records the
' version, and Load reads the screen-definition XML and builds the header and function-key panels.
' Shown locks the key controls, and a one-shot timer then opens the database, loads the master
' lists, confirms the operator and reserves the next slip number. genmMode sets the colours,
' whether txtDenp can be edited and which keys are lit, and mblnFkeyUse holds the key states that
' subFkey_Function pushes to the panel. Key presses arrive as CntFP events: 実行 validates the slip,
' then inserts, updates or deletes through gobjHACY.
Imports System.Data.OracleClient
Imports FrmPassWard
Imports VB = Microsoft.VisualBasic

Partial Public Class frmSK0209
    Inherits System.Windows.Forms.Form

#Region "フィールド"

    '*****************************************************************
    '実行時変更フィールド
    '*****************************************************************

    '接続文字列
    Private mcnnMate As New OracleConnection

    'FKeyフラグ設定
    Private mblnFkeyUse() As Boolean = New Boolean(C_MAX_Fkey) {}

    'コントロールの配列定数(売上の入力キー用)
    Private mctrlKey(C_MAX_項目) As Control

    ''' <summary>
    ''' Slip number reserved for the next new slip. It is refilled from gobjCommDB.mintHacyuSEQ_999
    ''' at start-up and after each successful insert. It is written back into txtDenp on cancel or
    ''' on a return to new mode, and compared with txtDenp when switching to change or delete.
    ''' </summary>
    Private mintNewDenp As Integer = 0


    '*****************************************************************
    'フラグフィールド
    '*****************************************************************

    Private mblnDoubleAction As Boolean = False
    ''' <summary>
    ''' Set when 実行 is pressed or running, and cleared on key release and after fnc実行処理 returns.
    ''' </summary>
    Private mblnAction実行 As Boolean = False
    Private mblnHINBAN_INFO As Boolean = False

#End Region

#Region "Form Event"
    ''' <summary>
    ''' InitializeComponent runs first, so the designer controls exist before anything else. The
    ''' version text stored in gstrVER is later shown in header slot 2 by subInit_HeadPanel.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        gstrVER = "Ver " & Me.ProductVersion

    End Sub

    ''' <summary>
    ''' Runs before the form is visible. The form starts in new mode, and End stops the whole
    ''' program at once if fncStartMain reports failure.
    ''' </summary>
    Private Sub frmMT0209_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        '初期処理
        genmMode = 処理Mode.新規

        ' A newly created OracleConnection starts in the Closed state, so this hand-over is
        ' skipped on a normal start.
        If mcnnMate.State = ConnectionState.Open Then
            gobjCommDB.mcnnMate = mcnnMate
        End If

        'Mate接続、グローバル変数の初期化
        If fncStartMain() = False Then
            End
        End If

        ' Must run before subInit_HeadPanel, which takes the header and window title from
        ' mXml画面定義.XmlTitle.
        subXml_画面定義_Read()
        subInit_HeadPanel()

        'P-Funcパネル初期化
        subInit_FuncPanel(mblnFkeyUse)

        subSet_MrsPropaty()

    End Sub

    ''' <summary>
    ''' Runs once the form is painted. sub画面初期化(True) resets only the key controls, totals and mode
    ''' look, and leaves mblnFkeyUse unchanged. The current key states are then pushed to the panel,
    ''' the header is drawn, and Timer1 starts so that the slow loading happens after the first
    ''' paint.
    ''' </summary>
    Private Sub frmMT0209_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        'キーコントロール以外をロック
        'Fkey設定
        Call sub画面初期化(True)
        subFkey_Function()

        'ヘッダー表示
        CntHP.mcntHP_Disp()

        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Copies the operator code, the operator level as a bare integer (e.g. 3 becomes "3") and the
    ''' last CSV path into the shared XML settings before psb共通終了 is called.
    ''' </summary>
    Private Sub frmMT0209_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        gobjCommDB.Xml初期設定.Xml担当者 = glngIni担当者.ToString
        gobjCommDB.Xml初期設定.Xml担当Level = VB.Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast

        gobjCommDB.psb共通終了()

        'DB接続解除
        If mcnnMate.State <> ConnectionState.Open Then
            gobjCommDB.mcnnMate.Close()
        End If

    End Sub

    ''' <summary>
    ''' One-shot loader. The timer turns itself off on the first tick so this body runs once.
    ''' Refresh forces the wait message to paint before the blocking database calls.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        CntFP.mcntFPstrMsg = " 初期情報を取得中・・・  しばらくお待ち下さい"
        CntFP.cntsubFP_Disp(5)
        CntFP.Refresh()

        Dim strErr As String = ""
        Dim intI As Integer
        Dim dtbTable As DataTable

        Dim dtv As DataView
        Dim drv As DataRowView

        'DB接続
        strErr = fncInitDB()
        ' Any non-empty text from fncInitDB is shown and the program ends, because every later
        ' step needs the database.
        If strErr <> "" Then
            MessageBox.Show(strErr, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End
        End If

        '店舗
        Call subMF_Index_Get_Tenpo(Nothing)

        '仕入先
        Call subMF_Index_Get_Siire(Me.cboSiire)

        '担当者
        Call subMF_Index_Get_Tanto(Me.cboTanto)

        '部門
        Call subMF_Index_Get_Bumon(Nothing)

        'ラベル
        Call subMF_Index_Get_Label(Nothing)

        '事業部
        Call subMF_Index_Get_事業部(Me.cboTenpo)

        'その他名称(色)
        intI = 8
        subMF_Index_Get_その他名(gdtbCOLOR, intI, Nothing)


        '季節
        dtbTable = Nothing
        ' dtbTable starts as Nothing, so the call below must return a filled table; the Clone call
        ' right after depends on it.
        intI = 3
        subMF_Index_Get_その他名(dtbTable, intI, Nothing)
        ' Clone copies only the columns. The rows are then imported one by one through a view
        ' sorted on CD descending, so gdtb季節 holds them highest code first; codes 1, 2, 3 end up
        ' in the order 3, 2, 1.
        gdtb季節 = dtbTable.Clone
        dtv = dtbTable.DefaultView
        dtv.Sort = "CD DESC"

        For Each drv In dtv
            gdtb季節.ImportRow(drv.Row)
        Next
        Call subSet_TemplateItem(gdtbBUMON)
        subTANTO_Get(False)

        ' Header slot 8 is reset to the saved operator. subTANTO_Get repeats until slot 8 converts
        ' to a number above zero; each failed lookup opens the operator search with -14 and so
        ' gives another chance to choose.
        CntHP.mcntHP_NAME(8) = glngIni担当者.ToString
        Do Until CLng(CntHP.mcntHP_NAME(8)) > 0
            subTANTO_Get(False)
        Loop

        CntHP.mcntHP_Disp()
        ' Full reset: the key fields are enabled, the idle key set is applied and the detail grid
        ' is emptied. Because genmMode is still 新規, txtDenp stays disabled.
        Call sub画面初期化(False)

        '担当者のｾｯﾄ
        txtTanto.Text = glngIni担当者.ToString
        lblTantoNM.Text = fncGetNM_MyTable(gdtbTANTO, glngIni担当者)

        '伝票SEQ取得
        gobjCommDB.pfcGetHacyuSEQ_999()
        mintNewDenp = gobjCommDB.mintHacyuSEQ_999
        txtDenp.Text = mintNewDenp.ToString

        ' A terminal whose store differs from C_本部店舗 gets its store filled in and locked, with
        ' focus going to the supplier. Only at C_本部店舗 does the store stay editable and take focus.
        If gintIni処理店舗 <> C_本部店舗 Then
            txtTenpo.Text = gintIni処理店舗.ToString
            txtTenpo.Enabled = False
            lblTenpoNM.Text = fncGetNM_MyTable(gdtb事業部, gintIni処理店舗)
            cboTenpo.Enabled = False
            txtSiire.Focus()
        Else
            txtTenpo.Focus()
        End If

        ' Clears the cancel flag so that later subTANTO_Get calls do their checks again.
        mblnChk_Cancel = False

    End Sub

#End Region

#Region "Form User Method"

    ''' <summary>
    ''' Copies indexes 1 through C_MAX_Fkey of mblnFkeyUse to the panel; index 0 is never copied.
    ''' The panel is then redrawn in mode 1, the same mode a Shift release restores. A change to
    ''' mblnFkeyUse appears on screen only after this call.
    ''' </summary>
    Private Sub subFkey_Function()
        Dim intI As Integer

        For intI = 1 To C_MAX_Fkey
            CntFP.mcntFPintF_FUNC(intI) = mblnFkeyUse(intI)
        Next

        CntFP.cntsubFP_Disp(1)

    End Sub

    ''' <summary>
    ''' mblnChk_Cancel stays True for the whole reset, so subTANTO_Get does nothing if it is reached
    ''' meanwhile. With blnKeyInit True, only the key controls, totals and mode look are reset. With
    ''' False, the key fields are also re-enabled, the idle key set is applied, and the grid and its
    ''' backing arrays are emptied.
    ''' </summary>
    Private Sub sub画面初期化(ByVal blnKeyInit As Boolean)

        mblnChk_Cancel = True

        'KeyControlのInit
        subInit_KeyControl(blnKeyInit)

        'ヘッダー項目
        With Me
            ' The three total labels are reset to zero for an empty slip.
            .lblTkosu.Text = "0"
            .lblTDkei.Text = "0"
            .lblTUkei.Text = "0"
        End With

        Call sub処理区分画面設定(genmMode)

        '初期画面の場合
        If blnKeyInit = False Then
            With Me
                If .pnlKey.Enabled = False Then .pnlKey.Enabled = True
                '伝票キー項目
                If gintIni処理店舗 = C_本部店舗 Then
                    If .txtTenpo.Enabled = False Then .txtTenpo.Enabled = True
                    If .cboTenpo.Enabled = False Then .cboTenpo.Enabled = True
                End If
                If .cboKUBUN.Enabled = False Then .cboKUBUN.Enabled = True
                ' The supplier text box and its combo are enabled together, driven by the text
                ' box's state.
                If .txtSiire.Enabled = False Then
                    .txtSiire.Enabled = True
                    .cboSiire.Enabled = True
                End If
                If .chkItaku.Enabled = False Then .chkItaku.Enabled = True
                If .txtSDate.Enabled = False Then .txtSDate.Enabled = True
                If .btn分配.Enabled = False Then .btn分配.Enabled = True

            End With

            ' Idle key set: print, run and Fフリー are off, and the rest are on. F検索 is lit only
            ' outside new mode, which matches CntFP_cntFkey_Down acting on F検索 only in 変更 or 削除.
            mblnFkeyUse(F終了) = True
            mblnFkeyUse(F中止) = True
            mblnFkeyUse(F新規) = True
            mblnFkeyUse(F変更) = True
            mblnFkeyUse(F削除) = True
            mblnFkeyUse(F印刷) = False
            If genmMode = 処理Mode.新規 Then
                mblnFkeyUse(F検索) = False

            Else
                mblnFkeyUse(F検索) = True
            End If

            mblnFkeyUse(F実行) = False
            mblnFkeyUse(F担当) = True
            mblnFkeyUse(F設定) = True

            mblnFkeyUse(Fフリー) = False
            subFkey_Function()

            '明細初期化
            If 0 < mrsMEISAI.MaxMRows Then
                mrsMEISAI.Clear()
                mrsMEISAI.MaxMRows = 0
            End If

            ReDim gudtMeisai(C_SIZE_INIT)
            ReDim glstMrsSub(0)
            glstMrsSub(0) = New List(Of MrsSub)
            gintLastMGYO = 0
        End If

        mblnChk_Cancel = False

    End Sub

    ''' <summary>
    ''' KeyPreview is turned on in subInit_HeadPanel, so keys reach this handler before the focused
    ''' control. Shift switches the panel to mode 2 until it is released.
    ''' </summary>
    Private Sub frmMT0209_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.ShiftKey
                CntFP.cntsubFP_Disp(2)

            Case Keys.F1 To Keys.F24
                ' Maps function keys to 1-based numbers, e.g. F3 gives (F3 - F1) + 1 = 3.
                CntFP.cntFkey_Down_Chk((e.KeyCode - Keys.F1) + 1)

            ' Moves focus back in tab order, except inside the grid and on txtTenpo. mblnFlgUpKey
            ' is True only while SelectNextControl runs and is always reset afterwards.
            Case Keys.Up

                If Not Me.ActiveControl Is mrsMEISAI Then
                    If Not Me.ActiveControl Is Me.txtTenpo Then
                        mblnFlgUpKey = True
                        Me.SelectNextControl(Me.ActiveControl, False, True, True, True)
                    End If
                End If
                mblnFlgUpKey = False

            ' Moves focus forward, except inside the grid and on cboKUBUN or txtDenp. PageUp and
            ' PageDown do nothing.
            Case Keys.Down
                If Not Me.ActiveControl Is mrsMEISAI Then
                    If Not Me.ActiveControl Is Me.cboKUBUN Then
                        If Not Me.ActiveControl Is Me.txtDenp Then
                            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
                        End If
                    End If
                End If

            Case Keys.PageUp



            Case Keys.PageDown


        End Select

    End Sub
    Private Sub frmMT0209_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        If e.KeyCode = Keys.ShiftKey Then
            CntFP.cntsubFP_Disp(1)
        End If

    End Sub
    '****************************************************************
    ' 機能 : P-Funcファンクションキーイベント
    '****************************************************************

    Private Sub CntFP_cntFkey_Mouse(ByVal e As Boolean, ByVal intI As Integer) Handles CntFP.cntFkey_Mouse
        ' e is True when a key is pressed and False when it is released. Every release turns
        ' NnsExitCheckSh back on and clears mblnChk_Cancel and mblnAction実行, so flags raised by a
        ' press last only for that key's action.
        Select Case e

            Case False                           ' ローカル系   Key_Up

                mblnChk_Cancel = False
                NnsTextBox.NnsTextBox.NnsExitCheckSh = True
                mblnAction実行 = False

            Case True                            ' ローカル系   Key_Down

                If (intI = F終了 Or intI = F中止 Or intI = F担当) Then
                    '取消・終了時は抜けチェックを行わない
                    NnsTextBox.NnsTextBox.NnsExitCheckSh = False
                    mblnChk_Cancel = True
                End If

                If intI = F実行 Then
                    'Enterキー動き
                    mblnAction実行 = True
                End If

        End Select
    End Sub

    '****************************************************************
    ' 機能 : P-Funcファンクションキーイベント
    '****************************************************************
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        ' Dispatches on the key constant. Fフリー and any key without a case here do nothing.
        Select Case e

            Case F終了                          ' 終了  Key_F1
                Me.Close()

            Case F中止                          ' 取消  Key_F3

                ' sub画面初期化 does not touch the text of txtDenp, so in new mode the reserved number
                ' is put back explicitly.
                Call sub画面初期化(False)
                CntFP.mcntFPstrMsg = ""
                CntFP.cntsubFP_Disp(5)
                If genmMode = 処理Mode.新規 Then
                    txtDenp.Text = mintNewDenp.ToString
                End If
                subSetFocus_KeyControl()

            Case Fフリー                         ' 検索   Key_F5

            ' Switches to new mode without clearing what was entered. Only the slip number, the
            ' mode look and the F検索 key change.
            Case F新規                          ' クリア Key_F6
                txtDenp.Text = mintNewDenp.ToString
                genmMode = 処理Mode.新規

                Call sub処理区分画面設定(genmMode)
                mblnFkeyUse(F検索) = False
                subFkey_Function()
                subSetFocus_KeyControl()

            ' A password dialog is shown only when gintIni伝票変更Pass is above zero. When the setting
            ' is 0, OrElse skips reading frmW, which was never created, and the switch to change
            ' mode goes ahead.
            Case F変更                          ' 変更   Key_F7
                Dim frmW As frmPassW = Nothing
                If gintIni伝票変更Pass > 0 Then
                    frmW = New frmPassW
                    frmW.ShowDialog()
                End If

                If gintIni伝票変更Pass = 0 OrElse _
                   frmW.DialogResult = Windows.Forms.DialogResult.Yes Then
                    genmMode = 処理Mode.変更

                    Call sub処理区分画面設定(genmMode)
                    mblnFkeyUse(F検索) = True
                    subFkey_Function()
                    subSetFocus_KeyControl()
                End If

            ' Uses the same gate as 変更, but with its own setting, gintIni伝票削除Pass. Delete mode
            ' also makes the grid read-only through sub処理区分画面設定.
            Case F削除                          ' 削除   Key_F8
                Dim frmSP As frmPassW = Nothing
                If gintIni伝票削除Pass > 0 Then
                    frmSP = New frmPassW
                    frmSP.ShowDialog()
                End If

                If gintIni伝票削除Pass = 0 OrElse _
                   frmSP.DialogResult = Windows.Forms.DialogResult.Yes Then
                    genmMode = 処理Mode.削除
                    Call sub処理区分画面設定(genmMode)
                    mblnFkeyUse(F検索) = True
                    subFkey_Function()
                    subSetFocus_KeyControl()
                End If

            ' Only in change or delete mode does this pick a slip, load it and show it; each step
            ' runs only if the previous one returned True.
            Case F検索                          ' リスト Key_F11

                If genmMode = 処理Mode.変更 Or _
                   genmMode = 処理Mode.削除 Then

                    If fnc検索_FrmDENP_GET() = True Then
                        If fncGet_1伝票() = True Then
                            sub表示_1伝票()
                        End If
                    End If
                End If

            ' fnc実行処理 sets mblnDoubleAction, and it is cleared only after that call returns, so
            ' another 実行 arriving meanwhile is ignored. Moving focus to the panel first makes the
            ' field being edited raise its Leave and Validating events before the checks run.
            Case F実行                          '    決定
                If mblnDoubleAction = True Then Exit Sub

                mblnAction実行 = True
                CntFP.Focus()

                If fnc実行処理(genmMode) Then
                    ' After a successful insert, a fresh number is reserved and shown before the
                    ' reset. Change and delete keep the number that was typed.
                    If genmMode = 処理Mode.新規 Then
                        gobjCommDB.pfcGetHacyuSEQ_999()
                        mintNewDenp = gobjCommDB.mintHacyuSEQ_999
                        txtDenp.Text = mintNewDenp.ToString
                    End If
                    sub画面初期化(False)
                    gblnFlgGuidMsg残す = True

                    subSetFocus_KeyControl()
                End If
                mblnDoubleAction = False
                mblnAction実行 = False
            ' Clears the cancel flag that was raised on key press. It then opens the operator
            ' search with -14, the same call subTANTO_Get makes after a failed check.
            Case F担当                          '    キー初期化

                mblnChk_Cancel = False

                fnc検索ByMasterGet(-14, Nothing)

                CntFP.cntsubFP_Disp(1)

            ' Only a Yes result saves the item definitions to XML, reads them back, applies them
            ' to the screen and resets the key controls. The panel redraw and the focus call run
            ' however the dialog closed.
            Case F設定                          '    設定 Key_F17
                Dim frmSetP As frmSK0209_設定
                frmSetP = New frmSK0209_設定

                frmSetP.ShowDialog()
                If frmSetP.DialogResult = Windows.Forms.DialogResult.Yes Then
                    Call subSaveMyXML()
                    subXml_画面定義_Read()

                    subXml_to_項目Data()
                    sub画面項目セット処理()
                    sub画面初期化(True)
                End If

                frmSetP = Nothing
                CntFP.cntsubFP_Disp(1)
                subSetFocus_KeyControl()

        End Select
    End Sub
    ''' <summary>
    ''' Serializes mXml画面定義 over the file at gstrAPL_PATH &amp; C_FILE_MyXML, overwriting it (append
    ''' False) in the system default encoding. Members not set below, such as XmlTitle, are written
    ''' with whatever they hold now.
    ''' </summary>
    Private Sub subSaveMyXML()


        Dim fs As System.IO.StreamWriter
        Dim strPath As String

        Dim serial As System.Xml.Serialization.XmlSerializer

        strPath = gstrAPL_PATH & C_FILE_MyXML

        fs = New System.IO.StreamWriter(strPath, False, System.Text.Encoding.Default)

        serial = New System.Xml.Serialization.XmlSerializer(GetType(XmlData))

        ' Ten KeyCtrl entries are encoded, one per XML member, each as a comma-separated line
        ' built by fncMake1Line.
        mXml画面定義.Xml区分 = fncMake1Line(gudt項目Data(KeyCtrl.区分))
        mXml画面定義.Xml委託仕入 = fncMake1Line(gudt項目Data(KeyCtrl.委託仕入))
        mXml画面定義.Xml伝票印刷 = fncMake1Line(gudt項目Data(KeyCtrl.伝票印刷))
        mXml画面定義.Xml店舗 = fncMake1Line(gudt項目Data(KeyCtrl.店舗))
        mXml画面定義.Xml仕入先 = fncMake1Line(gudt項目Data(KeyCtrl.仕入先))
        mXml画面定義.Xml担当者 = fncMake1Line(gudt項目Data(KeyCtrl.担当者))
        mXml画面定義.Xml備考 = fncMake1Line(gudt項目Data(KeyCtrl.備考))
        mXml画面定義.Xml処理日付 = fncMake1Line(gudt項目Data(KeyCtrl.処理日付))
        mXml画面定義.Xml納品日付 = fncMake1Line(gudt項目Data(KeyCtrl.納品日付))
        mXml画面定義.Xml伝票番号 = fncMake1Line(gudt項目Data(KeyCtrl.伝票番号))

        serial.Serialize(fs, mXml画面定義)

        fs.Close()


        Exit Sub

    End Sub

    ''' <summary>
    ''' Applies the look of a mode. The form and both panels take the mode's back colour, and the
    ''' mode label takes its text and colour. The grid is editable text, except in delete mode where
    ''' it is read-only. txtDenp is disabled for new slips and enabled for change and delete.
    ''' </summary>
    Private Sub sub処理区分画面設定(ByVal enmMode As 処理Mode)

        Select Case enmMode
            Case 処理Mode.新規
                Me.BackColor = gcolB新規
                Me.pnlKey.BackColor = gcolB新規
                Me.pnlTAIL.BackColor = gcolB新規

                Me.lbl処理区分.Text = gstr新規処理
                Me.lbl処理区分.ForeColor = gcolF新規

                Me.lbl処理区分.Text = gstr新規処理

                Me.mrsMEISAI.EditType = GrapeCity.Win.ElTabelle.EditType.Text

                With Me.txtDenp
                    If .Enabled = True Then .Enabled = False
                End With

            Case 処理Mode.変更
                Me.BackColor = gcolB変更
                Me.pnlKey.BackColor = gcolB変更
                Me.pnlTAIL.BackColor = gcolB変更

                Me.lbl処理区分.Text = gstr新規処理
                Me.lbl処理区分.ForeColor = gcolF変更

                Me.lbl処理区分.Text = gstr変更処理

                Me.mrsMEISAI.EditType = GrapeCity.Win.ElTabelle.EditType.Text


                With Me.txtDenp
                    If .Enabled = False Then .Enabled = True
                    ' Empties the box when it still shows the number reserved for the next new
                    ' slip, so change or delete starts with a blank number to type. A number the
                    ' user typed stays.
                    If .Text = mintNewDenp.ToString Then .Text = ""
                End With

            Case 処理Mode.削除
                Me.BackColor = gcolB削除
                Me.pnlKey.BackColor = gcolB削除
                Me.pnlTAIL.BackColor = gcolB削除

                Me.lbl処理区分.Text = gstr新規処理
                Me.lbl処理区分.ForeColor = gcolF削除

                Me.lbl処理区分.Text = gstr削除処理

                Me.mrsMEISAI.EditType = GrapeCity.Win.ElTabelle.EditType.ReadOnly

                With Me.txtDenp
                    If .Enabled = False Then .Enabled = True
                    If .Text = mintNewDenp.ToString Then .Text = ""
                End With

        End Select

    End Sub

    Private Sub sub処理区分Fkey設定(ByVal enmMode As 処理Mode)

        Select Case enmMode
            Case 処理Mode.新規
                mblnFkeyUse(F終了) = False
                mblnFkeyUse(F中止) = True
                mblnFkeyUse(Fフリー) = False
                mblnFkeyUse(F新規) = False
                mblnFkeyUse(F変更) = False
                mblnFkeyUse(F削除) = False
                mblnFkeyUse(F印刷) = False
                mblnFkeyUse(F検索) = False
                mblnFkeyUse(F実行) = True
                mblnFkeyUse(F担当) = False
                mblnFkeyUse(F設定) = False

            Case 処理Mode.変更, 処理Mode.削除
                mblnFkeyUse(F終了) = False
                mblnFkeyUse(F中止) = True
                mblnFkeyUse(Fフリー) = False
                mblnFkeyUse(F新規) = False
                mblnFkeyUse(F変更) = False
                mblnFkeyUse(F削除) = False
                mblnFkeyUse(F印刷) = False
                mblnFkeyUse(F検索) = False
                mblnFkeyUse(F実行) = True
                mblnFkeyUse(F担当) = False
                mblnFkeyUse(F設定) = False

        End Select

        subFkey_Function()

    End Sub

    ''' <summary>
    ''' Looks up header slot 8 as an operator of company gintIni会社, unless mblnChk_Cancel is set. If
    ''' the operator is found and blnCheck is False, it is accepted at once. If blnCheck is True, it
    ''' is accepted when its password is 0, otherwise only when the shared dialog returns the same
    ''' number. A miss or wrong password leaves mblnERR_On True and opens the search with -14. Every
    ''' path ends by redrawing the header and clearing mblnChk_Cancel.
    ''' </summary>
    Private Sub subTANTO_Get(ByVal blnCheck As Boolean)

        Dim strMsg As String = ""
        Dim lngTANTO As Long
        Dim blnRtn As Boolean

        mblnERR_On = True

        If mblnChk_Cancel = False Then

            ' Slot 8 holds text that is converted to Long on assignment, so "00012" becomes 12.
            lngTANTO = CntHP.mcntHP_NAME(8)

            gobjTanto.mintKAISYA = gintIni会社
            gobjTanto.mlngCD = lngTANTO
            blnRtn = gobjTanto.fncTANTO_Check()

            If blnRtn = True Then 'レコードあり
                If blnCheck = False Then
                    subTANTO_OK(lngTANTO)
                Else

                    If gobjTanto.mintPassWord = 0 Then
                        subTANTO_OK(lngTANTO)
                    Else
                        gobjPassWord.ShowDialog()

                        If gobjTanto.mintPassWord = gobjPassWord.mintPassWord Then
                            subTANTO_OK(lngTANTO)

                        Else
                            '「担当者」Passエラー時メッセージ
                            strMsg = "パスワードが違います。担当者入力できません"

                            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            mblnERR_On = True
                            fnc検索ByMasterGet(-14, Nothing)

                        End If
                    End If
                End If
            Else
                ' Slot 9 shows the not-registered text, while slot 8 keeps the code as entered.
                CntHP.mcntHP_NAME(9) = "担当者未登録"
                mblnERR_On = True
                fnc検索ByMasterGet(-14, Nothing)

            End If
        End If
        CntHP.mcntHP_Disp()
        mblnChk_Cancel = False

    End Sub


    ''' <summary>
    ''' Records the accepted operator. Slot 8 gets the code zero-padded to five digits (12 becomes
    ''' "00012") and slot 9 gets the name. The global code and level are the values FormClosed
    ''' writes to the XML settings.
    ''' </summary>
    Private Sub subTANTO_OK(ByVal lngTANTO As Long)

        CntHP.mcntHP_NAME(8) = VB.Format(lngTANTO, "00000")
        CntHP.mcntHP_NAME(9) = gobjTanto.mstrTANTO_Name
        glngIni担当者 = lngTANTO
        gintIni担当Level = gobjTanto.mintLevel

        mblnERR_On = False

    End Sub

    ''' <summary>
    ''' Checks are made in order: a grid of exactly one row, the header keys, any grid value flagged
    ''' NG, then fncCheckValue. After the optional confirmation, the order data is built, gobjHACY
    ''' is stamped, and insert, update or delete runs for the mode. Every refused check, or a No
    ''' answer, returns False; otherwise the result of the gobjHACY call is returned.
    ''' </summary>
    Private Function fnc実行処理(ByVal enmMode As 処理Mode) As Boolean

        Dim dlgRet As DialogResult
        Dim strMsg As String = ""
        Dim strSub As String = ""
        Dim intI As Integer

        ' Set first, so CntFP_cntFkey_Down ignores a second 実行 until it clears the flag after this
        ' returns, early False returns included.
        mblnDoubleAction = True

        If mrsMEISAI.MaxMRows = 1 Then

            strMsg = "データが完全に入力されていません。 処理を中止します。"

            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        'ヘッダ項目のチェック
        If fncCheck_HeddaKeyValue() = False Then Return False

        If mblnFlgMrsNG = True Then
            strMsg = "正しくない入力値があります。 処理を中止します。"

            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If


        ' A result above -1 is treated as a 0-based row index and shown 1-based, so index 4 is
        ' reported as row 5. Focus then goes to the grid.
        intI = fncCheckValue()
        If intI > -1 Then
            intI = intI + 1
            strMsg = intI.ToString & "行目の 品番情報、品番名称 又は 発注明細 が登録されていません。" & vbCrLf & _
                     "                      処理を中止します。"

            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            With mrsMEISAI
                .Focus()
            End With
            Return False
        End If


        '実行時チェックメッセージ
        If gblnIni実行chk = True Then
            Select Case enmMode
                Case 処理Mode.新規 : strSub = "　新規登録処理　"
                Case 処理Mode.変更 : strSub = "　変更登録処理　"
                Case 処理Mode.削除 : strSub = "　削除処理　"
            End Select

            strMsg = strSub & "を実行してもいよろしいですか？　"

            dlgRet = MessageBox.Show(strMsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If dlgRet = Windows.Forms.DialogResult.No Then Return False
        End If


        '実行処理開始
        Me.Cursor = Cursors.WaitCursor

        CntFP.mcntFPstrMsg = strSub & " 実行中・・・"
        CntFP.cntsubFP_Disp(5)
        CntFP.Refresh()

        ' A negative result from fncMake発注Data means the data build failed, and nothing is sent to
        ' the database.
        If fncMake発注Data(genmMode) < 0 Then

            strMsg = "実行時のデータチェックで失敗しました。 処理を中止します。"

            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CntFP.mcntFPstrMsg = ""
            CntFP.cntsubFP_Disp(5)
            Me.Cursor = Cursors.Default
            Return False
        End If

        With gobjHACY
            '端末番号
            .mintTNMTNO = gintIni端末
            .mlngTANTO = fncCheck_CLng(Me.txtTanto.Text)
            .mintKaisya = gintIni会社
            .mstrPGMID = gstrPGMID
            .mintM_Raed_Max = gintReadMax

        End With

        ' Assigning to fnc実行処理 sets the value returned at End Function.
        Select Case enmMode
            Case 処理Mode.新規
                fnc実行処理 = gobjHACY.FncHACYU_Insert_Syori()
                strMsg = "伝票番号 :   " & Me.txtDenp.Text & " を新規登録しました。"
            Case 処理Mode.変更
                fnc実行処理 = gobjHACY.FncHACYU_Update_Syori()
                strMsg = "伝票番号 :   " & Me.txtDenp.Text & " を変更登録しました。"
            Case 処理Mode.削除
                fnc実行処理 = gobjHACY.FncHACYU_Delete_Syori()
                strMsg = "伝票番号 :   " & Me.txtDenp.Text & " を削除しました。"
        End Select


        ' Without an argument list, fnc実行処理 here reads that pending return value; it does not call
        ' the function again.
        If fnc実行処理 = True Then
            CntFP.mcntFPstrMsg = strMsg
            CntFP.cntsubFP_Disp(5)
        Else
            strMsg = "伝票番号 :   " & Me.txtDenp.Text & " の登録(削除)に失敗しました。"
            MessageBox.Show(strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            CntFP.mcntFPstrMsg = ""
            CntFP.cntsubFP_Disp(5)
        End If

        Me.Cursor = Cursors.Default

    End Function

    ''' <summary>
    ''' Builds one comma-separated line: the name; level, init, index and tab stop as four-digit
    ''' zero-padded numbers; focus as five digits; strNewSet padded left to 8 characters; then the
    ''' two memos. Name "A", values 1, 0, 3, 1, 2, new-set "X" and empty memos give
    ''' "A,0001,0000,0003,0001,00002,       X,,". Wider numbers keep all their digits.
    ''' </summary>
    Private Function fncMake1Line(ByVal udt項目Data As 項目) As String
        Dim strLine As String

        With udt項目Data
            strLine = .strName
            strLine = strLine & "," & VB.Format(.intLevel, "0000")
            strLine = strLine & "," & VB.Format(.intInit, "0000")
            strLine = strLine & "," & VB.Format(.intIndex, "0000")
            strLine = strLine & "," & VB.Format(.intTabStop, "0000")
            strLine = strLine & "," & VB.Format(.intFocus, "00000")
            strLine = strLine & "," & (.strNewSet).PadLeft(8)
            strLine = strLine & "," & (.strMemo1)
            strLine = strLine & "," & (.strMemo2)
        End With

        fncMake1Line = strLine

    End Function

    ''' <summary>
    ''' Fills header slots 0 to 8 and fixes the window with no control box, centred, and with a
    ''' fixed 3D border. The title is "SK0209" followed by the XML title with all spaces removed, so
    ''' "A B" gives "SK0209AB".
    ''' </summary>
    Private Sub subInit_HeadPanel()

        With CntHP

            Call .mcntHP_Init()

            .mcntHP_NAME(0) = mXml画面定義.XmlTitle

            .mcntHP_NAME(1) = gstrName     'システム名
            .mcntHP_NAME(2) = gstrVER      'バージョン

            .mcntHP_NAME(3) = "店舗番号:"
            .mcntHP_NAME(4) = gintIni店舗.ToString      '店番
            .mcntHP_NAME(5) = "端末番号:"
            .mcntHP_NAME(6) = gintIni端末.ToString

            .mcntHP_NAME(7) = "担当者:"
            .mcntHP_NAME(8) = glngIni担当者.ToString
        End With


        With Me
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            .StartPosition = FormStartPosition.CenterScreen
            .KeyPreview = True

            .Text = "SK0209" & Replace(.CntHP.mcntHP_NAME(0), " ", "")

            .FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D

            .lbl処理区分.BorderStyle = System.Windows.Forms.BorderStyle.None

        End With

        ' Tags each key control with its KeyCtrl index and fills mctrlKey with the same pairs, so
        ' code can go from a control to its index through Tag and from an index to its control.
        ' btn分配 is the control registered under KeyCtrl.納品日付. Every KeyCtrl index used must be
        ' within C_MAX_項目.
        With Me
            .cboKUBUN.Tag = KeyCtrl.区分
            .chkItaku.Tag = KeyCtrl.委託仕入
            .chkPrint.Tag = KeyCtrl.伝票印刷
            .txtTenpo.Tag = KeyCtrl.店舗
            .txtSiire.Tag = KeyCtrl.仕入先
            .txtTanto.Tag = KeyCtrl.担当者
            .txtBiko.Tag = KeyCtrl.備考
            .txtSDate.Tag = KeyCtrl.処理日付
            .btn分配.Tag = KeyCtrl.納品日付
            .txtDenp.Tag = KeyCtrl.伝票番号

            mctrlKey(KeyCtrl.区分) = .cboKUBUN
            mctrlKey(KeyCtrl.委託仕入) = .chkItaku
            mctrlKey(KeyCtrl.伝票印刷) = .chkPrint
            mctrlKey(KeyCtrl.店舗) = .txtTenpo
            mctrlKey(KeyCtrl.仕入先) = .txtSiire
            mctrlKey(KeyCtrl.担当者) = .txtTanto
            mctrlKey(KeyCtrl.備考) = .txtBiko
            mctrlKey(KeyCtrl.処理日付) = .txtSDate
            mctrlKey(KeyCtrl.納品日付) = .btn分配
            mctrlKey(KeyCtrl.伝票番号) = .txtDenp
        End With

    End Sub

#End Region

End Class
