' Builds a bill-wise sales register in a new Excel workbook through COM interop and leaves the
' open workbook with the user. ReportExport_BILLWISE writes a four-row title block and a
' seven-column heading row. When repItem is "Yes" it also writes an item sub-heading. It then
' walks repDt row by row, choosing the layout from each row's "tp" value. RowPos only ever grows,
' so each emitted line takes the next sheet row; ColPos is reset before each line and incremented
' before each write, so it holds the column just written. Every cell is styled through
' SharedExport.FormatRow right after its value is set.
Imports WavesControlsLib
Imports System.Data.SqlClient
Imports MaterialSkin.Controls

Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads compname, companyadd, companyAdd1, companyAdd2, repDateFrom, repDateTo, repItem,
    ''' repTotal and repDt, none of which are declared here, so they must be filled before the call.
    ''' Creating the Excel Application needs Excel on the machine; if that fails, the Catch shows
    ''' the error and nothing is written.
    ''' </summary>
    Public Sub ReportExport_BILLWISE()
        Dim appXL As Microsoft.Office.Interop.Excel.Application
        Dim wbXl As Microsoft.Office.Interop.Excel.Workbook
        Dim shXL As Microsoft.Office.Interop.Excel.Worksheet
        Dim Arr(15, 0) As Object
        Dim CL As WavesControlsLib.WavesCL = New WavesControlsLib.WavesCL(Arr, 0, "", "")
        Dim ColPos As Integer = 0
        Dim RowPos As Integer = 1
        Dim sFilePath = My.Application.Info.DirectoryPath & "\reports\temp.xls"
        Dim sTitle As String = String.Empty

        Try

            ' The wait cursor is put back in Finally, which runs whether the export succeeds or
            ' throws.
            Cursor = Cursors.WaitCursor

            appXL = New Microsoft.Office.Interop.Excel.Application

            wbXl = appXL.Workbooks.Add

            ' Workbooks.Add returns a new workbook whose active sheet is its first one, so all
            ' output goes to that single sheet.
            shXL = wbXl.ActiveSheet

            ' Rows 1 to 4 hold the title block: company name, two address lines and the date
            ' range.
            ColPos = 1
            RowPos = 1

            ' Data Loop start
            shXL.Cells(RowPos, 7).MergeCells = True
            ' The text goes in column B while the row is formatted with the Merge style and column
            ' 7, the table's width; the last FormatRow argument is 13 here and 2 for the other
            ' title rows.
            shXL.Cells(RowPos, 2).Value = compname
            SharedExport.FormatRow(RowPos, 7, shXL, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)

            RowPos += 1
            shXL.Cells(RowPos, 7).MergeCells = True
            shXL.Cells(RowPos, 2).Value = companyadd

            SharedExport.FormatRow(RowPos, 7, shXL, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            RowPos += 1
            shXL.Cells(RowPos, 7).MergeCells = True
            shXL.Cells(RowPos, 2).Value = companyAdd1 + " " + companyAdd2

            SharedExport.FormatRow(RowPos, 7, shXL, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            RowPos += 1
            shXL.Cells(RowPos, 7).MergeCells = True
            ' repDateFrom and repDateTo are concatenated as they stand, so they appear in whatever
            ' text form they convert to.
            shXL.Cells(RowPos, 2).Value = "Report From " & repDateFrom & " To " & repDateTo

            SharedExport.FormatRow(RowPos, 7, shXL, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' ColPos is still 1, so the range is a single cell in column A and only column A is
            ' auto-fitted here; the whole sheet is fitted again after the data loop.
            shXL.Range(shXL.Cells(RowPos, ColPos), shXL.Cells(RowPos, 1)).EntireColumn.AutoFit()

            ' From here ColPos is set one below the first target column and incremented before
            ' each write, so the heading on row 5 fills columns 1 to 7 (A to G).
            ColPos = 0
            RowPos += 1

            'Heading
            ColPos += 1
            shXL.Cells(RowPos, ColPos).Value = "Number"
            SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ColPos += 1
            shXL.Cells(RowPos, ColPos).Value = "Date"
            SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            ColPos += 1
            shXL.Cells(RowPos, ColPos).Value = "Party Name"
            SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ColPos += 1
            shXL.Cells(RowPos, ColPos).Value = "Station"
            SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ColPos += 1
            shXL.Cells(RowPos, ColPos).Value = "Cash"
            SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ColPos += 1
            ' Credit lands in column 6, which job and total lines fill from the "final" field
            ' rather than a field named credit.
            shXL.Cells(RowPos, ColPos).Value = "Credit"
            SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ColPos += 1
            shXL.Cells(RowPos, ColPos).Value = "Total"
            SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' The sub-heading appears only when repItem equals exactly "Yes". The item-line branch
            ' below uses the same test, so the labels and the item lines appear together. It takes
            ' row 6 and leaves columns 1 and 2 blank, so its five labels sit over columns 3 to 7.
            If repItem = "Yes" Then
                ColPos = 0
                RowPos += 1
                ColPos += 1
                shXL.Cells(RowPos, ColPos).Value = ""
                SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 2)
                ColPos += 1
                shXL.Cells(RowPos, ColPos).Value = ""
                SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Red, Color.Silver, 2)
                ColPos += 1
                shXL.Cells(RowPos, ColPos).Value = "Item Description"
                SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

                ColPos += 1
                shXL.Cells(RowPos, ColPos).Value = "Eye/Sph/Cyl/Axis/Add"
                SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

                ColPos += 1
                shXL.Cells(RowPos, ColPos).Value = "Qty"
                SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

                ColPos += 1
                shXL.Cells(RowPos, ColPos).Value = "Rate"
                SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

                ColPos += 1
                shXL.Cells(RowPos, ColPos).Value = "Amount"
                SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
            End If
            ' Lines are written in repDt's row order. A row whose "tp" is none of job, item or
            ' total is skipped without using a sheet row. So is an item or total row whose flag is
            ' off.
            For Each row As DataRow In repDt.Rows
                ' A bill line fills all seven columns under the main heading: number, date, party,
                ' station, cash, credit from "final", and total.
                If row("tp") = "job" Then
                    RowPos += 1
                    ColPos = 0
                    ColPos += 1
                    shXL.Cells(RowPos, ColPos).Value = row("challan")
                    SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    ColPos += 1
                    shXL.Cells(RowPos, ColPos).Value = row("date")
                    SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)
                    ColPos += 1
                    shXL.Cells(RowPos, ColPos).Value = row("lname")
                    SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    ColPos += 1
                    shXL.Cells(RowPos, ColPos).Value = row("city")
                    SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    ColPos += 1
                    shXL.Cells(RowPos, ColPos).Value = row("cash")
                    SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    ColPos += 1
                    shXL.Cells(RowPos, ColPos).Value = row("final")
                    SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    ColPos += 1
                    shXL.Cells(RowPos, ColPos).Value = row("total")
                    SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                ElseIf row("tp") = "item" Then
                    If repItem = "Yes" Then
                        RowPos += 1
                        ' Starting at 2 puts billname in column 3 (C), the joined specs in D, qty
                        ' in E, rate in F and amount in G, matching the item sub-heading.
                        ColPos = 2
                        ColPos += 1
                        shXL.Cells(RowPos, ColPos).Value = row("billname")
                        SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)
                        ColPos += 1
                        ' Five fields are joined with "/" in the order of the
                        ' "Eye/Sph/Cyl/Axis/Add" label, with the batch field in the Eye slot.
                        shXL.Cells(RowPos, ColPos).Value = row("batch") & "/" & row("sph") & "/" & row("cyl") & "/" & row("axis") & "/" & row("addi")

                        SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)
                        ColPos += 1
                        shXL.Cells(RowPos, ColPos).Value = row("qty")
                        SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 0)
                        ColPos += 1
                        shXL.Cells(RowPos, ColPos).Value = row("rate")
                        SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 0)
                        ColPos += 1
                        shXL.Cells(RowPos, ColPos).Value = row("amount")
                        SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 0)

                    End If

                ElseIf row("tp") = "total" Then
                    ' Total lines depend only on repTotal, so they can appear with or without the
                    ' item lines.
                    If repTotal = "Yes" Then
                        RowPos += 1
                        ' Starting at 3 puts billname in column 4 under Station, and cash, final
                        ' and total in columns 5 to 7 under Cash, Credit and Total.
                        ColPos = 3
                        ColPos += 1
                        shXL.Cells(RowPos, ColPos).Value = row("billname")
                        SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.DarkMagenta, Color.Yellow, 2)
                        ColPos += 1
                        shXL.Cells(RowPos, ColPos).Value = row("cash")
                        SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                        ColPos += 1
                        shXL.Cells(RowPos, ColPos).Value = row("final")
                        SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                        ColPos += 1
                        shXL.Cells(RowPos, ColPos).Value = row("total")
                        SharedExport.FormatRow(RowPos, ColPos, shXL, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                    End If

                End If
            Next
            ' Data Loop end

            shXL.Columns.AutoFit()
            ' The workbook is not saved here; making Excel visible leaves it open, and from then
            ' on the user decides whether to save or close it.
            appXL.Visible = True

            releaseObject(appXL)
            releaseObject(wbXl)
            releaseObject(shXL)
        Catch ex As Exception
            ' Shows the full exception text, stack trace included. The IsNot Nothing checks cover
            ' failures before a COM object exists. For example, if creating the Application
            ' throws, all three references are still Nothing and only the message appears.
            MsgBox(ex.ToString)
            ' Close(False) discards the partly written workbook without a save prompt, and Quit
            ' ends the Excel instance started above.
            If wbXl IsNot Nothing Then wbXl.Close(False)
            If appXL IsNot Nothing Then appXL.Quit()
            If shXL IsNot Nothing Then releaseObject(shXL)
            If wbXl IsNot Nothing Then releaseObject(wbXl)
            If appXL IsNot Nothing Then releaseObject(appXL)
        Finally

            ' releaseObject has already been called on both the success and failure paths, so
            ' these references are just dropped.
            appXL = Nothing
            wbXl = Nothing
            shXL = Nothing

            Arr = Nothing
            CL = Nothing
            ' Assigning Nothing to an Integer sets it to 0.
            ColPos = Nothing
            RowPos = Nothing

            ' Finally runs on both paths, so the wait cursor set at the start never stays after
            ' the export ends.
            Cursor = Cursors.Default

        End Try

    End Sub

End Class
