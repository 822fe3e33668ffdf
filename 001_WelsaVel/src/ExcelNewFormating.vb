' Writes a merged, styled header band into an EPPlus worksheet, and updates the progress bar and
' message label on the shared please-wait form during long operations.
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports System.Drawing.Printing

Module ExcelNewFormating
    Public Sub FormatHeaderRow(ws As ExcelWorksheet, row As Integer, fromCol As Integer, toCol As Integer, text As String, fontColor As Color, bgColor As Color, Optional isBold As Boolean = False, Optional fontSize As Single = 10)
        ' Merge cells
        With ws.Cells(row, fromCol, row, toCol)
            .Merge = True
            .Value = text

            ' Font properties
            With .Style
                .Font.Color.SetColor(fontColor)
                .Font.Bold = isBold
                .Font.Size = fontSize

                ' Background color
                .Fill.PatternType = ExcelFillStyle.Solid
                ' This relies on the solid pattern set just above, because EPPlus accepts a
                ' background color only on a cell with a fill pattern.
                .Fill.BackgroundColor.SetColor(bgColor)

                ' Alignment
                .HorizontalAlignment = ExcelHorizontalAlignment.Center
                .VerticalAlignment = ExcelVerticalAlignment.Center

            End With
        End With
    End Sub
    Public Sub ReportProgress_PleasewaitFormPgBar(ByVal intPg As Integer)
        ' intPg must stay within the Maximum set by ReportMaxCount_PleasewaitFormPgBar, or the
        ' progress bar throws.
        My.Forms.pleasewaitform.pgBar.Value = intPg
    End Sub
    Public Sub ReportMaxCount_PleasewaitFormPgBar(ByVal intPg As Integer)
        ' The bar is reset to empty before each new count is applied.
        My.Forms.pleasewaitform.pgBar.Value = 0
        My.Forms.pleasewaitform.pgBar.Maximum = intPg
    End Sub
    Public Sub ReportProgressName_PleasewaitFormPgBar(ByVal intPg As String)
        My.Forms.pleasewaitform.lblMsg2.Text = intPg
    End Sub
End Module
