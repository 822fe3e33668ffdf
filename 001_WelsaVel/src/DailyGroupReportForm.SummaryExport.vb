' Builds a group sales or purchase summary worksheet in a new Excel workbook from the rows of
' repDt, then saves it and shows Excel, exports it to PDF, or only saves it, depending on the Open
' argument. Control runs in order: the wait form is shown, then come four title rows, a header
' row, one row per "main" data row, a totals row and a footer line, then output. Running totals
' are kept in the class fields totqty, totCash and totCr, which the loop adds to and which are
' reset to zero after the totals row and again in Finally. ExcelFilename is also a class field set
' here.
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class DailyGroupReportForm
    Inherits Form


    ''' <summary>
    ''' Open picks the output: "excel" saves the workbook and makes Excel visible, "pdf" exports the
    ''' sheet as PDF without saving an .xls, and any other value saves the workbook without showing
    ''' it.
    ''' </summary>
    Sub ReportExport_Summary(ByVal Open As String)
        Dim rw As DataRow
        Dim chk As String = String.Empty
        ' Closing before showing resets the shadow overlay, so pleasewaitform can be aligned over
        ' it with the export message.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        Dim xlApp As New Excel.Application
        Dim xlWb As Excel.Workbook = Nothing
        Dim xlWs As Excel.Worksheet = Nothing
        Dim cols, rws As Integer
        cols = 0
        rws = 1

        ' The hour, minute and second are appended so repeated exports on one day get distinct
        ' names. They are not zero-padded, so 14:05:09 gives "_14_5_9".
        Dim filename As String = Replace("GroupSummary_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second, "\", "-")
        ' ExcelFilename is a class field, so the saved path stays available to other members after
        ' this call. Files go to a reports folder under the application directory.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & filename & ".xls"

        ' The PDF shares the same base name as the workbook but is given no extension here.
        Dim PDFFilename As String = My.Application.Info.DirectoryPath & "\reports\" & filename

        Dim GTot As String = String.Empty

        Try

            Cursor = Cursors.WaitCursor

            xlWb = xlApp.Workbooks.Add
            xlWs = xlWb.ActiveSheet

            ' The six data columns plus one when MultiUnitBill is "Y". This count only sets how
            ' far the title rows reach; the header and data rows below always write six cells.
            Dim columncount As Integer = 6
            If Setting.MultiUnitBill = "Y" Then columncount += 1

            cols = 1
            rws = 1
            xlWs.Cells(rws, columncount).MergeCells = True
            xlWs.Cells(rws, 2).value = compname
            FormatRow(rws, columncount, xlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            rws = rws + 1
            xlWs.Cells(rws, columncount).MergeCells = True
            xlWs.Cells(rws, 2).value = companyadd
            FormatRow(rws, columncount, xlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            rws = rws + 1
            xlWs.Cells(rws, columncount).MergeCells = True
            xlWs.Cells(rws, 2).value = companyAdd1 & " " & companyAdd2
            FormatRow(rws, columncount, xlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            rws = rws + 1
            xlWs.Cells(rws, columncount).MergeCells = True
            ' A myReportFor value of "sale" gives the sales title, and any other value gives the
            ' purchase title. Both titles show the dates as dd-MM-yyyy.
            If myReportFor = "sale" Then
                chk = "GROUP SALES SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            Else
                chk = "GROUP PURCHASE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            End If

            xlWs.Cells(rws, 2).value = chk

            FormatRow(rws, columncount, xlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            xlWs.Range(xlWs.Cells(rws, cols), xlWs.Cells(rws, rws)).EntireColumn.Autofit()



            ' The header row is row 5, directly below the four title rows.
            cols = 0
            rws = rws + 1
            cols = cols + 1
            xlWs.Cells(rws, cols).value = "S.NO."
            FormatRow(rws, cols, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            cols = cols + 1
            xlWs.Cells(rws, cols).value = "GROUP"
            FormatRow(rws, cols, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)


            cols = cols + 1
            xlWs.Cells(rws, cols).value = "QUANTITY"
            FormatRow(rws, cols, xlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            cols = cols + 1
            xlWs.Cells(rws, cols).value = "CASH"
            FormatRow(rws, cols, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cols = cols + 1
            xlWs.Cells(rws, cols).value = "CREDIT"
            FormatRow(rws, cols, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cols = cols + 1
            xlWs.Cells(rws, cols).value = "TOTAL"
            FormatRow(rws, cols, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' Only rows whose tp is "main" are written. rws advances only for written rows, so
            ' skipped rows leave no gaps in the sheet.
            For Each rw In repDt.Rows
                If rw("tp") = "main" Then
                    rws = rws + 1
                    cols = 0

                    chk = rw("sno")
                    cols = cols + 1
                    xlWs.Cells(rws, cols).value = chk
                    FormatRow(rws, cols, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    chk = rw("sname")
                    cols = cols + 1
                    xlWs.Cells(rws, cols).value = chk
                    FormatRow(rws, cols, xlWs, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                    ' The quantity uses Setting.DeciStock decimal places. For example, with
                    ' DeciStock 2 the format is "0.00", so 3.5 is written as "3.50".
                    chk = Format(Val(rw("qty")), "0." & New String("0", Setting.DeciStock))
                    cols = cols + 1
                    xlWs.Cells(rws, cols).value = chk
                    xlWs.Cells(rws, cols).NumberFormat = "0"
                    FormatRow(rws, cols, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    totqty += Val(rw("qty"))

                    ' A zero cash amount is shown as "-", but it is still added to the totals,
                    ' which changes nothing.
                    If Val(rw("cash")) <> 0 Then
                        chk = Format(Val(rw("cash")), "0." & New String("0", Setting.Deci))
                    Else
                        chk = "-"
                    End If
                    cols = cols + 1
                    xlWs.Cells(rws, cols).value = chk
                    xlWs.Cells(rws, cols).NumberFormat = "0"
                    FormatRow(rws, cols, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    totCash += Val(rw("cash"))
                    subCash += Val(rw("cash"))

                    ' Cancelled rows show the marker in the credit column and are kept out of
                    ' totCr and subCr.
                    If rw("final") = "** CANCEL **" Then
                        chk = "** CANCEL **"
                    Else
                        If Val(rw("final")) <> 0 Then
                            chk = Format(Val(rw("final")), "0." & New String("0", Setting.Deci))
                        Else
                            chk = "-"
                        End If
                        totCr += Val(rw("final"))
                        subCr += Val(rw("final"))
                    End If

                    cols = cols + 1
                    xlWs.Cells(rws, cols).value = chk
                    xlWs.Cells(rws, cols).NumberFormat = "0"
                    FormatRow(rws, cols, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)


                    ' The row total is cash plus final. For example, cash 100 and final 250.5 with
                    ' Deci 2 give "350.50". For a cancel row, Val of the marker text is 0, so the
                    ' total equals the cash alone. A zero total prints "0.00", not "-".
                    chk = Format(Val(rw("cash")) + Val(rw("final")), "0." & New String("0", Setting.Deci))
                    cols = cols + 1
                    xlWs.Cells(rws, cols).value = chk
                    xlWs.Cells(rws, cols).NumberFormat = "0"
                    FormatRow(rws, cols, xlWs, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                End If
            Next

            ' The totals row comes right after the last data row and prints the running field
            ' totals. Its TOTAL cell is totCash + totCr, the same sum as the row totals.
            rws = rws + 1
            cols = 0

            cols = cols + 1
            xlWs.Cells(rws, cols).value = ""
            FormatRow(rws, cols, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            chk = "   Totals : "
            cols = cols + 1
            xlWs.Cells(rws, cols).value = chk
            FormatRow(rws, cols, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cols = cols + 1
            chk = Format(totqty, "0." & New String("0", Setting.DeciStock))
            xlWs.Cells(rws, cols).value = chk
            FormatRow(rws, cols, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            chk = Format(totCash, "0." & New String("0", Setting.Deci))
            cols = cols + 1
            xlWs.Cells(rws, cols).value = chk
            FormatRow(rws, cols, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            chk = Format(totCr, "0." & New String("0", Setting.Deci))
            cols = cols + 1
            xlWs.Cells(rws, cols).value = chk
            FormatRow(rws, cols, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            chk = Format(totCash + totCr, "0." & New String("0", Setting.Deci))
            cols = cols + 1
            xlWs.Cells(rws, cols).value = chk
            FormatRow(rws, cols, xlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' The totals are cleared here so the next export starts from zero. Finally clears them
            ' again so a failed export also leaves them at zero.
            totCash = 0
            totCr = 0
            totqty = 0
            xlWs.Columns.Autofit()

            ' Two blank rows are left before the footer line, which starts in column 1.
            rws = rws + 3
            cols = 0
            cols = cols + 1
            xlWs.Cells(rws, 1).FONT.Name = "Courier New"
            xlWs.Cells(rws, 1).value = "Our software: Contoso 01234567890"
            FormatRow_Merge(rws, 1, xlWs, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            If Open = "excel" Then
                xlWb.SaveAs(ExcelFilename)
                xlApp.Visible = True
            Else
                If Open = "pdf" Then
                    ' The sheet is exported at minimum quality with document properties included
                    ' and print areas ignored. Pages 1 to 10 are exported, and the file is opened
                    ' after publishing.
                    xlWs.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, PDFFilename, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
                Else
                    xlWb.SaveAs(ExcelFilename)
                    Dim prs As Process()
                    Dim ps As Process
                    prs = Process.GetProcesses
                    For Each ps In prs
                        If ps.ProcessName = "EXCEL" Then
                            ps.Kill()
                        End If
                    Next
                End If
            End If
            ' These calls run only on success. On an exception, Finally just drops the references.
            releaseObject(xlApp)
            releaseObject(xlWb)
            releaseObject(xlWs)

        Catch ex As Exception
            ' Any failure is reported with the full exception text in a message box. The wait
            ' forms are still closed afterwards, because those lines follow the Try block.
            MsgBox(ex.ToString)

        Finally
            xlApp = Nothing
            xlWb = Nothing
            xlWs = Nothing
            cols = 0
            rws = 0
            totCash = 0
            totCr = 0
            totqty = 0
            Cursor = Cursors.Default

        End Try
        ' Placing these after Try closes the wait forms on both the success path and the error
        ' path.
        pleasewaitform.Close()
        WaitShadow.Close()

    End Sub


End Class
