Imports System.Data.OracleClient

Namespace Global.clsTAGTR

    ''' <summary>
    ''' タグ発行データクラス: 発注行のタグ数 (TAGTR) を読む。書込は clsHACY が伝票と同じトランザクションで行う。
    ''' </summary>
    Public Class mclsTAGTR

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB

        'キー (mintDENPNO 33: 発注伝票、mintSEQ は発注では伝票番号)
        Public mintKAISYA As Integer
        ''' <summary>
        ''' All ten key fields below are compared for equality in the query, so each one must be set
        ''' for the intended line before calling FncTAG_KOSU_Check.
        ''' </summary>
        Public mintS_DATE As Integer
        Public mintTENPO As Integer
        Public mintDENPNO As Integer
        Public mintKUBN As Integer
        Public mintSIIRE As Integer
        Public mintDENP As Integer
        Public mintSEQ As Integer
        Public mintGYO As Integer
        Public mintMGYO As Integer
        '結果 (無ければ 0)
        Public mdecKOSU As Decimal
        Public mintHDATE As Integer
        Public mintLABELNO As Integer

        '行のタグがあれば True と、そのタグ数・発行日・ラベル番号
        Public Function FncTAG_KOSU_Check() As Boolean
            Dim SQL As String = "SELECT KOSU, HDATE, LABELNO FROM TAGTR" &
                                " WHERE KAISYA = :KAISYA AND S_DATE = :S_DATE AND TENPO = :TENPO AND DENPNO = :DENPNO AND KUBN = :KUBN" &
                                " AND SIIRE = :SIIRE AND DENP = :DENP AND SEQ = :SEQ AND GYO = :GYO AND MGYO = :MGYO"
            ' The results are reset before the Try, so the not-found path and the error path both
            ' leave 0 in KOSU, HDATE and LABELNO.
            mdecKOSU = 0
            mintHDATE = 0
            mintLABELNO = 0
            Try
                Dim cmd As New OracleCommand(SQL, mcnnMate)
                cmd.Parameters.Add("KAISYA", OracleType.Number).Value = mintKAISYA
                cmd.Parameters.Add("S_DATE", OracleType.Number).Value = mintS_DATE
                cmd.Parameters.Add("TENPO", OracleType.Number).Value = mintTENPO
                cmd.Parameters.Add("DENPNO", OracleType.Number).Value = mintDENPNO
                cmd.Parameters.Add("KUBN", OracleType.Number).Value = mintKUBN
                cmd.Parameters.Add("SIIRE", OracleType.Number).Value = mintSIIRE
                cmd.Parameters.Add("DENP", OracleType.Number).Value = mintDENP
                cmd.Parameters.Add("SEQ", OracleType.Number).Value = mintSEQ
                cmd.Parameters.Add("GYO", OracleType.Number).Value = mintGYO
                cmd.Parameters.Add("MGYO", OracleType.Number).Value = mintMGYO
                ' Only the first row returned is read. Any further rows with the same ten-part key
                ' are ignored.
                Using dr As OracleDataReader = cmd.ExecuteReader
                    If Not dr.Read Then Return False
                    ' KOSU is read as Decimal, while HDATE and LABELNO go through CInt. A NULL in
                    ' any of the three throws, and the exception is logged and returned as False.
                    mdecKOSU = CDec(dr("KOSU"))
                    mintHDATE = CInt(dr("HDATE"))
                    mintLABELNO = CInt(dr("LABELNO"))
                End Using
                Return True
            Catch ex As Exception
                ' A caller that sees False cannot tell a missing tag row from a database error;
                ' both leave the zeroed results.
                mobjcommDB.psbログ出力ERR("FncTAG_KOSU_Check", SQL, ex)
                Return False
            End Try
        End Function

    End Class

End Namespace
