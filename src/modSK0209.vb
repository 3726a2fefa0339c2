' Holds the shared state and startup steps for the SK0209 program: global master-table helper
' objects, settings fields, constants, row and store structures, and the screen-mode colours and
' labels. fncStartMain runs first; it prepares the common object gobjCommDB and copies its XML
' settings into the gintIni/gstrIni fields. fncInitDB runs next; it opens the database if it is
' closed, hands the same connection and common object to every helper, records the start date and
' time, and loads the rounding mode from the system parameters using the company code read
' earlier. fncShowAllTenpo then uses that connection to show the store picker and fill a caller's
' list of chosen stores.
Imports Microsoft.VisualBasic.FileIO
Imports GrapeCity.Win.MultiRow

Imports System.Type
Imports System.Data.OleDb

Module modSK0209

    '####################################################################################################
    '##
    '##              共通定数定義
    '##
    '####################################################################################################
    Public gstrName As String = "NNS_MATE"

    Public gstrVER As String = ""               '2012/08/24
    Public gstrPGMID As String = "SK0209"
    ''' <summary>
    ''' Central shared object: fncStartMain gives it the application path, and fncInitDB opens its
    ''' mcnnMate connection and passes that connection and the object itself to each helper below.
    ''' </summary>
    Public gobjCommDB As New clsCommDB.mclsCommDB        '共通処理クラス
    Public gobjTanto As New clsTANTO.mclsTANTO              '担当者マスタ
    Public gobjTenpo As New clsTENPO.mclsTENPO              '店舗マスタ
    Public gobjSYOHN As New clsSYOHN.mclsSYOHN              '商品マスタ
    Public gobjSiire As New clsSIIRE.mclsSIIRE              '仕入先マスタ
    Public gobjBumon As New clsBUMON.mclsBUMON              '部門マスタ
    Public gobjTaxmf As New clsTAXMF.mclsTAXMF              '消費税マスタ
    Public gobjSystem As New clsSYSTM.mclsSYSTM              'システムパラメータマスタ
    Public gobjSName As New clsSNAME.mclsSNAME              '商品名マスタ
    Public gobjHinban As New clsHINBAN.mclsHINBAN           '品番マスタ
    Public gobjTag As New clsTAGTR.mclsTAGTR                'タグ発効マスタ
    Public gobjBunpai As New clsBUNPAI.mclsBUNPAI           '自動分配モジュール
    Public gobjLabel As New clsLBCNT.mclsLBCNT              'ラベル発効モジュール
    Public gobjKIKAK As New clsKIKAK.mclsKIKAK              '規格マスタ
    Public gobjHACY As New clsHACY.ClsHACY                  '発注ON/OFF
    Public gFrmMs_Get As New frmMASTER_GET.mfrmMASTER_GET   'マスタ検索モジュール
    Public gobjPassWord As New cls共通.mFrmPassWord         'パスワード検証モジュール
    Public gobj共通TAX As New cls共通.mclsTAX               '外税計算モジュール
    Public gobj共通JAN As New cls共通.mClsＪＡＮ管理        'JANコードチェックモジュール
    Public mobjDENP_Get As New frmSK_DENP_GET.mFrmSK_DENP_GET '伝票検索モジュール
    Public gfrm店舗選択 As New Frm店舗選択.mFrm店舗選択     '店舗選択モジュール

    '###########
    '##
    '## 複数起動制御キー
    '##
    '###########
    Public gintInt複数起動 As Integer

    '####################################################################################################
    '##
    '##              Iniファイル関連定数定義
    '##          <textbox,Combobox,以外>の場合は数値を設定する。
    '##          文字列設定の場合、nullになるのでDB設定の場合データセット時に
    '##          キャストしなければならない。(代入変数を<<<str>>>とする)
    '##
    '####################################################################################################
    Public gintIni会社 As Integer                       '{Txtbox, 会社コード}
    ''' <summary>
    ''' These settings fields keep their default values until fncStartMain copies them from
    ''' gobjCommDB.Xml初期設定. fncInitDB later uses gintIni会社 as the company code for the system
    ''' parameter lookup, so the order of those two calls matters.
    ''' </summary>
    Public gintIni店舗 As Integer                       '{Txtbox, 店舗コード}
    Public gstrIni名称 As String                        '{Txtbox, 名称}
    Public gintIni端末 As Integer                       '{Txtbox, 端末コード}
    Public gstrIni端末名称 As String                    '{Txtbox, 端末名称}
    Public glngIni担当者 As Long                        '{Txtbox, 担当者}
    Public gstrIniオラクル As String                    '{Txtbox, オラクル}

    Public gstrIniCSV_READ_PATH As String               '<textbox, CSV読込機器パス名>
    Public gstrIniCSV_READ_PATHLast As String           'F{履歴,CSV読込機器パス名} 
    Public gintIniCSV_READ_Last As Integer              'F{履歴,CSV読込機器パス名}
    Public gstrIniCSV_WRITE_PATH As String              '<textbox, CSV書込機器パス名>
    Public gstrIniCSV_WRITE_PATHLast As String          'F{履歴,CSV書込機器パス名}  
    Public gintIniCSV_WRITE_Last As Integer             'F{履歴,CSV書込機器パス名}
    Public gstrIniEXCEL_PATH As String                  '<textbox, EXCELパス名>
    Public gstrIniPDF_PATH As String                    '<textbox, PDFパス名>
    Public gstrIniLOG_PATH As String                    '<textbox, LOGパス名>
    Public gstrIniLOG As String                         '<textbox, ログファイル名>
    Public gintIni端末Level As Integer                  '{数値, 端末Level}
    Public gintIni担当Level As Integer                  '{数値, 担当Level}
    Public gintIniメンテMode As Integer                 '{数値, メンテModeCheck}
    Public gblnIni実行chk As Boolean                    '{数値, 実行時のCheck有無}
    Public gintIniSuperPassWord As Integer              '{Txtbox, SuperPassWord}
    Public gintIniPrintNo As Integer                    '{Txtbox, 印刷用マシンコード{0:デスクトップPC,1:コクヨ,2:ESC-POS}
    Public gintIni検索 As Integer                       '{数値, 検索スタートメニュー}
    Public gintIni処理店舗 As Integer                   '{数値, 処理店舗}
    Public gintIni週開始曜日 As Integer                 '{数値, 週開始曜日}
    Public gstrIniプリンター As String = ""             '印刷時のプリンター
    Public gintIni合計検証 As Integer                   '{数値, 仕入伝票入力の合計検証Check有無}　'2011/01/17
    Public gintIni複数実行 As Integer                   '{数値, 種別処理で複数実行チェック有無}　'2013/05/23

    Public gintIni履歴実行 As Integer                   '{数値, 履歴実行チェック有無}　'2013/06/19
    Public gintIniMATE As Integer                       '{数値, MATE/NET切替フラグ}     'フォーカスナビ '2014/04/04
    Public gintIni発仕分配 As Integer                   '{数値, 発注時の自動分配利用フラグ}     'フォーカスナビ '2014/06/30

    '2015/08/11 add start
    '###########
    '##
    '## 伝票変更/削除処理用パスワード
    '##
    '###########
    Public gintIni伝票変更Pass As Integer                   '{数値, 仕入伝票の変更用パスワードの利用フラグ}
    Public gintIni伝票削除Pass As Integer                   '{数値, 仕入伝票の削除用パスワードの利用フラグ}
    '2015/08/11 add end

    '2018/11/17 add start
    '###########
    '##
    '## 発注処理の下代表示非表示設定
    '##
    '###########
    Public gintIni下代表示 As Integer                   '{数値, 発注処理の下代表示Check有無}

    '2018/11/17 add end

    'フォーカスナビ '2014/04/04
    Public gstrAPL_PATH As String                       'アプリケーションパス

    'フォーカスナビ '2014/04/04
    Public gintSTART_Date As Integer                    '開始時日付
    Public gintSTART_Time As Integer                    '開始時時刻

    '####################################################################################################
    '##
    '##              共有定数定義
    '##
    '####################################################################################################
    Public Const C_MAX_項目 As Integer = 11                 'FocuseNaviの数に合わせる。'2017/01/12
    Public Const C_MAX_Fkey As Integer = 24
    Public Const C_MAX_GYO As Integer = 100
    Public Const C_SIZE_INIT As Integer = 5
    Public Const C_本部店舗 As Integer = 99999

    ' ファンクションキー
    Public Const F終了 As Integer = 1
    Public Const F中止 As Integer = 3
    Public Const Fフリー As Integer = 5
    Public Const F新規 As Integer = 6
    Public Const F変更 As Integer = 7
    Public Const F削除 As Integer = 8
    Public Const F印刷 As Integer = 9
    Public Const F検索 As Integer = 11
    Public Const F実行 As Integer = 12
    Public Const F担当 As Integer = 13
    Public Const F設定 As Integer = 17

    'コントロール制御用
    Public Enum KeyCtrl As Integer
        区分 = 2  '区分
        委託仕入 '3
        伝票印刷 '4   'フォーカスナビ '2014/04/04
        店舗
        仕入先
        担当者
        備考
        処理日付
        納品日付
        伝票番号
    End Enum

    '発注区分定数
    Public gint発注区分 As Integer              '発注区分    '1:自社 2:委託
    Public gint発注方法 As Integer              '発注方法    '1:ハンディ 2:マルチ  3:マニュアル

    '新規処理Grpc
    ' <Summary>
    ' 現在見えているスクロール数
    ' </Summary>
    Public gintReadMax As Integer

    '範囲処理結果格納領域
    Public gudtMeisai() As clsHACY.ClsHACY.Data_M

    '共用宣言
    Public gintTAXKUBN As Integer       '"0/1:内税/外税"
    Public gintTAXCOMP As Integer       '"0/1:外税--切上/切捨"

    '###########
    '##
    '## 端数処理用
    '##
    '###########
    Public gint端数処理 As Integer      '1:切り捨て　2:切り上げ　3:四捨五入

    '自動分配行記録用
    Public glstMrsSub() As List(Of MrsSub)
    Public gintLastMGYO As Integer

    '店舗選択用
    Public Structure DistriTenpo
        ''' <summary>
        ''' fncShowAllTenpo fills this from each picked store: strCD from the integer store code as
        ''' text, strNM from the store name, and strKOSU always set to "0".
        ''' </summary>
        Dim strCD As String
        Dim strNM As String
        Dim strKOSU As String
    End Structure

    ''' <summary>
    ''' Shared list that can be passed to fncShowAllTenpo, which clears and refills whatever list it
    ''' is given only when the picker is confirmed.
    ''' </summary>
    Public glst対象店舗 As New List(Of DistriTenpo)
    Public gintIndex As Integer = 0


#Region "クラス"

    ''' <summary>
    ''' Because this is a value type, each item in a glstMrsSub list is a copy. To change a field,
    ''' read the item, change it, and write it back to the list; changing the copy alone leaves the
    ''' list as it was.
    ''' </summary>
    Public Structure MrsSub
        Dim lngJAN As Long        'JAN
        Dim intGYO As Integer    '行
        Dim intSIZENO As Integer  'サイズ
        Dim intCOLONO As Integer  '行
        Dim decKOSU As Decimal     '商品数量
        Dim intSIENDDATE As Integer
        Dim decTAG As Decimal     '' 2013/03/18
        Dim intTAG_Flag As Integer '商品数量
        Dim intHDATE As Integer
        Dim intchkDelete As Integer
        Dim intSIDATE As Integer '2012/10/24
        Dim decSIKOSU As Decimal   '2012/10/24
        Dim intSIDENP As Integer   '2012/10/24
        'AS-IS key分配数を戻せない+1する必要がある為、分配店コードを戻さないと意味ない。'2016/03/23
        Dim strTenpoCD As String
        Dim strTenpoNM As String
        Dim strTenpoKOSU As String
    End Structure

    '##########
    '##
    '##  項目の属性及びカーソル位置
    '##
    Public Structure 項目
        Dim strName As String           '項目名
        Dim intLevel As Integer         '権限Level
        Dim intInit As Integer          '初期設定Flag
        Dim intIndex As Integer         '項目番号
        Dim intTabStop As Integer       'タブ
        Dim intFocus As Integer         'Ctrl番号
        Dim strNewSet As String         '新規の時の初期データ
        Dim strMemo1 As String
        Dim strMemo2 As String
    End Structure

    '2016/04/08
    Public Enum 処理Mode
        新規
        変更
        削除
    End Enum

    '処理区分
    Public gudt項目Data(C_MAX_項目) As 項目
    ''' <summary>
    ''' genmMode starts as 新規. gudt項目Data just above is declared with upper bound C_MAX_項目 = 11, so
    ''' it has 12 slots (0 to 11). KeyCtrl counts up from 区分 = 2 through 伝票番号 = 11, so every KeyCtrl
    ''' value is a valid index into it.
    ''' </summary>
    Public genmMode As 処理Mode = 処理Mode.新規

    '2016/03/25
    Public gblnFlgGuidMsg残す As Boolean = False

    '表示色用変数 'フォーカスナビ '2014/04/04
    Public gcolFフリー As Color = Color.Black
    Public gcolF新規 As Color = Color.FromArgb(&H28, &HFF, &H28)
    Public gcolF変更 As Color = Color.FromArgb(&HFF, &H82, 0)
    Public gcolF削除 As Color = Color.FromArgb(&HFF, 0, &H82)
    Public gcolF印字 As Color = Color.FromArgb(0, &H82, &HFF)
    Public gcolBフリー As Color = Color.FromArgb(&HEB, &HEB, &HEB)
    Public gcolB新規 As Color = Color.FromArgb(&HBE, &HFF, &HBE)
    Public gcolB変更 As Color = Color.FromArgb(&HFF, &HFF, &HBE)
    Public gcolB削除 As Color = Color.FromArgb(&HFF, &HBE, &HFF)
    Public gcolB印字 As Color = Color.FromArgb(&HBE, &HFF, &HFF)

    Public gcol選択行 As Color = Color.Yellow

    Public gstrフリー処理 As String = ""
    Public gstr新規処理 As String = "[ 新規処理 ]"
    Public gstr変更処理 As String = "[ 変更処理 ]"
    Public gstr削除処理 As String = "[ 削除処理 ]"
    Public gstr印字処理 As String = "[ 印字処理 ]" 'フォーカスナビ '2014/04/04


    '規格数の指定
    Public gintKIKAK_CD() As Integer = {0, 1, 2, 3, 4, 5, 6}

#End Region

#Region "スタートアップ処理"

    '####################################################################################################
    '##
    '##              スタートアップ処理
    '##
    '####################################################################################################
    Function fncStartMain() As Boolean
        ' Returns False only when the common start routine fails. In that case the user has
        ' already seen a message and no setting has been read. Otherwise every settings field is
        ' filled and True is returned.
        Dim strErrMsg As String = ""

        '############################
        '##
        '## application pathの取得  'フォーカスナビ '2014/04/04
        '##
        '############################
        gstrAPL_PATH = Application.StartupPath

        '#### 開始処理
        gobjCommDB.mstrPATH = gstrAPL_PATH

        ' mstrPATH is set just before this call, so the common start routine gets the startup
        ' folder. If this call fails, the settings below are never copied.
        If gobjCommDB.pfc共通開始() = False Then
            strErrMsg = "プログラム開始できませんでした。強制終了いたします。"
            MessageBox.Show(strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        '############################
        '##
        '## Iniファイルの読込
        '##
        '############################
        'Iniより設定データの内容を取得
        gintIni会社 = gobjCommDB.Xml初期設定.Xml会社
        ' Each value is copied once, at startup. A later change to gobjCommDB.Xml初期設定 does not
        ' reach these fields unless fncStartMain runs again.
        gintIni店舗 = gobjCommDB.Xml初期設定.Xml店舗
        gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
        gintIni端末 = gobjCommDB.Xml初期設定.Xml端末
        gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
        glngIni担当者 = gobjCommDB.Xml初期設定.Xml担当者         '2015/05/29
        '複数起動制御
        gintInt複数起動 = gobjCommDB.Xml初期設定.Xml複数起動
        gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル
        gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH
        gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast
        gintIniCSV_READ_Last = gobjCommDB.Xml初期設定.XmlCSV_READ_Last
        gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH
        gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast
        gintIniCSV_WRITE_Last = gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last
        gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH
        gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH
        gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH               '2022/12/08 [バグ修正] Ｌｉｎｕｘ版での不具合修正
        gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG
        gintIni端末Level = gobjCommDB.Xml初期設定.Xml端末Level
        gintIni担当Level = gobjCommDB.Xml初期設定.Xml担当Level
        gintIniメンテMode = gobjCommDB.Xml初期設定.XmlメンテMode
        gblnIni実行chk = gobjCommDB.Xml初期設定.Xml実行チェック         '2014/12/22
        gintIniSuperPassWord = gobjCommDB.Xml初期設定.XmlSuperPassWord
        gintIniPrintNo = gobjCommDB.Xml初期設定.XmlPrintNo
        gintIni検索 = gobjCommDB.Xml初期設定.Xml検索
        gintIni処理店舗 = gobjCommDB.Xml初期設定.Xml処理店舗
        gintIni週開始曜日 = gobjCommDB.Xml初期設定.Xml週開始曜日
        gstrIniプリンター = gobjCommDB.Xml初期設定.Xmlプリンター
        gintIni合計検証 = gobjCommDB.Xml初期設定.Xml合計検証         '2011/01/17
        gintIni複数実行 = gobjCommDB.Xml初期設定.Xml複数実行         '2013/05/23
        gintIni履歴実行 = gobjCommDB.Xml初期設定.Xml履歴実行                 '2013/06/19
        gintIniMATE = gobjCommDB.Xml初期設定.XmlMATE                         'フォーカスナビ '2014/04/04
        gintIni発仕分配 = gobjCommDB.Xml初期設定.Xml発仕分配                 '2014/06/26
        '2015/08/11 add start
        gintIni伝票変更Pass = gobjCommDB.Xml初期設定.Xml伝票変更Pass         '2015/08/11
        gintIni伝票削除Pass = gobjCommDB.Xml初期設定.Xml伝票削除Pass         '2015/08/11
        '2015/08/11 add end
        gintIni下代表示 = gobjCommDB.Xml初期設定.Xml下代表示

        ' Only reached after every setting has been copied.
        Return True
    End Function

#End Region

    ''' <summary>
    ''' Reports failure through its text result: "" means success, and any other text is a message
    ''' to show before ending. The connection is opened only when its State is Closed; any other
    ''' state skips the open and carries on with the existing connection.
    ''' </summary>
    Function fncInitDB() As String
        If gobjCommDB.mcnnMate.State = ConnectionState.Closed Then
            If gobjCommDB.pfcDBOpen() = False Then
                Return "データベースに接続できませんでした。強制終了いたします。"
            End If
        End If

        '##########
        gobjTanto.mcnnMate = gobjCommDB.mcnnMate                         '担当者マスタ
        ' From gobjTanto above through mobjDENP_Get, every helper gets the very same connection
        ' object, so they all work through one database session.
        gobjTenpo.mcnnMate = gobjCommDB.mcnnMate                         '店舗マスタ
        gobjSYOHN.mcnnMate = gobjCommDB.mcnnMate                         '商品マスタ
        gobjSiire.mcnnMate = gobjCommDB.mcnnMate                         '仕入先マスタ
        gobjBumon.mcnnMate = gobjCommDB.mcnnMate                         '部門マスタ
        gobjTaxmf.mcnnMate = gobjCommDB.mcnnMate                         '消費税マスタ
        gobjSystem.mcnnMate = gobjCommDB.mcnnMate                        'システムパラメータマスタ
        gobjSName.mcnnMate = gobjCommDB.mcnnMate                         '商品名マスタ
        gobjHinban.mcnnMate = gobjCommDB.mcnnMate                        '品番マスタ
        gobjTag.mcnnMate = gobjCommDB.mcnnMate                           'タグ発効マスタ
        gobjBunpai.mcnnMate = gobjCommDB.mcnnMate                        '自動分配モジュール
        gobjLabel.mcnnMate = gobjCommDB.mcnnMate                         'ラベル発効モジュール
        gobjKIKAK.mcnnMate = gobjCommDB.mcnnMate                         '規格モジュール
        gobjHACY.mcnnMate = gobjCommDB.mcnnMate                          '発注ON/OFF
        gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate                        'マスタ検索モジュール
        mobjDENP_Get.mcnnMate = gobjCommDB.mcnnMate

        '####################################################################################################################################################'2014/08/18
        gobjTanto.mobjcommDB = gobjCommDB                         '担当者マスタ
        ' Each helper also gets a reference to the common object. gFrmMs_Get takes it through
        ' mobjCmn and mobjDENP_Get through its own gobjCommDB member; the other helpers use
        ' mobjcommDB.
        gobjTenpo.mobjcommDB = gobjCommDB                         '店舗マスタ
        gobjSYOHN.mobjcommDB = gobjCommDB                         '商品マスタ
        gobjSiire.mobjcommDB = gobjCommDB                         '仕入先マスタ
        gobjBumon.mobjcommDB = gobjCommDB                         '部門マスタ
        gobjTaxmf.mobjcommDB = gobjCommDB                         '消費税マスタ
        gobjSystem.mobjcommDB = gobjCommDB                         'システムパラメータマスタ
        gobjSName.mobjcommDB = gobjCommDB                         '商品名マスタ
        gobjHinban.mobjcommDB = gobjCommDB                        '品番マスタ
        gobjTag.mobjcommDB = gobjCommDB                                'タグ発効マスタ
        gobjBunpai.mobjcommDB = gobjCommDB                         '自動分配モジュール
        gobjLabel.mobjcommDB = gobjCommDB                         'ラベル発効モジュール
        gobjKIKAK.mobjcommDB = gobjCommDB                         '規格モジュール
        gobjHACY.mobjcommDB = gobjCommDB
        gFrmMs_Get.mobjCmn = gobjCommDB
        mobjDENP_Get.gobjCommDB = gobjCommDB '2010/04/23 初期化していない場合仕入れの検索でエラーになる。

        ' The system date is fetched only after the connection is ready. The start date and time
        ' are then kept in the globals and are not refreshed later.
        gobjCommDB.pfcGetSysdate()
        gintSTART_Date = gobjCommDB.mintSYSDATE
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time

        'フォーカスナビ '2014/04/04
        'システムパラメータ 端数処理を取得　'2011/09/07
        With gobjSystem
            ' Clearing first resets the parameter buffer. Slot 0 then receives the company code
            ' read by fncStartMain before fncシステム_get is called.
            .subシステム_Clear_All()
            .mudtSYSTM(0).mintKAISYA = gintIni会社 '会社コード
            'データ取得　
            If .fncシステム_get = True Then
                ' gint端数処理 is set only when the fetch succeeds; on failure it keeps its earlier
                ' value.
                gint端数処理 = .mudtSYSTM(0).mintHASU                  '端数処理:1:切り捨て　2:切り上げ　3:四捨五入 '2011/09/07
            Else
                ' At this point the connection and start time have already been set up; only the
                ' rounding mode is missing.
                Return "システムパラメータの取得に失敗しました。強制終了いたします。"
            End If
        End With
        'グローバル処理'2011/08/29
        Return ""
    End Function

    '指定された担当者のみのデータにする
    Function fncShowAllTenpo(intMode As Integer, lst対象店舗 As List(Of DistriTenpo)) As Boolean
        ' Static locals live for the whole process, even though they are named like globals. They
        ' keep the picker's last confirmed store and group arrays between calls.
        Static gudtTENPO_SET() As Frm店舗選択.mFrm店舗選択.T_Data
        Static gintTenpoMax As Integer
        Static gudtGROUP_SET() As Frm店舗選択.mFrm店舗選択.G_Data
        Static gintGroupMax As Integer
        Dim i As Integer
        Dim udt対象店舗 As DistriTenpo

        With gfrm店舗選択
            .mcnnMate = gobjCommDB.mcnnMate
            .gobjcommDB = gobjCommDB
            .mint店舗選択 = 10 '任意
            .mstr名称 = "分配店舗"
            ' A zero count means nothing is cached yet. A zero count is the state before any
            ' confirmed intMode 1 call, so the picker starts from its own data. After such a call,
            ' the cached arrays and counts are handed back so the earlier choices appear again.
            If gintTenpoMax > 0 Then
                .mintTenpo_Max = gintTenpoMax
                .mudtTENPO_SET = gudtTENPO_SET
                .mintGroup_Max = gintGroupMax
                .mudtGROUP_SET = gudtGROUP_SET
            End If
            ' Keeps the picker above other windows while it is shown modally below.
            .TopMost = True
        End With

        ' Modal call: the code below runs only after the picker closes, and mblnOutFlag tells
        ' whether it was confirmed.
        gfrm店舗選択.ShowDialog()
        '店舗選択OK？
        If gfrm店舗選択.mblnOutFlag = True Then
            ' Only intMode 1 saves the result for the next call. With any other mode the selection
            ' is used once and the cache stays as it was.
            If intMode = 1 Then
                With gfrm店舗選択
                    gintTenpoMax = .mintTenpo_Max
                    ReDim gudtTENPO_SET(.mudtTENPO_SET.Length - 1)
                    ' Array assignment makes the static refer to the form's array itself, so the
                    ' ReDim just above is immediately replaced.
                    gudtTENPO_SET = .mudtTENPO_SET
                    gintGroupMax = .mintGroup_Max
                    ReDim gudtGROUP_SET(.mudtGROUP_SET.Length - 1)
                    gudtGROUP_SET = .mudtGROUP_SET
                End With
            End If
            ' The caller's list is cleared only on confirmation. On cancel it keeps its old
            ' contents.
            lst対象店舗.Clear()
            ' Walks every store the picker holds and keeps only those with blnTSEL set. For
            ' example, if stores 0 and 2 of 3 are ticked, the list ends with 2 entries in picker
            ' order.
            For i = 0 To gfrm店舗選択.mudtTENPO_SET.Length - 1

                With gfrm店舗選択
                    If .mudtTENPO_SET(i).blnTSEL = True Then
                        udt対象店舗.strCD = .mudtTENPO_SET(i).intCd.ToString
                        udt対象店舗.strNM = .mudtTENPO_SET(i).strTNM.ToString
                        udt対象店舗.strKOSU = "0"
                        ' The structure is added by value, so reusing udt対象店舗 on the next pass
                        ' does not change entries already in the list.
                        lst対象店舗.Add(udt対象店舗)
                    End If
                End With
            Next
        End If

        ' True means confirmed and the list refilled. False means cancelled and the list
        ' untouched.
        Return gfrm店舗選択.mblnOutFlag

    End Function
End Module
