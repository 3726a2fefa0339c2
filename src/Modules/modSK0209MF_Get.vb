Imports System.Data.OracleClient

''' <summary>
''' マスタの名称テーブル (列 CD, NM) と、その読込 (コンボボックスへもテーブルの順にセット)。
''' 会社は gintIni会社、接続は gobjCommDB.mcnnMate を使う (fncStartMain と fncInitDB の後で呼ぶこと)。
''' </summary>
Module modSK0209MF_Get

    ''' <summary>
    ''' fncGetNM_MyTable returns this text for any code it cannot find.
    ''' </summary>
    Public Const C_未登録 As String = "未登録"

    Public gdtbTENPO As DataTable           '店舗
    Public gdtb事業部 As DataTable          '事業部 (画面の店舗)
    Public gdtbSIIRE As DataTable           '仕入先 (ブランド)
    Public gdtbTANTO As DataTable           '担当者
    Public gdtbBUMON As DataTable           '部門 (アイテム)
    Public gdtbLABEL As DataTable           'ラベル (タグ種別)
    Public gdtbCOLOR As DataTable           '色
    Public gdtbSIZE As DataTable            'サイズ (部門の SIZEKUBN)
    Public gdtb季節 As DataTable            '季節
    Public gdtb品番区分名 As DataTable      '品番区分 (部門の HINKUBN)
    ''' <summary>
    ''' The array runs from 0 to 6, so each spec number from 1 to 6 indexes its own table.
    ''' </summary>
    Public gdtbKIKAK(6) As DataTable        '規格 1～6 の名称 (0 は使わない)
    Public gdtbKIKAK_0 As DataTable         '規格の見出し (CD = 規格番号)

    Public Sub subMF_Index_Get_Tenpo(ByVal cbo As ComboBox)
        ' Each loader replaces the global table with a new one. After a read error it holds an
        ' empty table, not Nothing.
        gdtbTENPO = fncMF_Read("subMF_Index_Get_Tenpo", "SELECT CD, NM FROM TENPO WHERE KAISYA = :KAISYA ORDER BY CD", cbo)
    End Sub

    Public Sub subMF_Index_Get_事業部(ByVal cbo As ComboBox)
        gdtb事業部 = fncMF_Read("subMF_Index_Get_事業部", "SELECT CD, NM FROM JIGYOBU WHERE KAISYA = :KAISYA ORDER BY CD", cbo)
    End Sub

    Public Sub subMF_Index_Get_Siire(ByVal cbo As ComboBox)
        gdtbSIIRE = fncMF_Read("subMF_Index_Get_Siire", "SELECT CD, NM FROM SIIRE WHERE KAISYA = :KAISYA ORDER BY CD", cbo)
    End Sub

    Public Sub subMF_Index_Get_Tanto(ByVal cbo As ComboBox)
        gdtbTANTO = fncMF_Read("subMF_Index_Get_Tanto", "SELECT CD, NM FROM TANTO WHERE KAISYA = :KAISYA ORDER BY CD", cbo)
    End Sub

    Public Sub subMF_Index_Get_Bumon(ByVal cbo As ComboBox)
        gdtbBUMON = fncMF_Read("subMF_Index_Get_Bumon", "SELECT CD, NM FROM BUMON WHERE KAISYA = :KAISYA ORDER BY CD", cbo)
    End Sub

    Public Sub subMF_Index_Get_Label(ByVal cbo As ComboBox)
        gdtbLABEL = fncMF_Read("subMF_Index_Get_Label", "SELECT CD, NM FROM LABEL WHERE KAISYA = :KAISYA ORDER BY CD", cbo)
    End Sub

    'その他名称: 種別 (8: 色 3: 季節 部門の SIZEKUBN: サイズ 部門の HINKUBN: 品番区分) の名称を新しいテーブルに読む
    Public Sub subMF_Index_Get_その他名(ByRef dtbTable As DataTable, ByVal intSYUBETU As Integer, ByVal cbo As ComboBox)
        ' ByRef lets the caller's variable receive the new table; intSYUBETU is bound to :KEY1.
        dtbTable = fncMF_Read("subMF_Index_Get_その他名",
                              "SELECT CD, NM FROM SONOTA WHERE KAISYA = :KAISYA AND SYUBETU = :KEY1 ORDER BY CD", cbo, intSYUBETU)
    End Sub

    '規格名称: 部門の規格番号 (1～6) の名称を新しいテーブルに読む
    Public Sub subMF_Index_Get_KIKAK_NM(ByRef dtbTable As DataTable, ByVal intBUMON As Integer, ByVal intKIKAKNO As Integer, ByVal cbo As ComboBox)
        ' The keys are passed in :KEY1, :KEY2 order: 部門 first, then the spec number.
        dtbTable = fncMF_Read("subMF_Index_Get_KIKAK_NM",
                              "SELECT CD, NM FROM KIKAK WHERE KAISYA = :KAISYA AND BUMON = :KEY1 AND KIKAKNO = :KEY2 ORDER BY CD",
                              cbo, intBUMON, intKIKAKNO)
    End Sub

    '規格見出し: 部門の規格 1～6 の見出しを規格番号順に gdtbKIKAK_0 へ
    Public Sub subMF_Index_Get_KIKAK_NM0(ByVal intBUMON As Integer, ByVal cbo As ComboBox)
        ' Rows with KIKAKNO = 0 hold the headings, and their CD is the spec number.
        gdtbKIKAK_0 = fncMF_Read("subMF_Index_Get_KIKAK_NM0",
                                 "SELECT CD, NM FROM KIKAK WHERE KAISYA = :KAISYA AND BUMON = :KEY1 AND KIKAKNO = 0 ORDER BY CD",
                                 cbo, intBUMON)
    End Sub

    'テーブルからコードの名称を返す。無いコード (数字でない物も) は "未登録"
    Public Function fncGetNM_MyTable(ByVal dtbTable As DataTable, ByVal objCD As Object) As String
        Dim lngCD As Long
        ' A missing table or a missing code both give 未登録 instead of an error.
        If dtbTable Is Nothing OrElse objCD Is Nothing Then Return C_未登録
        ' " 12 " is trimmed and read as 12; "A1" fails to parse and gives 未登録.
        If Not Long.TryParse(objCD.ToString.Trim, lngCD) Then Return C_未登録
        For Each dr As DataRow In dtbTable.Rows
            ' A linear scan that returns the first row whose CD equals the code.
            If CLng(dr("CD")) = lngCD Then Return dr("NM").ToString
        Next
        Return C_未登録
    End Function

    '読込共通: 会社 (:KAISYA) と :KEY1, :KEY2 … で CD, NM を読み、コンボには "  CD : NM" を同じ順に入れる。
    'エラー時はログを出して空のテーブルを返す
    Private Function fncMF_Read(ByVal strName As String, ByVal SQL As String, ByVal cbo As ComboBox,
                                ByVal ParamArray intKey() As Integer) As DataTable
        Dim dtb As New DataTable
        dtb.Columns.Add("CD", GetType(Integer))
        dtb.Columns.Add("NM", GetType(String))
        Try
            Using cmd As New OracleCommand(SQL, gobjCommDB.mcnnMate)
                cmd.Parameters.Add("KAISYA", OracleType.Number).Value = gintIni会社
                For i As Integer = 0 To intKey.Length - 1
                    ' The parameters are named KEY1, KEY2 and so on, in argument order, so the SQL
                    ' placeholders must follow that order.
                    cmd.Parameters.Add("KEY" & (i + 1).ToString, OracleType.Number).Value = intKey(i)
                Next
                Using dr As OracleDataReader = cmd.ExecuteReader
                    While dr.Read
                        dtb.Rows.Add(CInt(dr("CD")), CStr(dr("NM")))
                    End While
                End Using
            End Using
        Catch ex As Exception
            ' After the error is logged, the code goes on: the combo is filled from whatever rows
            ' were read, and that table is returned.
            gobjCommDB.psbログ出力ERR(strName, SQL, ex)
        End Try

        If cbo IsNot Nothing Then
            ' The combo is cleared and then filled in table order, so combo index i matches table
            ' row i. For example, CD 5 and name "A" give "   5 : A".
            cbo.Items.Clear()
            For Each row As DataRow In dtb.Rows
                cbo.Items.Add(row("CD").ToString.PadLeft(4) & " : " & row("NM").ToString)
            Next
        End If
        Return dtb
    End Function

End Module
