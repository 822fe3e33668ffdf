' Checks that SharedExport.FormatRow merges a title row from the cell that holds the title to the
' given last column and sets the title font, on an EPPlus worksheet and on a late-bound sheet. The
' fake classes below give Cells, Range and the formatting properties as plain members. FakeSheet
' keeps the last range it built, so the test can read back what was merged and styled.
Imports OfficeOpenXml
Imports WelsaVel

' A report's title lines are written in one cell and formatted with StyleExcel.Merge up to the
' report's last column: the band is merged from the cell that holds the title.
Public Class SharedExportTests

    <Fact>
    Public Sub FormatRow_Merge_MergesTitleBandFromTheFilledCell()
        Using pkg As New ExcelPackage()
            Dim ws = pkg.Workbook.Worksheets.Add("r")
            ' The title sits in column B, not A, so the expected merge starting at B1 shows the
            ' band begins at the filled cell.
            ws.Cells(1, 2).Value = "Company"
            SharedExport.FormatRow(1, 6, ws, SharedExport.StyleExcel.Merge, SharedExport.StyleExcelAlign.Centre,
                                   System.Drawing.Color.Navy, System.Drawing.Color.White, 8)
            Assert.Contains("B1:F1", ws.MergedCells)
            ' Expected sizes are ten above the size argument: 8 gives 18 here, and 2 gives 12 in
            ' the next test.
            Assert.Equal(18.0F, ws.Cells(1, 2).Style.Font.Size)
            Assert.True(ws.Cells(1, 2).Style.Font.Bold)
        End Using
    End Sub

    ' The Excel exports pass an interop worksheet, reached late-bound; a minimal sheet stands in.
    <Fact>
    Public Sub FormatRow_Merge_OnExcelSheet_MergesFromTitleCellToLastColumn()
        Dim sheet As New FakeSheet
        sheet.Cells(3, 2).Value = "Trading Account"
        SharedExport.FormatRow(3, 8, sheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger,
                               System.Drawing.Color.Navy, System.Drawing.Color.White, 2)
        ' Range joins the two cell keys, so row 3 column 2 through row 3 column 8 reads "3,2:3,8".
        Assert.Equal("3,2:3,8", sheet.LastRange.Address)
        Assert.True(sheet.LastRange.MergeCells)
        Assert.Equal(12, sheet.LastRange.Font.Size)
    End Sub

    Public Class FakeSheet
        Private ReadOnly cellsByKey As New Dictionary(Of String, FakeRange)
        Public LastRange As FakeRange
        Public Function Cells(r As Integer, c As Integer) As FakeRange
            Dim key = r & "," & c
            ' Cells hands back the same FakeRange for a repeated row and column, so the value set
            ' by the test is the one FormatRow finds.
            If Not cellsByKey.ContainsKey(key) Then cellsByKey(key) = New FakeRange With {.Address = key}
            Return cellsByKey(key)
        End Function
        Public Function Range(a As FakeRange, b As FakeRange) As FakeRange
            ' Each Range call replaces LastRange, so only the most recent range can be checked.
            LastRange = New FakeRange With {.Address = a.Address & ":" & b.Address}
            Return LastRange
        End Function
    End Class

    Public Class FakeRange
        Public Property Address As String
        Public Property Value As Object
        Public Property MergeCells As Boolean
        Public Property HorizontalAlignment As Integer
        Public Property Font As New FakeFormat
        Public Property Interior As New FakeFormat
        ''' <summary>
        ''' A new FakeFormat per call means border settings are accepted but not kept.
        ''' </summary>
        Public Function Borders(i As Integer) As FakeFormat
            Return New FakeFormat
        End Function
    End Class

    Public Class FakeFormat
        Public Property Size As Integer
        Public Property Bold As Boolean
        Public Property Italic As Boolean
        Public Property Color As Integer
        Public Property LineStyle As Integer
        Public Property Weight As Integer
    End Class

End Class
