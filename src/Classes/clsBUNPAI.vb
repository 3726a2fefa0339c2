Imports System.Data.OracleClient

Namespace Global.clsBUNPAI

    ''' <summary>
    ''' 店舗分配クラス: 伝票の店舗分配 (BUNPAI) を読む。書込は clsHACY が伝票と同じトランザクションで行う。
    ''' </summary>
    Public Class mclsBUNPAI

        ''' <summary>
        ''' One BUNPAI row holding only GYO, OUTTENPO and KOSU; the key columns are not copied back.
        ''' </summary>
        Public Structure Data
            Public mintGYO As Integer
            Public mintOUTTENPO As Integer
            Public mintKOSU As Integer
        End Structure

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB

        ''' <summary>
        ''' Slip key the caller sets before Fnc分配_Read; each value binds to the placeholder of the
        ''' same name.
        ''' </summary>
        Public mintKAISYA As Integer
        Public mintBFLAG As Integer
        Public mintSDATE As Integer
        Public mintDENP As Integer
        '読んだ分配 (0 から件数-1、無ければ空)
        Public mudtBUNPAI() As Data = New Data() {}

        '伝票の分配を全件読む。strOrderBy は SQL の ORDER BY 句 (例 " ORDER BY TENPO, OUTTENPO, MGYO, GYO")
        Public Function Fnc分配_Read(ByVal strOrderBy As String) As Boolean
            ' strOrderBy is appended as text right after the DENP condition, so it must begin with
            ' a space, or be empty to leave the row order to the database.
            Dim SQL As String = "SELECT GYO, OUTTENPO, KOSU FROM BUNPAI" &
                                " WHERE KAISYA = :KAISYA AND BFLAG = :BFLAG AND SDATE = :SDATE AND DENP = :DENP" & strOrderBy
            Dim lst As New List(Of Data)
            ' Emptied before the query, so after a failure callers see no rows instead of an
            ' earlier slip's rows.
            mudtBUNPAI = New Data() {}
            Try
                Dim cmd As New OracleCommand(SQL, mcnnMate)
                cmd.Parameters.Add("KAISYA", OracleType.Number).Value = mintKAISYA
                cmd.Parameters.Add("BFLAG", OracleType.Number).Value = mintBFLAG
                cmd.Parameters.Add("SDATE", OracleType.Number).Value = mintSDATE
                cmd.Parameters.Add("DENP", OracleType.Number).Value = mintDENP
                Using dr As OracleDataReader = cmd.ExecuteReader
                    Do While dr.Read
                        Dim udt As Data
                        udt.mintGYO = CInt(dr("GYO"))
                        udt.mintOUTTENPO = CInt(dr("OUTTENPO"))
                        udt.mintKOSU = CInt(dr("KOSU"))
                        lst.Add(udt)
                    Loop
                End Using
                ' Swapped in only after every row has converted; with no matching rows it stays
                ' zero-length and the result is still True.
                mudtBUNPAI = lst.ToArray
                Return True
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR("Fnc分配_Read", SQL, ex)
                Return False
            End Try
        End Function

    End Class

End Namespace
