' Renders the birthday list held in repDt in two ways: a GDI+ page handler with the PrintPage
' event signature and an Excel interop export. The print handler keeps its place across calls in
' the shared form fields curRow, curPage, totalPage and rowPerPage, advancing curRow and curPage
' itself and setting HasMorePages. Those fields must be set before printing starts. The export
' builds a new workbook from the same repDt, then saves, shows, exports to PDF or quits according
' to its argument, with a wait form shown throughout. Both write the same company header and a
' STUDENT or CUSTOMER title chosen by comptype.
Imports System.Data.OleDb
Imports System.IO
Imports System.Security.Cryptography
Imports Microsoft.Office.Interop
Imports MimeKit

Partial Public Class CrmCustomerListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one page per call. Content spans x 50 to 800, a width of 750. Centred text is placed
    ''' at 50 + (750 - width) / 2, so a 300-unit title starts at x 275. Right-aligned text is placed
    ''' at 50 + (750 - width), so it ends at x 800.
    ''' </summary>
    Public Sub report_LEDGER_BIRTHDAY_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim itm As String = String.Empty
        Dim F As Double
        Dim colType As String = String.Empty
        Dim p1 As DataRow
        Dim pen1 As System.Drawing.Pen
        Dim brush1 As SolidBrush
        Dim pointF1 As Point
        Dim pointF2 As Point
        Dim fnt As Font
        Dim size As SizeF
        Dim itemCount As Integer
        Dim pg As String = String.Empty

        ' The page counter is drawn only for multi-page reports, right-aligned at the top edge.
        If totalPage > 1 Then
            pg = "Page : " & curPage & " of " & totalPage
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            size = New SizeF(e.Graphics.MeasureString(pg, fnt))
            brush1 = New SolidBrush(Color.Black)
            pointF1 = New Point(50 + (750 - size.Width), 10)
            e.Graphics.DrawString(pg, fnt, brush1, pointF1)
        End If

        ' F is the running vertical position. Each header block moves it down by a fixed step: 40
        ' after the company name, 20 per address line, 30 before the title.
        F = 30
        fnt = New Font("Times New Roman", 24, FontStyle.Bold)
        size = New SizeF(e.Graphics.MeasureString(compname, fnt))
        brush1 = New SolidBrush(Color.Blue)
        pointF1 = New Point(50 + ((750 - size.Width) / 2), F)
        e.Graphics.DrawString(compname, fnt, brush1, pointF1)

        fnt = New Font("Arial", 10, FontStyle.Regular)
        F += 40
        size = New SizeF(e.Graphics.MeasureString(companyadd, fnt))
        brush1 = New SolidBrush(Color.Black)
        pointF1 = New Point(50 + ((750 - size.Width) / 2), F)
        e.Graphics.DrawString(companyadd, fnt, brush1, pointF1)

        F += 20
        size = New SizeF(e.Graphics.MeasureString(companyAdd1, fnt))
        brush1 = New SolidBrush(Color.Black)
        pointF1 = New Point(50 + ((750 - size.Width) / 2), F)
        e.Graphics.DrawString(companyAdd1, fnt, brush1, pointF1)

        F += 20
        size = New SizeF(e.Graphics.MeasureString(compphon, fnt))
        brush1 = New SolidBrush(Color.Black)
        pointF1 = New Point(50 + ((750 - size.Width) / 2), F)
        e.Graphics.DrawString(compphon, fnt, brush1, pointF1)


        F += 30

        itm = "BIRTHDAYS OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")
        fnt = New Font("Courier New", 14, FontStyle.Bold)
        size = New SizeF(e.Graphics.MeasureString(itm, fnt))
        brush1 = New SolidBrush(Color.Black)
        pointF1 = New Point(50 + ((750 - size.Width) / 2), F)
        e.Graphics.DrawString(itm, fnt, brush1, pointF1)

        pen1 = New Pen(Color.Black, 1)

        F = F + 25
        pointF1 = New Point(50, F)
        pointF2 = New Point(800, F)
        e.Graphics.DrawLine(pen1, pointF1, pointF2)
        F = F + 10


        fnt = New Font("Courier New", 12, FontStyle.Bold)
        itm = "S.NO."
        size = New SizeF(e.Graphics.MeasureString(itm, fnt))
        brush1 = New SolidBrush(Color.Black)
        pointF1 = New Point(50, F)
        e.Graphics.DrawString(itm, fnt, brush1, pointF1)

        itm = "NAME"
        size = New SizeF(e.Graphics.MeasureString(itm, fnt))
        brush1 = New SolidBrush(Color.Black)
        pointF1 = New Point(120, F)
        e.Graphics.DrawString(itm, fnt, brush1, pointF1)

        itm = "D.O.B."
        size = New SizeF(e.Graphics.MeasureString(itm, fnt))
        brush1 = New SolidBrush(Color.Black)
        pointF1 = New Point(400, F)
        e.Graphics.DrawString(itm, fnt, brush1, pointF1)

        itm = "MOBILE/PHONE"
        size = New SizeF(e.Graphics.MeasureString(itm, fnt))
        brush1 = New SolidBrush(Color.Black)
        pointF1 = New Point(500, F)
        e.Graphics.DrawString(itm, fnt, brush1, pointF1)

        F = F + 20
        pointF1 = New Point(50, F)
        pointF2 = New Point(800, F)
        e.Graphics.DrawLine(pen1, pointF1, pointF2)

        ' F is backed up 15 so that the first row's F += 18 lands 3 units below the column-heading
        ' rule.
        F = F - 15
        Dim newfont As New Font("Arial", 12, FontStyle.Bold)

        itemCount = 0
        ' curRow is 1-based, hence Rows(p - 1). If curRow is already past the last row, the body
        ' does not run and only the closing rule is drawn.
        For p As Integer = curRow To repDt.Rows.Count
            p1 = repDt.Rows(p - 1)
            fnt = New Font("Arial", 8, FontStyle.Regular)
            itemCount += 1
            F += 18

            ' The serial number is the absolute row number, so numbering continues across pages.
            ' It is right-aligned to end at x 100, left of the NAME column at 120.
            itm = p
            size = New SizeF(e.Graphics.MeasureString(itm, fnt))
            brush1 = New SolidBrush(Color.Black)
            pointF1 = New Point(50 + (50 - size.Width), F)
            e.Graphics.DrawString(itm, fnt, brush1, pointF1)
            brush1.Dispose()

            ' Appending "" turns a null name into an empty string, and Mid keeps at most 50
            ' characters so long names stop before the D.O.B. column at 400.
            itm = Mid(p1("Cname") & "", 1, 50)
            size = New SizeF(e.Graphics.MeasureString(itm, fnt))
            brush1 = New SolidBrush(Color.Black)
            pointF1 = New Point(120, F)
            e.Graphics.DrawString(itm, fnt, brush1, pointF1)
            brush1.Dispose()


            ' A null or non-date value prints as a blank cell rather than failing the page.
            If IsDate(p1("dob")) Then
                itm = Format(Convert.ToDateTime(p1("dob")), "dd-MMM-yyyy")
            Else
                itm = ""
            End If

            size = New SizeF(e.Graphics.MeasureString(itm, fnt))
            brush1 = New SolidBrush(Color.Black)
            pointF1 = New Point(400, F)
            e.Graphics.DrawString(itm, fnt, brush1, pointF1)
            brush1.Dispose()


            ' Mobile and phone are joined by three spaces, trimmed, and the three-space gap
            ' becomes ", ". For example, "98" and "22" give "98, 22". Mobile only gives "98",
            ' because trailing spaces are trimmed. Phone only gives "22".
            itm = Replace(Trim(p1("mobile") & "   " & p1("phone")), "   ", ", ")
            size = New SizeF(e.Graphics.MeasureString(itm, fnt))
            brush1 = New SolidBrush(Color.Black)
            pointF1 = New Point(500, F)
            e.Graphics.DrawString(itm, fnt, brush1, pointF1)
            brush1.Dispose()
            fnt.Dispose()


            ' When the page is full, curRow is moved to the next unprinted row for the next call.
            ' If the rows run out first, curRow is left unchanged.
            If itemCount >= rowPerPage Then
                curRow = p + 1
                Exit For
            End If

        Next

        F = F + 25
        pointF1 = New Point(50, F)
        pointF2 = New Point(800, F)
        e.Graphics.DrawLine(pen1, pointF1, pointF2)

        ' Whether another page follows depends only on curPage against totalPage, not on rows
        ' left, so the totalPage value set beforehand decides how many pages print.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1

            F += 10
            fnt = New Font("Arial", 10, FontStyle.Regular)
            itm = "Continue on Page " & curPage
            size = New SizeF(e.Graphics.MeasureString(itm, fnt))
            brush1 = New SolidBrush(Color.Black)
            pointF1 = New Point(50 + (750 - size.Width), F)
            e.Graphics.DrawString(itm, fnt, brush1, pointF1)

            Return

        End If

        F += 10
        fnt = New Font("Arial", 10, FontStyle.Bold)

        ' The closing footer is reached only on the final page, because earlier pages return
        ' above.
        F += 1
        fnt = New Font("Arial", 7, FontStyle.Regular)
        ' The end marker is right-aligned on the same line where the print date is drawn at the
        ' left.
        itm = "**** End of document ****"
        size = New SizeF(e.Graphics.MeasureString(itm, fnt))
        brush1 = New SolidBrush(Color.Black)
        pointF1 = New Point(50 + ((750 - size.Width)), F)
        e.Graphics.DrawString(itm, fnt, brush1, pointF1)

        ' "N" suppresses the print stamp, "D" shows the date only, and "T" adds the time in
        ' 24-hour form.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                itm = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                itm = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If

            size = New SizeF(e.Graphics.MeasureString(itm, fnt))
            brush1 = New SolidBrush(Color.Black)
            pointF1 = New Point(50, F)
            e.Graphics.DrawString(itm, fnt, brush1, pointF1)
        End If

        ' Clearing HasMorePages ends the print job after this page.
        e.HasMorePages = False

    End Sub
    ''' <summary>
    ''' Open = "excel" saves the workbook and shows Excel. "pdf" exports the sheet without saving an
    ''' .xls. Any other value saves the .xls and then quits the Excel this method started.
    ''' </summary>
    Public Sub Export_BIRTHDAYS(ByVal Open As String)

        Dim txt As String = String.Empty
        Dim rowC As Integer
        Dim itemC As Integer

        ' Closing and then showing the overlay resets it if it was left open. The messages are
        ' refreshed at once so they paint before the long interop work blocks the UI thread.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        Dim xlapp As Microsoft.Office.Interop.Excel.Application
        Dim xlbook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlsheet As Microsoft.Office.Interop.Excel.Worksheet

        xlapp = New Microsoft.Office.Interop.Excel.Application
        xlbook = Nothing
        xlsheet = Nothing
        itemC = 0
        rowC = 1
        ' The date part is Now.Date converted to text with the current culture's default format,
        ' followed by hour, minute and second. Repeated exports within the same second get the
        ' same name.
        Dim strname = "Birthdays_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath + "\reports\" & strname & ".xls"
        Dim PDFfile As String = My.Application.Info.DirectoryPath + "\reports\" & strname

        Dim cols_BETWEEN_REPORT As String = String.Empty
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            xlbook = xlapp.Workbooks.Add
            xlsheet = xlbook.ActiveSheet

            ' Header rows pass 5, the number of data columns, to FormatRow. Their text is written
            ' in column 2.
            Dim extraColumn As Integer = 5
            itemC = 1
            rowC = 1
            xlsheet.Cells(rowC, extraColumn).MergeCells = True
            xlsheet.Cells(rowC, 2).Value = compname
            FormatRow(rowC, extraColumn, xlsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, System.Drawing.Color.White, 13)

            rowC += 1
            xlsheet.Cells(rowC, extraColumn).MergeCells = True
            xlsheet.Cells(rowC, 2).Value = companyadd
            FormatRow(rowC, extraColumn, xlsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, System.Drawing.Color.White, 2)

            rowC += 1
            xlsheet.Cells(rowC, extraColumn).MergeCells = True
            xlsheet.Cells(rowC, 2).Value = companyAdd1 + " " + companyAdd2
            FormatRow(rowC, extraColumn, xlsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, System.Drawing.Color.White, 2)

            rowC += 1
            xlsheet.Cells(rowC, extraColumn).MergeCells = True
            txt = "BIRTHDAY OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")
            xlsheet.Cells(rowC, 2).Value = txt
            FormatRow(rowC, extraColumn, xlsheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, System.Drawing.Color.White, 2)
            ' Only column 1 is autofitted here, because itemC is 1 and the range starts and ends
            ' in that column.
            xlsheet.Range(xlsheet.Cells(rowC, itemC), xlsheet.Cells(rowC, 1)).EntireColumn.AutoFit()

            ' itemC is reset so the five column headings fill columns 1 to 5 on row 5.
            itemC = 0
            rowC += 1
            itemC += 1

            xlsheet.Cells(rowC, itemC).Value = "S.NO."
            FormatRow(rowC, itemC, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            itemC += 1
            xlsheet.Cells(rowC, itemC).Value = "NAME"
            FormatRow(rowC, itemC, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            itemC += 1
            xlsheet.Cells(rowC, itemC).Value = "D.O.B."
            FormatRow(rowC, itemC, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            itemC += 1
            xlsheet.Cells(rowC, itemC).Value = "MOBILE"
            FormatRow(rowC, itemC, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            itemC += 1
            xlsheet.Cells(rowC, itemC).Value = "PHONE"
            FormatRow(rowC, itemC, xlsheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' This counter starts at 1 regardless of the print paging state in curRow.
            Dim itemCount As Integer = 1
            For Each r As DataRow In repDt.Rows
                rowC += 1
                itemC = 1

                txt = itemCount
                xlsheet.Cells(rowC, itemC).Value = txt
                itemCount += 1

                txt = r("cname")
                itemC += 1
                xlsheet.Cells(rowC, itemC).Value = txt

                If IsDate(r("dob")) Then
                    txt = Format(Convert.ToDateTime(r("dob")), "dd-MMM-yyyy")
                Else
                    txt = ""
                End If
                itemC += 1
                xlsheet.Cells(rowC, itemC).Value = txt

                ' Appending "" turns a null into an empty string. Unlike the printed page, mobile
                ' and phone go in separate columns.
                txt = r("mobile") & ""
                itemC += 1
                xlsheet.Cells(rowC, itemC).Value = txt

                txt = r("phone") & ""
                itemC += 1
                xlsheet.Cells(rowC, itemC).Value = txt

            Next

            rowC += 1
            itemC = 0
            itemC += 1
            itemC += 1
            itemC += 1
            ' Autofitting runs after all rows are written, so each width fits its longest value,
            ' headings included.
            xlsheet.Columns.AutoFit()

            ' The footer lands four rows below the last data row. With 10 data rows, those rows
            ' are 6 to 15 and the footer is row 19.
            rowC += 3
            itemC = 0
            itemC += 1
            xlsheet.Cells(rowC, 1).FONT.Name = "Courier New"

            xlsheet.Cells(rowC, 1).Value = "Our software: Example Soft 01234567890"
            FormatRow_Merge(rowC, 1, xlsheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)


            If Open = "excel" Then
                xlbook.SaveAs(ExcelFilename)
                xlapp.Visible = True
            ElseIf Open = "pdf" Then
                ' ExportAsFixedFormat is called with minimum quality, document properties included
                ' and print areas ignored. It covers pages 1 to 10 only and opens the PDF once it
                ' is published.
                xlsheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, PDFfile, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                xlbook.SaveAs(ExcelFilename)
                xlapp.Quit()
            End If

            ' The COM references are released only after a successful export. In the "excel" and
            ' "pdf" branches Excel is left running.
            releaseObject(xlapp)
            releaseObject(xlbook)
            releaseObject(xlsheet)

        Catch ex As Exception
            ' On failure the full exception is shown, the workbook is closed without saving, and
            ' the Excel instance started here is quit.
            MsgBox(ex.ToString)
            If xlbook IsNot Nothing Then xlbook.Close(False)
            xlapp.Quit()
        Finally
            ' Runs on both paths and restores the cursor set at the start of the Try.
            xlapp = Nothing
            xlbook = Nothing
            xlsheet = Nothing
            rowC = 0
            itemC = 0
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
        ' The wait forms are closed after the Try, so they close whether the export succeeds or
        ' the Catch handles an error.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

End Class
