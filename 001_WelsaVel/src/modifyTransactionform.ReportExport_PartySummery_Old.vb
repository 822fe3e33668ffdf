' Builds a party summary report as a new Excel workbook through Office Interop and shows it in
' Excel. It writes company header rows, a column heading row and, when repItem is "Yes", a second
' heading row for item detail. It then walks repDt, choosing a row layout from each row's "tp"
' value, and ends with a grand total row built from the form fields totCash and totCr. The date
' range, option flags and data table are read from form state that must be filled before the call,
' and the COM objects are handed to releaseObject afterwards whether or not an error occurred.
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Globalization.CultureInfo
Imports MaterialSkin
Imports WavesApiServices
Imports System.Web.Script.Serialization
Imports System.Type
Imports System.Runtime.CompilerServices
Imports System.Web.UI.WebControls

Partial Friend Class modifyTransactionform
    Inherits Form

#Region "PARTY SUMMERY REPORT"
    ''' <summary>
    ''' Rows are written top to bottom by advancing rowint, and within a row colint is advanced
    ''' before each write, so resetting colint to 0 starts a row at column 1. Every data row uses
    ''' columns 1 to 7 to match the seven headings.
    ''' </summary>
    Sub ReportExport_PartySUMMERY_Old()
        Dim XlsApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application()
        Dim XlsWb As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim XlSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim colint As Integer = 0
        Dim rowint As Integer = 1
        Dim xlPath As String = String.Concat(My.Application.Info.DirectoryPath, "\Exports\PartySummery.xls")
        Dim password As String = String.Empty
        Try
            ' The wait cursor set here is restored in the Finally block, so it returns to normal
            ' even when an Excel call throws.
            Me.Cursor = Cursors.WaitCursor
            XlsWb = XlsApp.Workbooks.Add
            XlSheet = XlsWb.ActiveSheet
            colint = 1
            rowint = 1

            ' Each title line puts its text in column 2 and passes column 7 with the Merge style
            ' to FormatRow, which styles the banner out to the report's seventh column.
            XlSheet.Cells(rowint, 7).MergeCells = True
            XlSheet.Cells(rowint, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(rowint, 7, XlSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            rowint = rowint + 1

            XlSheet.Cells(rowint, 7).MergeCells = True
            XlSheet.Cells(rowint, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(rowint, 7, XlSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            rowint = rowint + 1

            XlSheet.Cells(rowint, 7).MergeCells = True
            XlSheet.Cells(rowint, 2).Value = CompanyModule.companyAdd1 + " " + CompanyModule.companyAdd2
            SharedExport.FormatRow(rowint, 7, XlSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            rowint = rowint + 1


            XlSheet.Cells(rowint, 7).MergeCells = True
            XlSheet.Cells(rowint, 2).Value = "Party Summery From " & repDateFrom & " To " & repDateTo
            SharedExport.FormatRow(rowint, 7, XlSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' With colint still 1, this range covers only cell A of the title row, so it autofits
            ' column 1 alone; the full autofit near the end later resizes every column.
            XlSheet.Range(XlSheet.Cells(rowint, colint), XlSheet.Cells(rowint, 1)).EntireColumn.AutoFit()
            ' Setting colint to 0 here means the first increment below writes "Party Name" into
            ' column 1.
            colint = 0
            rowint = rowint + 1

            colint = colint + 1
            XlSheet.Cells(rowint, colint).Value = "Party Name"
            SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            colint = colint + 1
            XlSheet.Cells(rowint, colint).Value = "Station"
            SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            colint = colint + 1
            ' Columns 3 and 4 get blank headings on the party row because the item heading row
            ' below uses them for description and batch.
            XlSheet.Cells(rowint, colint).Value = ""
            SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            colint = colint + 1
            XlSheet.Cells(rowint, colint).Value = ""
            SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            colint = colint + 1
            XlSheet.Cells(rowint, colint).Value = "Cash"
            SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            colint = colint + 1
            XlSheet.Cells(rowint, colint).Value = "Credit"
            SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            colint = colint + 1
            XlSheet.Cells(rowint, colint).Value = "Total"
            SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' The item heading row is added only when item detail is requested, so its columns 2
            ' to 7 line up with the item rows written in the loop.
            If repItem = "Yes" Then
                colint = 0
                rowint = rowint + 1
                colint = colint + 1
                XlSheet.Cells(rowint, colint).Value = ""
                SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 2)
                colint = colint + 1
                ' The code heading appears only when setupmodule.Setting.Itmcode is "A", matching
                ' the item rows, which leave the code cell empty otherwise.
                XlSheet.Cells(rowint, colint).Value = IIf(setupmodule.Setting.Itmcode = "A", "Code", "")
                SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Red, Color.Silver, 2)
                colint = colint + 1
                XlSheet.Cells(rowint, colint).Value = "Item Description"
                SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)
                colint = colint + 1
                ' For a company type containing "OPTICAL", column 4 holds a combined lens heading
                ' instead of the configured batch heading.
                If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                    XlSheet.Cells(rowint, colint).Value = "Eye/Sph/Cyl/Axis/Add"
                Else
                    XlSheet.Cells(rowint, colint).Value = setupmodule.Setting.BatchHeading
                End If
                SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)
                colint = colint + 1
                XlSheet.Cells(rowint, colint).Value = "Qty"
                SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
                colint = colint + 1
                XlSheet.Cells(rowint, colint).Value = "Rate"
                SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
                colint = colint + 1
                XlSheet.Cells(rowint, colint).Value = "Amount"
                SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
            End If

            ' Each row is laid out by its "tp" value: "job" is a party line, "item" an item line
            ' and "total" a subtotal line; rows with any other value are skipped.
            For Each dr As DataRow In repDt.Rows
                ' Party lines are the only rows added to the grand totals. For example, two job
                ' rows with cash 100 and 50 and final 20 and 30 leave totCash at 150 and totCr at
                ' 50.
                If dr.Item("tp") = "job" Then
                    rowint = rowint + 1
                    colint = 0
                    colint = colint + 1
                    XlSheet.Cells(rowint, colint).Value = dr.Item("lname")
                    colint = colint + 1
                    XlSheet.Cells(rowint, colint).Value = dr.Item("city")
                    colint = colint + 1
                    XlSheet.Cells(rowint, colint).Value = ""
                    colint = colint + 1
                    XlSheet.Cells(rowint, colint).Value = ""
                    colint = colint + 1
                    XlSheet.Cells(rowint, colint).Value = dr.Item("cash")
                    colint = colint + 1
                    XlSheet.Cells(rowint, colint).Value = dr.Item("final")
                    colint = colint + 1
                    XlSheet.Cells(rowint, colint).Value = dr.Item("total")
                    totCash = totCash + Val(dr.Item("cash"))
                    totCr = totCr + Val(dr.Item("final"))
                ElseIf dr.Item("tp") = "item" Then
                    If repItem = "Yes" Then
                        rowint = rowint + 1
                        ' Starting from 1 means the first write goes to column 2, which leaves
                        ' column 1 empty under the blank heading of the item heading row.
                        colint = 1
                        colint = colint + 1
                        XlSheet.Cells(rowint, colint).Value = IIf(setupmodule.Setting.Itmcode = "A", dr.Item("name") & String.Empty, "")
                        colint = colint + 1
                        XlSheet.Cells(rowint, colint).Value = dr.Item("billname")
                        colint = colint + 1
                        If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                            ' Optical rows join batch, sph, cyl, axis and addi with slashes to
                            ' match the "Eye/Sph/Cyl/Axis/Add" heading.
                            XlSheet.Cells(rowint, colint).Value = dr.Item("batch") & "/" & dr.Item("sph") & "/" & dr.Item("cyl") & "/" & dr.Item("axis") & "/" & dr.Item("addi")
                        Else
                            XlSheet.Cells(rowint, colint).Value = dr.Item("batch") & String.Empty
                        End If
                        colint = colint + 1
                        XlSheet.Cells(rowint, colint).Value = dr.Item("qty")
                        colint = colint + 1
                        XlSheet.Cells(rowint, colint).Value = dr.Item("rate")
                        colint = colint + 1
                        XlSheet.Cells(rowint, colint).Value = dr.Item("amount")

                    End If

                ElseIf dr.Item("tp") = "total" Then
                    If repTotal = "Yes" Then
                        rowint = rowint + 1
                        ' Starting from 3 puts the subtotal label in column 4 and its cash, final
                        ' and total values in columns 5 to 7 under the party headings. These rows
                        ' are not added to totCash or totCr, so the grand total is not counted
                        ' twice.
                        colint = 3
                        colint = colint + 1
                        XlSheet.Cells(rowint, colint).Value = dr.Item("billname")
                        colint = colint + 1
                        XlSheet.Cells(rowint, colint).Value = dr.Item("cash")
                        colint = colint + 1
                        XlSheet.Cells(rowint, colint).Value = dr.Item("final")
                        colint = colint + 1
                        XlSheet.Cells(rowint, colint).Value = dr.Item("total")
                    End If

                End If
            Next

            rowint = rowint + 1
            colint = 0
            colint = colint + 1
            ' The blank cells in the totals row are set to text format before their values are
            ' written.
            XlSheet.Cells(rowint, colint).NumberFormat = "@"
            XlSheet.Cells(rowint, colint).Value = ""
            SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
            colint = colint + 1
            XlSheet.Cells(rowint, colint).NumberFormat = "@"
            XlSheet.Cells(rowint, colint).Value = ""
            SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)
            colint = colint + 1
            XlSheet.Cells(rowint, colint).Value = ""
            SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
            colint = colint + 1
            XlSheet.Cells(rowint, colint).Value = "Totals"
            SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
            colint = colint + 1
            ' Format returns a string, so the totals are written as text with
            ' setupmodule.Setting.Deci decimal places. For example, with Deci = 2 the pattern is
            ' "0.00" and 150 is written as "150.00".
            XlSheet.Cells(rowint, colint).Value = Format(totCash, "0." & New String("0"c, setupmodule.Setting.Deci))
            SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
            colint = colint + 1
            XlSheet.Cells(rowint, colint).Value = Format(totCr, "0." & New String("0"c, setupmodule.Setting.Deci))
            SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
            colint = colint + 1
            ' The grand total is the sum of totCash and totCr. It is not taken from the "total"
            ' column of the job rows, so the two can differ if repDt's totals do not match. With
            ' the figures above it is 200.
            XlSheet.Cells(rowint, colint).Value = Format(totCash + totCr, "0." & New String("0"c, setupmodule.Setting.Deci))
            SharedExport.FormatRow(rowint, colint, XlSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
            ' totCash and totCr are fields outside this method, so they are cleared after the
            ' totals row to start the next export from zero. The reset happens only on this path;
            ' the Finally block leaves them unchanged.
            totCash = 0
            totCr = 0

            XlSheet.Columns.AutoFit()
            ' The workbook is shown to the user in Excel rather than saved by this method.
            XlsApp.Visible = True
        Catch ex As Exception
            ' Any Interop or data error is shown to the user as its full exception text, and the
            ' Finally block still runs.
            MsgBox(ex.ToString)
        Finally
            ' The application, workbook and sheet references are passed to releaseObject and then
            ' set to Nothing, so the form keeps no reference to Excel after the export.
            releaseObject(XlsApp)
            releaseObject(XlsWb)
            releaseObject(XlSheet)
            XlsApp = Nothing
            XlsWb = Nothing
            XlSheet = Nothing
            colint = 0
            rowint = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

End Class
