Imports System.Data.OracleClient
Imports System.IO
Imports System.Xml.Serialization

Namespace Global.clsCommDB

    ''' <summary>
    ''' 共通処理クラス: the common settings file, the database connection and the numbers that the
    ''' database issues.
    ''' </summary>
    Public Class mclsCommDB

        '共通設定ファイル名
        Public Const C_FILE_共通XML As String = "\NNS_MATE.xml"

        '共通設定 (NNS_MATE.xml)
        Public Structure XmlCommon
            ''' <summary>
            ''' Every field is a String, so XmlSerializer maps each XML element by field name, and
            ''' numeric settings stay text until the code that uses them converts them.
            ''' </summary>
            Public Xml会社 As String
            Public Xml店舗 As String
            Public Xml名称 As String
            Public Xml端末 As String
            Public Xml端末名称 As String
            Public Xml担当者 As String
            Public Xml複数起動 As String
            ''' <summary>
            ''' Copied unchanged into the connection string by pfcDBOpen.
            ''' </summary>
            Public Xmlオラクル As String
            Public XmlCSV_READ_PATH As String
            Public XmlCSV_READ_PATHLast As String
            Public XmlCSV_READ_Last As String
            Public XmlCSV_WRITE_PATH As String
            Public XmlCSV_WRITE_PATHLast As String
            Public XmlCSV_WRITE_Last As String
            Public XmlEXCEL_PATH As String
            Public XmlPDF_PATH As String
            ''' <summary>
            ''' psbログ出力ERR places an empty or relative value under mstrPATH.
            ''' </summary>
            Public XmlLOG_PATH As String
            Public XmlLOG As String
            Public Xml端末Level As String
            Public Xml担当Level As String
            Public XmlメンテMode As String
            Public Xml実行チェック As String
            Public XmlSuperPassWord As String
            Public XmlPrintNo As String
            Public Xml検索 As String
            Public Xml処理店舗 As String
            Public Xml週開始曜日 As String
            Public Xmlプリンター As String
            Public Xml合計検証 As String
            Public Xml複数実行 As String
            Public Xml履歴実行 As String
            Public XmlMATE As String
            Public Xml発仕分配 As String
            Public Xml伝票変更Pass As String
            Public Xml伝票削除Pass As String
            Public Xml下代表示 As String
        End Structure

        ''' <summary>
        ''' Folder of NNS_MATE.xml; the file constant starts with a backslash, so this must have no
        ''' trailing one, e.g. C:\App gives C:\App\NNS_MATE.xml.
        ''' </summary>
        Public mstrPATH As String = ""
        Public Xml初期設定 As XmlCommon
        Public mcnnMate As New OracleConnection
        ''' <summary>
        ''' One command shared by pfcGetSysdate and pfcGetHacyuSEQ_999; each resets the text,
        ''' connection and parameters first, so the two must not run at the same time.
        ''' </summary>
        Public mcmdMate As New OracleCommand
        ''' <summary>
        ''' Both are integers built from text, so a time such as 093005 becomes 93005 and needs
        ''' padding back to six digits.
        ''' </summary>
        Public mintSYSDATE As Integer
        Public mintSYSDATE_Time As Integer
        Public mintHacyuSEQ_999 As Integer

        '共通開始: 共通設定の読込
        Public Function pfc共通開始() As Boolean
            ' mstrPATH must be set first; a missing or unreadable file returns False without
            ' logging and leaves Xml初期設定 as it was.
            Try
                Dim serial As New XmlSerializer(GetType(XmlCommon))
                Using fs As New StreamReader(mstrPATH & C_FILE_共通XML, System.Text.Encoding.UTF8)
                    Xml初期設定 = CType(serial.Deserialize(fs), XmlCommon)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        '共通終了: 共通設定の書込
        Public Sub psb共通終了()
            Try
                Dim serial As New XmlSerializer(GetType(XmlCommon))
                ' False overwrites the whole file, so every field, including any changed during
                ' the run, is written back.
                Using fs As New StreamWriter(mstrPATH & C_FILE_共通XML, False, System.Text.Encoding.UTF8)
                    serial.Serialize(fs, Xml初期設定)
                End Using
            Catch ex As Exception
                psbログ出力ERR("psb共通終了", "", ex)
            End Try
        End Sub

        'DB接続
        Public Function pfcDBOpen() As Boolean
            Try
                ' pfc共通開始 has to succeed first, or the connection string is not set and Open
                ' fails, which is logged and returns False.
                mcnnMate.ConnectionString = Xml初期設定.Xmlオラクル
                mcnnMate.Open()
                mcmdMate.Connection = mcnnMate
                Return True
            Catch ex As Exception
                psbログ出力ERR("pfcDBOpen", "", ex)
                Return False
            End Try
        End Function

        'DBの日付・時刻
        Public Function pfcGetSysdate() As Boolean
            Dim SQL As String = "SELECT TO_CHAR(CURRENT_TIMESTAMP, 'YYYYMMDD') AS D, TO_CHAR(CURRENT_TIMESTAMP, 'HH24MISS') AS T FROM DUAL"
            Try
                mcmdMate.CommandText = SQL
                mcmdMate.Connection = mcnnMate
                mcmdMate.Parameters.Clear()
                Using dr As OracleDataReader = mcmdMate.ExecuteReader
                    ' If no row comes back, both fields keep their earlier values and the result
                    ' is still True.
                    If dr.Read Then
                        mintSYSDATE = CInt(dr("D"))
                        mintSYSDATE_Time = CInt(dr("T"))
                    End If
                End Using
                Return True
            Catch ex As Exception
                psbログ出力ERR("pfcGetSysdate", SQL, ex)
                Return False
            End Try
        End Function

        '発注伝票番号の採番
        Public Function pfcGetHacyuSEQ_999() As Boolean
            Dim SQL As String = "SELECT HACYU_SEQ.NEXTVAL FROM DUAL"
            Try
                mcmdMate.CommandText = SQL
                mcmdMate.Connection = mcnnMate
                mcmdMate.Parameters.Clear()
                ' NEXTVAL advances the sequence at once and outside any transaction, so a number
                ' taken for a save that later rolls back is not given out again.
                mintHacyuSEQ_999 = CInt(mcmdMate.ExecuteScalar)
                Return True
            Catch ex As Exception
                psbログ出力ERR("pfcGetHacyuSEQ_999", SQL, ex)
                Return False
            End Try
        End Function

        'エラーログ出力
        Public Sub psbログ出力ERR(ByVal strName As String, ByVal strSQL As String, ByVal objErr As Object)
            ' Every error while writing the log is swallowed, so calling this from a Catch block
            ' never throws again.
            Try
                Dim strDir As String = Xml初期設定.XmlLOG_PATH
                ' An empty or relative path goes under mstrPATH, e.g. log with mstrPATH C:\App
                ' gives C:\App\log; the folder is created if it is missing.
                If String.IsNullOrEmpty(strDir) OrElse Not Path.IsPathRooted(strDir) Then strDir = mstrPATH & "\" & strDir
                Directory.CreateDirectory(strDir)
                Dim strFile As String = strDir & "\" & If(String.IsNullOrEmpty(Xml初期設定.XmlLOG), "SK0209.log", Xml初期設定.XmlLOG)
                ' One tab-separated line per error: time, ERR, method, SQL and exception text,
                ' with line feeds replaced by spaces to keep the entry on one line.
                File.AppendAllText(strFile, Now.ToString("yyyy/MM/dd HH:mm:ss") & vbTab & "ERR" & vbTab & strName & vbTab & strSQL &
                                   vbTab & If(objErr Is Nothing, "", objErr.ToString.Replace(vbLf, " ")) & vbCrLf)
            Catch
            End Try
        End Sub

    End Class

End Namespace
