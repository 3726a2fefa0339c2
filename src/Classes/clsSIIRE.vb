Imports System.Data.OracleClient

Namespace Global.clsSIIRE

    ''' <summary>仕入先マスタ (SIIRE, 画面ではブランド): mudtSIIRE(0) のキーで1件取得</summary>
    Public Class mclsSIIRE

        ''' <summary>
        ''' The two key fields are input and the other six are output. fnc仕入先_get reads the key from
        ''' this same element and writes the result back into it.
        ''' </summary>
        Public Structure Data
            Public mintKAISYA As Integer        'キー: 会社
            Public mintCD As Integer            'キー: 仕入先コード
            Public mstrNM As String
            Public mintSOUGAKU As Integer       '1: 内税 (総額)
            Public mintTAXKUBN As Integer       '0/1: 内税/外税
            Public mintTAXCOMP As Integer       '0/1: 外税 切上/切捨
            Public mintHAKUBN As Integer        '発注区分
            Public mintHAHOU As Integer         '発注方法
        End Structure

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        ''' <summary>
        ''' Before calling fnc仕入先_get, the caller sets mudtSIIRE(0).mintKAISYA and mintCD. Only
        ''' element 0 is ever read or written.
        ''' </summary>
        Public mudtSIIRE(0) As Data

        '仕入先取得: mudtSIIRE(0) の会社・コードで読み、有ればTrue
        Public Function fnc仕入先_get() As Boolean
            Dim SQL As String = "SELECT NM, SOUGAKU, TAXKUBN, TAXCOMP, HAKUBN, HAHOU FROM SIIRE WHERE KAISYA = :KAISYA AND CD = :CD"
            Try
                Using cmd As New OracleCommand(SQL, mcnnMate)
                    cmd.Parameters.Add("KAISYA", OracleType.Number).Value = mudtSIIRE(0).mintKAISYA
                    cmd.Parameters.Add("CD", OracleType.Number).Value = mudtSIIRE(0).mintCD
                    Using dr As OracleDataReader = cmd.ExecuteReader
                        ' When no row matches, nothing is written, so NM and the tax and order
                        ' fields keep whatever they held before the call.
                        If Not dr.Read Then Return False
                        With mudtSIIRE(0)
                            .mstrNM = CStr(dr("NM"))
                            .mintSOUGAKU = CInt(dr("SOUGAKU"))
                            .mintTAXKUBN = CInt(dr("TAXKUBN"))
                            .mintTAXCOMP = CInt(dr("TAXCOMP"))
                            .mintHAKUBN = CInt(dr("HAKUBN"))
                            .mintHAHOU = CInt(dr("HAHOU"))
                        End With
                    End Using
                End Using
                Return True
            Catch ex As Exception
                ' Failures, including a NULL column that makes CStr or CInt throw, are logged with
                ' the SQL text and reported as False, the same result as "not found".
                mobjcommDB.psbログ出力ERR("fnc仕入先_get", SQL, ex)
                Return False
            End Try
        End Function

    End Class

End Namespace
