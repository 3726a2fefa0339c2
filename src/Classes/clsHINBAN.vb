Imports System.Data.OracleClient

Namespace Global.clsHINBAN

    ''' <summary>品番マスタ (HINBAN): 仕入先 (メーカー) の品番の取得とチェック</summary>
    Public Class mclsHINBAN

        ''' <summary>
        ''' One HINBAN row as Fnc品番_Get fills it. Each field is converted with CStr, CInt or CDec,
        ''' so a NULL in any of the sixteen columns throws inside the Try, and the read ends as a
        ''' logged False.
        ''' </summary>
        Public Structure Data
            Public mstrHINBAN_Nm As String
            Public mintITEM As Integer          '部門 (アイテム)
            Public mintKISETU As Integer
            Public mintKIKAKCD1 As Integer
            Public mintKIKAKCD2 As Integer
            Public mintKIKAKCD3 As Integer
            Public mintKIKAKCD4 As Integer
            Public mintKIKAKCD5 As Integer
            Public mintKIKAKCD6 As Integer
            Public mintHINKUBN1 As Integer
            Public mintHINKUBN2 As Integer
            Public mintLABELNO As Integer
            Public mintITAK As Integer          '0: 買取 1: 委託
            Public mdecUKIN As Decimal          '上代
            Public mdecGENKA As Decimal         '原価
            Public mdecPRES As Decimal          'プレス原価
        End Structure

        ''' <summary>
        ''' Neither function opens this connection. The caller sets it, and opens it, before calling
        ''' either one.
        ''' </summary>
        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB

        'キー
        Public mintKAISYA As Integer
        ''' <summary>
        ''' The key fields are read when each command is built in fncCommand, so set all three
        ''' before calling Fnc品番_Get or Fnc品番_Check.
        ''' </summary>
        Public mintMAKER As Integer
        Public mstrHINBAN As String = ""
        '結果
        Public mstrHINBAN_NM As String = ""
        ''' <summary>
        ''' A one-element array, and only index 0 is used. Fnc品番_Get writes into it in place and
        ''' never clears it, so when no row is found the fields keep the values from the previous
        ''' read.
        ''' </summary>
        Public mudtHINBAN(0) As Data

        ''' <summary>
        ''' Both SELECTs append this shared tail, so the key filter and the bind names :KAISYA,
        ''' :MAKER and :HINBAN stay identical to the parameters that fncCommand adds.
        ''' </summary>
        Private Const C_WHERE As String = " FROM HINBAN WHERE KAISYA = :KAISYA AND MAKER = :MAKER AND HINBAN = :HINBAN"

        '品番取得: 有ればTrue で mudtHINBAN(0) に項目をセット
        Public Function Fnc品番_Get() As Boolean
            Dim SQL As String = "SELECT NM, ITEM, KISETU, KIKAKCD1, KIKAKCD2, KIKAKCD3, KIKAKCD4, KIKAKCD5, KIKAKCD6," &
                                " HINKUBN1, HINKUBN2, LABELNO, ITAK, UKIN, GENKA, PRES" & C_WHERE
            Try
                Using cmd As OracleCommand = fncCommand(SQL)
                    Using dr As OracleDataReader = cmd.ExecuteReader
                        ' When there is no row, the function returns False from inside the Using
                        ' blocks, which still dispose the reader and the command.
                        If Not dr.Read Then Return False
                        With mudtHINBAN(0)
                            .mstrHINBAN_Nm = CStr(dr("NM"))
                            .mintITEM = CInt(dr("ITEM"))
                            .mintKISETU = CInt(dr("KISETU"))
                            .mintKIKAKCD1 = CInt(dr("KIKAKCD1"))
                            .mintKIKAKCD2 = CInt(dr("KIKAKCD2"))
                            .mintKIKAKCD3 = CInt(dr("KIKAKCD3"))
                            .mintKIKAKCD4 = CInt(dr("KIKAKCD4"))
                            .mintKIKAKCD5 = CInt(dr("KIKAKCD5"))
                            .mintKIKAKCD6 = CInt(dr("KIKAKCD6"))
                            .mintHINKUBN1 = CInt(dr("HINKUBN1"))
                            .mintHINKUBN2 = CInt(dr("HINKUBN2"))
                            .mintLABELNO = CInt(dr("LABELNO"))
                            .mintITAK = CInt(dr("ITAK"))
                            .mdecUKIN = CDec(dr("UKIN"))
                            .mdecGENKA = CDec(dr("GENKA"))
                            .mdecPRES = CDec(dr("PRES"))
                        End With
                    End Using
                End Using
                Return True
            Catch ex As Exception
                ' The caller gets False both for "not found" and for a database error; only the
                ' log written here tells the two apart.
                mobjcommDB.psbログ出力ERR("Fnc品番_Get", SQL, ex)
                Return False
            End Try
        End Function

        '品番チェック: 有ればTrue で mstrHINBAN_NM に名称をセット
        Public Function Fnc品番_Check() As Boolean
            Dim SQL As String = "SELECT NM" & C_WHERE
            ' The name is cleared before the Try, so both the not-found path and the error path
            ' leave it empty.
            mstrHINBAN_NM = ""
            Try
                Using cmd As OracleCommand = fncCommand(SQL)
                    Using dr As OracleDataReader = cmd.ExecuteReader
                        If Not dr.Read Then Return False
                        mstrHINBAN_NM = CStr(dr("NM"))
                    End Using
                End Using
                Return True
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR("Fnc品番_Check", SQL, ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Builds a command on mcnnMate with the three key parameters, bound by the names used in
        ''' C_WHERE. The calling function owns the command and disposes it through its Using block.
        ''' </summary>
        Private Function fncCommand(ByVal SQL As String) As OracleCommand
            Dim cmd As New OracleCommand(SQL, mcnnMate)
            cmd.Parameters.Add("KAISYA", OracleType.Number).Value = mintKAISYA
            cmd.Parameters.Add("MAKER", OracleType.Number).Value = mintMAKER
            cmd.Parameters.Add("HINBAN", OracleType.VarChar).Value = mstrHINBAN
            Return cmd
        End Function

    End Class

End Namespace
