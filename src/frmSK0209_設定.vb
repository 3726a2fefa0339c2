''' <summary>
''' A modal settings dialog that lets the user edit a use flag, an init flag, a focus choice and a
''' value for each of the entries 2 to 11 of the shared gudt項目Data array, then writes them back.
''' Load binds the designer controls into index-aligned arrays, sets the labels and fills the values
''' through subLoad設定. Shown sets up the header and function-key panel and then asks for a password,
''' closing the form on a mismatch. Key presses reach CntFP, which raises cntFkey_Down: F1 closes
''' with Cancel, F3 reloads from gudt項目Data and drops the edits, and F12 commits after confirmation,
''' returning Yes only when the commit was done.
''' </summary>
Public Class frmSK0209_設定
    ''' <summary>
    ''' Filled in Shown with the enabled state of each function key, from index 1 up; index 0 is not
    ''' copied.
    ''' </summary>
    Private Fkey(C_MAX_Fkey) As Boolean
    ''' <summary>
    ''' These are the function-key numbers produced by the KeyDown mapping (F1 gives 1, F12 gives
    ''' 12), and they also index the CntFP arrays.
    ''' </summary>
    Private Const F終了 As Integer = 1
    Private Const F中止 As Integer = 3
    Private Const F実行 As Integer = 12

    ''' <summary>
    ''' Arrays are sized C_MAX_項目 = 11, giving indices 0 to 11. Only 2 to 11 are filled, so that each
    ''' index equals its gudt項目Data index.
    ''' </summary>
    Private mrbn(C_MAX_項目) As System.Windows.Forms.RadioButton
    Private mcboUse(C_MAX_項目) As System.Windows.Forms.ComboBox
    Private mcboInit(C_MAX_項目) As System.Windows.Forms.ComboBox
    Private mtxtValue(C_MAX_項目) As System.Windows.Forms.TextBox


#Region "フォームロード"
    ''' <summary>
    ''' The control arrays must be bound before subLoad設定 runs, because it indexes all four arrays
    ''' from 2 to 11.
    ''' </summary>
    Private Sub frmMT0209_設定_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        mrbn(2) = rbn1
        mrbn(3) = rbn2
        mrbn(4) = rbn3
        mrbn(5) = rbn4
        mrbn(6) = rbn5
        mrbn(7) = rbn6
        mrbn(8) = rbn7
        mrbn(9) = rbn8
        mrbn(10) = rbn9
        mrbn(11) = rbn10

        mcboUse(2) = cmbUse1
        mcboUse(3) = cmbUse2
        mcboUse(4) = cmbUse3
        mcboUse(5) = cmbUse4
        mcboUse(6) = cmbUse5
        mcboUse(7) = cmbUse6
        mcboUse(8) = cmbUse7
        mcboUse(9) = cmbUse8
        mcboUse(10) = cmbUse9
        mcboUse(11) = cmbUse10

        mcboInit(2) = cmbInit1
        mcboInit(3) = cmbInit2
        mcboInit(4) = cmbInit3
        mcboInit(5) = cmbInit4
        mcboInit(6) = cmbInit5
        mcboInit(7) = cmbInit6
        mcboInit(8) = cmbInit7
        mcboInit(9) = cmbInit8
        mcboInit(10) = cmbInit9
        mcboInit(11) = cmbInit10

        mtxtValue(2) = txtValue1
        mtxtValue(3) = txtValue2
        mtxtValue(4) = txtValue3
        mtxtValue(5) = txtValue4
        mtxtValue(6) = txtValue5
        mtxtValue(7) = txtValue6
        mtxtValue(8) = txtValue7
        mtxtValue(9) = txtValue8
        mtxtValue(10) = txtValue9
        mtxtValue(11) = txtValue10

        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ControlBox = False                               '   閉じるボタンを使用しない
        Me.StartPosition = FormStartPosition.CenterScreen
        ' KeyPreview lets the form's KeyDown see function keys even while a child control has
        ' focus.
        Me.KeyPreview = True
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow

        With Me
            .lbl区分.Text = Trim(gudt項目Data(KeyCtrl.区分).strName)
            .lbl委託.Text = Trim(gudt項目Data(KeyCtrl.委託仕入).strName)
            .lbl印刷.Text = Trim(gudt項目Data(KeyCtrl.伝票印刷).strName)
            .lbl店舗.Text = Trim(gudt項目Data(KeyCtrl.店舗).strName)
            .lbl仕入先.Text = Trim(gudt項目Data(KeyCtrl.仕入先).strName)
            .lbl担当者.Text = Trim(gudt項目Data(KeyCtrl.担当者).strName)
            .lbl処理日付.Text = Trim(gudt項目Data(KeyCtrl.処理日付).strName)
            .lbl納品日付.Text = Trim(gudt項目Data(KeyCtrl.納品日付).strName)
            .lbl伝票番号.Text = Trim(gudt項目Data(KeyCtrl.伝票番号).strName)
        End With

        '----- Load設定 -----
        subLoad設定()

    End Sub
#End Region

#Region "SetComboBox"
    '   Combo set
    Private Sub subSetComboBox(ByVal cmb As System.Windows.Forms.ComboBox, ByVal intValue As Integer)
        ' A non-zero value selects item 0 and zero selects item 1. fnc設定実行 reverses this with Xor
        ' 1, so a stored 1 becomes index 0 and is saved back as 1, while any other non-zero value
        ' such as 5 is also saved back as 1.
        If intValue <> 0 Then
            cmb.SelectedIndex = 0
        Else
            cmb.SelectedIndex = 1
        End If

    End Sub
#End Region

#Region "FromShown"
    Private Sub frmMT0209_設定_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Dim intCnt As Integer

        ' Both panels are initialised before their name and function arrays are filled, and they
        ' are displayed only after that.
        Call CntHP.mcntHP_Init()
        Call CntFP.mcntFP_Init()

        '   head
        CntHP.mcntHP_NAME(0) = gudt項目Data(0).strName & " メンテナンス"
        CntHP.mcntHP_Disp()

        '   F keyまわり
        CntFP.mcntFPintF_FUNC(0) = True

        CntFP.mcntFPintF_FUNC(F終了) = True
        CntFP.mcntFPstrL_NAME(F終了) = "F1"
        CntFP.mcntFPstrB_NAME(F終了) = "終了"
        CntFP.mcntFPcolBColor(F終了) = System.Drawing.Color.LightCoral
        CntFP.mcntFPcolFColor(F終了) = System.Drawing.Color.Black

        CntFP.mcntFPintF_FUNC(F中止) = True
        CntFP.mcntFPstrL_NAME(F中止) = "F3"
        CntFP.mcntFPstrB_NAME(F中止) = "中止"
        CntFP.mcntFPcolBColor(F中止) = System.Drawing.Color.LightPink
        CntFP.mcntFPcolFColor(F中止) = System.Drawing.Color.Red

        CntFP.mcntFPintF_FUNC(F実行) = True
        CntFP.mcntFPstrL_NAME(F実行) = "F12"
        CntFP.mcntFPstrB_NAME(F実行) = "実行"
        CntFP.mcntFPcolBColor(F実行) = System.Drawing.Color.WhiteSmoke
        CntFP.mcntFPcolFColor(F実行) = System.Drawing.Color.DarkGreen

        '   F key状態の保存
        For intCnt = 1 To C_MAX_Fkey
            Fkey(intCnt) = CntFP.mcntFPintF_FUNC(intCnt)
        Next

        CntFP.cntsubFP_Disp(F終了)


        '   処理開始
        Call sub処理開始()


    End Sub
#End Region

#Region "key down"
    Private Sub FrmMT1205_設定_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        '----- F key判断 -----
        If e.KeyCode >= Keys.F1 And e.KeyCode <= Keys.F12 Then
            ' Keys.F1 to Keys.F12 are consecutive enum values, so F3 gives 3 - 1 + 1 = 3, which
            ' matches F中止.
            CntFP.cntFkey_Down_Chk(e.KeyCode - Keys.F1 + 1)
        End If

    End Sub
#End Region

#Region "key up"
    Private Sub frmMT0209_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp

    End Sub
#End Region

#Region "F Keyのイベント制御"
    ''' <summary>
    ''' e is the function-key number that CntFP passes on; keys without a case here are ignored.
    ''' </summary>
    Private Sub CntFP_cntFkey_Down(ByVal e As Integer) Handles CntFP.cntFkey_Down
        Select Case e
            Case F終了  '  終了
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case F中止      '   中止
                ' Edits are discarded by reloading from gudt項目Data, and the form stays open.
                subLoad設定()
            Case F実行      '   実行
                ' The form closes whether or not the user confirmed; a No answer closes it with
                ' Cancel, and gudt項目Data is left untouched.
                If fnc設定実行() = True Then
                    Me.DialogResult = Windows.Forms.DialogResult.Yes
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                End If
                Me.Close()
        End Select
    End Sub
#End Region

#Region "処理開始Init"
    '--------------------------------------------------------------------------------------------------------------------------------------------------------  
    '   処理区分   :   sub処理開始()
    '   機能       :   処理開始Init
    '   備考       :   
    '--------------------------------------------------------------------------------------------------------------------------------------------------------  
    Private Sub sub処理開始()
        ' This runs from Shown, so the form is already visible and loaded when the password is
        ' asked. On a mismatch, Close on a modal form leaves the caller with Cancel.
        gobjPassWord.ShowDialog()

        If gobjPassWord.mintPassWord <> gintIniSuperPassWord Then
            Dim strMessage As String = "パスワードが違います。処理を終了します。"
            MessageBox.Show(strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.Close()
        End If
    End Sub
#End Region

#Region "Load設定"
    '   Load設定
    Private Sub subLoad設定()
        Dim intN As Integer

        For intN = 2 To 11
            Call subSetComboBox(mcboUse(intN), gudt項目Data(intN).intLevel)
            Call subSetComboBox(mcboInit(intN), gudt項目Data(intN).intInit)

            '-- 設定値を数値化
            Dim intTmp As Integer = fncCheck_CInt(gudt項目Data(intN).strNewSet.Trim)
            Select Case intN
                Case 2
                    ' Values above 4 show as "0" and smaller ones pass through, so 7 becomes "0"
                    ' and 3 stays "3"; nothing clamps negative values.
                    If intTmp > 4 Then
                        mtxtValue(intN).Text = "0"
                    Else
                        mtxtValue(intN).Text = intTmp.ToString()
                    End If
                Case 5
                    ' Entries 5 and 7 ignore strNewSet and show the global defaults instead, and a
                    ' commit then writes those texts into strNewSet.
                    mtxtValue(intN).Text = gintIni処理店舗.ToString()
                Case 7
                    mtxtValue(intN).Text = glngIni担当者.ToString()
                ' Any non-zero value shows as "1", so 5 becomes "1".
                Case 3, 4
                    If intTmp = 0 Then
                        mtxtValue(intN).Text = "0"
                    Else
                        mtxtValue(intN).Text = "1"
                    End If
                Case Else
                    ' The stored text is shown untrimmed, unlike the trimmed copy parsed above.
                    mtxtValue(intN).Text = gudt項目Data(intN).strNewSet
            End Select

            '-- フォーカス --
            If gudt項目Data(intN).intFocus > 0 Then
                ' This only ever sets Checked and never clears a button.
                mrbn(intN).Checked = True
            End If

        Next

    End Sub
#End Region

#Region "設定実行"
    '--------------------------------------------------------------------------------------------------------------------------------------------------------  
    '   処理区分   :   fnc設定実行()
    '   機能       :   NEW設定実行
    '   備考       :   
    '--------------------------------------------------------------------------------------------------------------------------------------------------------  
    Private Function fnc設定実行() As Boolean
        Dim intN As Integer
        Dim strMesage As String = ""

        strMesage = "この設定に更新してもよろしいですか？　"

        ' Any answer other than Yes leaves gudt項目Data unchanged.
        If DialogResult.Yes <> MessageBox.Show(strMesage, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
            Return False
        End If

        For intN = 2 To 11

            ' Xor 1 turns index 0 into 1 and index 1 into 0, the reverse of subSetComboBox.
            gudt項目Data(intN).intLevel = mcboUse(intN).SelectedIndex Xor 1
            gudt項目Data(intN).intInit = mcboInit(intN).SelectedIndex Xor 1
            ' IIf returns an Object, so CInt turns it back into the 0 or 1 that subLoad設定 compares
            ' with > 0.
            gudt項目Data(intN).intFocus = CInt(IIf(mrbn(intN).Checked, 1, 0))
            ' The text is stored as typed; the 0 to 4 and 0/1 forms are applied only when loading.
            gudt項目Data(intN).strNewSet = mtxtValue(intN).Text

        Next


        Return True

    End Function
#End Region

End Class
