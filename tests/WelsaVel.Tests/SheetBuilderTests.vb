Imports OfficeOpenXml
Imports WelsaVel

' The outstanding export writes its heading lines one under the other, each across the report.
Public Class SheetBuilderTests

    <Fact>
    Public Sub AddTitleLine_MergesAcrossReportAndMovesDown()
        Using pkg As New ExcelPackage()
            Dim b As New SheetBuilder With {.Sheet = pkg.Workbook.Worksheets.Add("o"), .RowIndex = 1, .ColumnCount = 7}
            b.AddTitleLine("Company", 16, True)
            b.AddTitleLine("Address", 10, False)
            Assert.Equal(3, b.RowIndex)
            Assert.Contains("A2:G2", b.Sheet.MergedCells)
            Assert.Equal("Address", b.Sheet.Cells(2, 1).Value)
        End Using
    End Sub

End Class
