' Builds a day-wise sales summary as a new, unsaved Excel workbook through COM interop and then
' shows Excel to the user. ReportExport_DAYWISE writes four title rows from the company and
' date-range fields, then one header row of ten columns. It then writes one line per "job" row of
' repDt and a final grand-total line taken from the form's tot* fields. The counters r and c hold
' the current row and column and are reset before each block. FormatRow, Setting.Deci and
' releaseObject are shared helpers that every block of the export depends on.
Partial Public Class DailyDayMonthBillWiseReportForm
    Inherits Form

    ''' <summary>
    ''' Uses the wait cursor for the whole export; the Finally block restores the default cursor
    ''' whether the export succeeds or fails.
    ''' </summary>
    Public Sub ReportExport_DAYWISE()
        Dim xlBooksheet As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim xlApp As New Microsoft.Office.Interop.Excel.Application
        Dim c As Integer = 0
        Dim r As Integer = 1
        Dim path As String = My.Application.Info.DirectoryPath & "\reports\temp.xls"
        Dim password As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Each call adds a fresh workbook to a new Excel instance, so nothing from an earlier
            ' export is reused or overwritten.
            xlBooksheet = xlApp.Workbooks.Add()
            xlSheet = xlBooksheet.ActiveSheet
            c = 1
            r = 1
            'address
            xlSheet.Cells(r, 10).MergeCells = True
            ' Each of the four title rows writes its text into column 2 and leaves the styling to
            ' FormatRow, which is given column 10 as the row's right edge.
            xlSheet.Cells(r, 2).Value = compname
            FormatRow(r, 10, xlSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            r = r + 1
            xlSheet.Cells(r, 10).MergeCells = True
            xlSheet.Cells(r, 2).Value = companyadd
            FormatRow(r, 10, xlSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            r = r + 1
            xlSheet.Cells(r, 10).MergeCells = True
            xlSheet.Cells(r, 2).Value = companyAdd1 & Space(1) & companyAdd2
            FormatRow(r, 10, xlSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            r = r + 1
            xlSheet.Cells(r, 10).MergeCells = True
            xlSheet.Cells(r, 2).Value = "Report From" & Space(1) & repDateFrom & Space(1) & "To" & Space(1) & repDateTo
            FormatRow(r, 10, xlSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ''auto fit
            xlSheet.Range(xlSheet.Cells(r, c), xlSheet.Cells(r, 1)).EntireColumn.AutoFit()

            ' Resetting c to 0 and pre-incrementing it before each header makes the ten headers
            ' land in columns 1 through 10 of row 5.
            c = 0
            r = r + 1

            'column headers
            c = c + 1
            xlSheet.Cells(r, c).Value = "Date"
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            xlSheet.Cells(r, c).Value = "Number"
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            xlSheet.Cells(r, c).Value = "Cash Sale"
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            xlSheet.Cells(r, c).Value = "Cash S/R"
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            xlSheet.Cells(r, c).Value = "Cash Total"
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            xlSheet.Cells(r, c).Value = "Credit Sale"
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            xlSheet.Cells(r, c).Value = "Credit S/R"
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            xlSheet.Cells(r, c).Value = "Credit Total"
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            xlSheet.Cells(r, c).Value = "Total"
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            xlSheet.Cells(r, c).Value = "Items"
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Only rows whose "tp" value is "job" become lines in the sheet; other rows are
            ' skipped and do not advance r, so no blank lines appear.
            For Each rowd As DataRow In repDt.Rows
                If rowd.Item("tp") = "job" Then
                    'date
                    r = r + 1
                    ' Each data line starts again at column 1, so its cells line up under the
                    ' headers written above.
                    c = 0
                    c = c + 1
                    ' The date is shown as day and abbreviated month only, for example 07-Mar, so
                    ' the year does not appear on the line.
                    xlSheet.Cells(r, c).Value = Format(Convert.ToDateTime(rowd("date")), "dd-MMM")
                    FormatRow(r, c, xlSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White)
                    'number
                    c = c + 1
                    xlSheet.Cells(r, c).Value = rowd("challan")
                    FormatRow(r, c, xlSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White)
                    'cash sale
                    c = c + 1
                    If Val((rowd("cashSale"))) <> 0 Then
                        ' Non-zero amounts are written as text with Setting.Deci decimal places.
                        ' For example, with Deci = 2 the pattern is "0.00" and a cashSale of
                        ' 1250.5 becomes "1250.50". A zero amount shows "-" instead. The same rule
                        ' is repeated for each money column below.
                        xlSheet.Cells(r, c).Value = Format(Val((rowd("cashSale"))), "0." & New String("0"c, Setting.Deci))
                    Else
                        xlSheet.Cells(r, c).Value = "-"
                    End If
                    FormatRow(r, c, xlSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White)
                    'cash return
                    c = c + 1
                    If Val((rowd("cashReturn"))) <> 0 Then
                        xlSheet.Cells(r, c).Value = Format(Val((rowd("cashReturn"))), "0." & New String("0"c, Setting.Deci))
                    Else
                        xlSheet.Cells(r, c).Value = "-"
                    End If
                    FormatRow(r, c, xlSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White)
                    'cash total
                    c = c + 1
                    If Val((rowd("cashTotal"))) <> 0 Then
                        xlSheet.Cells(r, c).Value = Format(Val((rowd("cashTotal"))), "0." & New String("0"c, Setting.Deci))
                    Else
                        xlSheet.Cells(r, c).Value = "-"
                    End If
                    FormatRow(r, c, xlSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White)
                    'credit sale
                    c = c + 1
                    If Val((rowd("creditSale"))) <> 0 Then
                        xlSheet.Cells(r, c).Value = Format(Val((rowd("creditSale"))), "0." & New String("0"c, Setting.Deci))
                    Else
                        xlSheet.Cells(r, c).Value = "-"
                    End If
                    FormatRow(r, c, xlSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White)
                    'credit return
                    c = c + 1
                    If Val((rowd("creditReturn"))) <> 0 Then
                        xlSheet.Cells(r, c).Value = Format(Val((rowd("creditReturn"))), "0." & New String("0"c, Setting.Deci))
                    Else
                        xlSheet.Cells(r, c).Value = "-"
                    End If
                    FormatRow(r, c, xlSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White)
                    'credit total
                    c = c + 1
                    If Val((rowd("creditTotal"))) <> 0 Then
                        xlSheet.Cells(r, c).Value = Format(Val((rowd("creditTotal"))), "0." & New String("0"c, Setting.Deci))
                    Else
                        xlSheet.Cells(r, c).Value = "-"
                    End If
                    FormatRow(r, c, xlSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White)
                    'total
                    c = c + 1
                    ' The Total column is not read from the row but computed here as cashTotal
                    ' plus creditTotal. For example, 100 + 50 gives "150.00" when Deci = 2, and
                    ' "-" when both are zero.
                    If Val((rowd("cashTotal"))) + Val((rowd("creditTotal"))) <> 0 Then
                        xlSheet.Cells(r, c).Value = Format(Val((rowd("cashTotal"))) + Val((rowd("creditTotal"))), "0." & New String("0"c, Setting.Deci))
                    Else
                        xlSheet.Cells(r, c).Value = "-"
                    End If
                    FormatRow(r, c, xlSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White)
                    'qty
                    c = c + 1
                    If Val(rowd("items")) <> 0 Then
                        ' The item count is written as the raw cell value without decimal
                        ' formatting; only a zero count is replaced by "-".
                        xlSheet.Cells(r, c).Value = rowd("items")
                    Else
                        xlSheet.Cells(r, c).Value = "-"
                    End If
                    FormatRow(r, c, xlSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White)
                End If

            Next

            Dim str As String = String.Empty
            ' The grand-total line follows the last written data line, one row below it.
            str = "Grand Totals : "
            r = r + 1
            c = 0
            ' Setting c to 2 puts the label under the Number header and leaves column 1 empty. The
            ' seven totals that follow then fill columns 3 through 9, matching Cash Sale through
            ' Total.
            c = c + 2
            xlSheet.Cells(r, c).Value = str
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White)
            'cash sale
            If Val(totcashSale) <> 0 Then
                str = Format(Val(totcashSale), "0." & New String("0"c, Setting.Deci))
            Else
                str = "-"
            End If
            c = c + 1
            xlSheet.Cells(r, c).Value = str
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White)
            'cash return
            If Val(totcashReturn) <> 0 Then
                str = Format(Val(totcashReturn), "0." & New String("0"c, Setting.Deci))
            Else
                str = "-"
            End If
            c = c + 1
            xlSheet.Cells(r, c).Value = str
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White)
            'cash total
            If Val(totcashTotal) <> 0 Then
                str = Format(Val(totcashTotal), "0." & New String("0"c, Setting.Deci))
            Else
                str = "-"
            End If
            c = c + 1
            xlSheet.Cells(r, c).Value = str
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White)
            'credit sale
            If Val(totcreditSale) <> 0 Then
                str = Format(Val(totcreditSale), "0." & New String("0"c, Setting.Deci))
            Else
                str = "-"
            End If
            c = c + 1
            xlSheet.Cells(r, c).Value = str
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White)
            'credit return
            If Val(totcreditReturn) <> 0 Then
                str = Format(Val(totcreditReturn), "0." & New String("0"c, Setting.Deci))
            Else
                str = "-"
            End If
            c = c + 1
            xlSheet.Cells(r, c).Value = str
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White)
            'credit total
            If Val(totcreditTotal) <> 0 Then
                str = Format(Val(totcreditTotal), "0." & New String("0"c, Setting.Deci))
            Else
                str = "-"
            End If
            c = c + 1
            xlSheet.Cells(r, c).Value = str
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White)
            'total
            If Val(totcashTotal + totcreditTotal) <> 0 Then
                str = Format(totcashTotal + totcreditTotal, "0." & New String("0"c, Setting.Deci))
            Else
                str = "-"
            End If
            c = c + 1
            xlSheet.Cells(r, c).Value = str
            FormatRow(r, c, xlSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White)

            ' Fitting every used column after all values are written lets the widths account for
            ' the formatted numbers and the grand-total label.
            xlSheet.Columns.AutoFit()
            ' Excel is made visible with the workbook unsaved, so saving or closing is left to the
            ' user.
            xlApp.Visible = True

            releaseObject(xlApp)
            releaseObject(xlBooksheet)
            releaseObject(xlSheet)

        Catch ex As Exception
            ' The full exception text is shown to the user, and then the partially built workbook
            ' is closed without saving changes so no half-written report remains open.
            MsgBox(ex.ToString)
            If xlBooksheet IsNot Nothing Then xlBooksheet.Close(False)
            ' Quit ends the Excel instance this method started, because on failure no workbook is
            ' handed over to the user.
            xlApp.Quit()
            releaseObject(xlSheet)
            releaseObject(xlBooksheet)
            releaseObject(xlApp)
        Finally
            ' Clearing the local references here runs on both the success and the failure path,
            ' after releaseObject has been called on each object.
            xlApp = Nothing
            xlBooksheet = Nothing
            xlSheet = Nothing
            c = 0
            r = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
