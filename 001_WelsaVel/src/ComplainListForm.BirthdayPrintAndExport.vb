' Renders the birthday list held in repDt in two ways: page by page through a PrintPage handler,
' and as an Excel worksheet that is saved, shown or exported as PDF. Both paths draw the same
' header from compname, companyadd, companyAdd1 and comptype, followed by a serial number, name,
' date of birth and contact numbers for each row. The print handler relies on form-level state
' that persists between calls: curRow, curPage, totalPage and rowPerPage must be set before
' printing starts. Each call draws one page from curRow, moves curRow on once the page fills, and
' sets HasMorePages so the framework calls it again.
Imports System.IO
Imports WelsaVel.SharedExport

Partial Public Class ComplainListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out a 750-unit-wide band from x=50 to x=800. Centred text uses 50 + (750 - width) / 2,
    ''' so a 300-wide title starts at 275. Right-aligned text uses 50 + 750 - width, which makes it
    ''' end at 800.
    ''' </summary>
    Public Sub report_LEDGER_BIRTHDAY_Print(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim line As String = String.Empty
        Dim pagingStr As String = String.Empty

        ' The page counter appears only on multi-page prints and is right-aligned at the top edge.
        If totalPage > 1 Then
            pagingStr = "Page : " & curPage & " of " & totalPage
            Dim printFont0 As Font = New Font("Courier New", 10, FontStyle.Regular)
            Dim headerSize0 As SizeF = e.Graphics.MeasureString(pagingStr, printFont0)
            Dim myBrush0 As New SolidBrush(Drawing.Color.Black)
            Dim startPosition0 As New Point(50 + (750 - headerSize0.Width), 10)
            e.Graphics.DrawString(pagingStr, printFont0, myBrush0, startPosition0)
        End If

        Dim Yaxis As Double = 30
        Dim myPen As Pen

        Dim printFont As Font = New Font("Times New Roman", 24, FontStyle.Bold)
        Dim headerSize As SizeF = e.Graphics.MeasureString(compname, printFont)
        Dim myBrush As New SolidBrush(Drawing.Color.Blue)
        ' The Double result is converted to whole Point coordinates, so centred positions are
        ' rounded.
        Dim startPosition As New Point(50 + (750 - headerSize.Width) / 2, Yaxis)
        e.Graphics.DrawString(compname, printFont, myBrush, startPosition)

        printFont = New Font("Arial", 10, FontStyle.Regular)
        Yaxis += 40
        headerSize = e.Graphics.MeasureString(companyadd, printFont)
        myBrush = New SolidBrush(Drawing.Color.Black)
        startPosition = New Point(50 + (750 - headerSize.Width) / 2, Yaxis)
        e.Graphics.DrawString(companyadd, printFont, myBrush, startPosition)

        Yaxis += 20
        headerSize = e.Graphics.MeasureString(companyAdd1, printFont)
        myBrush = New SolidBrush(Drawing.Color.Black)
        startPosition = New Point(50 + (750 - headerSize.Width) / 2, Yaxis)
        e.Graphics.DrawString(companyAdd1, printFont, myBrush, startPosition)

        Yaxis += 20
        headerSize = e.Graphics.MeasureString(compphon, printFont)
        myBrush = New SolidBrush(Drawing.Color.Black)
        startPosition = New Point(50 + (750 - headerSize.Width) / 2, Yaxis)
        e.Graphics.DrawString(compphon, printFont, myBrush, startPosition)

        Yaxis += 30
        ' Any comptype other than "SCHOOL" gives the customer title.
        line = "BIRTHDAYS OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")

        printFont = New Font("Courier New", 14, FontStyle.Bold)
        headerSize = e.Graphics.MeasureString(line, printFont)
        myBrush = New SolidBrush(Drawing.Color.Black)
        startPosition = New Point(50 + (750 - headerSize.Width) / 2, Yaxis)
        e.Graphics.DrawString(line, printFont, myBrush, startPosition)

        myPen = New Pen(Drawing.Color.Black, 1)
        Yaxis += 25
        startPosition = New Point(50, Yaxis)
        Dim endPosition As New Point(800, Yaxis)
        e.Graphics.DrawLine(myPen, startPosition, endPosition)

        Yaxis += 10
        printFont = New Font("Courier New", 12, FontStyle.Bold)
        ' The column x positions 50, 120, 400 and 500 set here are reused for every data row
        ' below, so change them together.
        line = "S.NO."
        headerSize = e.Graphics.MeasureString(line, printFont)
        myBrush = New SolidBrush(Drawing.Color.Black)
        startPosition = New Point(50, Yaxis)
        e.Graphics.DrawString(line, printFont, myBrush, startPosition)
        line = "NAME"
        headerSize = e.Graphics.MeasureString(line, printFont)
        myBrush = New SolidBrush(Drawing.Color.Black)
        startPosition = New Point(120, Yaxis)
        e.Graphics.DrawString(line, printFont, myBrush, startPosition)
        line = "D.O.B."
        headerSize = e.Graphics.MeasureString(line, printFont)
        myBrush = New SolidBrush(Drawing.Color.Black)
        startPosition = New Point(400, Yaxis)
        e.Graphics.DrawString(line, printFont, myBrush, startPosition)
        line = "MOBILE/PHONE"
        headerSize = e.Graphics.MeasureString(line, printFont)
        myBrush = New SolidBrush(Drawing.Color.Black)
        startPosition = New Point(500, Yaxis)
        e.Graphics.DrawString(line, printFont, myBrush, startPosition)

        Yaxis += 20
        startPosition = New Point(50, Yaxis)
        endPosition = New Point(800, Yaxis)
        e.Graphics.DrawLine(myPen, startPosition, endPosition)

        ' Stepping back 15 lets the first row's +18 land 3 units below the rule drawn just above.
        Yaxis -= 15

        Dim printFontCOL As Font = New Font("Arial", 12, FontStyle.Bold)
        ''Single Row
        Dim sno As Integer = 0
        ' iLine is a 1-based row number, hence the iLine - 1 index, so curRow must be at least 1.
        ' The printed serial is iLine rather than sno, so numbering continues across pages, while
        ' sno counts only the rows on this page.
        For iLine As Integer = curRow To repDt.Rows.Count
            Dim oRow As DataRow
            oRow = repDt.Rows(iLine - 1)
            printFont = New Font("Arial", 8, FontStyle.Regular)
            sno += 1
            Yaxis += 18

            line = iLine
            headerSize = e.Graphics.MeasureString(line, printFont)
            myBrush = New SolidBrush(Drawing.Color.Black)
            ' Right-aligns the serial number so it ends at x=100.
            startPosition = New Point(50 + (50 - headerSize.Width), Yaxis)
            e.Graphics.DrawString(line, printFont, myBrush, startPosition)

            ' Concatenating "" turns a DBNull name into an empty string before it is cut to 50
            ' characters.
            line = Mid(oRow("Cname") & "", 1, 50)
            headerSize = e.Graphics.MeasureString(line, printFont)
            myBrush = New SolidBrush(Drawing.Color.Black)
            startPosition = New Point(120, Yaxis)
            e.Graphics.DrawString(line, printFont, myBrush, startPosition)

            ' A date of birth that does not parse as a date prints as a blank cell rather than
            ' failing.
            If IsDate((oRow("dob"))) Then
                line = Format(Convert.ToDateTime(oRow("dob")), "dd-MMM-yyyy")
            Else
                line = ""
            End If
            headerSize = e.Graphics.MeasureString(line, printFont)
            myBrush = New SolidBrush(Drawing.Color.Black)
            startPosition = New Point(400, Yaxis)
            e.Graphics.DrawString(line, printFont, myBrush, startPosition)

            ' Joins the two numbers with three spaces, trims, then turns the gap into a comma.
            ' Mobile "123" with phone "456" gives "123, 456". An empty phone leaves just "123"
            ' after the trailing spaces are trimmed.
            line = Replace(Trim(oRow("mobile") & "   " & oRow("phone")), "   ", ", ")

            headerSize = e.Graphics.MeasureString(line, printFont)
            myBrush = New SolidBrush(Drawing.Color.Black)
            startPosition = New Point(500, Yaxis)
            e.Graphics.DrawString(line, printFont, myBrush, startPosition)

            ' Once the page holds rowPerPage rows, curRow is saved as the next row so the
            ' following call resumes there. If the rows run out first, curRow is left unchanged.
            If sno >= rowPerPage Then
                curRow = iLine + 1
                Exit For
            End If
        Next

        Yaxis += 25
        startPosition = New Point(50, Yaxis)
        endPosition = New Point(800, Yaxis)
        e.Graphics.DrawLine(myPen, startPosition, endPosition)

        ' Whether another page follows is decided by the page counter, not by the rows left.
        ' totalPage must therefore match the row count: 45 rows at 20 per page needs totalPage 3.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            Yaxis += 10
            printFont = New Font("Arial", 10, FontStyle.Regular)
            line = "Continue on Page " & curPage
            headerSize = e.Graphics.MeasureString(line, printFont)
            myBrush = New SolidBrush(Drawing.Color.Black)
            ' The continuation note is right-aligned under the closing rule and shows the
            ' already-incremented page number.
            startPosition = New Point(50 + (750 - headerSize.Width), Yaxis)
            e.Graphics.DrawString(line, printFont, myBrush, startPosition)
        Else
            Yaxis += 10
            printFont = New Font("Arial", 10, FontStyle.Bold)
            Yaxis = Yaxis + 1

            printFont = New Font("Arial", 7, FontStyle.Regular)

            line = "**** End of document ****"
            headerSize = e.Graphics.MeasureString(line, printFont)
            myBrush = New SolidBrush(Drawing.Color.Black)
            startPosition = New Point(50 + (750 - headerSize.Width), Yaxis)
            e.Graphics.DrawString(line, printFont, myBrush, startPosition)

            ' "N" suppresses the print stamp, "D" prints the date only and "T" prints the date
            ' with time. The stamp sits on the same line as the end marker, at the left margin.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    line = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    line = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                headerSize = e.Graphics.MeasureString(line, printFont)
                myBrush = New SolidBrush(Drawing.Color.Black)
                startPosition = New Point(50, Yaxis)
                e.Graphics.DrawString(line, printFont, myBrush, startPosition)
            End If

            ' Ends the print job on the last page.
            e.HasMorePages = False
        End If
    End Sub
    ''' <summary>
    ''' Open selects the outcome. "excel" saves the workbook and leaves Excel visible. "pdf" exports
    ''' the sheet to the path in pd without saving the .xls. Any other value saves the workbook and
    ''' quits Excel.
    ''' </summary>
    Public Sub Export_BIRTHDAYS(ByVal Open As String)

        ''Show Wait Form
        WaitShadow.Close()
        ' The wait form stays up for the whole export and is closed only after the Try block,
        ' including after an error.
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()


        Dim XcelApp As New Microsoft.Office.Interop.Excel.Application
        Dim XcelWrkBk As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim XcelWrkSht As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim ColCtr As Integer = 0
        Dim RowCtr As Integer = 1
        Dim fname As String
        ' The file name carries the date and the hour, minute and second of the export, so exports
        ' made in different seconds get different names.
        fname = "Birthdays_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second


        ' ExcelFilename is assigned here for the workbook saved under the reports folder beside
        ' the application.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & fname & ".xls"


        ''FOR PDF
        Dim pd As String = My.Application.Info.DirectoryPath & "\reports\" & fname


        Dim xx As String = String.Empty

        Try
            Cursor = Cursors.WaitCursor


            ' The new workbook's active sheet is the only sheet written to.
            XcelWrkBk = XcelApp.Workbooks.Add 'add workbook to Application

            XcelWrkSht = XcelWrkBk.ActiveSheet 'get worksheet after add to application so visual basic will know what sheet to work with

            Dim colCount As Integer = 5
            ColCtr = 1
            RowCtr = 1


            ' Rows 1 to 4 form the title block. Each value goes into column 2, and FormatRow is
            ' given the column count 5 with the Merge style.
            XcelWrkSht.Cells(RowCtr, colCount).MergeCells = True
            XcelWrkSht.Cells(RowCtr, 2).Value = compname
            FormatRow(RowCtr, colCount, XcelWrkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            RowCtr = RowCtr + 1
            XcelWrkSht.Cells(RowCtr, colCount).MergeCells = True
            XcelWrkSht.Cells(RowCtr, 2).Value = companyadd
            FormatRow(RowCtr, colCount, XcelWrkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            RowCtr = RowCtr + 1
            XcelWrkSht.Cells(RowCtr, colCount).MergeCells = True
            XcelWrkSht.Cells(RowCtr, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(RowCtr, colCount, XcelWrkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            RowCtr = RowCtr + 1
            XcelWrkSht.Cells(RowCtr, colCount).MergeCells = True
            xx = "BIRTHDAY OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")
            XcelWrkSht.Cells(RowCtr, 2).Value = xx
            FormatRow(RowCtr, colCount, XcelWrkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' This range starts and ends in column 1, so only that column is auto-fitted here.
            XcelWrkSht.Range(XcelWrkSht.Cells(RowCtr, ColCtr), XcelWrkSht.Cells(RowCtr, 1)).EntireColumn.AutoFit()
            ColCtr = 0

            ' The heading row is row 5. Unlike the printout, mobile and phone get separate columns
            ' 4 and 5.
            RowCtr = RowCtr + 1
            ColCtr = ColCtr + 1
            XcelWrkSht.Cells(RowCtr, ColCtr).Value = "S.NO."
            FormatRow(RowCtr, ColCtr, XcelWrkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ColCtr = ColCtr + 1
            XcelWrkSht.Cells(RowCtr, ColCtr).Value = "NAME"
            FormatRow(RowCtr, ColCtr, XcelWrkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ColCtr = ColCtr + 1
            XcelWrkSht.Cells(RowCtr, ColCtr).Value = "D.O.B."
            FormatRow(RowCtr, ColCtr, XcelWrkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ColCtr = ColCtr + 1
            XcelWrkSht.Cells(RowCtr, ColCtr).Value = "MOBILE"
            FormatRow(RowCtr, ColCtr, XcelWrkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ColCtr = ColCtr + 1
            XcelWrkSht.Cells(RowCtr, ColCtr).Value = "PHONE"
            FormatRow(RowCtr, ColCtr, XcelWrkSht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            Dim sno As Integer = 1
            Dim rw As DataRow

            ' Data starts at row 6. Serial numbers run from 1 over every row, since the sheet has
            ' no paging.
            For Each rw In repDt.Rows
                RowCtr = RowCtr + 1
                ColCtr = 1
                xx = sno
                XcelWrkSht.Cells(RowCtr, ColCtr).Value = xx

                xx = rw.Item("cname")
                ColCtr = ColCtr + 1
                XcelWrkSht.Cells(RowCtr, ColCtr).Value = xx

                ' As in print, an unparseable date of birth becomes an empty cell.
                If IsDate(rw("dob")) Then
                    xx = Format(Convert.ToDateTime(rw("dob")), "dd-MMM-yyyy")
                Else
                    xx = ""
                End If
                ColCtr = ColCtr + 1
                XcelWrkSht.Cells(RowCtr, ColCtr).Value = xx

                xx = rw("mobile")
                ColCtr = ColCtr + 1
                XcelWrkSht.Cells(RowCtr, ColCtr).Value = xx

                xx = rw("phone")
                ColCtr = ColCtr + 1

                XcelWrkSht.Cells(RowCtr, ColCtr).Value = xx
                sno = sno + 1
            Next


            RowCtr = RowCtr + 1
            ColCtr = 0
            ColCtr = ColCtr + 1
            ColCtr = ColCtr + 1
            ColCtr = ColCtr + 1
            ' Auto-fitting after all data is written sizes each column to its widest entry.
            XcelWrkSht.Columns.AutoFit()


            ' The footer lands four rows below the last data row: with 10 data rows the last is
            ' row 15, so the footer is row 19.
            RowCtr = RowCtr + 3
            ColCtr = 0

            ColCtr = ColCtr + 1
            XcelWrkSht.Cells(RowCtr, 1).FONT.Name = "Courier New"
            XcelWrkSht.Cells(RowCtr, 1).Value = "Our software: Example Software 09000000000"
            FormatRow_Merge(RowCtr, 1, XcelWrkSht, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            If Open = "excel" Then
                XcelWrkBk.SaveAs(ExcelFilename)
                XcelApp.Visible = True
            ElseIf Open = "pdf" Then
                ' The arguments select PDF output at minimum quality, include document properties,
                ' ignore print areas, publish pages 1 to 10 only and open the file after
                ' publishing.
                XcelWrkSht.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, pd, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                XcelWrkBk.SaveAs(ExcelFilename)
                XcelApp.Quit()
            End If

            ' Each interop object is handed to releaseObject once the chosen output is done.
            releaseObject(XcelApp)
            releaseObject(XcelWrkBk)
            releaseObject(XcelWrkSht)

        Catch ex As Exception
            ' On failure the full exception is shown, the workbook is closed without saving and
            ' Excel is quit before the objects are released.
            MsgBox(ex.ToString)
            If XcelWrkBk IsNot Nothing Then XcelWrkBk.Close(False)
            XcelApp.Quit()
            releaseObject(XcelWrkSht)
            releaseObject(XcelWrkBk)
            releaseObject(XcelApp)
        Finally

            XcelApp = Nothing
            XcelWrkBk = Nothing
            XcelWrkSht = Nothing
            ColCtr = Nothing
            RowCtr = Nothing
            ' Runs on both success and failure, so the wait cursor is always reset.
            Cursor = Cursors.Default
        End Try

        ' The Catch block handles the exception, so these closing steps run after a failed export
        ' too.
        pleasewaitform.Close()
        WaitShadow.Close()

    End Sub
End Class
