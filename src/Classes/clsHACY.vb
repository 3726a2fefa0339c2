Imports System.Data.OracleClient

Namespace Global.clsHACY

    ''' <summary>
    ''' 発注データクラス: 発注伝票 (HACYU) の登録・変更・削除・読込。店舗分配 (BUNPAI)、タグ数 (TAGTR)
    ''' と新規品番 (HINBAN) も同じトランザクションで書く。
    ''' </summary>
    Public Class ClsHACY

        '伝票キー
        Public Structure Data_Key
            ''' <summary>
            ''' Six-part slip key bound by fncCmd to every HACYU statement; the two reads bind
            ''' intKAISYA from here, while every write binds mintKaisya instead, so both must hold
            ''' the same company for reads and writes to reach the same rows.
            ''' </summary>
            Public intKAISYA As Integer
            Public intS_DATE As Integer
            Public intTENPO As Integer
            Public intKUBN As Integer
            Public intSIIRE As Integer
            Public intDENP As Integer
        End Structure

        '発注明細 (サイズ・カラー1行 = HACYU 1行)
        Public Structure Data_M
            Public intLine As Integer           'mudtM の添字 (分配の紐付け)
            ''' <summary>
            ''' After a successful save, fnc登録 writes the assigned GYO back here, so saving the same
            ''' array again updates those rows instead of inserting new ones.
            ''' </summary>
            Public intGYO As Integer            '行 (0: 新規)
            Public intMGYO As Integer           '画面の行
            ''' <summary>
            ''' A flagged row gets no statement in fnc登録: on update, any existing HACYU row for it
            ''' keeps the DELDATE set at the start of the save, and it gets no TAGTR or HINBAN row.
            ''' </summary>
            Public intchkDelete As Integer      '1: 削除
            Public intHINBAN_Flag As Integer    '1: 品番マスタ有 2: 無 (登録する)
            Public intJAN_Flag As Integer
            Public lngTANTO As Long
            Public strHINBAN As String
            Public strNAME As String
            Public intBUMON As Integer
            Public lngJAN As Long
            Public intSIZENO As Integer
            Public strSIZENAME As String
            Public intCOLONO As Integer
            Public strCOLONAME As String
            Public decKOSU As Decimal
            Public decUKIN As Decimal
            Public decDKIN As Decimal
            Public decUKINS As Decimal
            Public decDKINS As Decimal
            Public intGENKA As Integer
            Public intPRES As Integer
            Public intTAXKUBN As Integer
            Public intSIRTAX As Integer
            Public intITAK As Integer
            Public intKISETU As Integer
            Public strKISETUNM As String
            Public intKIKAKCD1 As Integer
            Public intKIKAKCD2 As Integer
            Public intKIKAKCD3 As Integer
            Public intKIKAKCD4 As Integer
            Public intKIKAKCD5 As Integer
            Public intKIKAKCD6 As Integer
            Public intHINKUBN1 As Integer
            Public intHINKUBN2 As Integer
            Public strHINKUBNNM As String
            Public strBumonNm As String
            Public intLABELNO As Integer
            Public intMAKER As Integer
            Public intTOKUBAI As Integer
            Public intHAKUBN As Integer
            Public intHAHOU As Integer
            Public intIRISUU As Integer
            Public intNDATE As Integer
            Public intNDATE1 As Integer
            Public intSIDATE As Integer
            Public decSIKOSU As Decimal
            Public intSIDENP As Integer
            Public intSIENDDATE As Integer
            Public intSENDDATE As Integer
            Public strMEMO1 As String
            Public strMEMO2 As String
            Public decTAGKOSU As Decimal        'タグ数 (TAGTR)
            Public intTAG_Flag As Integer
        End Structure

        '店舗分配 (intLine: mudtM の添字)
        Public Structure Data_D
            ''' <summary>
            ''' Index into mudtM; fnc登録 takes MGYO from that row and the GYO assigned to it in the
            ''' same save, e.g. intLine 2, with row 2 given GYO 7, writes GYO 7.
            ''' </summary>
            Public intLine As Integer
            Public strHinban As String
            Public intColono As Integer
            Public intSizeno As Integer
            Public lngJAN As Long
            Public intOutTenpo As Integer
            Public intKosu As Integer
        End Structure

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB

        ''' <summary>
        ''' Must be set before any call; fncCmd binds S_DATE, TENPO, KUBN, SIIRE and DENP from here
        ''' to every statement.
        ''' </summary>
        Public mudtKey As Data_Key
        ''' <summary>
        ''' Slot 0 is never saved: the save loops start at 1, and FncHACYU_DATA_Get puts an empty
        ''' record at 0 so that read rows start at 1.
        ''' </summary>
        Public mudtM() As Data_M = New Data_M(0) {}
        Public mudtMD() As Data_D = New Data_D(0) {}
        ''' <summary>
        ''' Last index of mudtM to save; fnc登録 loops from 1 to this value and sizes its GYO table
        ''' from it, so it must not exceed mudtM's upper bound.
        ''' </summary>
        Public mintM_udt_Max As Integer
        ''' <summary>
        ''' Last index of mudtMD to save; 0 writes no distribution rows.
        ''' </summary>
        Public mintMD_udt_Max As Integer
        ''' <summary>
        ''' Set by FncHACYU_DATA_Get to the number of rows read; fnc登録 uses mintM_udt_Max instead,
        ''' so saving what was read needs that field set too.
        ''' </summary>
        Public mintM_Raed_Max As Integer
        Public mintTNMTNO As Integer
        ''' <summary>
        ''' subAddLine writes this value, not Data_M.lngTANTO, into TANTO, so each save stamps every
        ''' written row with the current value.
        ''' </summary>
        Public mlngTANTO As Long
        Public mintKaisya As Integer
        Public mstrPGMID As String

        ''' <summary>
        ''' fnc分配タグ削除 also uses this value, so deletes and inserts address the same BFLAG.
        ''' </summary>
        Private Const C_BFLAG As Integer = 1        '分配: 発注
        Private Const C_DENPNO As Integer = 33      'タグ: 発注伝票

        'HACYU のキー以外の列 (INSERT と UPDATE 共通、subAddLine のパラメータ名と同じ)
        Private Shared ReadOnly mstrCols() As String = {
            "MGYO", "TANTO", "TNMTNO", "PGMID", "HINBAN", "NAME", "BUMON", "JAN", "SIZENO", "SIZENAME", "COLONO", "COLONAME",
            "KOSU", "UKIN", "DKIN", "UKINS", "DKINS", "GENKA", "PRES", "TAXKUBN", "SIRTAX", "ITAK", "KISETU", "KISETUNM",
            "KIKAKCD1", "KIKAKCD2", "KIKAKCD3", "KIKAKCD4", "KIKAKCD5", "KIKAKCD6", "HINKUBN1", "HINKUBN2", "HINKUBNNM",
            "BUMONNM", "LABELNO", "MAKER", "TOKUBAI", "HAKUBN", "HAHOU", "IRISUU", "NDATE", "NDATE1", "SIDATE", "SIKOSU",
            "SIDENP", "SIENDDATE", "SENDDATE", "MEMO1", "MEMO2"}

        ''' <summary>
        ''' fncCmd binds every placeholder here, so any statement using this filter must be built
        ''' through fncCmd.
        ''' </summary>
        Private Const C_WHERE_KEY As String =
            " WHERE KAISYA = :KAISYA AND S_DATE = :S_DATE AND TENPO = :TENPO AND KUBN = :KUBN AND SIIRE = :SIIRE AND DENP = :DENP"

        '新規登録
        Public Function FncHACYU_Insert_Syori() As Boolean
            ' Goes through fnc登録 without the soft delete, so each unflagged row gets a new GYO
            ' above the slip's current maximum, whatever intGYO it carries.
            Return fnc登録(False)
        End Function

        '変更登録
        Public Function FncHACYU_Update_Syori() As Boolean
            ' Rows that carry a GYO are revived in place; rows with GYO 0 are appended with new
            ' numbers.
            Return fnc登録(True)
        End Function

        '伝票削除: 全行に削除日、分配とタグは削除
        Public Function FncHACYU_Delete_Syori() As Boolean
            Dim SQL As String = ""
            ' Started outside the Try so the Catch can always roll it back; if BeginTransaction
            ' itself fails, the exception reaches the caller unlogged.
            Dim trn As OracleTransaction = mcnnMate.BeginTransaction
            Try
                Dim intDate As Integer = fncGetDBDate(trn)
                ' DELDATE = 0 keeps the first delete date of rows already deleted; the DELDATE
                ' value comes from the database date, not the client clock.
                SQL = "UPDATE HACYU SET DELDATE = :DELDATE" & C_WHERE_KEY & " AND DELDATE = 0"
                Dim cmd As OracleCommand = fncCmd(SQL, trn, mintKaisya)
                cmd.Parameters.Add("DELDATE", OracleType.Number).Value = intDate
                cmd.ExecuteNonQuery()
                ' SQL takes the helper's last statement for logging; if the BUNPAI delete inside
                ' the helper fails, the log shows the HACYU update instead.
                SQL = fnc分配タグ削除(trn)
                trn.Commit()
                Return True
            Catch ex As Exception
                trn.Rollback()
                mobjcommDB.psbログ出力ERR("FncHACYU_Delete_Syori", SQL, ex)
                Return False
            End Try
        End Function

        '伝票の有効行を MGYO, GYO 順に mudtM(1..n) へ読む
        Public Function FncHACYU_DATA_Get(ByVal intMode As Integer) As Boolean
            ' Only rows with DELDATE 0 are read; intGYO is filled, so saving these rows through
            ' FncHACYU_Update_Syori revives them in place.
            Dim SQL As String = "SELECT * FROM HACYU" & C_WHERE_KEY & " AND DELDATE = 0 ORDER BY MGYO, GYO"
            Dim lst As New List(Of Data_M)
            Try
                ' Runs outside any transaction and binds mudtKey.intKAISYA as the company.
                Using dr As OracleDataReader = fncCmd(SQL, Nothing, mudtKey.intKAISYA).ExecuteReader
                    Do While dr.Read
                        ' Fields with no HACYU column (the flags, intLine, decTAGKOSU) stay zero,
                        ' so saving read rows unchanged writes no TAGTR or HINBAN rows.
                        Dim udt As New Data_M
                        udt.intGYO = CInt(dr("GYO"))
                        udt.intMGYO = CInt(dr("MGYO"))
                        udt.lngTANTO = CLng(dr("TANTO"))
                        ' Text columns use ToString, so NULL becomes an empty string; the CInt,
                        ' CLng and CDec casts throw on NULL and end the read with False.
                        udt.strHINBAN = dr("HINBAN").ToString
                        udt.strNAME = dr("NAME").ToString
                        udt.intBUMON = CInt(dr("BUMON"))
                        udt.lngJAN = CLng(dr("JAN"))
                        udt.intSIZENO = CInt(dr("SIZENO"))
                        udt.strSIZENAME = dr("SIZENAME").ToString
                        udt.intCOLONO = CInt(dr("COLONO"))
                        udt.strCOLONAME = dr("COLONAME").ToString
                        udt.decKOSU = CDec(dr("KOSU"))
                        udt.decUKIN = CDec(dr("UKIN"))
                        udt.decDKIN = CDec(dr("DKIN"))
                        udt.decUKINS = CDec(dr("UKINS"))
                        udt.decDKINS = CDec(dr("DKINS"))
                        udt.intGENKA = CInt(dr("GENKA"))
                        udt.intPRES = CInt(dr("PRES"))
                        udt.intTAXKUBN = CInt(dr("TAXKUBN"))
                        udt.intSIRTAX = CInt(dr("SIRTAX"))
                        udt.intITAK = CInt(dr("ITAK"))
                        udt.intKISETU = CInt(dr("KISETU"))
                        udt.strKISETUNM = dr("KISETUNM").ToString
                        udt.intKIKAKCD1 = CInt(dr("KIKAKCD1"))
                        udt.intKIKAKCD2 = CInt(dr("KIKAKCD2"))
                        udt.intKIKAKCD3 = CInt(dr("KIKAKCD3"))
                        udt.intKIKAKCD4 = CInt(dr("KIKAKCD4"))
                        udt.intKIKAKCD5 = CInt(dr("KIKAKCD5"))
                        udt.intKIKAKCD6 = CInt(dr("KIKAKCD6"))
                        udt.intHINKUBN1 = CInt(dr("HINKUBN1"))
                        udt.intHINKUBN2 = CInt(dr("HINKUBN2"))
                        udt.strHINKUBNNM = dr("HINKUBNNM").ToString
                        udt.strBumonNm = dr("BUMONNM").ToString
                        udt.intLABELNO = CInt(dr("LABELNO"))
                        udt.intMAKER = CInt(dr("MAKER"))
                        udt.intTOKUBAI = CInt(dr("TOKUBAI"))
                        udt.intHAKUBN = CInt(dr("HAKUBN"))
                        udt.intHAHOU = CInt(dr("HAHOU"))
                        udt.intIRISUU = CInt(dr("IRISUU"))
                        udt.intNDATE = CInt(dr("NDATE"))
                        udt.intNDATE1 = CInt(dr("NDATE1"))
                        udt.intSIDATE = CInt(dr("SIDATE"))
                        udt.decSIKOSU = CDec(dr("SIKOSU"))
                        udt.intSIDENP = CInt(dr("SIDENP"))
                        udt.intSIENDDATE = CInt(dr("SIENDDATE"))
                        udt.intSENDDATE = CInt(dr("SENDDATE"))
                        udt.strMEMO1 = dr("MEMO1").ToString
                        udt.strMEMO2 = dr("MEMO2").ToString
                        lst.Add(udt)
                    Loop
                End Using
                ' With no live rows, mudtM holds only this empty record and mintM_Raed_Max is 0;
                ' three rows read give indexes 1 to 3 and a maximum of 3.
                lst.Insert(0, New Data_M)       '0 番目は空
                ' If the read fails, the Catch is reached before this line and mudtM keeps its
                ' earlier contents.
                mudtM = lst.ToArray
                mintM_Raed_Max = lst.Count - 1
                Return True
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR("FncHACYU_DATA_Get", SQL, ex)
                Return False
            End Try
        End Function

        'キーの有効行数 (既に使われている伝票番号なら 0 より大)。読込失敗は -1。引数は呼び出し側が False を渡すだけで使わない
        Public Function FncHACYU_Check(ByVal blnDelete As Boolean) As Integer
            Dim SQL As String = "SELECT COUNT(*) FROM HACYU" & C_WHERE_KEY & " AND DELDATE = 0"
            Try
                ' Counts live rows only: a slip with three live and two deleted rows gives 3, and
                ' a fully deleted slip gives 0, so its number counts as unused.
                Return CInt(fncCmd(SQL, Nothing, mudtKey.intKAISYA).ExecuteScalar)
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR("FncHACYU_Check", SQL, ex)
                Return -1
            End Try
        End Function

        ''' <summary>
        ''' 登録・変更の本体 (1トランザクション)。変更では伝票の有効行をいったん全て削除扱いにし、
        ''' GYO のある行を書き戻して生かす: 削除印の行と明細から消えた行は削除日のまま残る。
        ''' GYO は伝票内の最大 GYO (削除行を含む) の次から振り、成功したら mudtM に戻す。
        ''' </summary>
        Private Function fnc登録(ByVal blnUpdate As Boolean) As Boolean
            Dim SQL As String = ""
            ' Indexed like mudtM (0 to mintM_udt_Max); holds the GYO each row gets in this save,
            ' left at 0 for flagged rows.
            Dim intGYO(mintM_udt_Max) As Integer
            Dim cmd As OracleCommand
            Dim i As Integer
            ' One transaction covers HACYU, TAGTR, HINBAN and BUNPAI, so any failing statement
            ' also undoes the soft delete below.
            Dim trn As OracleTransaction = mcnnMate.BeginTransaction
            Try
                Dim intDate As Integer = fncGetDBDate(trn)
                If blnUpdate Then
                    SQL = "UPDATE HACYU SET DELDATE = :DELDATE" & C_WHERE_KEY & " AND DELDATE = 0"
                    cmd = fncCmd(SQL, trn, mintKaisya)
                    cmd.Parameters.Add("DELDATE", OracleType.Number).Value = intDate
                    cmd.ExecuteNonQuery()
                    ' Unlike HACYU rows, BUNPAI and TAGTR rows are removed outright and rebuilt in
                    ' full from mudtMD and decTAGKOSU further down.
                    SQL = fnc分配タグ削除(trn)
                End If

                ' e.g. if GYO 1 to 5 exist with 4 and 5 deleted and two new lines arrive,
                ' intLastGYO is 5 and the new lines get 6 and 7; an empty slip gives 0 through
                ' COALESCE and starts at 1.
                SQL = "SELECT COALESCE(MAX(GYO), 0) FROM HACYU" & C_WHERE_KEY
                Dim intLastGYO As Integer = CInt(fncCmd(SQL, trn, mintKaisya).ExecuteScalar)

                For i = 1 To mintM_udt_Max
                    With mudtM(i)
                        ' Skipped rows keep intGYO(i) = 0 and are left out of the write-back after
                        ' Commit.
                        If .intchkDelete <> 0 Then Continue For
                        ' On insert every row takes a new number even if it carries a GYO, so an
                        ' insert never reuses an existing line.
                        If blnUpdate AndAlso .intGYO > 0 Then
                            intGYO(i) = .intGYO
                            ' DELDATE = 0 undoes the mark set above for this GYO; if no row has
                            ' that GYO, nothing is updated and no error is raised.
                            SQL = "UPDATE HACYU SET DELDATE = 0, " & String.Join(", ", mstrCols.Select(Function(c) c & " = :" & c)) &
                                  C_WHERE_KEY & " AND GYO = :GYO"
                        Else
                            intLastGYO += 1
                            intGYO(i) = intLastGYO
                            ' INSDATE is set only here; the UPDATE branch leaves a revived row's
                            ' INSDATE as it was.
                            SQL = "INSERT INTO HACYU (KAISYA, S_DATE, TENPO, KUBN, SIIRE, DENP, GYO, INSDATE, DELDATE, " &
                                  String.Join(", ", mstrCols) & ") VALUES (:KAISYA, :S_DATE, :TENPO, :KUBN, :SIIRE, :DENP, :GYO, :INSDATE, 0, :" &
                                  String.Join(", :", mstrCols) & ")"
                        End If
                        ' Both statement texts use the mstrCols names as placeholders, so
                        ' subAddLine can fill either one.
                        cmd = fncCmd(SQL, trn, mintKaisya)
                        cmd.Parameters.Add("GYO", OracleType.Number).Value = intGYO(i)
                        cmd.Parameters.Add("INSDATE", OracleType.Number).Value = intDate
                        subAddLine(cmd, mudtM(i))
                        cmd.ExecuteNonQuery()

                        'タグ数
                        If 0 < .decTAGKOSU Then
                            SQL = "INSERT INTO TAGTR (KAISYA, S_DATE, TENPO, DENPNO, KUBN, SIIRE, DENP, SEQ, GYO, MGYO, HINBAN, JAN, KOSU, TAG_FLG," &
                                  " LABELNO, SIZENAME, COLONAME, HINKUBNNM, KISETUNM, BUMONNM) VALUES (:KAISYA, :S_DATE, :TENPO, :DENPNO, :KUBN," &
                                  " :SIIRE, :DENP, :DENP, :GYO, :MGYO, :HINBAN, :JAN, :KOSU, :TAG_FLG, :LABELNO, :SIZENAME, :COLONAME, :HINKUBNNM," &
                                  " :KISETUNM, :BUMONNM)"
                            cmd = fncCmd(SQL, trn, mintKaisya)
                            ' fnc分配タグ削除 removes tag rows by this same constant.
                            cmd.Parameters.Add("DENPNO", OracleType.Number).Value = C_DENPNO
                            cmd.Parameters.Add("GYO", OracleType.Number).Value = intGYO(i)
                            cmd.Parameters.Add("MGYO", OracleType.Number).Value = .intMGYO
                            cmd.Parameters.Add("HINBAN", OracleType.VarChar).Value = .strHINBAN
                            cmd.Parameters.Add("JAN", OracleType.Number).Value = .lngJAN
                            cmd.Parameters.Add("KOSU", OracleType.Number).Value = .decTAGKOSU
                            cmd.Parameters.Add("TAG_FLG", OracleType.Number).Value = .intTAG_Flag
                            cmd.Parameters.Add("LABELNO", OracleType.Number).Value = .intLABELNO
                            cmd.Parameters.Add("SIZENAME", OracleType.VarChar).Value = .strSIZENAME
                            cmd.Parameters.Add("COLONAME", OracleType.VarChar).Value = .strCOLONAME
                            cmd.Parameters.Add("HINKUBNNM", OracleType.VarChar).Value = .strHINKUBNNM
                            cmd.Parameters.Add("KISETUNM", OracleType.VarChar).Value = .strKISETUNM
                            cmd.Parameters.Add("BUMONNM", OracleType.VarChar).Value = .strBumonNm
                            cmd.ExecuteNonQuery()
                        End If

                        '品番マスタに無い品番は登録する (名称は再読込時に品番マスタから引かれる)
                        If .intHINBAN_Flag = 2 Then
                            SQL = "INSERT INTO HINBAN (KAISYA, MAKER, HINBAN, NM, ITEM, KISETU, KIKAKCD1, KIKAKCD2, KIKAKCD3, KIKAKCD4," &
                                  " KIKAKCD5, KIKAKCD6, HINKUBN1, HINKUBN2, LABELNO, ITAK, UKIN, GENKA, PRES)" &
                                  " SELECT :KAISYA, :MAKER, :HINBAN, :NAME, :BUMON, :KISETU, :KIKAKCD1, :KIKAKCD2, :KIKAKCD3, :KIKAKCD4," &
                                  " :KIKAKCD5, :KIKAKCD6, :HINKUBN1, :HINKUBN2, :LABELNO, :ITAK, :UKIN, :GENKA, :PRES FROM DUAL" &
                                  " WHERE NOT EXISTS (SELECT 1 FROM HINBAN WHERE KAISYA = :KAISYA AND MAKER = :MAKER AND HINBAN = :HINBAN)"
                            cmd = fncCmd(SQL, trn, mintKaisya)
                            ' subAddLine binds every HACYU column; the HINBAN insert uses the
                            ' subset it names, with BUMON going into ITEM and NAME into NM.
                            subAddLine(cmd, mudtM(i))
                            cmd.ExecuteNonQuery()
                        End If
                    End With
                Next

                '店舗分配: intLine の行の GYO に付ける
                SQL = "INSERT INTO BUNPAI (KAISYA, BFLAG, SDATE, DENP, TENPO, OUTTENPO, MGYO, GYO, HINBAN, COLONO, SIZENO, JAN, KOSU)" &
                      " VALUES (:KAISYA, :BFLAG, :S_DATE, :DENP, :TENPO, :OUTTENPO, :MGYO, :GYO, :HINBAN, :COLONO, :SIZENO, :JAN, :KOSU)"
                ' Runs after every line has been written, so intGYO holds each new number before
                ' any distribution row points at it.
                For i = 1 To mintMD_udt_Max
                    With mudtMD(i)
                        cmd = fncCmd(SQL, trn, mintKaisya)
                        cmd.Parameters.Add("BFLAG", OracleType.Number).Value = C_BFLAG
                        cmd.Parameters.Add("OUTTENPO", OracleType.Number).Value = .intOutTenpo
                        cmd.Parameters.Add("MGYO", OracleType.Number).Value = mudtM(.intLine).intMGYO
                        cmd.Parameters.Add("GYO", OracleType.Number).Value = intGYO(.intLine)
                        cmd.Parameters.Add("HINBAN", OracleType.VarChar).Value = .strHinban
                        cmd.Parameters.Add("COLONO", OracleType.Number).Value = .intColono
                        cmd.Parameters.Add("SIZENO", OracleType.Number).Value = .intSizeno
                        cmd.Parameters.Add("JAN", OracleType.Number).Value = .lngJAN
                        cmd.Parameters.Add("KOSU", OracleType.Number).Value = .intKosu
                        cmd.ExecuteNonQuery()
                    End With
                Next

                ' GYO values go back into mudtM only after Commit, so a rolled-back save leaves
                ' every intGYO as it was and a retry repeats the same inserts.
                trn.Commit()
                For i = 1 To mintM_udt_Max
                    If mudtM(i).intchkDelete = 0 Then mudtM(i).intGYO = intGYO(i)
                Next
                Return True
            Catch ex As Exception
                ' Rolling back also undoes the soft delete, so a failed update leaves the slip as
                ' it was before.
                trn.Rollback()
                ' The log names the public entry point, not fnc登録.
                mobjcommDB.psbログ出力ERR(If(blnUpdate, "FncHACYU_Update_Syori", "FncHACYU_Insert_Syori"), SQL, ex)
                Return False
            End Try
        End Function

        '伝票の分配とタグを削除する (返り値は最後の SQL: ログ用)
        Private Function fnc分配タグ削除(ByVal trn As OracleTransaction) As String
            ' Filters on KAISYA, BFLAG, SDATE, DENP and TENPO only; the key's S_DATE value binds
            ' to the SDATE column, and KUBN and SIIRE play no part here.
            Dim SQL As String = "DELETE FROM BUNPAI WHERE KAISYA = :KAISYA AND BFLAG = :BFLAG AND SDATE = :S_DATE AND DENP = :DENP AND TENPO = :TENPO"
            Dim cmd As OracleCommand = fncCmd(SQL, trn, mintKaisya)
            cmd.Parameters.Add("BFLAG", OracleType.Number).Value = C_BFLAG
            cmd.ExecuteNonQuery()
            ' TAGTR takes the full slip key plus DENPNO.
            SQL = "DELETE FROM TAGTR" & C_WHERE_KEY & " AND DENPNO = :DENPNO"
            cmd = fncCmd(SQL, trn, mintKaisya)
            cmd.Parameters.Add("DENPNO", OracleType.Number).Value = C_DENPNO
            cmd.ExecuteNonQuery()
            ' Only the TAGTR statement comes back, for the caller's log.
            Return SQL
        End Function

        'コマンド作成 (伝票キーのパラメータ付き)
        Private Function fncCmd(ByVal SQL As String, ByVal trn As OracleTransaction, ByVal intKAISYA As Integer) As OracleCommand
            ' Adds all six key parameters whatever the SQL text uses; the company comes from the
            ' argument and the other five from mudtKey.
            Dim cmd As New OracleCommand(SQL, mcnnMate)
            ' The reads pass Nothing, so they run outside any transaction.
            cmd.Transaction = trn
            With mudtKey
                cmd.Parameters.Add("KAISYA", OracleType.Number).Value = intKAISYA
                cmd.Parameters.Add("S_DATE", OracleType.Number).Value = .intS_DATE
                cmd.Parameters.Add("TENPO", OracleType.Number).Value = .intTENPO
                cmd.Parameters.Add("KUBN", OracleType.Number).Value = .intKUBN
                cmd.Parameters.Add("SIIRE", OracleType.Number).Value = .intSIIRE
                cmd.Parameters.Add("DENP", OracleType.Number).Value = .intDENP
            End With
            Return cmd
        End Function

        'DB の日付 (yyyymmdd)
        Private Function fncGetDBDate(ByVal trn As OracleTransaction) As Integer
            ' Runs inside trn so the date comes from the same session as the save; the yyyymmdd
            ' text becomes an eight-digit integer.
            Dim cmd As New OracleCommand("SELECT TO_CHAR(CURRENT_DATE, 'YYYYMMDD') FROM DUAL", mcnnMate)
            cmd.Transaction = trn
            Return CInt(cmd.ExecuteScalar)
        End Function

        'HACYU 行の列 (mstrCols と同じ名前)
        Private Sub subAddLine(ByVal cmd As OracleCommand, ByVal udt As Data_M)
            ' Adds one parameter for each of the 49 names in mstrCols, in the same order; a column
            ' added to one list has to be added to the other.
            With cmd.Parameters
                .Add("MGYO", OracleType.Number).Value = udt.intMGYO
                ' TANTO, TNMTNO and PGMID come from class fields, not from udt, so all rows in one
                ' save share them.
                .Add("TANTO", OracleType.Number).Value = mlngTANTO
                .Add("TNMTNO", OracleType.Number).Value = mintTNMTNO
                .Add("PGMID", OracleType.VarChar).Value = mstrPGMID
                .Add("HINBAN", OracleType.VarChar).Value = udt.strHINBAN
                .Add("NAME", OracleType.VarChar).Value = udt.strNAME
                .Add("BUMON", OracleType.Number).Value = udt.intBUMON
                .Add("JAN", OracleType.Number).Value = udt.lngJAN
                .Add("SIZENO", OracleType.Number).Value = udt.intSIZENO
                .Add("SIZENAME", OracleType.VarChar).Value = udt.strSIZENAME
                .Add("COLONO", OracleType.Number).Value = udt.intCOLONO
                .Add("COLONAME", OracleType.VarChar).Value = udt.strCOLONAME
                .Add("KOSU", OracleType.Number).Value = udt.decKOSU
                .Add("UKIN", OracleType.Number).Value = udt.decUKIN
                .Add("DKIN", OracleType.Number).Value = udt.decDKIN
                .Add("UKINS", OracleType.Number).Value = udt.decUKINS
                .Add("DKINS", OracleType.Number).Value = udt.decDKINS
                .Add("GENKA", OracleType.Number).Value = udt.intGENKA
                .Add("PRES", OracleType.Number).Value = udt.intPRES
                .Add("TAXKUBN", OracleType.Number).Value = udt.intTAXKUBN
                .Add("SIRTAX", OracleType.Number).Value = udt.intSIRTAX
                .Add("ITAK", OracleType.Number).Value = udt.intITAK
                .Add("KISETU", OracleType.Number).Value = udt.intKISETU
                .Add("KISETUNM", OracleType.VarChar).Value = udt.strKISETUNM
                .Add("KIKAKCD1", OracleType.Number).Value = udt.intKIKAKCD1
                .Add("KIKAKCD2", OracleType.Number).Value = udt.intKIKAKCD2
                .Add("KIKAKCD3", OracleType.Number).Value = udt.intKIKAKCD3
                .Add("KIKAKCD4", OracleType.Number).Value = udt.intKIKAKCD4
                .Add("KIKAKCD5", OracleType.Number).Value = udt.intKIKAKCD5
                .Add("KIKAKCD6", OracleType.Number).Value = udt.intKIKAKCD6
                .Add("HINKUBN1", OracleType.Number).Value = udt.intHINKUBN1
                .Add("HINKUBN2", OracleType.Number).Value = udt.intHINKUBN2
                .Add("HINKUBNNM", OracleType.VarChar).Value = udt.strHINKUBNNM
                .Add("BUMONNM", OracleType.VarChar).Value = udt.strBumonNm
                .Add("LABELNO", OracleType.Number).Value = udt.intLABELNO
                .Add("MAKER", OracleType.Number).Value = udt.intMAKER
                .Add("TOKUBAI", OracleType.Number).Value = udt.intTOKUBAI
                .Add("HAKUBN", OracleType.Number).Value = udt.intHAKUBN
                .Add("HAHOU", OracleType.Number).Value = udt.intHAHOU
                .Add("IRISUU", OracleType.Number).Value = udt.intIRISUU
                .Add("NDATE", OracleType.Number).Value = udt.intNDATE
                .Add("NDATE1", OracleType.Number).Value = udt.intNDATE1
                .Add("SIDATE", OracleType.Number).Value = udt.intSIDATE
                .Add("SIKOSU", OracleType.Number).Value = udt.decSIKOSU
                .Add("SIDENP", OracleType.Number).Value = udt.intSIDENP
                .Add("SIENDDATE", OracleType.Number).Value = udt.intSIENDDATE
                .Add("SENDDATE", OracleType.Number).Value = udt.intSENDDATE
                .Add("MEMO1", OracleType.VarChar).Value = udt.strMEMO1
                .Add("MEMO2", OracleType.VarChar).Value = udt.strMEMO2
            End With
        End Sub

    End Class

End Namespace
