Imports System.Data.OracleClient

Namespace Global.clsBUMON

    ''' <summary>部門マスタ (BUMON, 画面ではアイテム): mudtBUMON(0) のキーで1件取得</summary>
    Public Class mclsBUMON

        ''' <summary>
        ''' One department record: the caller fills the two key fields, and fnc部門_get overwrites the
        ''' other five from the matching BUMON row.
        ''' </summary>
        Public Structure Data
            Public mintKAISYA As Integer        'キー: 会社
            Public mintCD As Integer            'キー: 部門コード
            Public mstrNM As String
            Public mintSIRTAX As Integer        '0: 税抜入力 1: 税込入力 2: 非課税
            Public mintSIZEKUBN As Integer      'サイズの名称種別 (SONOTA.SYUBETU)
            Public mintHINKUBN As Integer       '品番区分の名称種別 (SONOTA.SYUBETU)
            Public mintZONE As Integer          '1: タグの部門名は詳細1の名称
        End Structure

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        ''' <summary>
        ''' A one-element array, so the key going in and the result coming out share slot 0; callers
        ''' read and write it as mudtBUMON(0).
        ''' </summary>
        Public mudtBUMON(0) As Data

        '部門取得: mudtBUMON(0) の会社・コードで読み、有ればTrue
        Public Function fnc部門_get() As Boolean
            Dim SQL As String = "SELECT NM, SIRTAX, SIZEKUBN, HINKUBN, ZONE FROM BUMON WHERE KAISYA = :KAISYA AND CD = :CD"
            Try
                Using cmd As New OracleCommand(SQL, mcnnMate)
                    cmd.Parameters.Add("KAISYA", OracleType.Number).Value = mudtBUMON(0).mintKAISYA
                    cmd.Parameters.Add("CD", OracleType.Number).Value = mudtBUMON(0).mintCD
                    Using dr As OracleDataReader = cmd.ExecuteReader
                        ' With no matching row the non-key fields keep whatever an earlier call
                        ' left there, so they mean nothing after a False result.
                        If Not dr.Read Then Return False
                        With mudtBUMON(0)
                            ' CStr and CInt throw on a NULL column; the Catch then logs the SQL
                            ' and returns False, and any field set before the failing one is
                            ' already overwritten.
                            .mstrNM = CStr(dr("NM"))
                            .mintSIRTAX = CInt(dr("SIRTAX"))
                            .mintSIZEKUBN = CInt(dr("SIZEKUBN"))
                            .mintHINKUBN = CInt(dr("HINKUBN"))
                            .mintZONE = CInt(dr("ZONE"))
                        End With
                    End Using
                End Using
                Return True
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR("fnc部門_get", SQL, ex)
                Return False
            End Try
        End Function

    End Class

End Namespace
