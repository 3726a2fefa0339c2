Imports System.Data.OracleClient

Namespace Global.clsTAXMF

    ''' <summary>消費税マスタ (TAXMF): 指定日に有効な税率 (その日以前で最新の STDATE)</summary>
    Public Class mclsTAXMF

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB

        'キー
        Public mintKAISYA As Integer
        Public mintDATE As Integer              'yyyymmdd
        '結果
        Public mdecRITU As Decimal              '税率 (%)

        '消費税率取得: 有ればTrue で mdecRITU をセット
        Public Function fnc消費税_get() As Boolean
            ' The subquery takes the latest STDATE on or before the given date, and the outer
            ' query returns that row's rate. For example, with rows 8 and 10 whose STDATEs are
            ' 20140401 and 20191001, a date of 20200101 picks 20191001 and yields 10. A date
            ' before every STDATE makes MAX return NULL, so no row comes back and the result is
            ' False. One named :KAISYA parameter serves both occurrences.
            Dim SQL As String = "SELECT RITU FROM TAXMF WHERE KAISYA = :KAISYA AND STDATE =" &
                                " (SELECT MAX(STDATE) FROM TAXMF WHERE KAISYA = :KAISYA AND STDATE <= :SDATE)"
            ' Cleared before the Try, so a date with no rate in force or a failed read leaves 0.
            mdecRITU = 0
            Try
                Using cmd As New OracleCommand(SQL, mcnnMate)
                    cmd.Parameters.Add("KAISYA", OracleType.Number).Value = mintKAISYA
                    cmd.Parameters.Add("SDATE", OracleType.Number).Value = mintDATE
                    Using dr As OracleDataReader = cmd.ExecuteReader
                        If Not dr.Read Then Return False
                        mdecRITU = CDec(dr("RITU"))
                    End Using
                End Using
                Return True
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR("fnc消費税_get", SQL, ex)
                Return False
            End Try
        End Function

    End Class

End Namespace
