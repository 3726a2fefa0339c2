Imports System.Data.OracleClient

Namespace Global.clsSYSTM

    ''' <summary>システムパラメータマスタ (SYSTM): 会社ごとの端数処理</summary>
    Public Class mclsSYSTM

        Public Structure Data
            Public mintKAISYA As Integer        'キー: 会社
            Public mintHASU As Integer          '端数処理 1: 切り捨て 2: 切り上げ 3: 四捨五入
        End Structure

        Public mcnnMate As OracleConnection
        Public mobjcommDB As clsCommDB.mclsCommDB
        ''' <summary>
        ''' Holds both the key and the result in element 0. fncシステム_get reads mintKAISYA from it and
        ''' writes HASU back into it.
        ''' </summary>
        Public mudtSYSTM(0) As Data

        '全クリア: 1件分 (mudtSYSTM(0)) の空にする
        Public Sub subシステム_Clear_All()
            ' Replaces the array with a fresh one-element array, so KAISYA and HASU both go back
            ' to 0. Set KAISYA again after clearing and before calling fncシステム_get.
            mudtSYSTM = New Data(0) {}
        End Sub

        'システムパラメータ取得: mudtSYSTM(0) の会社で読み、有ればTrue
        Public Function fncシステム_get() As Boolean
            Dim SQL As String = "SELECT HASU FROM SYSTM WHERE KAISYA = :KAISYA"
            Try
                Using cmd As New OracleCommand(SQL, mcnnMate)
                    cmd.Parameters.Add("KAISYA", OracleType.Number).Value = mudtSYSTM(0).mintKAISYA
                    Using dr As OracleDataReader = cmd.ExecuteReader
                        ' When the company has no SYSTM row, HASU is left as it was. Calling
                        ' subシステム_Clear_All first makes it 0 in that case.
                        If Not dr.Read Then Return False
                        mudtSYSTM(0).mintHASU = CInt(dr("HASU"))
                    End Using
                End Using
                Return True
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR("fncシステム_get", SQL, ex)
                Return False
            End Try
        End Function

    End Class

End Namespace
