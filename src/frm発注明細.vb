''' <summary>
''' Edits the detail lines of one order in the mrsSubMEISAI sheet. Each data row holds a size,
''' colour, quantity, tag count and a per-store split kept as slash-terminated strings, and a final
''' row captioned "*" takes new entries. Shown, F3 and the cancel button load glstMrsSub(gintIndex)
''' through subDisp_MrsSubGrid and fill the "*" row's stores. Cell checks in LeaveCell and Validated
''' normalise codes, grow the sheet and refresh lbl発注残数 as lblKOSU minus the live quantities. fnc実行
''' (F12 or btn実行) accepts only a zero remainder and store splits within each quantity, then
''' subSet_ListDat writes the live rows back into the same list. The Home key on a colour cell runs
''' a prefix search through txtDummy's GotFocus using mintMRowColor and mblnCOLOR, which EnterEdit
''' then consumes to open the filtered list.
''' </summary>
Public Class frm発注明細

#Region "変数定義(クラス内で使用)"
    ''' <summary>
    ''' Lists every colour from gdtbCOLOR; it is the template's colour editor, and it is put back on
    ''' a cell when a Home search runs with an empty keyword.
    ''' </summary>
    Private mobjComboBoxEditor_ALLCOLOR As New GrapeCity.Win.ElTabelle.Editors.ComboBoxEditor  '未使用カラーサイズ
    ''' <summary>
    ''' Row whose colour is being searched via the Home key, or -1 when no search is running; while
    ''' it is not -1, Validated skips its check and fncCheckSet_MrsValue leaves the colour cell
    ''' unparsed.
    ''' </summary>
    Private mintMRowColor As Integer = -1               'COLOR入力行ROW保管用 
    ''' <summary>
    ''' Colour list filtered by the Home-key search; one shared instance, cleared and refilled on
    ''' each search and attached to the searched row's colour cell.
    ''' </summary>
    Private mobjComboBoxEditor As New GrapeCity.Win.ElTabelle.Editors.ComboBoxEditor    'サイズ/カラー
    ''' <summary>
    ''' Set by txtDummy_GotFocus once a filtered list is attached; the next EnterEdit clears it and
    ''' opens the colour drop-down.
    ''' </summary>
    Private mblnCOLOR As Boolean = False                'COLOR入力行ROW保管用 
#End Region

#Region "種別処理(ユーザー)"
    Public Sub New()
        InitializeComponent()

        Dim fColors() As Color
        With Me
            .MaximizeBox = False            'Maximize    無効
            .MinimizeBox = False            'Minimizeボタン無効
            .ControlBox = False             'Controlボックス無効
            .StartPosition = FormStartPosition.Manual
            .KeyPreview = True              'キー入力をフォームへ送信する
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow

            ' With gintIni発仕分配 = 0 the store-change button and its F10 label are hidden; Shown
            ' also adjusts column widths in the same case.
            If gintIni発仕分配 = 0 Then
                .lblF10.Visible = False              'lblF10を非表示にする
                .btn店舗変更.Visible = False
            End If
        End With

        '＜＜マルチロー数が追加された場合の色設定＞＞
        With mrsSubMEISAI
            fColors = New Color() {Color.White, Color.FromArgb(&HC0, &HFF, &HFF)}
            .AlternateMRowColor = True              'マルチローの色付けをするかどうかを設定
            .MRowColorPattern = fColors             'マルチローの交互の色を設定
            .KeepHighlighted = False                '非アクティブカレントセルをハイライト表示にしない（False：なし、True：点線で囲われる）
            .ColumnHeaders.AllowResize = GrapeCity.Win.ElTabelle.DirectionMode.None '列見出し行(ColumnHeader)の行の高さを変更可能にするには「True」
            .EditType = GrapeCity.Win.ElTabelle.EditType.Text    'セルの入力方式を指定(ExitOnArrows=Trueを設定されている場合は「EditType=True」にする)
            .HighlightEditText = True               'Cell入力の際に入力内容を反転表示するか（入力文字色が真っ白にならない様にする）
            .ExitOnArrows = True                    'セル編集中の場合に、矢印キーでセルの移動を行って、カーソルを禁止しないようにする
            .AllowUserToAddMRows = False            'MRowの追加を禁止
        End With
    End Sub

    Private Sub frm発注明細_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub mFrm発注明細_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Rows left from an earlier showing are dropped and the search state reset before the
        ' template and data are loaded.
        If 0 < mrsSubMEISAI.MaxMRows Then
            mrsSubMEISAI.Clear()                        'MRowをクリアする
            mrsSubMEISAI.MaxMRows = 0
        End If
        mintMRowColor = -1                              'COLOR入力行ROWの変数クリア
        mblnCOLOR = False                               'COLOR入力行ROWの変数クリア

        ' The combo editors are rebuilt from gdtbSIZE and gdtbCOLOR on every showing.
        Call subSet_MrsTemplate()


        If gintIni発仕分配 = 0 Then
            Call mrsSubMEISAI.SetColumnWidth(4, 0)          '分配時に非表示だった列を 0幅で表示
            Call mrsSubMEISAI.SetColumnWidth(0, 209)
            Call mrsSubMEISAI.SetColumnWidth(1, 217)
        End If
        lblMessage.Text = ""


        '発注明細の内容をシートにセット

        'まず、要素数を追加
        If glstMrsSub.Length <= gintIndex Then
            ' ReDim Preserve grows the shared array so that gintIndex is its upper bound, keeping
            ' the lists already stored; an empty slot then gets a new list, so the later load and
            ' write-back have one to work on.
            ReDim Preserve glstMrsSub(gintIndex)
        End If
        If glstMrsSub(gintIndex) Is Nothing Then
            glstMrsSub(gintIndex) = New List(Of MrsSub)
        End If
        Call subDisp_MrsSubGrid(glstMrsSub(gintIndex))      '発注明細テーブルの内容をシートにセット

        ' MaxMRows = 1 means only the "*" row exists: a new order starts it with all stores from
        ' glst対象店舗; otherwise the "*" row inherits the stores of the last data row (index MaxMRows
        ' - 2) with zero counts.
        If mrsSubMEISAI.MaxMRows = 1 AndAlso genmMode = 処理Mode.新規 Then    'レコードが存在しない場合
            Call subSet_ToRow対象店舗(0, glst対象店舗)      '全店舗リストをセット
        ElseIf mrsSubMEISAI.MaxMRows > 1 Then
            subSet_DefaultTenpo(mrsSubMEISAI.MaxMRows - 2)  '選択されている店舗をセット
        End If
        ' The TENPO cell of the "*" row is disabled while that row has no store codes, so the
        ' split dialog can't be opened for it.
        If mrsSubMEISAI(mrsSubMEISAI.MaxMRows - 1, "TenpoCD").Text = "" Then
            mrsSubMEISAI(mrsSubMEISAI.MaxMRows - 1, "TENPO").Enabled = False
        End If

        Call subDisp_発注残数()

        ' The companion size/colour form is opened with the item number and closed again in
        ' FormClosed.
        With frmSizeColor
            .mstrHINBAN = lbl品番.Text
            Call .Show()
        End With

        mrsSubMEISAI.Focus()                            'フォーカスをセット

        mrsSubMEISAI.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.MoveLeft)       'カーソル←
        mrsSubMEISAI.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.MoveRight)       'カーソル→

    End Sub

    ''' <summary>
    ''' Closes the companion frmSizeColor opened in Shown.
    ''' </summary>
    Private Sub frm発注明細_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        With frmSizeColor
            Call .Close()
        End With
    End Sub

    ''' <summary>
    ''' KeyPreview lets these function keys reach the form while the sheet has focus.
    ''' </summary>
    Private Sub frm発注明細_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
                Handles MyBase.KeyDown

        Dim lst対象店舗 As List(Of DistriTenpo)

        Select Case e.KeyCode
            Case Windows.Forms.Keys.F1

                '■終了
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Call Me.Close()
            Case Windows.Forms.Keys.F3

                ' F3 does the same as the 中止 button: edits are thrown away and the lines are
                ' reloaded from glstMrsSub, the "*" row getting its stores as in Shown.
                Call mrsSubMEISAI.Clear()              'クリア
                Call subDisp_MrsSubGrid(glstMrsSub(gintIndex))
                If mrsSubMEISAI.MaxMRows = 1 AndAlso genmMode = 処理Mode.新規 Then    'レコードが存在しない場合
                    Call subSet_ToRow対象店舗(0, glst対象店舗)      '全店舗リストをセット
                ElseIf mrsSubMEISAI.MaxMRows > 1 Then
                    subSet_DefaultTenpo(mrsSubMEISAI.MaxMRows - 2)  '選択されている店舗をセット
                End If
                If mrsSubMEISAI(mrsSubMEISAI.MaxMRows - 1, "TenpoCD").Text = "" Then
                    mrsSubMEISAI(mrsSubMEISAI.MaxMRows - 1, "TENPO").Enabled = False
                End If
                Call subDisp_発注残数()
                Call mrsSubMEISAI.Focus()
            Case Windows.Forms.Keys.F10                 '全店舗表示

                ' F10 and btn店舗変更 both replace the store lists of every row with the stores chosen
                ' in fncShowAllTenpo, when it returns True.
                lst対象店舗 = New List(Of DistriTenpo)
                If fncShowAllTenpo(0, lst対象店舗) = True Then
                    Call subSet_対象店舗(lst対象店舗)
                End If
            Case Windows.Forms.Keys.F12                 '設定（実行）

                ' Same path as btn実行: the form closes with Yes only when fnc実行 has passed its
                ' checks and written the rows back.
                If fnc実行() = True Then
                    Me.DialogResult = Windows.Forms.DialogResult.Yes
                    Call Me.Close()
                    Return
                End If
            Case Windows.Forms.Keys.Up                  '矢印キー(↑)
            Case Windows.Forms.Keys.Down                '矢印キー(↓)
        End Select
    End Sub

    Private Sub btn実行_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn実行.Click
        If fnc実行() = True Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Call Me.Close()
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        '■戻る
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Call Me.Close()
    End Sub

    ''' <summary>
    ''' Throws away edits and reloads from glstMrsSub(gintIndex) as F3 does, then puts the active
    ''' cell on the first row's first cell.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Call mrsSubMEISAI.Clear()              'クリア
        Call subDisp_MrsSubGrid(glstMrsSub(gintIndex))
        If mrsSubMEISAI.MaxMRows = 1 AndAlso genmMode = 処理Mode.新規 Then    'レコードが存在しない場合
            Call subSet_ToRow対象店舗(0, glst対象店舗)      '全店舗リストをセット
        ElseIf mrsSubMEISAI.MaxMRows > 1 Then
            subSet_DefaultTenpo(mrsSubMEISAI.MaxMRows - 2)  '選択されている店舗をセット
        End If
        If mrsSubMEISAI(mrsSubMEISAI.MaxMRows - 1, "TenpoCD").Text = "" Then
            mrsSubMEISAI(mrsSubMEISAI.MaxMRows - 1, "TENPO").Enabled = False
        End If
        Call subDisp_発注残数()
        Call mrsSubMEISAI.Focus()

        mrsSubMEISAI.ActivePosition = New GrapeCity.Win.ElTabelle.MPosition(0, 0, 0)
        mrsSubMEISAI.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.MoveLeft)       'カーソル←
        mrsSubMEISAI.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.MoveRight)      'カーソル→
    End Sub

    Private Sub btn店舗変更_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn店舗変更.Click
        Dim lst対象店舗 As List(Of DistriTenpo)

        lst対象店舗 = New List(Of DistriTenpo)
        If fncShowAllTenpo(0, lst対象店舗) = True Then
            Call subSet_対象店舗(lst対象店舗)
        End If
    End Sub

    ''' <summary>
    ''' Builds the size and colour combo lists as the code padded to four, " : ", then the name,
    ''' which is the same format fncCheckSet_MrsValue and subDisp_MrsSubGrid write, so Val can read
    ''' the code back; e.g. CD 7 becomes "   7 : " plus the name.
    ''' </summary>
    Private Sub subSet_MrsTemplate()

        Dim strBuff As String
        Dim objTemp As GrapeCity.Win.ElTabelle.Template
        Dim objComboBoxEditor As GrapeCity.Win.ElTabelle.Editors.ComboBoxEditor

        objTemp = mrsSubMEISAI.Template

        objComboBoxEditor = New GrapeCity.Win.ElTabelle.Editors.ComboBoxEditor
        For Each drow As DataRow In gdtbSIZE.Rows
            strBuff = drow.Item("CD").ToString.PadLeft(4) & " : "
            objComboBoxEditor.Items.Add(strBuff & drow.Item("NM").ToString)
        Next
        ' The all-colour editor is a field reused across showings, so it is emptied first; the
        ' size editor is created anew each time.
        mobjComboBoxEditor_ALLCOLOR.Items.Clear()
        For Each drow As DataRow In gdtbCOLOR.Rows
            strBuff = drow.Item("CD").ToString.PadLeft(4) & " : "
            mobjComboBoxEditor_ALLCOLOR.Items.Add(strBuff & drow.Item("NM").ToString)
        Next

        '列ごとの設定
        objTemp.Cells(0, 0).Editor = objComboBoxEditor
        ' Template cell (1,0) is the colour cell; txtDummy_GotFocus swaps the editor of that same
        ' cell per row.
        objTemp.Cells(1, 0).Editor = mobjComboBoxEditor_ALLCOLOR

        mrsSubMEISAI.Template = objTemp
    End Sub

    ''' <summary>
    ''' Gate for F12 and btn実行: it returns False with a message when the remainder isn't zero or a
    ''' row's store split exceeds its quantity, and only after both checks pass are the rows written
    ''' back.
    ''' </summary>
    Private Function fnc実行() As Boolean

        Dim intRtn As Integer
        Dim strMSG As String

        '最終行の発注残数は、 ゼロか?
        If lbl発注残数.Text <> "0" Then
            ' lbl発注残数 is formatted with ###,##0, so zero shows as "0"; a negative remainder such
            ' as "-5" is refused as well.
            strMSG = "発注残数が ゼロではありません。 発注個数を確認して下さい。"

            Call MessageBox.Show(strMSG, "確認", _
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            fnc実行 = False
            Exit Function
        End If

        '分配個数チェック
        intRtn = fncCheck分配個数()
        ' fncCheck分配個数 returns the zero-based index of the first over-split row, which is shown to
        ' the user as index + 1.
        If -1 < intRtn Then
            strMSG = (intRtn + 1).ToString & " 行目の発注数量より分配総数が多いです。" & vbCrLf & _
                     "      分配個数を確認して下さい。"
            Call MessageBox.Show(strMSG, "確認", _
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        '発注明細へ書き戻し
        Call subSet_ListDat(glstMrsSub(gintIndex))

        Return True
    End Function

    ''' <summary>
    ''' Joins the stores into three parallel strings, each entry followed by "/": stores 0001 and
    ''' 0002 give TenpoCD "0001/0002/", and an empty list leaves all three "".
    ''' </summary>
    Private Sub subSet_ToRow対象店舗(ByVal intMRow As Integer, ByVal lst対象店舗 As List(Of DistriTenpo))

        'シートへ店舗情報の書き込み
        Dim strTenpoCD As String = ""
        Dim strTenpoNM As String
        Dim strTenpoKOSU As String
        strTenpoNM = ""
        strTenpoKOSU = ""

        For Each work As DistriTenpo In lst対象店舗
            strTenpoCD &= work.strCD & "/"
            strTenpoNM &= work.strNM & "/"
            strTenpoKOSU &= work.strKOSU & "/"
        Next

        mrsSubMEISAI(intMRow, "TenpoCD").Text = strTenpoCD
        mrsSubMEISAI(intMRow, "TenpoNM").Text = strTenpoNM
        mrsSubMEISAI(intMRow, "TenpoKOSU").Text = strTenpoKOSU
    End Sub

    ''' <summary>
    ''' Copies row intMRow's store codes and names into the next row and gives that row a zero count
    ''' per store. "A/B/" splits into three parts, the last one empty, so the loop runs twice and
    ''' writes "0/0/"; an empty code string splits into one part and gives "".
    ''' </summary>
    Private Sub subSet_DefaultTenpo(ByVal intMRow As Integer)

        Dim strTenpoKOSU As String = ""
        Dim intI As Integer
        Dim strAry() As String

        '選択されている店舗をセット
        strAry = mrsSubMEISAI(intMRow, "TenpoCD").Text.Split("/"c)

        For intI = 0 To strAry.Length - 2
            strTenpoKOSU &= "0/"
        Next

        mrsSubMEISAI(intMRow + 1, "TenpoCD").Text = mrsSubMEISAI(intMRow, "TenpoCD").Text
        mrsSubMEISAI(intMRow + 1, "TenpoNM").Text = mrsSubMEISAI(intMRow, "TenpoNM").Text
        mrsSubMEISAI(intMRow + 1, "TenpoKOSU").Text = strTenpoKOSU

    End Sub
    ''' <summary>
    ''' Returns the index of the first live data row whose store counts add up to more than its
    ''' KOSU, or -1; the "*" row and rows marked for deletion are skipped. E.g. TenpoKOSU "3/2/"
    ''' sums to 5 (the empty part after the last "/" is not read), so a KOSU of 4 is reported.
    ''' </summary>
    Private Function fncCheck分配個数() As Integer

        Dim i As Integer
        Dim j As Integer = 0
        Dim intSUM As Integer = 0
        Dim strWK() As String
        Dim strTenpoKOSU As String = ""

        For i = 0 To mrsSubMEISAI.MaxMRows - 2
            If CInt(mrsSubMEISAI(i, "chkDelete").Value) = 0 Then
                strTenpoKOSU = mrsSubMEISAI(i, "TenpoKOSU").Text
                strWK = strTenpoKOSU.Split("/"c)
                intSUM = 0                                          '分配数量計算用変数の初期化
                For j = 0 To strWK.Length - 2
                    intSUM += fncCheck_CInt(strWK(j))
                Next

                If CInt(mrsSubMEISAI(i, "KOSU").Value) < intSUM Then
                    Return i
                End If
            End If
        Next
        Return -1
    End Function
#End Region

#Region "種別処理(Grapeイベント)"
    ''' <summary>
    ''' The row header acts as the delete toggle: clicking it flips chkDelete between 0 and 1, and
    ''' the remainder is recomputed because marked rows don't count.
    ''' </summary>
    Private Sub mrsSubMEISAI_CellNotify(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.MCellNotifyEventArgs) Handles mrsSubMEISAI.CellNotify
        Dim intMRow As Integer
        Dim intCol As Integer

        intMRow = mrsSubMEISAI.ActiveMRowIndex
        intCol = mrsSubMEISAI.ActivePosition.Column

        Select Case e.Name			'イベント名 
            Case GrapeCity.Win.ElTabelle.CellNotifyEvents.RowHeaderDoubleClick
            Case GrapeCity.Win.ElTabelle.CellNotifyEvents.RowHeaderClick
                '削除チェックボックス押下時のイベント
                If CInt(mrsSubMEISAI(intMRow, "chkDelete").Value) = 0 Then
                    mrsSubMEISAI(intMRow, "chkDelete").Value = 1
                Else
                    mrsSubMEISAI(intMRow, "chkDelete").Value = 0
                End If

                Call subDisp_発注残数()

            Case GrapeCity.Win.ElTabelle.CellNotifyEvents.DoubleClick
            Case GrapeCity.Win.ElTabelle.CellNotifyEvents.Click
                mrsSubMEISAI(intMRow, intCol, 0).Text = mrsSubMEISAI.ActiveCell.Text
        End Select
    End Sub

    ''' <summary>
    ''' When a Home search has just attached a filtered list, the active cell is forced to COLOR and
    ''' F4 is sent to drop the list open; the flag is cleared first so this happens once.
    ''' </summary>
    Private Sub mrsSubMEISAI_EnterEdit(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.MEnterEditEventArgs) Handles mrsSubMEISAI.EnterEdit
        Dim strMSG As String = ""
        If mblnCOLOR = True Then
            mblnCOLOR = False
            mrsSubMEISAI.ActiveCellKey = "COLOR"
            System.Windows.Forms.SendKeys.Send("{F4}")
        End If


        ' Then the guidance line under the sheet is set for the cell being edited; any other cell
        ' leaves it empty.
        Select Case mrsSubMEISAI.ActiveCellKey
            Case "SIZE_A"
                strMSG = "サイズ番号を入力するか、ｓｈｉｆｔ ＋ ↑ ↓で 選択出来ます "
            Case "COLOR"
                strMSG = "カラー番号を入力するか、ｓｈｉｆｔ ＋ ↑ ↓で 選択、 入力文字 ＋ Ｈｏｍｅキーで候補検索"
            Case "KOSU"
                strMSG = "発注個数を入力して下さい"
            Case "KOSU_TAG"
                strMSG = "タグ発行枚数を入力して下さい"
            Case "TENPO"
                strMSG = "各店舗への分配発注数量の入力画面を表示します"
            Case "chkDelete"
                If genmMode = 処理Mode.新規 Then
                    strMSG = "この行を取り消す（登録しない）場合、チェックして下さい"
                Else
                    strMSG = "この行を削除する場合、チェックして下さい"
                End If
        End Select

        lblMessage.Text = strMSG
        lblMessage.Refresh()
    End Sub

    Private Sub mrsSubMEISAI_MRowInserted(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.MRowInsertedEventArgs) Handles mrsSubMEISAI.MRowInserted

    End Sub

    ''' <summary>
    ''' Enter opens the split dialog on TENPO and otherwise moves down; Home on a colour cell starts
    ''' the prefix search.
    ''' </summary>
    Private Sub mrsSubMEISAI_KeyDown(ByVal sender As System.Object, _
                        ByVal e As System.Windows.Forms.KeyEventArgs) Handles mrsSubMEISAI.KeyDown

        Dim intMRow As Integer
        Dim intKOSU_TAG As Integer = 0

        intMRow = mrsSubMEISAI.ActiveMRowIndex           '選択しているシートの行
        If intMRow < 0 Then
            Exit Sub
        End If

        Select Case e.KeyCode
            Case Windows.Forms.Keys.Enter
                If mrsSubMEISAI.ActiveCellKey = "TENPO" Then
                    Call subShow_frm分配店舗(intMRow)
                Else
                    ' When Enter leaves a quantity and the row's tag count is still "0", the tag
                    ' count becomes the quantity times 1.1 rounded up through integer division
                    ' (KOSU*11+9)\10: 5 gives 64\10 = 6, and 10 gives 119\10 = 11.
                    If mrsSubMEISAI.ActiveCellKey = "KOSU" Then
                        '問:タグ発行枚数が「0」なら
                        If mrsSubMEISAI(intMRow, "KOSU_TAG").Text = "0" Then
                            '答:1着に対し1.1枚として、端数は繰り上げ計算 
                            intKOSU_TAG = (CInt(mrsSubMEISAI.ActiveCell.Value) * 11 + 9) \ 10
                            mrsSubMEISAI(intMRow, "KOSU_TAG").Text = intKOSU_TAG.ToString
                        End If
                    End If
                    mrsSubMEISAI.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.MoveDown)      'Enterキーへの設定
                End If

            Case Windows.Forms.Keys.Home            'Homeキー
                If "COLOR" = mrsSubMEISAI.ActiveCellKey Then
                    ' mintMRowColor hands the row to txtDummy_GotFocus and is reset to -1 right
                    ' after the Focus call, so the search only happens if GotFocus runs within
                    ' that call; while it is set, the sheet's Validated does not check the cell.
                    mintMRowColor = intMRow         'ROWを保管
                    txtDummy.Focus()                'TEXTBOXのGotFocusへ処理を投げる
                    mintMRowColor = -1              'HOMEの処理終了

                    e.Handled = True
                    mrsSubMEISAI.Focus()            'mrsSubMEISAIのフォーカス処理は、最後に実行しないと無効になる
                End If
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Runs the colour search for row mintMRowColor. A non-empty keyword fills the shared filtered
    ''' list with colours whose name starts with it as typed or upper-cased; an empty keyword
    ''' restores the all-colour list. The cell value is then reset to 0 and mblnCOLOR is set for
    ''' EnterEdit.
    ''' </summary>
    Private Sub txtDummy_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDummy.GotFocus
        Dim intMRow As Integer                  'ROW
        Dim strBuff As String                   '入力されたor対象名称
        Dim strKeyWord As String

        intMRow = mintMRowColor
        ' Focus that reaches txtDummy any other way finds -1 and does nothing.
        If intMRow < 0 Then
            Exit Sub
        End If

        strKeyWord = Trim(mrsSubMEISAI(intMRow, "COLOR").Text)
        If strKeyWord <> "" Then
            mobjComboBoxEditor.Items.Clear()
            For Each drow As DataRow In gdtbCOLOR.Rows
                ' IndexOf(...) = 0 means a prefix match; e.g. the keyword "bl" matches a name
                ' starting "bl" or "BL".
                If drow.Item("NM").ToString.IndexOf(strKeyWord) = 0 _
                OrElse drow.Item("NM").ToString.IndexOf(strKeyWord.ToUpper) = 0 Then
                    strBuff = drow.Item("CD").ToString.PadLeft(4) & " : "
                    mobjComboBoxEditor.Items.Add(strBuff & drow.Item("NM").ToString)
                End If
            Next

            mrsSubMEISAI(intMRow, 1, 0).Editor = mobjComboBoxEditor
        Else
            mrsSubMEISAI(intMRow, 1, 0).Editor = mobjComboBoxEditor_ALLCOLOR
        End If

        mrsSubMEISAI(intMRow, 1, 0).Value = 0

        mintMRowColor = -1

        mblnCOLOR = True

    End Sub

    Private Sub mrsSubMEISAI_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mrsSubMEISAI.DoubleClick

    End Sub

    ''' <summary>
    ''' A click on a TENPO cell opens the split dialog for that row, as Enter does.
    ''' </summary>
    Private Sub mrsSubMEISAI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsSubMEISAI.Click
        Dim intMRow As Integer                  'ROW

        intMRow = mrsSubMEISAI.ActiveMRowIndex           '選択しているシートの行

        If intMRow < 0 Then
            Exit Sub
        End If

        If mrsSubMEISAI.ActiveCellKey = "TENPO" Then
            Call subShow_frm分配店舗(intMRow)
        End If

    End Sub

    ''' <summary>
    ''' Hands the row's three store strings and its size, colour and quantity to frm分配店舗 as a modal
    ''' dialog; on Yes it writes the three strings back and moves down. Rows with quantity "0"
    ''' return before any colour change; otherwise the row is highlighted with gcol選択行 and its
    ''' colour restored afterwards, whatever the result.
    ''' </summary>
    Private Sub subShow_frm分配店舗(ByVal intMRow As Integer)
        Dim col As Color

        col = mrsSubMEISAI.MRows(intMRow).BackColor      '色の取り出し

        '発注個数が「0」なら処理なし
        If mrsSubMEISAI(intMRow, "KOSU").Text = "0" Then
            Exit Sub
        End If
        mrsSubMEISAI.MRows(intMRow).BackColor = gcol選択行

        With frm分配店舗
            .mstrCD = mrsSubMEISAI(intMRow, "TenpoCD").Text
            .mstrNM = mrsSubMEISAI(intMRow, "TenpoNM").Text
            .mstrKOSU = mrsSubMEISAI(intMRow, "TenpoKOSU").Text

            .lblSIZE.Text = mrsSubMEISAI(intMRow, "SIZE_A").Text
            .lblCOLOR.Text = mrsSubMEISAI(intMRow, "COLOR").Text
            .lblKOSU.Text = mrsSubMEISAI(intMRow, "KOSU").Text
        End With


        'MEMO: ShowDialogの後は シートの再表示 及び Application.Activate要!!
        frmSizeColor.TopMost = False            'AppActivateで後ろに隠れた場合に備えfrmSizeColorをOFF
        frm分配店舗.ShowDialog()
        frmSizeColor.TopMost = True             'AppActivateで後ろに隠れた場合に備えfrmSizeColorをON

        Me.Refresh()

        '必要な場合、シートにセット
        If (frm分配店舗.DialogResult = Windows.Forms.DialogResult.Yes) Then     'Enterキー
            With frm分配店舗
                mrsSubMEISAI(intMRow, "TenpoCD").Text = .mstrCD
                mrsSubMEISAI(intMRow, "TenpoNM").Text = .mstrNM
                mrsSubMEISAI(intMRow, "TenpoKOSU").Text = .mstrKOSU
            End With
            mrsSubMEISAI.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.MoveDown)      'カーソル↓
        End If

        '元々の色に戻す
        mrsSubMEISAI.MRows(intMRow).BackColor = col

        mrsSubMEISAI.Focus()

    End Sub

    '---------------------------------------------------------------------------
    ' 機能     : 入力セルの範囲設定
    ' 返り値   :                           ~
    '---------------------------------------------------------------------------
    Private Sub mrsSubMEISAI_LeaveCell(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.MLeaveCellEventArgs) Handles mrsSubMEISAI.LeaveCell
        ' Cancels the move out of a cell when fncCheckSet_MrsValue rejects it, keeping the cursor
        ' on an unknown size or colour code.
        Dim intMRow As Integer
        intMRow = mrsSubMEISAI.ActiveMRowIndex          '選択しているシートの行
        Dim bln矢印key As Boolean = False

        Select Case e.MoveStatus
            Case GrapeCity.Win.ElTabelle.MoveStatus.FocusLeft       'FocusLeft
                '
            Case GrapeCity.Win.ElTabelle.MoveStatus.FocusRight      'FocusRight
                '
            Case Else
                bln矢印key = True       '矢印キーで移動している場合 True
        End Select

        If fncCheckSet_MrsValue(sender, bln矢印key) = True Then                ' 適正かチェック
            Exit Sub                                '正常の場合以降の処理をスキップ
        End If

        e.Cancel = True             '移動を取り消すときは「True」
    End Sub

    ''' <summary>
    ''' When the sheet itself loses focus, the active cell is checked again, and a failure puts
    ''' focus back on the sheet. During a Home search mintMRowColor is set, so the check is skipped
    ''' and the focus hop to txtDummy is not treated as leaving.
    ''' </summary>
    Private Sub mrsSubMEISAI_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsSubMEISAI.Validated
        Dim bln矢印key As Boolean = False
        Dim intMRow As Integer

        intMRow = mrsSubMEISAI.ActiveMRowIndex          '選択しているシートの行

        If intMRow < 0 Then
            Exit Sub
        End If

        If mintMRowColor <> -1 Then
            Exit Sub
        End If

        If fncCheckSet_MrsValue(sender, bln矢印key) = True Then
            Exit Sub
        End If

        mrsSubMEISAI.Focus()
    End Sub


    ''' <summary>
    ''' Normalises the active cell and returns False only for a size or colour code that is not 0
    ''' and whose lookup gives 未登録. The code is read with Val, so "  12 : RED" and "12" both give
    ''' 12, and the cell is rewritten as "  12 : " plus the name; code 0 is accepted even when it
    ''' has no name.
    ''' </summary>
    Private Function fncCheckSet_MrsValue(ByVal sender As Object, ByVal bln矢印key As Boolean) As Boolean
        Dim intVal As Integer
        Dim strNM As String
        Dim intMRow As Integer                  'ROW
        Dim strKEY As String

        intMRow = mrsSubMEISAI.ActiveMRowIndex           '選択しているシートの行

        strKEY = mrsSubMEISAI.ActiveCellKey
        Select Case strKEY
            Case "SIZE_A"
                intVal = CInt(Val(mrsSubMEISAI.ActiveCell.Text))      '値取得
                strNM = fncGetNM_MyTable(gdtbSIZE, intVal)
                mrsSubMEISAI.ActiveCell.Text = intVal.ToString.PadLeft(4) & " : " & strNM     '4文字に合わせて:を揃える
                If strNM = "未登録" Then
                    If intVal = 0 Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            Case "COLOR"
                ' Skipped while a Home search is running, so the keyword typed in the cell is not
                ' turned into a code.
                If -1 = mintMRowColor Then
                    intVal = CInt(Val(mrsSubMEISAI.ActiveCell.Text))      '値取得
                    strNM = fncGetNM_MyTable(gdtbCOLOR, intVal)
                    mrsSubMEISAI.ActiveCell.Text = intVal.ToString.PadLeft(4) & " : " & strNM     '4文字に合わせて:を揃える
                    If strNM = "未登録" Then

                        If intVal = 0 Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                End If
            Case "KOSU"
                ' A non-zero quantity on the "*" row turns it into a numbered data row and appends
                ' a new "*" row. The new row inherits its stores with zero counts, and its TENPO
                ' cell is disabled when there are none.
                If intMRow + 1 = mrsSubMEISAI.MaxMRows Then    '新規追加行の場合
                    '新規追加行(*印)の発注個数 ≠ 0 なら
                    If mrsSubMEISAI.ActiveCell.Text <> "0" Then
                        mrsSubMEISAI.RowHeaders(intMRow, 0, 0).Caption = (intMRow + 1).ToString     'CAPTIONの設定の後にMaxMrows
                        mrsSubMEISAI.MaxMRows += 1
                        mrsSubMEISAI.RowHeaders(mrsSubMEISAI.MaxMRows - 1, 0, 0).Caption = "*"
                        Call subSet_DefaultTenpo(intMRow)           '選択されている店舗をセット
                        If mrsSubMEISAI(mrsSubMEISAI.MaxMRows - 1, "TenpoCD").Text = "" Then
                            mrsSubMEISAI(mrsSubMEISAI.MaxMRows - 1, "TENPO").Enabled = False
                        End If
                    End If
                End If
                ' The remainder is refreshed whenever a quantity cell is left, whether or not a
                ' row was added.
                subDisp_発注残数()
            Case "KOSU_TAG"

        End Select

        Return True
    End Function
    '---------------------------------------------------------------------------
    ' 機能     : 発注残数表示
    ' 返り値   :                           ~
    '---------------------------------------------------------------------------
    Private Sub subDisp_発注残数()
        ' Subtracts the KOSU of every live data row from lblKOSU, leaving out the "*" row and
        ' marked rows: lblKOSU 100 with rows of 30 and 50 and a marked 20 gives 20.
        Dim intAmt As Integer
        Dim i As Integer

        intAmt = 0
        intAmt = fncCheck_CInt(lblKOSU.Text)        '数値がセットされていれば変換
        For i = 0 To mrsSubMEISAI.MaxMRows - 2
            If CInt(mrsSubMEISAI(i, "chkDelete").Value) = 0 Then
                intAmt -= fncCheck_CInt(mrsSubMEISAI(i, "KOSU").Text)
            End If
        Next
        lbl発注残数.Text = Format(intAmt, "###,##0")
    End Sub

    '---------------------------------------------------------------------------
    ' 機能     : 明細データ設定
    ' 返り値   :                           ~
    '---------------------------------------------------------------------------
    Private Sub subDisp_MrsSubGrid(ByVal lstMrsSub As List(Of MrsSub))
        ' Fills the sheet from the list, plus one extra row for "*" entry, with sizes and colours
        ' shown as "code : name". Rows with a release date lock their tag count, and rows with a
        ' purchase-complete date are disabled as a whole.
        Dim i As Integer
        Dim strDat As String
        With lstMrsSub
            mrsSubMEISAI.MaxMRows = .Count + 1
            For i = 0 To .Count - 1
                With .Item(i)

                    strDat = fncGetNM_MyTable(gdtbSIZE, .intSIZENO)
                    mrsSubMEISAI(i, "SIZE_A").Text = .intSIZENO.ToString.PadLeft(4) & " : " & strDat     '4文字に合わせて:を揃える
                    strDat = fncGetNM_MyTable(gdtbCOLOR, .intCOLONO)
                    mrsSubMEISAI(i, "COLOR").Value = .intCOLONO.ToString.PadLeft(4) & " : " & strDat     '4文字に合わせて:を揃える
                    mrsSubMEISAI(i, "KOSU").Value = .decKOSU
                    mrsSubMEISAI(i, "KOSU_TAG").Value = .decTAG
                    mrsSubMEISAI(i, "chkDelete").Value = .intchkDelete                'チェック状態
                    mrsSubMEISAI(i, "GYO").Value = .intGYO                            '行NO
                    mrsSubMEISAI(i, "JAN").Value = .lngJAN                            'JANCODE
                    mrsSubMEISAI(i, "SIENDDATE").Value = .intSIENDDATE                '仕入完了日付內部
                    mrsSubMEISAI(i, "HDATE").Value = .intHDATE                        '発売日付
                    mrsSubMEISAI(i, "TAG_FLG").Value = .intTAG_Flag                   'タグ発行フラグ()
                    mrsSubMEISAI(i, "SIDATE").Value = .intSIDATE                      '仕入伝票_仕入日付內部
                    mrsSubMEISAI(i, "SIKOSU").Value = .decSIKOSU                          '仕入数(納品数量(発注データを納品数量－キャンセル数量)
                    mrsSubMEISAI(i, "SIDENP").Value = .intSIDENP                          '各店舗への発注分配情報テーブル_仕入伝票番号
                    mrsSubMEISAI(i, "TenpoCD").Text = .strTenpoCD                     '                PIC X(04).
                    mrsSubMEISAI(i, "TenpoNM").Text = .strTenpoNM
                    mrsSubMEISAI(i, "TenpoKOSU").Text = .strTenpoKOSU

                    If 0 <> .intHDATE Then  '発売日付が設定されていれば
                        mrsSubMEISAI(i, "KOSU_TAG").CanActivate = False
                        mrsSubMEISAI(i, "KOSU_TAG").BackColor = Color.Gray
                    End If

                    If 0 < .intSIENDDATE Then  '仕入完了ならば
                        mrsSubMEISAI.MRows(i).Enabled = False
                    End If

                End With
            Next
            mrsSubMEISAI.RowHeaders(mrsSubMEISAI.MaxMRows - 1, 0, 0).Caption = "*"
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the list in place from the sheet: it is cleared and gets one entry per live data
    ''' row, so rows marked for deletion and the "*" row are dropped, and each added entry has
    ''' intchkDelete 0. Sizes and colours are read back with Val from "code : name".
    ''' </summary>
    Private Sub subSet_ListDat(ByRef lstMrsSub As List(Of MrsSub))
        Dim i As Integer

        With lstMrsSub
            .Clear()                '初期化

            For i = 0 To mrsSubMEISAI.MaxMRows - 2
                'レコードあり?
                If CInt(mrsSubMEISAI.Item(i, "chkDelete").Value) = 0 Then
                    Dim mrsWK As MrsSub

                    mrsWK.intGYO = CInt(mrsSubMEISAI.Item(i, "GYO").Value)
                    mrsWK.intSIZENO = CInt(Val(mrsSubMEISAI.Item(i, "SIZE_A").Text))
                    mrsWK.intCOLONO = CInt(Val(mrsSubMEISAI.Item(i, "COLOR").Text))
                    mrsWK.decKOSU = CDec(mrsSubMEISAI.Item(i, "KOSU").Value)                        '
                    mrsWK.decTAG = CDec(mrsSubMEISAI.Item(i, "KOSU_TAG").Value)
                    mrsWK.intTAG_Flag = CInt(mrsSubMEISAI.Item(i, "TAG_FLG").Value)                 '
                    mrsWK.intchkDelete = CInt(mrsSubMEISAI.Item(i, "chkDelete").Value)
                    mrsWK.intSIENDDATE = CInt(mrsSubMEISAI.Item(i, "SIENDDATE").Value)              '
                    mrsWK.intHDATE = CInt(mrsSubMEISAI.Item(i, "HDATE").Value)                      '発売日付

                    ' A row without a JAN code gets one from fncGetNewJAN when it is saved.
                    If CLng(mrsSubMEISAI.Item(i, "JAN").Value) = 0 Then
                        mrsWK.lngJAN = fncGetNewJAN()
                    Else
                        mrsWK.lngJAN = CLng(mrsSubMEISAI.Item(i, "JAN").Value)
                    End If
                    mrsWK.intSIDATE = CInt(mrsSubMEISAI.Item(i, "SIDATE").Value)                    ' ４－－－仕入伝票．仕入日付  内部コード
                    mrsWK.decSIKOSU = CInt(mrsSubMEISAI.Item(i, "SIKOSU").Value)                    'PIC S9(12).
                    mrsWK.intSIDENP = CInt(mrsSubMEISAI.Item(i, "SIDENP").Value)                    ' １－－－各店舗への発注分配情報テーブル_仕入伝票番号
                    mrsWK.strTenpoCD = mrsSubMEISAI.Item(i, "TenpoCD").Text                         ' PIC X(04).
                    mrsWK.strTenpoNM = mrsSubMEISAI.Item(i, "TenpoNM").Text                         ' PIC X(04).
                    mrsWK.strTenpoKOSU = mrsSubMEISAI.Item(i, "TenpoKOSU").Text                     ' PIC X(50).

                    .Add(mrsWK)

                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Replaces the stores of every row, the "*" row included, with the given list and enables
    ''' TENPO on each row when the list has stores; an empty list blanks the three strings and
    ''' leaves TENPO as it was.
    ''' </summary>
    Private Sub subSet_対象店舗(ByVal lst対象店舗 As List(Of DistriTenpo))
        Dim i As Integer
        Dim strTenpo As String = ""

        For i = 0 To mrsSubMEISAI.MaxMRows - 1
            mrsSubMEISAI.Item(i, "TenpoCD").Text = ""
            mrsSubMEISAI.Item(i, "TenpoNM").Text = ""
            mrsSubMEISAI.Item(i, "TenpoKOSU").Text = ""

            For Each work As DistriTenpo In lst対象店舗
                mrsSubMEISAI.Item(i, "TenpoCD").Text &= work.strCD & "/"
                mrsSubMEISAI.Item(i, "TenpoNM").Text &= work.strNM & "/"
                mrsSubMEISAI.Item(i, "TenpoKOSU").Text &= work.strKOSU & "/"
                If mrsSubMEISAI.Item(i, "TENPO").Enabled = False Then
                    mrsSubMEISAI.Item(i, "TENPO").Enabled = True
                End If
            Next
        Next
    End Sub
#End Region

End Class
