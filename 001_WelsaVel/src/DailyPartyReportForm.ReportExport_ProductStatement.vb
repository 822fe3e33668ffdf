' Exports the party/product statement held in repDt to an Excel workbook through Office interop,
' with a wait form shown during the export. A title block and one heading row come first. Each
' repDt row is then written according to its tp tag, and a grand total row closes the sheet. The
' column of the quantity totals follows from the same settings that choose the headings, so the
' two must be changed together.
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the party/product statement in repDt (built by Report_ProductStatement) to a new
    ''' workbook, in the columns of its printout: number, date, item, batch or packing, quantity
    ''' and amount under each party, with bill and party totals. Open = "excel" saves it and shows
    ''' Excel, "pdf" exports a PDF, and any other value saves it and ends Excel.
    ''' </summary>
    Public Sub ReportExport_ProductStatement(ByVal Open As String)
        Dim xlsheet As Excel.Worksheet
        Dim xlBook As Excel.Workbook
        Dim XLapp As Excel.Application
        Dim sno As Integer = 0
        Dim sr As Integer = 1
        Dim filename As String
        Dim mypath As String
        ' Closing and then showing the wait forms resets them before the export. They are closed
        ' after the Try block, so they also close after a failure.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()
        XLapp = New Excel.Application

        ' The file name carries the date plus the hour, minute and second of the export. The .xls
        ' path is kept in the form-level ExcelFilename, and the PDF path has no extension.
        filename = "PartyProductStatement_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath + "\reports\" & filename & ".xls"
        mypath = My.Application.Info.DirectoryPath + "\reports\" & filename
        Try
            Me.Cursor = Cursors.WaitCursor
            xlBook = XLapp.Workbooks.Add
            xlsheet = xlBook.ActiveSheet
            ' Each title row writes its text in column 2 and passes 8 to FormatRow as the column
            ' span.
            Dim nColSpan As Integer = 8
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
            xlsheet.Cells(sr, 2).Value = "PARTY PRODUCT STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            FormatRow(sr, nColSpan, xlsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' The headings of the printout, one column each; sno is the running column index.
            Dim headings As New List(Of String)
            headings.Add("NUMBER")
            headings.Add("DATE")
            ' With item codes and multi-unit bills there are 8 headings: NUMBER, DATE, CODE,
            ' DESCRIPTION, batch or PACKING, two unit headings and AMOUNT. Without codes there are
            ' 7.
            If Setting.Itmcode = "A" Then headings.Add("CODE")
            headings.Add("DESCRIPTION")
            If txtItem.Text = "BATCH WISE" Then
                headings.Add(Setting.BatchHeading & String.Empty)
            Else
                headings.Add("PACKING")
            End If
            If Setting.MultiUnitBill = "Y" Then
                headings.Add(Setting.Head2unit.Trim)
                headings.Add(Setting.Head1unit.Trim)
            Else
                headings.Add("QUANTITY")
                headings.Add("UNIT")
            End If
            headings.Add("AMOUNT")
            sr = sr + 1
            sno = 0
            For Each h As String In headings
                sno = sno + 1
                xlsheet.Cells(sr, sno).Value = h
                FormatRow(sr, sno, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            Next
            ' The quantity columns follow number, date, (code,) description and batch/packing.
            Dim qtyCol As Integer = IIf(Setting.Itmcode = "A", 6, 5)

            For Each row As DataRow In repDt.Rows
                ' A party heading sits two rows down, leaving a blank line. Its name is cut to 30
                ' characters in column 2, and its city is cut to 20 in column 4.
                If row("tp") = "ledger" Then
                    sr = sr + 2
                    xlsheet.Cells(sr, 1).Value = row("sno") & String.Empty
                    xlsheet.Cells(sr, 2).Value = Mid(row("lname") & String.Empty, 1, 30)
                    xlsheet.Cells(sr, 4).Value = Mid(row("city") & String.Empty, 1, 20)
                    FormatRow(sr, 4, xlsheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                ElseIf row("tp") = "main" Then
                    ' Item rows read vcn, date, code, lname, batch, packing, qty, pack, unit and
                    ' total from repDt, so the table must have all of those columns.
                    sr = sr + 1
                    sno = 0
                    ' Rows with an empty number leave the number and date columns blank.
                    sno = sno + 1
                    xlsheet.Cells(sr, sno).Value = Mid(row("vcn") & String.Empty, 1, 20)
                    sno = sno + 1
                    If (row("vcn") & String.Empty).Length > 0 Then
                        xlsheet.Cells(sr, sno).Value = Mid(row("date") & String.Empty, 1, 20)
                    End If
                    If Setting.Itmcode = "A" Then
                        sno = sno + 1
                        xlsheet.Cells(sr, sno).Value = Mid(row("code") & String.Empty, 1, 30)
                    End If
                    sno = sno + 1
                    xlsheet.Cells(sr, sno).Value = Mid(row("lname") & String.Empty, 1, 30)
                    sno = sno + 1
                    If txtItem.Text = "BATCH WISE" Then
                        xlsheet.Cells(sr, sno).Value = Mid(row("batch") & String.Empty, 1, 15)
                    Else
                        xlsheet.Cells(sr, sno).Value = Mid(row("packing") & String.Empty, 1, 15)
                    End If
                    If Setting.MultiUnitBill = "Y" Then
                        ' With qty 25 and pack 12 this writes 2 here and 1 in the next column.
                        sno = sno + 1
                        xlsheet.Cells(sr, sno).Value = Int(Val(row("qty")) / row("pack"))
                        sno = sno + 1
                        xlsheet.Cells(sr, sno).Value = Val(row("qty")) - (Int(Val(row("qty")) / row("pack")) * row("pack"))
                    Else
                        sno = sno + 1
                        xlsheet.Cells(sr, sno).Value = row("qty") & String.Empty
                        sno = sno + 1
                        xlsheet.Cells(sr, sno).Value = Mid(row("unit") & String.Empty, 1, 30)
                    End If
                    sno = sno + 1
                    xlsheet.Cells(sr, sno).Value = Format(Val(row("total")), "0." & New String("0", Setting.Deci))
                    ' The grand amount is summed from item rows only, as in the printout.
                    totCash = totCash + Val(row("total"))

                ElseIf row("tp") = "total" Or row("tp") = "billtotal" Then
                    sr = sr + 1
                    ' The label lands in the batch or packing column, one column left of the
                    ' quantities, so the figures line up under the item columns.
                    xlsheet.Cells(sr, qtyCol - 1).Value = IIf(row("tp") = "total", "Party Total", "Item Totals of Bill")
                    If Setting.MultiUnitBill = "Y" Then
                        xlsheet.Cells(sr, qtyCol).Value = row("qty1") & String.Empty
                        xlsheet.Cells(sr, qtyCol + 1).Value = row("qty2") & String.Empty
                    Else
                        xlsheet.Cells(sr, qtyCol).Value = row("qty") & String.Empty
                    End If
                    xlsheet.Cells(sr, qtyCol + 2).Value = Format(Val(row("total")), "0." & New String("0", Setting.Deci))
                    If row("tp") = "total" Then
                        ' Only party totals get the red row style; bill totals are written without
                        ' extra formatting.
                        FormatRow(sr, qtyCol + 2, xlsheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 2)
                    End If
                End If
            Next

            ' The quantity totals come from the form-level tq, tq1 and tq2, which were gathered
            ' when repDt was built, not from this loop.
            sr = sr + 1
            xlsheet.Cells(sr, qtyCol - 1).Value = "Totals : "
            If Setting.MultiUnitBill = "Y" Then
                xlsheet.Cells(sr, qtyCol).Value = tq1
                xlsheet.Cells(sr, qtyCol + 1).Value = tq2
            Else
                xlsheet.Cells(sr, qtyCol).Value = tq
            End If
            xlsheet.Cells(sr, qtyCol + 2).Value = Format(totCash, "0." & New String("0", Setting.Deci))
            FormatRow(sr, qtyCol + 2, xlsheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' The totals are cleared after being written, so the next report starts from zero.
            totCash = 0
            tq = 0 : tq1 = 0 : tq2 = 0
            ' Columns are fitted before the footer line is written, so that line does not widen
            ' column 1.
            xlsheet.Columns.AutoFit()

            ' The footer goes three rows below the totals, in Courier New, merged across columns
            ' by FormatRow_Merge.
            sr = sr + 3
            xlsheet.Cells(sr, 1).FONT.Name = "Courier New"
            xlsheet.Cells(sr, 1).Value = "Our software: Northwind 0000000000"
            FormatRow_Merge(sr, 1, xlsheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            If Open = "excel" Then
                xlBook.SaveAs(ExcelFilename)
                XLapp.Visible = True
            ElseIf Open = "pdf" Then
                ' The PDF uses minimum quality, includes document properties, ignores print areas,
                ' covers pages 1 to 10 only and opens after publishing.
                xlsheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, mypath, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                xlBook.SaveAs(ExcelFilename)
                XLapp.Quit()
            End If

            ' releaseObject is called for the application, the workbook and the sheet on the
            ' success path.
            releaseObject(XLapp)
            releaseObject(xlBook)
            releaseObject(xlsheet)
        Catch ex As Exception
            ' On failure the exception text is shown, the workbook is closed unsaved if it was
            ' created, and Excel quits.
            MsgBox(ex.ToString)
            If xlBook IsNot Nothing Then xlBook.Close(False)
            XLapp.Quit()
        Finally
            ' The interop references are dropped and the cursor is restored whether or not the
            ' export worked.
            XLapp = Nothing : xlBook = Nothing : xlsheet = Nothing : Me.Cursor = Cursors.Default
        End Try
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub
End Class
