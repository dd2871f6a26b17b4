Imports System.IO
Imports WRDB.MSExcel
Imports Xunit

''' <summary>
''' Puts the class in xUnit's "WinForms" collection, so it does not run in parallel with other tests
''' in that collection.
''' </summary>
<Collection("WinForms")>
Public Class MSExcelTests

    <Fact>
    Public Sub ExportsGridToWorkbook()
        ' The column titles are passed as one "~"-separated string, followed by one array per row.
        GridForm.Run(Sub(f)
                         f.Fill("Station~Value", {"S1", 1.5}, {"S2", 2.5})
                         f.Grid.AllowUserToAddRows = False
                         ' S2's row is hidden; the export must leave it out, so the sheet ends at
                         ' row 2 (header plus S1).
                         f.Grid.Rows(1).Visible = False
                         Dim fn As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString & ".xlsx")
                         Dim xl As New clsExcel
                         xl.Create(fn, "Grid")
                         Assert.True(xl.ExportDataGridView(f.Grid))
                         ' SaveAs with no argument writes to the file name given to Create.
                         xl.SaveAs()
                         Using pkg As New OfficeOpenXml.ExcelPackage(New FileInfo(fn))
                             Dim ws = pkg.Workbook.Worksheets(1)
                             Assert.Equal("Grid", ws.Name)
                             Assert.Equal("Station", ws.Cells(1, 1).Text)
                             Assert.Equal("Value", ws.Cells(1, 2).Text)
                             Assert.Equal("S1", ws.Cells(2, 1).Text)
                             ' The value is stored as a number, read back as 1.5 through Value
                             ' rather than Text.
                             Assert.Equal(1.5, CDbl(ws.Cells(2, 2).Value))
                             'The hidden row stays out
                             Assert.Equal(2, ws.Dimension.End.Row)
                         End Using
                         'Reopened, exported again and saved in place, the workbook holds the new value
                         f.Grid(1, 0).Value = 9.5
                         Dim xl2 As New clsExcel
                         ' Opens the saved workbook; Save then writes back to the same file.
                         xl2.Open(fn)
                         Assert.True(xl2.ExportDataGridView(f.Grid))
                         xl2.Save()
                         Using pkg As New OfficeOpenXml.ExcelPackage(New FileInfo(fn))
                             Assert.Equal(9.5, CDbl(pkg.Workbook.Worksheets(1).Cells(2, 2).Value))
                         End Using
                         File.Delete(fn)
                     End Sub)
    End Sub
End Class
