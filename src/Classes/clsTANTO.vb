Imports System.Data.OracleClient

Namespace Global.clsTANTO

    ''' <summary>担当者マスタ (TANTO): 担当者コードの存在チェックと名称・レベル・パスワードの取得</summary>
    Public Class mclsTANTO

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB

        'キー
        Public mintKAISYA As Integer
        ''' <summary>
        ''' The staff code is a Long and is bound as an Oracle Number in the same way as the Integer
        ''' company key.
        ''' </summary>
        Public mlngCD As Long
        '結果
        Public mstrTANTO_Name As String = ""
        Public mintLevel As Integer
        Public mintPassWord As Integer          '0: パスワードなし

        '担当者チェック: 有ればTrue (名称・レベル・パスワードをセット)
        Public Function fncTANTO_Check() As Boolean
            Dim SQL As String = "SELECT NM, TLEVEL, PASSWD FROM TANTO WHERE KAISYA = :KAISYA AND CD = :CD"
            ' All three results are cleared before the query. A code that is not found, or a
            ' failed read, therefore leaves an empty name, level 0 and password 0.
            mstrTANTO_Name = ""
            mintLevel = 0
            mintPassWord = 0
            Try
                Using cmd As New OracleCommand(SQL, mcnnMate)
                    cmd.Parameters.Add("KAISYA", OracleType.Number).Value = mintKAISYA
                    cmd.Parameters.Add("CD", OracleType.Number).Value = mlngCD
                    Using dr As OracleDataReader = cmd.ExecuteReader
                        ' False means no staff row for this company and code. The cleared values
                        ' above are what the caller then sees.
                        If Not dr.Read Then Return False
                        mstrTANTO_Name = CStr(dr("NM"))
                        mintLevel = CInt(dr("TLEVEL"))
                        mintPassWord = CInt(dr("PASSWD"))
                    End Using
                End Using
                Return True
            Catch ex As Exception
                ' Conversion errors such as a NULL NM, TLEVEL or PASSWD are logged here and end as
                ' False, like an unknown code.
                mobjcommDB.psbログ出力ERR("fncTANTO_Check", SQL, ex)
                Return False
            End Try
        End Function

    End Class

End Namespace
