' Exports the form's party/product summary from repDt to an Excel worksheet through Office
' interop. Depending on the Open argument, it then saves the sheet as .xls, leaves it open in
' Excel, or publishes it as PDF. The sheet is written top to bottom, with sr as the current row
' and sno as the current column. It holds a company header block, a heading row whose columns
' depend on the item-code, batch and multi-unit settings, rows for each repDt entry, a grand-total
' row and a footer line. Progress is reported after each repDt row, and the wait forms shown at
' the start are closed at the end even when an error inside the export is caught.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO
Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

#Region "Excel Export"
    Public Function ReportExport_ProductSummary(ByVal Open As String, ByVal myProgress As IProgress(Of Integer)) As Boolean
        Dim xlsheet As Excel.Worksheet
        Dim xlBook As Excel.Workbook
        Dim XLapp As Excel.Application
        Dim row As DataRow
        Dim d1, d2 As String
        Dim sno As Integer = 0
        Dim sr As Integer = 1
        Dim filename As String
        Dim mypath As String
        Dim nDone As Integer = 0
        d1 = String.Empty
        ' The wait overlay and message form are shown before Excel is started, because starting
        ' Excel and filling cells one by one can take a while.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()
        XLapp = New Excel.Application

        ' The timestamp in the name keeps separate exports from overwriting each other, unless two
        ' start within the same second.
        filename = "PartyProductSummary_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is a form-level field, so the saved workbook path can still be read after
        ' this call. mypath has no extension and is used only for the PDF export.
        ExcelFilename = My.Application.Info.DirectoryPath + "\reports\" & filename & ".xls"
        mypath = My.Application.Info.DirectoryPath + "\reports\" & filename
        d2 = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            xlBook = XLapp.Workbooks.Add
            xlsheet = xlBook.ActiveSheet
            ' Each of the four header lines puts its text in column 2 and is styled out to column
            ' 6.
            Dim nColSpan As Integer = 6
            sno = 1
            sr = 1
            xlsheet.Cells(sr, nColSpan).MergeCells = True
            xlsheet.Cells(sr, 2).Value = compname
            FormatRow(sr, nColSpan, xlsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            sr = sr + 1
            xlsheet.Cells(sr, nColSpan).MergeCells = True
            xlsheet.Cells(sr, 2).Value = companyadd
            FormatRow(sr, nColSpan, xlsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            sr = sr + 1
            xlsheet.Cells(sr, nColSpan).MergeCells = True
            xlsheet.Cells(sr, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(sr, nColSpan, xlsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            sr = sr + 1
            xlsheet.Cells(sr, nColSpan).MergeCells = True
            d1 = "PARTY / PRODUCT SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            xlsheet.Cells(sr, 2).Value = d1
            FormatRow(sr, nColSpan, xlsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlsheet.Range(xlsheet.Cells(sr, sno), xlsheet.Cells(sr, 1)).EntireColumn.AutoFit()

            ' From here sno is a running column index that is increased before each heading is
            ' written. For example, with Itmcode "A" and MultiUnitBill "Y" the headings land in
            ' columns 1 to 7 (S.NO., CODE, DESCRIPTION, packing or batch, two unit heads, AMOUNT);
            ' with neither setting there are six columns.
            sno = 0
            sr = sr + 1

            sno = sno + 1
            xlsheet.Cells(sr, sno).Value = "S.NO."
            FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' The CODE column appears only when Itmcode is "A". The "main" rows check the same
            ' setting, so their values stay under these headings.
            If setting.Itmcode = "A" Then
                d1 = "CODE"
                sno = sno + 1
                xlsheet.Cells(sr, sno).Value = d1
                FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If


            d1 = "DESCRIPTION"
            sno = sno + 1
            xlsheet.Cells(sr, sno).Value = d1
            FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' The fourth heading and the matching data column show batch when the item filter
            ' reads "BATCH WISE", and packing otherwise.
            If txtItem.Text = "BATCH WISE" Then
                d1 = setting.BatchHeading & String.Empty
            Else
                d1 = "PACKING"
            End If
            sno = sno + 1
            xlsheet.Cells(sr, sno).Value = d1
            FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' In multi-unit mode, the two quantity columns take the configured unit headings in
            ' place of QUANTITY and UNIT.
            If setting.MultiUnitBill = "Y" Then
                d1 = setting.Head2unit.Trim
                sno = sno + 1
                xlsheet.Cells(sr, sno).Value = d1
                FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

                d1 = setting.Head1unit.Trim
                sno = sno + 1
                xlsheet.Cells(sr, sno).Value = d1
                FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Else
                d1 = "QUANTITY"
                sno = sno + 1
                xlsheet.Cells(sr, sno).Value = d1
                FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

                d1 = "UNIT"
                sno = sno + 1
                xlsheet.Cells(sr, sno).Value = d1
                FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If

            d1 = "AMOUNT"
            sno = sno + 1
            xlsheet.Cells(sr, sno).Value = d1
            FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' repDt rows are told apart by their "tp" value: "ledger" starts a party, "main" is
            ' one product line and "total" is that party's subtotal. A row with any other tp value
            ' writes nothing but still counts toward progress.
            For Each row In repDt.Rows
                If row("tp") = "ledger" Then
                    ' Moving down two rows leaves a blank line before each party. The party name
                    ' goes in column 2 and the city in column 3, cut to 30 and 20 characters.
                    sr = sr + 2
                    sno = 0

                    d1 = Mid(row("lname"), 1, 30)
                    sno = sno + 2
                    xlsheet.Cells(sr, sno).Value = d1

                    d1 = Mid(row("city") & "", 1, 20)
                    sno = sno + 1
                    xlsheet.Cells(sr, sno).Value = d1

                ElseIf row("tp") = "main" Then
                    sr = sr + 1
                    sno = 0

                    d1 = row("sno")
                    sno = sno + 1
                    xlsheet.Cells(sr, sno).Value = d1

                    If setting.Itmcode = "A" Then
                        d1 = Mid(row("code"), 1, 30)
                        sno = sno + 1
                        xlsheet.Cells(sr, sno).Value = d1
                        d1 = Mid(row("lname"), 1, 30)
                        sno = sno + 1
                        xlsheet.Cells(sr, sno).Value = d1
                    Else
                        d1 = Mid(row("lname"), 1, 30)
                        sno = sno + 1
                        xlsheet.Cells(sr, sno).Value = d1
                    End If

                    If txtItem.Text = "BATCH WISE" Then
                        d1 = Mid(row("batch"), 1, 15)
                    Else
                        d1 = Mid(row("packing"), 1, 15)
                    End If
                    sno = sno + 1
                    xlsheet.Cells(sr, sno).Value = d1

                    If setting.MultiUnitBill = "Y" Then
                        ' The quantity is split into whole packs and loose units. For example, qty
                        ' 25 with pack 12 gives Int(25/12) = 2 packs, and then 25 - 2*12 = 1 loose
                        ' unit in the next column.
                        d1 = Int(Val(row("qty")) / row("pack"))
                        sno = sno + 1
                        xlsheet.Cells(sr, sno).Value = d1
                        d1 = Val(row("qty")) - (Int(Val(row("qty")) / row("pack")) * row("pack"))
                        sno = sno + 1
                        xlsheet.Cells(sr, sno).Value = d1
                    Else
                        ' The format string has setting.Deci zeros after the point. With Deci = 2
                        ' it is "0.00", so 3.456 is written as "3.46".
                        d1 = Format(Val(row("qty")), "0." & New String("0", setting.Deci))
                        sno = sno + 1
                        xlsheet.Cells(sr, sno).Value = d1
                        d1 = Mid(row("unit"), 1, 30)
                        sno = sno + 1
                        xlsheet.Cells(sr, sno).Value = d1
                    End If


                    d1 = Format(Val(row("total")), "0." & New String("0", setting.Deci))
                    sno = sno + 1
                    xlsheet.Cells(sr, sno).Value = d1

                    ' totCash collects the unformatted totals of every "main" row and later
                    ' becomes the grand amount on the Totals row.
                    totCash = totCash + row("total")

                ElseIf row("tp") = "total" Then
                    ' Party subtotals put the label in column 2, a blank in column 3, and the
                    ' quantity fields from column 4 on. The amount comes last.
                    sr = sr + 1
                    sno = 0
                    d1 = "Party Total"
                    sno = sno + 2
                    xlsheet.Cells(sr, sno).Value = d1

                    sno = sno + 1
                    xlsheet.Cells(sr, sno).Value = ""

                    If setting.MultiUnitBill = "Y" Then
                        d1 = row("qty1")
                        sno = sno + 1
                        xlsheet.Cells(sr, sno).Value = d1
                        d1 = row("qty2")
                        sno = sno + 1
                        xlsheet.Cells(sr, sno).Value = d1
                    Else
                        d1 = row("qty")
                        sno = sno + 1
                        xlsheet.Cells(sr, sno).Value = d1
                        sno = sno + 1
                        xlsheet.Cells(sr, sno).Value = ""
                    End If

                    d1 = Format(Val(row("total")), "0." & New String("0", setting.Deci))
                    sno = sno + 1
                    xlsheet.Cells(sr, sno).Value = d1
                End If
                nDone = nDone + 1
                ' The value reported is the number of repDt rows handled so far, counting every
                ' row, so it reaches repDt.Rows.Count when the loop ends.
                myProgress.Report(nDone)
            Next
            sr = sr + 1
            sno = 0
            d1 = "Totals : "
            sno = sno + 2
            xlsheet.Cells(sr, sno).Value = d1
            FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            sno = sno + 1
            xlsheet.Cells(sr, sno).Value = ""
            FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' The grand quantity totals come from the form fields tq, or tq1 and tq2 in multi-unit
            ' mode. They are not added up in this loop.
            If setting.MultiUnitBill = "Y" Then
                d1 = tq1
                sno = sno + 1
                xlsheet.Cells(sr, sno).Value = d1
                FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                d1 = tq2
                sno = sno + 1
                xlsheet.Cells(sr, sno).Value = d1
                FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Else

                d1 = tq
                sno = sno + 1
                xlsheet.Cells(sr, sno).Value = d1
                FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

                sno = sno + 1
                xlsheet.Cells(sr, sno).Value = ""
                FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            End If
            ' The form-level quantity accumulators are zeroed once written, so the next report
            ' does not add to these figures.
            tq = 0 : tq1 = 0 : tq2 = 0 : tf = 0 : tqf = 0
            d1 = Format(totCash, "0." & New String("0", setting.Deci))

            sno = sno + 1
            xlsheet.Cells(sr, sno).Value = d1
            FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' Columns are auto-fitted before the footer is added, so the footer text does not
            ' widen column 1.
            xlsheet.Columns.AutoFit()

            sr = sr + 3

            sno = 0
            sno = sno + 1
            xlsheet.Cells(sr, 1).FONT.Name = "Courier New"
            xlsheet.Cells(sr, 1).Value = "Our software: Northwind 0000000000"
            FormatRow_Merge(sr, 1, xlsheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' "excel" saves the workbook and leaves Excel visible for the user. "pdf" publishes
            ' pages 1 to 10 of the sheet, opens the result, and closes the workbook without
            ' saving. Any other value saves the .xls and quits Excel without showing it.
            If Open = "excel" Then
                xlBook.SaveAs(ExcelFilename)
                XLapp.Visible = True
            ElseIf Open = "pdf" Then
                xlsheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, mypath, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
                xlBook.Close(False)
                XLapp.Quit()
            Else
                xlBook.SaveAs(ExcelFilename)
                XLapp.Quit()
            End If

            releaseObject(XLapp)
            releaseObject(xlBook)
            releaseObject(xlsheet)
        Catch ex As Exception
            ' The error is shown and not rethrown, so the wait forms below still close and the
            ' caller gets no exception. A hidden Excel is closed unsaved.
            MsgBox(ex.ToString)
            If Not XLapp.Visible Then
                If xlBook IsNot Nothing Then xlBook.Close(False)
                XLapp.Quit()
            End If
        Finally : XLapp = Nothing : xlBook = Nothing : xlsheet = Nothing : sno = Nothing : sr = Nothing : Me.Cursor = Cursors.Default
        End Try
        pleasewaitform.Close()
        WaitShadow.Close()
        ' Nothing converts to False for a Boolean, so callers get False after both a completed and
        ' a caught failed export.
        Return Nothing
    End Function

#End Region
End Class
