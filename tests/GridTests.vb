Imports GrapeCity.Win.ElTabelle
Imports GrapeCity.Win.ElTabelle.Editors

' The program's own grid layouts (the forms' resources) against the cell keys the forms use.
Public Class GridTests
    Implements IDisposable

    ''' <summary>
    ''' The host form of the sheet under test. Dispose closes it when an assertion stops the test
    ''' midway.
    ''' </summary>
    Private mfrm As Form

    Private Function NewSheet(ByVal strForm As String, ByVal strSheet As String) As MultiRowSheet
        ' Layouts are read from the program assembly's resources named "SK0209." plus the form
        ' name. Each sheet's template is stored under its name plus ".Data".
        Dim rm As New Resources.ResourceManager("SK0209." & strForm, GetType(clsCommDB.mclsCommDB).Assembly)
        Dim sheet As New MultiRowSheet With {.Data = CType(rm.GetObject(strSheet & ".Data"), TemplateData),
            .Size = New Size(1004, 300), .ScrollBars = ScrollBars.Vertical}
        mfrm = New Form With {.StartPosition = FormStartPosition.Manual, .Location = New Point(0, 0), .Size = New Size(1050, 400)}
        mfrm.Controls.Add(sheet)
        ' One row is enough for every key lookup on row 0.
        sheet.MaxMRows = 1
        ' Showing the form and pumping messages lets the sheet build its cells before they are
        ' looked up.
        mfrm.Show()
        Application.DoEvents()
        Return sheet
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If mfrm IsNot Nothing Then mfrm.Close()
    End Sub

    <Fact>
    Public Sub LayoutsHoldEveryKeyTheFormsUse()
        Dim sheet = NewSheet("frmSK0209", "mrsMEISAI")
        For Each strKey In "HINBAN_CD HINBAN_NM ITEM HINBAN_INFO NDATE NDATE1 UKIN DKIN_RITU OLD_RITU DKIN GENKA PRES KOSU MEISAI DKEI UKEI chkDelete".Split(" "c)
            Assert.NotNull(sheet(0, strKey))
        Next
        ' A key and a (row, cell-row, column) position must name the same cell object: ITEM sits
        ' in cell row 1, column 0 of the record.
        Assert.Same(sheet(0, "ITEM"), sheet(0, 1, 0))
        Assert.IsType(Of ComboBoxEditor)(sheet.Template.Cells(1, 0).Editor)
        ' An untouched quantity holds the decimal 0 and shows "0"; the delete checkbox holds the
        ' integer 0.
        Assert.Equal(0D, sheet(0, "KOSU").Value)
        Assert.Equal("0", sheet(0, "KOSU").Text)
        Assert.Equal(0, sheet(0, "chkDelete").Value)
        ' Closed before the next sheet, because NewSheet replaces mfrm with a new host form.
        mfrm.Close()
        sheet = NewSheet("frm発注明細", "mrsSubMEISAI")
        For Each strKey In "SIZE_A COLOR KOSU KOSU_TAG TENPO chkDelete GYO JAN SIENDDATE HDATE TAG_FLG SIDATE SIKOSU SIDENP TenpoCD TenpoNM TenpoKOSU".Split(" "c)
            Assert.NotNull(sheet(0, strKey))
        Next
        Assert.Same(sheet(0, "SIZE_A"), sheet(0, 0, 0))
        Assert.Same(sheet(0, "COLOR"), sheet(0, 1, 0))
        Assert.Same(sheet(0, "TENPO"), sheet(0, 4, 0))
        mfrm.Close()
        sheet = NewSheet("frm分配店舗", "mrsTenpo")
        ' In the store layout, the quantity KOSU is column 2 of the first cell row.
        Assert.Same(sheet(0, "KOSU"), sheet(0, 2, 0))
        ' CD and NM are shown only: the cursor goes to the quantity
        sheet.ActivePosition = New MPosition(0, 0, 0)
        Assert.Equal("KOSU", sheet.ActiveCellKey)
    End Sub
End Class
