Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.ElTabelle.Editors

' The grid stand-in (stubs/ElTabelle) with the forms' layouts from the program's resources, driven by
' real key and mouse input (xdotool) on a shown form under Xvfb.
Public Class GridTests
    Implements IDisposable

    Private mfrm As Form
    Private mtxt As TextBox
    Private ReadOnly mlstLog As New List(Of String)

    Private Function NewSheet(ByVal strForm As String, ByVal strSheet As String, ByVal intRows As Integer) As MultiRowSheet
        Dim rm As New Resources.ResourceManager("SK0209." & strForm, GetType(clsCommDB.mclsCommDB).Assembly)
        Dim sheet As New MultiRowSheet With {.Data = CType(rm.GetObject(strSheet & ".Data"), TemplateData),
            .Size = New Size(1004, 300), .ScrollBars = ScrollBars.Vertical}
        mfrm = New Form With {.StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0), .Size = New Size(1050, 400)}
        mtxt = New TextBox With {.Location = New Point(0, 320)}
        mfrm.Controls.Add(sheet)
        mfrm.Controls.Add(mtxt)
        sheet.MaxMRows = intRows
        AddHandler sheet.LeaveCell, Sub(o, e) mlstLog.Add("Leave " & sheet.ActiveCellKey & "=" & sheet.ActiveCell.Text & " " & e.MoveStatus.ToString())
        AddHandler sheet.EnterEdit, Sub(o, e) mlstLog.Add("Enter " & sheet.ActiveCellKey)
        AddHandler sheet.Click, Sub(o, e) mlstLog.Add("Click " & sheet.ActiveMRowIndex & " " & sheet.ActiveCellKey)
        AddHandler sheet.CellNotify, Sub(o, e) mlstLog.Add(e.Name.ToString() & " " & sheet.ActiveMRowIndex)
        mfrm.Show()
        mfrm.Activate()
        Pump()
        Xdo("windowfocus --sync " & mfrm.Handle.ToInt64().ToString())
        sheet.Focus()
        Pump()
        mlstLog.Clear()
        Return sheet
    End Function

    Private Shared Sub Pump()
        For i As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    Private Shared Sub Xdo(ByVal strArgs As String)
        Process.Start(New ProcessStartInfo("xdotool", strArgs) With {.UseShellExecute = False}).WaitForExit()
        Pump()
    End Sub

    ''' <summary>Clicks at a point of the sheet (client coordinates).</summary>
    Private Shared Sub ClickAt(ByVal sheet As MultiRowSheet, ByVal x As Integer, ByVal y As Integer)
        Dim pt As Point = sheet.PointToScreen(New Point(x, y))
        Xdo("mousemove --sync " & pt.X & " " & pt.Y & " click 1")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If mfrm IsNot Nothing Then mfrm.Close()
    End Sub

    <Fact>
    Public Sub LayoutsHoldEveryKeyTheFormsUse()
        Dim sheet = NewSheet("frmSK0209", "mrsMEISAI", 1)
        For Each strKey In "HINBAN_CD HINBAN_NM ITEM HINBAN_INFO NDATE NDATE1 UKIN DKIN_RITU OLD_RITU DKIN GENKA PRES KOSU MEISAI DKEI UKEI chkDelete".Split(" "c)
            Assert.NotNull(sheet(0, strKey))
        Next
        Assert.Same(sheet(0, "ITEM"), sheet(0, 1, 0))
        Assert.IsType(Of ComboBoxEditor)(sheet.Template.Cells(1, 0).Editor)
        Assert.Equal(0D, sheet(0, "KOSU").Value)
        Assert.Equal("0", sheet(0, "KOSU").Text)
        Assert.Equal(0, sheet(0, "chkDelete").Value)
        mfrm.Close()
        sheet = NewSheet("frm発注明細", "mrsSubMEISAI", 1)
        For Each strKey In "SIZE_A COLOR KOSU KOSU_TAG TENPO chkDelete GYO JAN SIENDDATE HDATE TAG_FLG SIDATE SIKOSU SIDENP TenpoCD TenpoNM TenpoKOSU".Split(" "c)
            Assert.NotNull(sheet(0, strKey))
        Next
        Assert.Same(sheet(0, "SIZE_A"), sheet(0, 0, 0))
        Assert.Same(sheet(0, "COLOR"), sheet(0, 1, 0))
        Assert.Same(sheet(0, "TENPO"), sheet(0, 4, 0))
        mfrm.Close()
        sheet = NewSheet("frm分配店舗", "mrsTenpo", 1)
        Assert.Same(sheet(0, "KOSU"), sheet(0, 2, 0))
        ' CD and NM are shown only: the cursor goes to the quantity
        sheet.ActivePosition = New MPosition(0, 0, 0)
        Assert.Equal("KOSU", sheet.ActiveCellKey)
    End Sub

    <Fact>
    Public Sub TypedValueTabAndEnterRaiseLeaveCellThenEnterEdit()
        Dim sheet = NewSheet("frmSK0209", "mrsMEISAI", 1)
        AddHandler sheet.KeyDown, Sub(o, e) If e.KeyCode = Keys.Enter Then sheet.KeyAction(MKeyAction.NextCell)
        Xdo("type AB12")
        Xdo("key Tab")
        Assert.Equal({"Leave HINBAN_CD=AB12 MovedByTab", "Enter ITEM"}, mlstLog)
        Assert.Equal("AB12", sheet(0, "HINBAN_CD").Text)
        mlstLog.Clear()
        Xdo("key Return")
        Assert.Equal({"Leave ITEM= Moved", "Enter HINBAN_NM"}, mlstLog)
        ' code moves are silent: no LeaveCell / EnterEdit; Tab then skips the width-0 OLD_RITU
        sheet.ActiveCellKey = "DKIN_RITU"
        Xdo("type 55")
        Xdo("key Tab")
        Assert.Equal("DKIN", sheet.ActiveCellKey)
        Assert.Equal(55D, sheet(0, "DKIN_RITU").Value)
    End Sub

    <Fact>
    Public Sub CancelKeepsTheCellAndTabAtTheEndStops()
        Dim sheet = NewSheet("frmSK0209", "mrsMEISAI", 1)
        AddHandler sheet.LeaveCell, Sub(o, e) e.Cancel = (sheet.ActiveCell.Text = "")
        Xdo("key Tab")
        Assert.Equal("HINBAN_CD", sheet.ActiveCellKey)
        sheet.ActiveCellKey = "chkDelete"
        sheet(0, "chkDelete").Text = "x"
        mlstLog.Clear()
        Xdo("key Tab")
        Assert.Equal({"Leave chkDelete=0 MovedStoppedByTab"}, mlstLog)
        Assert.Equal("chkDelete", sheet.ActiveCellKey)
    End Sub

    <Fact>
    Public Sub LeaveCellMayAddTheRecordTheMoveGoesTo()
        ' frm発注明細: a quantity on the "*" record adds a record, then Enter (MoveDown) goes into it
        Dim sheet = NewSheet("frm発注明細", "mrsSubMEISAI", 1)
        AddHandler sheet.LeaveCell, Sub(o, e) If sheet.ActiveCellKey = "KOSU" AndAlso sheet.ActiveCell.Text <> "0" Then sheet.MaxMRows += 1
        AddHandler sheet.KeyDown, Sub(o, e) If e.KeyCode = Keys.Enter Then sheet.KeyAction(MKeyAction.MoveDown)
        sheet.ActiveCellKey = "KOSU"
        Xdo("type 5")
        Xdo("key Return")
        Assert.Equal(2, sheet.MaxMRows)
        Assert.Equal(1, sheet.ActiveMRowIndex)
        Assert.Equal("KOSU", sheet.ActiveCellKey)
    End Sub

    <Fact>
    Public Sub KeyPressHandledDropsTheCharacterAndReadOnlyBlocksEditing()
        Dim sheet = NewSheet("frmSK0209", "mrsMEISAI", 1)
        AddHandler sheet.KeyPress, Sub(o, e) e.Handled = Not Char.IsDigit(e.KeyChar)
        Xdo("type 1a2")
        Xdo("key Tab")
        Assert.Equal("12", sheet(0, "HINBAN_CD").Text)
        sheet.EditType = EditType.ReadOnly
        sheet.ActiveCellKey = "HINBAN_NM"
        mlstLog.Clear()
        Xdo("type 9")
        Xdo("key Tab")
        Assert.Equal("", sheet(0, "HINBAN_NM").Text)
        Assert.DoesNotContain(mlstLog, Function(s) s.StartsWith("Enter"))
    End Sub

    <Fact>
    Public Sub ComboPickPutsTheItemText()
        Dim sheet = NewSheet("frmSK0209", "mrsMEISAI", 1)
        Dim tmp As Template = sheet.Template
        Dim cbo As New ComboBoxEditor
        cbo.Items.Add("   1 : 紳士")
        cbo.Items.Add("   2 : 婦人")
        tmp.Cells(1, 0).Editor = cbo
        sheet.Template = tmp
        sheet.ActiveCellKey = "ITEM"
        Xdo("key shift+Down shift+Down Tab")
        Assert.Equal("   2 : 婦人", sheet(0, "ITEM").Text)
    End Sub

    <Fact>
    Public Sub ClicksActivateTheCellFirstThenNotify()
        Dim sheet = NewSheet("frmSK0209", "mrsMEISAI", 3)
        Dim rcMeisai As Rectangle = CellRect(sheet, 1, "MEISAI")
        ClickAt(sheet, rcMeisai.X + 5, rcMeisai.Y + 5)
        Assert.Equal({"Leave HINBAN_CD= Moved", "Enter MEISAI", "Click 1 MEISAI"}, mlstLog)
        mlstLog.Clear()
        Dim rcChk As Rectangle = CellRect(sheet, 2, "chkDelete")
        ClickAt(sheet, rcChk.X + 5, rcChk.Y + 5)
        Assert.Contains("ButtonClick 2", mlstLog)
        mlstLog.Clear()
        ClickAt(sheet, 5, rcMeisai.Y + 5)
        Assert.Contains("RowHeaderClick 1", mlstLog)
    End Sub

    ''' <summary>A cell's rectangle: mrsMEISAI's widths (resx) after a 28-pixel row header, a header line on top.</summary>
    Private Shared Function CellRect(ByVal sheet As MultiRowSheet, ByVal intMRow As Integer, ByVal strKey As String) As Rectangle
        Dim intX As Integer = If(strKey = "MEISAI", 28 + 760, 28 + 760 + 40 + 60 + 60)
        Dim intH As Integer = sheet.Font.Height + 6
        Return New Rectangle(intX, intH * (intMRow + 1), 30, intH)
    End Function

    <Fact>
    Public Sub ValidatedWhenFocusLeavesWithTheTypedText()
        Dim sheet = NewSheet("frm分配店舗", "mrsTenpo", 2)
        Dim strSeen As String = Nothing
        AddHandler sheet.Validated, Sub(o, e) strSeen = sheet.ActiveCell.Text
        Xdo("type 7")
        mtxt.Focus()
        Pump()
        Assert.Equal("7", strSeen)
    End Sub

    <Fact>
    Public Sub RecordsKeepTheirOwnButtonColourAndLoweringMaxMRowsMovesTheCursor()
        Dim sheet = NewSheet("frmSK0209", "mrsMEISAI", 3)
        Dim btn As ButtonEditor = sheet(1, "MEISAI").Editor
        btn.ForeColor = Color.Red
        sheet(1, "MEISAI").Editor = btn
        Assert.Equal(Color.Black, DirectCast(sheet(0, "MEISAI").Editor, ButtonEditor).ForeColor)
        sheet.MRows(1).Enabled = False
        sheet.ExitOnArrows = True
        Xdo("key Down")
        Assert.Equal(2, sheet.ActiveMRowIndex)
        sheet.MaxMRows = 1
        Assert.Equal(0, sheet.ActiveMRowIndex)
        sheet.Clear()
        Assert.Equal("", sheet(0, "HINBAN_CD").Text)
    End Sub
End Class
