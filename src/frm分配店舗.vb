''' <summary>
''' Shows the store codes, names and quantities passed in through three slash-separated strings in a
''' grid, lets the user edit the quantities against the ordered quantity in lblKOSU, and writes the
''' grid back into those strings on execute. On Shown, F3 or the clear button, subDisp_MrsGrid
''' rebuilds the rows from the strings. subDisp_TotalKosu refreshes the total and remaining labels
''' at those times and whenever a cell is left or the grid validates. F12 or the execute button runs
''' fnc実行, which closes with DialogResult Yes only when the distributed total does not exceed the
''' ordered quantity.
''' </summary>
Public Class frm分配店舗
    ''' <summary>
    ''' These three strings hold one entry per store, each followed by "/", in the same row order;
    ''' they must be set before the form is shown, because Shown splits them.
    ''' </summary>
    Public mstrCD As String
    Public mstrNM As String
    Public mstrKOSU As String

    'グリッド内部用
#Region "グリッド内部用"
    ''' <summary>
    ''' Column positions in the grid; only CD is used, to put the active cell in column 0.
    ''' </summary>
    Private Enum LG
        CD = 0
        NM
        KOSU
    End Enum
#End Region

#Region " フォーム  "

    Public Sub New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        With Me
            .MaximizeBox = False
            .MinimizeBox = False
            .ControlBox = False
            ' With Manual the form opens at whatever Location it already has instead of being
            ' centered.
            .StartPosition = FormStartPosition.Manual
            ' KeyPreview lets frm分配店舗_KeyDown receive F1, F3 and F12 even while the grid has
            ' focus.
            .KeyPreview = True
            .FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
        End With

        With Me.mrsTenpo
            '行色を交互に
            .AlternateMRowColor = True
            .MRowColorPattern = New Color() { _
                    Color.White, _
                    Color.FromArgb(192, 255, 255) _
                }

            'F4シフトデフォルトがオプ表示 - > 無効にする
            .Shortcuts.Add(Keys.F4, New Integer() {-1})

            .KeepHighlighted = False     'フォーカスがなくなればハイライト解除

            '初期OPTION処理
            .ColumnHeaders.AllowResize = GrapeCity.Win.ElTabelle.DirectionMode.None 'アクティブヘッダー系はサイズ変更不可
            .EditType = GrapeCity.Win.ElTabelle.EditType.OneClickEdit  '1クリック編集
            .HighlightEditText = True  'ハイライトセル

            .ExitOnArrows = True
            .AllowUserToAddMRows = False
        End With

    End Sub


    Private Sub frm分配店舗_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub frm分配店舗_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        '■初期処理
        If 0 < mrsTenpo.MaxMRows Then
            mrsTenpo.Clear()            '全クリア
            mrsTenpo.MaxMRows = 0
        End If

        '------------グリッド再描画
        subDisp_MrsGrid()
        'フォーカス
        mrsTenpo.Focus()

        'アクティブセル位置を店舗CDに設定
        If 0 < mrsTenpo.MaxMRows Then
            ' The first row's store code cell becomes active and edit mode is left; this only runs
            ' when at least one row was loaded.
            mrsTenpo.ActivePosition = New GrapeCity.Win.ElTabelle.MPosition(0, LG.CD, 0)
            mrsTenpo.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.CellTop)
            mrsTenpo.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.LeaveEdit)
        End If
    End Sub

    Private Sub frm分配店舗_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            ' F1 closes without setting DialogResult, unlike btnExit, which sets Cancel.
            Case Keys.F1
                Me.Close()
            ' Same reset as the clear button: rows are rebuilt from the three strings, dropping
            ' edits not yet written back.
            Case Keys.F3
                '-----------初期処理
                mrsTenpo.Clear()
                '------------グリッド再描画
                subDisp_MrsGrid()
                'フォーカス
                mrsTenpo.Focus()

                'アクティブセル位置を店舗CDに設定
                If 0 < mrsTenpo.MaxMRows Then
                    mrsTenpo.ActivePosition = New GrapeCity.Win.ElTabelle.MPosition(0, LG.CD, 0)
                    mrsTenpo.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.CellTop)
                    mrsTenpo.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.LeaveEdit)
                End If

            ' F12 takes the same path as btn実行, so both close only after a successful fnc実行.
            Case Keys.F12
                '-------------実行処理-------------
                If fnc実行() Then
                    Me.DialogResult = Windows.Forms.DialogResult.Yes
                    Me.Close()
                End If
        End Select
    End Sub
#End Region

#Region " ボタン "

    '■SET（実行）
    Private Sub btn実行_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn実行.Click
        If fnc実行() Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
            Me.Close()
        End If
    End Sub

    '■クリア(中止)
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The grid is refilled from the three strings, so edits made since they were last written
        ' are discarded.
        With mrsTenpo
            .Clear()
            '------------グリッド再描画
            subDisp_MrsGrid()
            'フォーカス
            .Focus()

            'アクティブセル位置を店舗CDに設定
            If 0 < mrsTenpo.MaxMRows Then
                .ActivePosition = New GrapeCity.Win.ElTabelle.MPosition(0, LG.CD, 0)
                .KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.CellTop)
                .KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.LeaveEdit)
            End If
        End With
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region " コントロールイベント系 "

    Private Sub mrsTenpo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mrsTenpo.KeyDown
        '■キーイベント
        Dim int現在行 As Integer = mrsTenpo.ActiveMRowIndex
        ' No active row means there is nothing to move from, so the key is ignored.
        If int現在行 < 0 Then Exit Sub

        Select Case e.KeyCode
            Case Keys.Enter
                ' On the last row Enter hands focus to the execute button; with 3 rows, row index
                ' 2 does this instead of moving down.
                If int現在行 + 1 = mrsTenpo.MaxMRows Then
                    btn実行.Focus()
                Else
                    mrsTenpo.KeyAction(GrapeCity.Win.ElTabelle.MKeyAction.Down)
                End If

        End Select

    End Sub

    '20101014①③
    Private Sub mrsTenpo_LeaveCell(ByVal sender As Object, ByVal e As GrapeCity.Win.ElTabelle.MLeaveCellEventArgs) Handles mrsTenpo.LeaveCell
        '■フォーカスがセルを離れる前に発生
        subDisp_TotalKosu()
    End Sub

    '20101014①③
    Private Sub mrsTenpo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles mrsTenpo.Validated
        ' Totals are also recomputed when the grid loses focus, covering an edit that ends without
        ' a cell change.
        subDisp_TotalKosu()
    End Sub


#End Region


    '----------------------------------------------------------------------
    '　内部処理サブルーチン 
    '----------------------------------------------------------------------

    Private Sub subDisp_TotalKosu()
        Dim intTotal As Integer = 0
        ' The ordered quantity is read from lblKOSU with the same fncCheck_CInt call used for each
        ' KOSU cell.
        Dim intTehai As Integer = fncCheck_CInt(Me.lblKOSU.Text)
        Dim cnt As Integer

        For cnt = 0 To mrsTenpo.MaxMRows - 1
            intTotal = intTotal + fncCheck_CInt(mrsTenpo.Item(cnt, "KOSU").Text)
        Next
        ' Example: lblKOSU 10 with cells 3 and 4 gives total 7 and remaining 3; cells 6 and 5 give
        ' remaining -1. The format groups thousands, so 1234 shows as 1,234.
        Me.lblTkosu.Text = Format(intTotal, "###,##0")
        Me.lbl残数.Text = Format(intTehai - intTotal, "###,##0")
    End Sub

    '実行処理
    Private Function fnc実行() As Boolean
        '個数チェック
        Dim int数量 As Integer = fncCheck_CInt(Me.lblKOSU.Text)
        '店舗情報
        If fncSet_TenpoInfo(int数量) = False Then
            ' fncSet_TenpoInfo fails only when the cell total exceeds int数量, so this is the one
            ' message shown; the form stays open for correction.
            Dim str As String
            str = "分配の総数が発注数量よりも多いです。"
            MessageBox.Show(str, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False    'リターン
        End If
        Return True
    End Function


    Private Sub subDisp_MrsGrid()

        ' Each string ends with "/", so Split yields an empty trailing part: "001/002/" gives
        ' three parts and two rows, and an empty string gives zero rows. strNM and strKOSU are
        ' indexed by the same row numbers, so each needs at least as many parts as there are rows.
        Dim strCD() As String = mstrCD.Split("/")
        Dim strNM() As String = mstrNM.Split("/")
        Dim strKOSU() As String = mstrKOSU.Split("/")

        '■データ表示
        mrsTenpo.MaxMRows = strCD.Length - 1

        Dim cnt As Integer
        For cnt = 0 To mrsTenpo.MaxMRows - 1
            mrsTenpo.Item(cnt, "CD").Text = strCD(cnt)
            mrsTenpo.Item(cnt, "NM").Text = strNM(cnt)
            mrsTenpo.Item(cnt, "KOSU").Text = strKOSU(cnt)
        Next

        '合計個数再表示
        subDisp_TotalKosu()

    End Sub

    '■店舗データ作成
    Private Function fncSet_TenpoInfo(ByVal int発注個数 As Integer) As Boolean
        Dim cnt As Integer
        Dim int発注合計 As Integer = 0
        Dim str As String
        Dim strKOSU As String = ""
        mstrCD = ""
        mstrNM = ""
        ' Each row is appended with a trailing "/", which is the format subDisp_MrsGrid splits
        ' back into rows.
        For cnt = 0 To mrsTenpo.MaxMRows - 1
            mstrCD = mstrCD & mrsTenpo.Item(cnt, "CD").Text & "/"              '店舗CD
            mstrNM = mstrNM & mrsTenpo.Item(cnt, "NM").Text & "/"              '店舗名
            str = mrsTenpo.Item(cnt, "KOSU").Text
            strKOSU = strKOSU & str & "/"                                         '個数
            int発注合計 = int発注合計 + fncCheck_CInt(str)  '個数： 発行のために分配した総数
        Next

        '総数よりも分配した総数が多い場合
        '分配残があればいいので
        If int発注個数 < int発注合計 Then
            ' A total equal to the ordered quantity passes; ordered 10 with cells 6 and 5 gives 11
            ' and fails.
            Return False
        End If

        ' mstrKOSU is replaced only after the quantity check has passed.
        mstrKOSU = strKOSU
        Return True

    End Function

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub
End Class
