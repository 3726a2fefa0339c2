Imports System.IO

' clsCommDB: the common settings, the database connection and the slip numbers.
Public Class CommDBTests

    Private Function NewCommDB() As clsCommDB.mclsCommDB
        Dim obj As New clsCommDB.mclsCommDB
        ' The trailing slash or backslash is trimmed because the tests append "\NNS_MATE.xml" and
        ' "\LOG\SK0209.log" to this path.
        obj.mstrPATH = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c)
        Return obj
    End Function

    <Fact>
    Public Sub SettingsAreReadAndWrittenBack()
        Dim obj = NewCommDB()
        Dim strFile As String = obj.mstrPATH & "\NNS_MATE.xml"
        ' The settings file is read before the test and written back in Finally, because psb共通終了
        ' is expected to save the changed 担当者 and later runs would otherwise start with "2".
        Dim strSaved As String = File.ReadAllText(strFile)
        Try
            Assert.True(obj.pfc共通開始())
            Assert.Equal("1", obj.Xml初期設定.Xml会社)
            Assert.Equal("99999", obj.Xml初期設定.Xml処理店舗)
            obj.Xml初期設定.Xml担当者 = "2"
            obj.psb共通終了()
            ' A fresh instance reading "2" shows that the value went through the file and was not
            ' just kept in memory.
            Dim obj2 = NewCommDB()
            Assert.True(obj2.pfc共通開始())
            Assert.Equal("2", obj2.Xml初期設定.Xml担当者)
        Finally
            File.WriteAllText(strFile, strSaved)
        End Try
    End Sub

    <Fact>
    Public Sub MissingSettingsFileFails()
        Dim obj As New clsCommDB.mclsCommDB
        obj.mstrPATH = Path.GetTempPath & "no-such-folder"
        Assert.False(obj.pfc共通開始())
    End Sub

    <Fact>
    Public Sub DatabaseOpensAndIssuesSlipNumbersInOrder()
        Dim obj = NewCommDB()
        Assert.True(obj.pfc共通開始())
        Assert.True(obj.pfcDBOpen())
        Assert.Equal(ConnectionState.Open, obj.mcnnMate.State)
        Assert.True(obj.pfcGetSysdate())
        Assert.Equal(CInt(Today.ToString("yyyyMMdd")), obj.mintSYSDATE)
        ' Two calls in a row must give consecutive numbers, for example 41 and then 42.
        Assert.True(obj.pfcGetHacyuSEQ_999())
        Dim first As Integer = obj.mintHacyuSEQ_999
        Assert.True(obj.pfcGetHacyuSEQ_999())
        Assert.Equal(first + 1, obj.mintHacyuSEQ_999)
        obj.mcnnMate.Close()
    End Sub

    <Fact>
    Public Sub BadConnectionFailsAndIsLogged()
        Dim obj = NewCommDB()
        Assert.True(obj.pfc共通開始())
        ' Port 1 with Timeout=2 makes the open fail quickly, and the test then expects pfcDBOpen
        ' to have written its own name into the log.
        obj.Xml初期設定.Xmlオラクル = "Server=127.0.0.1;Port=1;Database=none;User Id=x;Password=x;Timeout=2"
        Assert.False(obj.pfcDBOpen())
        Dim strLog As String = obj.mstrPATH & "\LOG\SK0209.log"
        Assert.Contains("pfcDBOpen", File.ReadAllText(strLog))
    End Sub
End Class
