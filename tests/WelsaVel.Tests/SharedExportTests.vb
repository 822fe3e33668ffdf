Imports OfficeOpenXml
Imports WelsaVel

' A report's title lines are written in one cell and formatted with StyleExcel.Merge up to the
' report's last column: the band is merged from the cell that holds the title.
Public Class SharedExportTests

    <Fact>
    Public Sub FormatRow_Merge_MergesTitleBandFromTheFilledCell()
        Using pkg As New ExcelPackage()
            Dim ws = pkg.Workbook.Worksheets.Add("r")
            ws.Cells(1, 2).Value = "Company"
            SharedExport.FormatRow(1, 6, ws, SharedExport.StyleExcel.Merge, SharedExport.StyleExcelAlign.Centre,
                                   System.Drawing.Color.Navy, System.Drawing.Color.White, 8)
            Assert.Contains("B1:F1", ws.MergedCells)
            Assert.Equal(18.0F, ws.Cells(1, 2).Style.Font.Size)
            Assert.True(ws.Cells(1, 2).Style.Font.Bold)
        End Using
    End Sub

End Class
