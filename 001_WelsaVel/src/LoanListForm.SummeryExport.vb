' Builds a formatted Excel summary sheet from the form's report table repDt through Excel
' automation and leaves the workbook open on screen for the user. A single routine writes a
' company banner and a column heading row, walks the table once choosing a row layout from each
' record's "tp" value, then ends with a grand-total row. The report flags repItem and repTotal
' decide whether item lines and subtotal lines appear, while the class-level totCash and totCr
' carry running sums across the loop. SharedExport.FormatRow styles each cell right after its
' value is written.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Math
Imports System.Net.Mail
Imports System.Web.UI.WebControls
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Web.Script.Serialization
Imports QuasaVio.TextBox

Partial Public Class LoanListForm
    Inherits Form

    ''' <summary>
    ''' Output goes in a fixed order: four banner rows, one heading row, an optional item heading
    ''' row, the data rows and a totals row. row is advanced before each new line so every section
    ''' lands directly under the previous one.
    ''' </summary>
    Sub ReportExport_SUMMERY()
        Dim excel As New Excel.Application
        Dim workbook As Excel.Workbook = Nothing
        Dim worksheet As Excel.Worksheet = Nothing
        Dim col As New Integer
        Dim row As Integer = 1
        Dim file As String = My.Application.Info.DirectoryPath & "\Exports\Summery.xls"
        Dim start As String = String.Empty
        Try
            ' The Finally block restores the normal cursor on both the success and the error path,
            ' including after the Exit Sub statements.
            Cursor = Cursors.WaitCursor
            workbook = excel.Workbooks.Add()
            worksheet = workbook.ActiveSheet
            col = 1
            row = 1
            ' Rows 1 to 4 hold the company name, two address lines and the date range from
            ' repDateFrom and repDateTo, each written in column 2 with FormatRow called for column
            ' 7.
            worksheet.Cells(row, 7).MergeCells = True
            worksheet.Cells(row, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(row, 7, worksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            row += 1
            worksheet.Cells(row, 7).MergeCells = True
            worksheet.Cells(row, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(row, 7, worksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row += 1
            worksheet.Cells(row, 7).MergeCells = True
            worksheet.Cells(row, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(row, 7, worksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row += 1
            worksheet.Cells(row, 7).MergeCells = True
            worksheet.Cells(row, 2).Value = "Summery From " & repDateFrom & " To " & repDateTo
            SharedExport.FormatRow(row, 7, worksheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            worksheet.Range(worksheet.Cells(row, col), worksheet.Cells(row, 1)).EntireColumn.AutoFit()
            ' col is reset to 0 and incremented before each write, so the seven headings fill
            ' columns 1 to 7: Number, Date, Party Name, Station, Cash, Credit, Total.
            col = 0
            row += 1
            col += 1
            worksheet.Cells(row, col).Value = "Number"
            SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col += 1
            worksheet.Cells(row, col).Value = "Date"
            SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            col += 1
            worksheet.Cells(row, col).Value = "Party Name"
            SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col += 1
            worksheet.Cells(row, col).Value = "Station"
            SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col += 1
            worksheet.Cells(row, col).Value = "Cash"
            SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            col += 1
            worksheet.Cells(row, col).Value = "Credit"
            SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            col += 1
            worksheet.Cells(row, col).Value = "Total"
            SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' With item detail on, a second heading row labels the item columns. Its first cell is
            ' blank because item rows start in column 2, so Code, Item Description, the batch
            ' heading, Qty, Rate and Amount sit in columns 2 to 7 under Date through Total.
            If repItem = "Yes" Then
                col = 0

                row += 1
                col += 1
                worksheet.Cells(row, col).Value = ""
                SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 2)
                col += 1
                ' The Code heading appears only when setupmodule.Setting.Itmcode is "A"; item rows
                ' test the same setting, so the heading and its values show or hide together.
                worksheet.Cells(row, col).Value = IIf(setupmodule.Setting.Itmcode = "A", "Code", "")
                SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Red, Color.Silver, 2)
                col += 1
                worksheet.Cells(row, col).Value = "Item Description"
                SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)
                col += 1
                ' Optical companies get one combined heading in place of the configured batch
                ' heading; item rows repeat this test to build the matching slash-joined value.
                If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                    worksheet.Cells(row, col).Value = "Eye/Sph/Cyl/Axis/Add"
                Else
                    worksheet.Cells(row, col).Value = setupmodule.Setting.BatchHeading
                End If
                SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)
                col += 1
                worksheet.Cells(row, col).Value = "Qty"
                SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
                col += 1
                worksheet.Cells(row, col).Value = "Rate"
                SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
                col += 1
                worksheet.Cells(row, col).Value = "Amount"
                SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)


            End If
            ' Each record is routed by its "tp" value: "job" rows always print and add to the
            ' totals, "item" rows print only when repItem is "Yes", "total" rows only when
            ' repTotal is "Yes", and any other value is skipped without advancing row.
            For Each dr As DataRow In repDt.Rows
                If dr("tp") = "job" Then
                    row = row + 1
                    col = 0
                    col += 1
                    ' The text format is set before the value so Excel keeps the challan number
                    ' and date as written instead of converting them to a number or date.
                    worksheet.Cells(row, col).NumberFormat = "@"
                    worksheet.Cells(row, col).Value = dr("challan")
                    SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    col += 1
                    worksheet.Cells(row, col).NumberFormat = "@"
                    worksheet.Cells(row, col).Value = dr("date")
                    SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)
                    col += 1
                    worksheet.Cells(row, col).Value = dr("lname")
                    SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    col += 1
                    worksheet.Cells(row, col).Value = dr("city")
                    SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    col += 1
                    worksheet.Cells(row, col).Value = dr("cash")
                    SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    col += 1
                    worksheet.Cells(row, col).Value = dr("final")
                    SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    col += 1
                    worksheet.Cells(row, col).Value = dr("total")
                    SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ' Only job rows feed the grand totals, so hidden item or subtotal rows do not
                    ' change them. Val reads the leading number and counts a value with none as 0;
                    ' cash "250" and final "100.5" add 250 and 100.5.
                    totCash += Val(dr("cash"))
                    totCr += Val(dr("final"))
                ElseIf dr("tp") = "item" Then
                    If repItem = "Yes" Then
                        row = row + 1
                        ' Starting from col = 1 makes the first write land in column 2, leaving
                        ' column 1 empty so item lines sit indented beneath the job columns.
                        col = 1

                        col += 1
                        worksheet.Cells(row, col).Value = IIf(setupmodule.Setting.Itmcode = "A", dr("name") & String.Empty, "")
                        SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)
                        col += 1
                        worksheet.Cells(row, col).Value = dr("billname")
                        SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)
                        col += 1
                        ' When the company type contains "OPTICAL", batch, sph, cyl, axis and addi
                        ' are joined with slashes, so B1, -1.25, -0.5, 90 and 2 become
                        ' "B1/-1.25/-0.5/90/2"; otherwise only the batch is shown.
                        If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                            worksheet.Cells(row, col).Value = dr("batch") & "/" & dr("sph") & "/" & dr("cyl") & "/" & dr("axis") & "/" & dr("addi")
                        Else
                            worksheet.Cells(row, col).Value = dr("batch") & String.Empty
                        End If
                        SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)
                        col += 1
                        worksheet.Cells(row, col).Value = dr("qty")
                        SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 0)
                        col += 1
                        worksheet.Cells(row, col).Value = dr("rate")
                        SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 0)
                        col += 1
                        worksheet.Cells(row, col).Value = dr("amount")
                        SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 0)
                    End If
                ElseIf dr("tp") = "total" Then
                    ' Subtotal rows start at column 4 (col = 3, then incremented), putting the
                    ' label under Station and cash, final and total under the Cash, Credit and
                    ' Total headings.
                    If repTotal = "Yes" Then
                        row = row + 1
                        col = 3
                        col += 1
                        worksheet.Cells(row, col).Value = dr("billname")
                        SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.DarkMagenta, Color.Yellow, 2)
                        col += 1
                        worksheet.Cells(row, col).Value = dr("cash")
                        SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                        col += 1
                        worksheet.Cells(row, col).Value = dr("final")
                        SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                        col += 1
                        worksheet.Cells(row, col).Value = dr("total")
                        SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                    End If
                End If
            Next
            ' The closing row labels column 4 "Totals" and writes the sums in columns 5 to 7; the
            ' empty first three cells are still styled so the row covers all seven columns.
            row = row + 1
            col = 0
            col += 1
            worksheet.Cells(row, col).NumberFormat = "@"
            worksheet.Cells(row, col).Value = ""
            SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
            col += 1
            worksheet.Cells(row, col).NumberFormat = "@"
            worksheet.Cells(row, col).Value = ""
            SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)
            col += 1
            worksheet.Cells(row, col).Value = ""
            SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
            col += 1
            worksheet.Cells(row, col).Value = "Totals"
            SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
            col += 1
            ' The pattern has as many zeros after the point as setupmodule.Setting.Deci, so with
            ' Deci = 2 it is "0.00" and a cash sum of 1234.5 is written as "1234.50".
            worksheet.Cells(row, col).Value = Format(totCash, "0." & New String("0"c, setupmodule.Setting.Deci))
            SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
            col += 1
            worksheet.Cells(row, col).Value = Format(totCr, "0." & New String("0"c, setupmodule.Setting.Deci))
            SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
            col += 1
            ' Total is rebuilt from the two sums rather than from the total column, so it always
            ' equals Cash plus Credit of the job rows, e.g. 250 + 100.5 gives 350.50.
            worksheet.Cells(row, col).Value = Format(totCash + totCr, "0." & New String("0"c, setupmodule.Setting.Deci))
            SharedExport.FormatRow(row, col, worksheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
            ' totCash and totCr are class fields, so they are zeroed after use; without this the
            ' next export would start from this run's sums.
            totCash = 0
            totCr = 0

            worksheet.Columns.AutoFit()
            ' The workbook is not saved or closed here; making Excel visible hands it to the user,
            ' and releaseObject is then called on the application, workbook and sheet while the
            ' window stays open.
            excel.Visible = True
            releaseObject(excel)
            releaseObject(workbook)
            releaseObject(worksheet)

            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
            Try
                If workbook IsNot Nothing Then workbook.Close(False)
                excel.Quit()
            Catch
            End Try
            releaseObject(worksheet)
            releaseObject(workbook)
            releaseObject(excel)
            Exit Sub
        Finally
            excel = Nothing
            workbook = Nothing
            worksheet = Nothing
            col = Nothing
            row = Nothing
            Cursor = Cursors.Default
        End Try

    End Sub

End Class
