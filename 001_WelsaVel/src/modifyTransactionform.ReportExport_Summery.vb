' Builds a formatted Excel summary dashboard from the report rows in repDt, saves it under the
' application's Exports folder and opens it. ReportExport_SUMMERY sorts rows by their "tp" tag
' into "job", "item" and "total" kinds. It works out headline figures from the job and item rows,
' then writes title lines, summary cards, a header row, one table row per report row in repDt
' order, and a grand-total footer into one EPPlus worksheet. All the writing goes through the
' running row counter R, and R_ColSum sets the width that titles, cards and job bands span. The
' form fields totCash and totCr are reset and re-accumulated on every export.
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports Ionic.Zip
Imports MimeKit
Imports MimeKit.Encodings
Imports Newtonsoft.Json
Imports WavesWhatsApp
Imports System.Net.Http
Imports TaxProEInvoice.API
Imports TaxProEInvoice
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Math
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Imports System.Windows.Forms.Design
Imports System.Web.UI.WebControls

Partial Class modifyTransactionform
    Inherits Form

    ' The last column of the export table (titles and bands span up to it).
    Private R_ColSum As Integer

    ''' <summary>
    ''' Returns True only once the workbook is saved and Process.Start has been called. It returns
    ''' False when an old file with the same name cannot be deleted, or when any exception is raised
    ''' while building, saving or opening the file.
    ''' </summary>
    Public Function ReportExport_SUMMERY() As Boolean
        Dim result As Boolean = False
        Dim rr As New Random
        ' Random.Next(1, 9999) gives a suffix from 1 to 9998, so names can repeat across exports;
        ' the block below deletes any existing file with the chosen name first.
        Dim filePath As String = My.Application.Info.DirectoryPath & "\Exports\Summary_Dashboard_" & rr.Next(1, 9999) & ".xlsx"
        Dim directoryPath As String = Path.GetDirectoryName(filePath)
        If Not Directory.Exists(directoryPath) Then Directory.CreateDirectory(directoryPath)
        Dim excelFile As New FileInfo(filePath)
        If excelFile.Exists Then
            Try
                excelFile.Delete()
            Catch ex As Exception
                ' Exit Function returns the Boolean default False, because result is never
                ' assigned to the function name. The wait cursor has not been set yet, so there is
                ' nothing to restore here.
                MsgBox("Error: The file is open. Please close it.") : Exit Function
            End Try
        End If
        Me.Cursor = Cursors.WaitCursor

        Dim fontName As String = "Segoe UI"
        Dim colorDark As Color = ColorTranslator.FromHtml("#2c3e50")
        Dim colorLight As Color = Color.White
        Dim colorGrid As Color = ColorTranslator.FromHtml("#f4f6f7")
        Dim colorBorder As Color = ColorTranslator.FromHtml("#d5dbdb")
        Dim colorMuted As Color = Color.Gray
        Dim cText As Color = ColorTranslator.FromHtml("#2c3e50")
        Dim cGreen As Color = ColorTranslator.FromHtml("#27ae60")
        Dim cOrange As Color = ColorTranslator.FromHtml("#e67e22")
        Dim cGray As Color = ColorTranslator.FromHtml("#f8f9fa")
        Dim cWhite As Color = Color.White
        Dim cBlue As Color = ColorTranslator.FromHtml("#eaf2f8")
        Dim cYellow As Color = ColorTranslator.FromHtml("#fff3cd")
        Dim cLine As Color = ColorTranslator.FromHtml("#d5d8dc")

        Try
            Using package As New ExcelPackage(excelFile)
                Dim ws As ExcelWorksheet = package.Workbook.Worksheets.Add("Summary")
                ws.Cells.Style.Font.Name = fontName
                ws.Cells.Style.Font.Size = 10
                ws.View.ShowGridLines = False

                Dim R As Integer = 1
                ' Decimal places come from Setting.Deci; for example Deci = 2 gives "#,##0.00",
                ' and 0 or less gives "#,##0".
                Dim moneyFmt As String = If(Setting.Deci > 0, "#,##0." & New String("0", Setting.Deci), "#,##0")
                ' Only the "job" and "item" lists feed the cards and footer counts; "total" rows
                ' are only copied into the table later.
                Dim jobs As List(Of DataRow) = repDt.AsEnumerable().Where(Function(dRow) dRow.Field(Of String)("tp") = "job").ToList()
                Dim items As List(Of DataRow) = repDt.AsEnumerable().Where(Function(dRow) dRow.Field(Of String)("tp") = "item").ToList()
                Dim tRev As Double = 0
                Dim tInv As Integer = 0
                Dim tPart As Integer = 0
                If jobs.Count > 0 Then
                    ' Revenue is cash plus credit ("final") summed over job rows. This is the same
                    ' sum the footer later shows as totCash + totCr, so the card and the grand
                    ' total agree.
                    tRev = jobs.Sum(Function(dRow) Val(dRow("cash")) + Val(dRow("final")))
                    tInv = jobs.Count
                    ' Active parties are the distinct "lname" values among job rows; the footer
                    ' reuses this count.
                    tPart = jobs.Select(Function(dRow) dRow.Field(Of String)("lname")).Distinct().Count()
                    Dim topParty = jobs.GroupBy(Function(dRow) dRow.Field(Of String)("lname")) _
                                       .Select(Function(g) New With {.Name = g.Key, .Total = g.Sum(Function(x) Val(x("cash")) + Val(x("final")))}) _
                                       .OrderByDescending(Function(x) x.Total).FirstOrDefault()
                    Dim topPName As String = If(topParty IsNot Nothing, topParty.Name, "")
                End If

                Dim tQty As Double = 0
                Dim uItem As Integer = 0
                Dim topItem As String = "N/A"

                If items.Count > 0 Then
                    tQty = items.Sum(Function(dRow) Val(dRow("qty")))
                    ' Unique items are the distinct "billname" values among item rows.
                    uItem = items.Select(Function(dRow) dRow.Field(Of String)("billname")).Distinct().Count()

                    ' Quantities are summed per bill name and the largest wins. OrderByDescending
                    ' is stable, so on a tie the name seen first in repDt is chosen. topItem stays
                    ' "N/A" when there are no item rows.
                    Dim bestItem = items.GroupBy(Function(dRow) dRow.Field(Of String)("billname")) _
                                        .Select(Function(g) New With {.Name = g.Key, .Qty = g.Sum(Function(x) Val(x("qty")))}) _
                                        .OrderByDescending(Function(x) x.Qty).FirstOrDefault()

                    If bestItem IsNot Nothing Then topItem = bestItem.Name
                End If

                ' The table is 7 columns wide, or 11 when the remark condition is not "Not Req.".
                ' The header list below uses the same test, so header count and R_ColSum always
                ' match.
                Dim sumCN As Integer = 7
                Me.R_ColSum = sumCN
                If Me.txtRemarkCond.Text <> "Not Req." Then Me.R_ColSum = Me.R_ColSum + 4
                ' A title line: merged across the table, centred, then the next row.
                Dim wsSet = Sub(text As String, size As Single, bold As Boolean)
                                With ws.Cells(R, 1, R, Me.R_ColSum)
                                    .Merge = True : .Value = text
                                    .Style.Font.Size = size : .Style.Font.Bold = bold : .Style.Font.Color.SetColor(colorDark)
                                    .Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                                End With
                                R = R + 1
                            End Sub
                ' Each call writes at R and advances it; after the four title lines R is 5.
                wsSet(compname, 16, True)
                wsSet(companyadd, 11, False)
                wsSet(companyAdd1 & " " & companyAdd2, 11, False)
                wsSet("Summary From " & repDateFrom & " To " & repDateTo, 12, True)

                ' Leaves row 5 empty so the first card row starts at row 6.
                R = R + 1
                ' A card: caption over value, each merged from column c1 to c2, rows cardRow and cardRow + 1.
                Dim wsSetSummCel = Sub(cardRow As Integer, c1 As Integer, c2 As Integer, caption As String, value As String, valueColor As Color)
                                       With ws.Cells(cardRow, c1, cardRow, c2)
                                           .Merge = True : .Value = caption
                                           .Style.Font.Color.SetColor(colorMuted) : .Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                                       End With
                                       With ws.Cells(cardRow + 1, c1, cardRow + 1, c2)
                                           .Merge = True : .Value = value
                                           .Style.Font.Size = 16 : .Style.Font.Bold = True : .Style.Font.Color.SetColor(valueColor)
                                           .Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                                       End With
                                       With ws.Cells(cardRow, c1, cardRow + 1, c2)
                                           .Style.Fill.PatternType = ExcelFillStyle.Solid : .Style.Fill.BackgroundColor.SetColor(cBlue)
                                           .Style.Border.BorderAround(ExcelBorderStyle.Thin, colorBorder)
                                       End With
                                   End Sub
                ' Only the caption row of each card gets the 45-point height; the value row below
                ' keeps the default height.
                ws.Row(R).Height = 45
                wsSetSummCel(R, 1, 3, "TOTAL REVENUE", Format(tRev, moneyFmt), cGreen)
                wsSetSummCel(R, 4, 5, "TOTAL INVOICES", tInv.ToString, cText)
                ' The third card stretches to the last table column, e.g. columns 6 to 7, or 6 to
                ' 11 with remarks.
                wsSetSummCel(R, 6, Me.R_ColSum, "ACTIVE PARTIES", tPart.ToString, cText)

                ' Skips the two card rows plus one spacer row.
                R = R + 3
                If repItem = "Yes" Then
                    ' Merges an empty spacer row before the item card row.
                    ws.Cells(R, 1, R, Me.R_ColSum).Merge = True
                    R = R + 1
                    ws.Row(R).Height = 45
                    wsSetSummCel(R, 1, 3, "TOTAL QTY SOLD", Format(tQty, "0"), cOrange)
                    wsSetSummCel(R, 4, 5, "UNIQUE ITEMS", uItem.ToString, cText)
                    wsSetSummCel(R, 6, Me.R_ColSum, "TOP SELLING", topItem, cText)
                    R = R + 3
                End If

                R = R + 1
                Dim headers As New List(Of String) From {"Number", "Date", "Party Name", "Station", "Cash", "Credit", "Total"}
                If Me.txtRemarkCond.Text <> "Not Req." Then headers.AddRange(New String() {"Remark-1", "Remark-2", "Remark-3", "Remark-4"})
                Dim rCol As Integer = 1
                ws.Row(R).Height = 25
                For Each hName As String In headers
                    ws.Cells(R, rCol).Value = hName
                    With ws.Cells(R, rCol)
                        .Style.Fill.PatternType = ExcelFillStyle.Solid
                        .Style.Fill.BackgroundColor.SetColor(colorDark)
                        .Style.Font.Color.SetColor(colorLight)
                        .Style.Font.Bold = True
                        .Style.VerticalAlignment = ExcelVerticalAlignment.Center
                        ' Header alignment matches the alignment used for the data cells written
                        ' below it.
                        If hName = "Cash" Or hName = "Credit" Or hName = "Total" Then
                            .Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                        ElseIf hName = "Date" Then
                            .Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                        Else
                            .Style.HorizontalAlignment = ExcelHorizontalAlignment.Left
                        End If
                    End With
                    rCol = rCol + 1
                Next
                ' Freezes everything down to and including the header row, so titles, cards and
                ' headers stay visible while scrolling.
                ws.View.FreezePanes(R + 1, 1)

                ' totCash and totCr are form fields rather than locals; they are zeroed here and
                ' hold this export's totals afterwards.
                totCash = 0 : Me.totCr = 0
                R = R + 1
                Dim altRow As Boolean = False
                ' A table cell of the current row R: amounts in the money format.
                Dim WsSetRowtbl = Sub(col As Integer, value As Object, isMoney As Boolean, align As ExcelHorizontalAlignment)
                                      ws.Cells(R, col).Value = value
                                      If isMoney Then ws.Cells(R, col).Style.Numberformat.Format = moneyFmt
                                      ws.Cells(R, col).Style.HorizontalAlignment = align
                                  End Sub
                For Each row As DataRow In repDt.Rows
                    Dim tp As String = row("tp").ToString()

                    If tp = "job" Then
                        rCol = 1
                        ' altRow flips only after a job row, so item and total rows between jobs
                        ' do not break the alternating band.
                        Dim rowColor As Color = If(altRow, cGray, cWhite)
                        With ws.Cells(R, 1, R, Me.R_ColSum)
                            .Style.Fill.PatternType = ExcelFillStyle.Solid
                            .Style.Fill.BackgroundColor.SetColor(rowColor)
                            .Style.Border.Bottom.Style = ExcelBorderStyle.Hair
                            .Style.Border.Bottom.Color.SetColor(Color.LightGray)
                        End With

                        WsSetRowtbl(rCol, row("challan"), False, ExcelHorizontalAlignment.Left) : rCol = rCol + 1
                        WsSetRowtbl(rCol, row("date"), False, ExcelHorizontalAlignment.Center) : rCol = rCol + 1
                        WsSetRowtbl(rCol, row("lname"), False, ExcelHorizontalAlignment.Left) : rCol = rCol + 1
                        WsSetRowtbl(rCol, row("city"), False, ExcelHorizontalAlignment.Left) : rCol = rCol + 1

                        Dim cash As Double = Val(row("cash"))
                        Dim [final] As Double = Val(row("final"))
                        Dim total As Double = Val(row("total"))

                        WsSetRowtbl(rCol, cash, True, ExcelHorizontalAlignment.Right) : rCol = rCol + 1
                        WsSetRowtbl(rCol, [final], True, ExcelHorizontalAlignment.Right) : rCol = rCol + 1
                        ' Bold is set on the Total cell before its value; the style belongs to the
                        ' cell, so order does not matter here.
                        ws.Cells(R, rCol).Style.Font.Bold = True
                        WsSetRowtbl(rCol, total, True, ExcelHorizontalAlignment.Right) : rCol = rCol + 1

                        If Me.txtRemarkCond.Text <> "Not Req." Then
                            WsSetRowtbl(rCol, row("remark"), False, ExcelHorizontalAlignment.Left) : rCol = rCol + 1
                            WsSetRowtbl(rCol, row("remark2"), False, ExcelHorizontalAlignment.Left) : rCol = rCol + 1
                            WsSetRowtbl(rCol, row("remark3"), False, ExcelHorizontalAlignment.Left) : rCol = rCol + 1
                            WsSetRowtbl(rCol, row("remark4"), False, ExcelHorizontalAlignment.Left) : rCol = rCol + 1
                        End If

                        ' Grand totals add up job rows only; values shown on "total" rows are
                        ' never added in.
                        totCash = totCash + cash
                        Me.totCr = Me.totCr + [final]

                        R = R + 1
                        altRow = Not altRow

                    ElseIf tp = "item" AndAlso repItem = "Yes" Then
                        ' Item detail lines fill columns 2 to 7 under the job row and never reach
                        ' the remark columns.
                        rCol = 2
                        With ws.Cells(R, 2, R, 7)
                            .Style.Fill.PatternType = ExcelFillStyle.Solid
                            .Style.Fill.BackgroundColor.SetColor(cBlue)
                            .Style.Font.Color.SetColor(ColorTranslator.FromHtml("#546e7a"))
                            .Style.Font.Size = 9
                        End With

                        ' IIf evaluates both branches, so row("name") is read even when
                        ' Setting.Itmcode is not "A"; the "name" column must exist either way.
                        Dim sNm As String = IIf(Setting.Itmcode = "A", row("name").ToString(), "")
                        ws.Cells(R, rCol).Value = sNm : rCol = rCol + 1
                        ws.Cells(R, rCol).Value = row("billname") : rCol = rCol + 1

                        Dim batchText As String = row("batch").ToString()
                        ' For company types containing "OPTICAL", the lens fields are appended
                        ' with slashes after the batch, e.g. batch/sph/cyl/axis/addi.
                        If InStr(comptype, "OPTICAL") > 0 Then
                            batchText = batchText & "/" & row("sph") & "/" & row("cyl") & "/" & row("axis") & "/" & row("addi")
                        End If
                        ws.Cells(R, rCol).Value = batchText : rCol = rCol + 1
                        ws.Cells(R, rCol).Value = Val(row("qty")) : rCol = rCol + 1
                        ws.Cells(R, rCol).Value = Val(row("rate")) : rCol = rCol + 1
                        ws.Cells(R, rCol).Value = Val(row("amount")) : rCol = rCol + 1
                        R = R + 1

                    ElseIf tp = "total" AndAlso repTotal = "Yes" Then
                        ' rCol starts at 3 and is bumped to 4 before writing, so the total's label
                        ' sits in the Station column. Its cash, credit and total values then line
                        ' up under the Cash, Credit and Total headers in columns 5 to 7.
                        rCol = 3
                        With ws.Cells(R, 3, R, 7)
                            .Style.Font.Bold = True
                            .Style.Fill.PatternType = ExcelFillStyle.Solid
                            .Style.Fill.BackgroundColor.SetColor(cYellow)
                            .Style.Border.Top.Style = ExcelBorderStyle.Thin
                        End With

                        rCol = rCol + 1
                        ws.Cells(R, rCol).Value = row("billname")
                        ws.Cells(R, rCol).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right : rCol = rCol + 1

                        ws.Cells(R, rCol).Value = Val(row("cash"))
                        ws.Cells(R, rCol).Style.Numberformat.Format = moneyFmt : rCol = rCol + 1

                        ws.Cells(R, rCol).Value = Val(row("final"))
                        ws.Cells(R, rCol).Style.Numberformat.Format = moneyFmt : rCol = rCol + 1

                        ws.Cells(R, rCol).Value = Val(row("total"))
                        ws.Cells(R, rCol).Style.Numberformat.Format = moneyFmt : rCol = rCol + 1
                        R = R + 1
                    End If
                Next

                ' Leaves one blank row between the last table row and the footer.
                R = R + 1
                Dim wsJ As ExcelRange = ws.Cells(R, 2)
                ' Days counts distinct "date" strings among job rows, so the same day written in
                ' two formats counts twice.
                wsJ.Value = "Days: " & jobs.Select(Function(dRow) dRow.Field(Of String)("date")).Distinct().Count()
                ws.Cells(R, 3).Value = "Parties: " & tPart

                With ws.Cells(R, 2, R, 3)
                    .Style.Font.Bold = True
                    .Style.Font.Color.SetColor(colorDark)
                End With

                With ws.Cells(R, 4, R, 7)
                    .Style.Border.Top.Style = ExcelBorderStyle.Medium
                    .Style.Border.Top.Color.SetColor(colorDark)
                End With

                ws.Cells(R, 4).Value = "GRAND TOTALS" : ws.Cells(R, 4).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                ' Column 7 shows totCash + totCr rather than a sum of each row's "total" field.
                ' For example, jobs with cash 100 and credit 50 give 150, which is the same figure
                ' as the TOTAL REVENUE card.
                WsSetRowtbl(5, totCash, True, ExcelHorizontalAlignment.Right) : WsSetRowtbl(6, totCr, True, ExcelHorizontalAlignment.Right) : WsSetRowtbl(7, totCash + totCr, True, ExcelHorizontalAlignment.Right)

                ws.Row(R).Height = 30
                Using wsG As ExcelRange = ws.Cells(R, 4, R, 7)
                    wsG.Style.Fill.PatternType = ExcelFillStyle.Solid
                    wsG.Style.Fill.BackgroundColor.SetColor(cLine)
                    wsG.Style.Font.Bold = True
                    wsG.Style.Font.Color.SetColor(Color.White)
                    wsG.Style.VerticalAlignment = ExcelVerticalAlignment.Center
                End Using

                ' AutoFit runs first so the fixed widths set next replace it for the party column
                ' and, when remarks are shown, for the first remark column.
                ws.Cells.AutoFitColumns()
                ws.Column(3).Width = 35
                If Me.txtRemarkCond.Text <> "Not Req." Then ws.Column(8).Width = 15

                package.Save()
            End Using
            ' Runs after the Using block has disposed the package, and opens the saved file in its
            ' associated application.
            Process.Start(filePath)
            result = True
        Catch ex As Exception
            ' Shows the full exception text; result stays False, and Finally still restores the
            ' cursor.
            MsgBox(ex.ToString())
        Finally
            Me.Cursor = Cursors.Default
        End Try
        Return result
    End Function
End Class
