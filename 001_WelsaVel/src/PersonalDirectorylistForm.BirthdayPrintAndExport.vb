' Prints and exports a birthday list of students or customers, built from the form's shared table
' repDt. A PrintDocument calls the print handler once per page. Between calls the handler keeps
' its place in the form's curRow and curPage fields, and it compares curPage with totalPage to
' decide whether another page follows. The caller must set curRow, curPage, totalPage and
' rowPerPage before printing starts. Both routines draw the same company heading from the form's
' compname, address and phone fields, and they choose the STUDENT or CUSTOMER title from comptype.
' The export routine writes the same rows into a new Excel worksheet, then saves it, shows it or
' exports it as PDF, depending on its argument.
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Partial Public Class PersonalDirectoryListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one PrintPage event: it draws the heading, the column titles and up to rowPerPage
    ''' rows starting at curRow, then either a continuation note or the end marker. The page spans x
    ''' from 50 to 800. Centered text starts at 50 + (750 - width) / 2 and right-aligned text at 50
    ''' + (750 - width), so a string 100 units wide starts at 700 and ends exactly at 800.
    ''' </summary>
    Sub report_LEDGER_BIRTHDAY_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim query, prtstring As String
        Dim printFont As System.Drawing.Font
        Dim ypos As Double
        Dim pageNumberht As Double ''For Page Number Print
        Dim pageNumbers As String ''For Page Number Print
        Dim myPen As Pen
        Dim myBrush As System.Drawing.SolidBrush
        Dim myPoint As Point
        Dim mySizeF As SizeF
        Dim tPoint, bPoint As Point

        query = ""
        prtstring = ""
        pageNumbers = ""
        ' The page counter appears only on multi-page reports, right-aligned at the top above the
        ' company name.
        If totalPage > 1 Then
            pageNumbers = "Page : " & curPage & " of " & totalPage
            printFont = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
            mySizeF = New SizeF(e.Graphics.MeasureString(pageNumbers, printFont))
            myBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
            myPoint = New Point(50 + (750 - mySizeF.Width), 10)
            e.Graphics.DrawString(pageNumbers, printFont, myBrush, myPoint)
        End If
        ypos = 30
        printFont = New System.Drawing.Font("Times New Roman", 24, FontStyle.Bold)
        mySizeF = New SizeF(e.Graphics.MeasureString(compname, printFont))
        myBrush = New System.Drawing.SolidBrush(Drawing.Color.Blue)
        myPoint = New Point(50 + (750 - mySizeF.Width) / 2, CInt(ypos))
        e.Graphics.DrawString(compname, printFont, myBrush, myPoint)
        printFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)


        ypos += 40
        mySizeF = New SizeF(e.Graphics.MeasureString(companyadd, printFont))
        myBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50 + (750 - mySizeF.Width) / 2, CInt(ypos))
        e.Graphics.DrawString(companyadd, printFont, myBrush, myPoint)
        ypos += 20
        mySizeF = New SizeF(e.Graphics.MeasureString(companyAdd1, printFont))
        myBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50 + (750 - mySizeF.Width) / 2, CInt(ypos))
        e.Graphics.DrawString(companyAdd1, printFont, myBrush, myPoint)

        ypos += 20
        mySizeF = New SizeF(e.Graphics.MeasureString(compphon, printFont))
        myBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50 + (750 - mySizeF.Width) / 2, CInt(ypos))
        e.Graphics.DrawString(compphon, printFont, myBrush, myPoint)

        ypos += 30
        ' Schools get a STUDENT title; any other comptype value gets CUSTOMER.
        query = "BIRTHDAYS OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")
        printFont = New System.Drawing.Font("Courier New", 14, FontStyle.Bold)
        mySizeF = New SizeF(e.Graphics.MeasureString(query, printFont))
        myBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50 + (750 - mySizeF.Width) / 2, CInt(ypos))
        e.Graphics.DrawString(query, printFont, myBrush, myPoint)

        myPen = New Pen(Drawing.Color.Black, 1)

        ypos += 25
        tPoint = New Point(50, CInt(ypos))
        bPoint = New Point(800, CInt(ypos))
        e.Graphics.DrawLine(myPen, tPoint, bPoint)
        ypos += 10

        printFont = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
        query = "S.NO."
        mySizeF = New SizeF(e.Graphics.MeasureString(query, printFont))
        myBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
        myPoint = New Point(50, CInt(ypos))
        e.Graphics.DrawString(query, printFont, myBrush, myPoint)
        query = "NAME"
        mySizeF = New SizeF(e.Graphics.MeasureString(query, printFont))
        myBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
        myPoint = New Point(120, CInt(ypos))
        e.Graphics.DrawString(query, printFont, myBrush, myPoint)
        query = "D.O.B."
        mySizeF = New SizeF(e.Graphics.MeasureString(query, printFont))
        myBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
        myPoint = New Point(400, CInt(ypos))
        e.Graphics.DrawString(query, printFont, myBrush, myPoint)
        query = "MOBILE/PHONE"
        mySizeF = New SizeF(e.Graphics.MeasureString(query, printFont))
        myBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
        myPoint = New Point(500, CInt(ypos))
        e.Graphics.DrawString(query, printFont, myBrush, myPoint)
        ypos += 20
        tPoint = New Point(50, CInt(ypos))
        bPoint = New Point(800, CInt(ypos))
        e.Graphics.DrawLine(myPen, tPoint, bPoint)
        ' Moving back up 15 puts the first row, after its +18 step, 3 units below the header rule.
        ypos -= 15


        Dim myFont As New System.Drawing.Font("Arial", 12, FontStyle.Bold)
        Dim j As Integer = 0
        ' curRow is 1-based, which is why the row is read with i - 1. j counts only the rows drawn
        ' on this page, so it restarts at zero on every call.
        For i As Integer = curRow To repDt.Rows.Count
            Dim row As DataRow = repDt.Rows(i - 1)
            printFont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
            j += 1
            ypos += 18
            query = i
            mySizeF = New SizeF(e.Graphics.MeasureString(query, printFont))
            myBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
            ' Serial numbers are right-aligned to end at x 100; a number measuring 12 units wide
            ' starts at 88.
            myPoint = New Point(50 + (50 - mySizeF.Width), CInt(ypos))
            e.Graphics.DrawString(query, printFont, myBrush, myPoint)


            ' Mid keeps at most the first 50 characters of the name. The & "" turns a null field
            ' into empty text before Mid sees it.
            query = Mid(row.Item("Cname") & "", 1, 50)
            mySizeF = New SizeF(e.Graphics.MeasureString(query, printFont))
            myBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
            myPoint = New Point(120, CInt(ypos))
            e.Graphics.DrawString(query, printFont, myBrush, myPoint)

            ' A dob value that is not a date leaves the D.O.B. column blank for that row instead
            ' of failing.
            If IsDate(row.Item("dob")) Then
                query = Format(Convert.ToDateTime(row.Item("dob")), "dd-MMM-yyyy")
            Else
                query = ""
            End If
            mySizeF = New SizeF(e.Graphics.MeasureString(query, printFont))
            myBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
            myPoint = New Point(400, CInt(ypos))
            e.Graphics.DrawString(query, printFont, myBrush, myPoint)

            ' The two numbers are joined by three spaces, trimmed, and the triple space is then
            ' turned into a comma. Mobile "98" and phone "12" give "98, 12"; mobile "98" with an
            ' empty phone gives "98   ", which trims to "98"; an empty mobile with phone "12"
            ' trims to "12".
            query = Replace(Trim(row.Item("mobile") & "   " & row.Item("phone")), "   ", ", ")
            mySizeF = New SizeF(e.Graphics.MeasureString(query, printFont))
            myBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
            myPoint = New Point(500, CInt(ypos))
            e.Graphics.DrawString(query, printFont, myBrush, myPoint)


            ' Stores the start row for the next PrintPage call, one past the last row drawn. If
            ' the table runs out before the page fills, curRow is left unchanged.
            If j >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        ypos += 25
        tPoint = New Point(50, CInt(ypos))
        bPoint = New Point(800, CInt(ypos))
        e.Graphics.DrawLine(myPen, tPoint, bPoint)

        ' Continuation depends only on curPage versus totalPage, not on the rows left, so
        ' totalPage must agree with the row count and rowPerPage. Setting HasMorePages makes the
        ' PrintDocument raise this event again, now with the incremented curPage.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            ypos += 10
            printFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            query = "Continue on Page " & curPage

            mySizeF = New SizeF(e.Graphics.MeasureString(query, printFont))
            myBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
            myPoint = New Point(50 + (750 - mySizeF.Width), CInt(ypos))
            e.Graphics.DrawString(query, printFont, myBrush, myPoint)

        Else

            ypos += 10

            printFont = New System.Drawing.Font("Arial", 10, FontStyle.Bold)

            ypos += 1
            pageNumberht = 0
            printFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
            query = "**** End of document ****"

            mySizeF = New SizeF(e.Graphics.MeasureString(query, printFont))
            myBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
            myPoint = New Point(50 + (750 - mySizeF.Width), CInt(ypos))
            e.Graphics.DrawString(query, printFont, myBrush, myPoint)

            ' "N" suppresses the print stamp, "D" stamps only the date, and "T" stamps the date
            ' and time, left-aligned on the same line as the end marker.
            If setting.PrintReportDateTime <> "N" Then
                If setting.PrintReportDateTime = "D" Then
                    query = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setting.PrintReportDateTime = "T" Then
                    query = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                mySizeF = New SizeF(e.Graphics.MeasureString(query, printFont))
                myBrush = New System.Drawing.SolidBrush(Drawing.Color.Black)
                myPoint = New Point(50, CInt(ypos))
                e.Graphics.DrawString(query, printFont, myBrush, myPoint)
            End If
            e.HasMorePages = False

        End If

    End Sub
    ''' <summary>
    ''' Writes the same rows to a new Excel workbook. When Open is "excel", it saves the .xls and
    ''' shows Excel. When Open is "pdf", it exports the sheet to a PDF without saving the workbook.
    ''' Any other value saves the .xls and quits Excel.
    ''' </summary>
    Sub Export_BIRTHDAYS(ByVal Open As String)
        Dim str As String = String.Empty

        ' Closing before showing resets the wait overlay if an earlier run left it open.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()


        Dim xlsApp As Excel.Application = New Excel.Application()
        Dim xlsBook As Excel.Workbook = Nothing
        Dim xlsSheet As Excel.Worksheet = Nothing
        Dim rowIndex As Integer = 0
        Dim flrMaxColumn As Integer = 1


        ' Hour, minute and second are not padded, so 9:05:07 yields _9_5_7. Exports made in
        ' different seconds of a day get distinct names.
        Dim fileName = "Birthdays_" & Format(Now, "dd-MMM-yyyy") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is a form field, so the last export path stays available to other code on
        ' the form.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & fileName & ".xls"
        Dim pdfFile As String = My.Application.Info.DirectoryPath & "\reports\" & fileName
        Dim FullRowReport As String = String.Empty
        '<<-------- Add Excel Heading
        Try
            Me.Cursor = Cursors.WaitCursor


            xlsBook = xlsApp.Workbooks.Add()
            xlsSheet = xlsBook.ActiveSheet
            ' Despite the names, flrMaxColumn is the worksheet row and rowIndex is the column in
            ' Cells(row, column). flrMaxRow = 5 is the last heading column, matching the five data
            ' columns.
            Dim flrMaxRow As Integer = 5
            rowIndex = 1
            flrMaxColumn = 1

            ' Rows 1 to 4 hold the heading text in column 2, and each row is passed to FormatRow
            ' with column 5.
            xlsSheet.Cells(flrMaxColumn, flrMaxRow).MergeCells = True
            xlsSheet.Cells(flrMaxColumn, 2).Value = compname
            FormatRow(flrMaxColumn, flrMaxRow, xlsSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 13)

            flrMaxColumn += 1
            xlsSheet.Cells(flrMaxColumn, flrMaxRow).MergeCells = True
            xlsSheet.Cells(flrMaxColumn, 2).Value = companyadd
            FormatRow(flrMaxColumn, flrMaxRow, xlsSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)

            flrMaxColumn += 1
            xlsSheet.Cells(flrMaxColumn, flrMaxRow).MergeCells = True
            xlsSheet.Cells(flrMaxColumn, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(flrMaxColumn, flrMaxRow, xlsSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)

            flrMaxColumn += 1
            xlsSheet.Cells(flrMaxColumn, flrMaxRow).MergeCells = True
            str = "BIRTHDAY OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")
            xlsSheet.Cells(flrMaxColumn, 2).Value = str
            FormatRow(flrMaxColumn, flrMaxRow, xlsSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)

            xlsSheet.Range(xlsSheet.Cells(flrMaxColumn, rowIndex), xlsSheet.Cells(flrMaxColumn, 1)).EntireColumn.AutoFit()


            ' The column-title row is row 5, filled across columns 1 to 5.
            rowIndex = 0

            'formatting heading
            flrMaxColumn += 1
            rowIndex += 1

            xlsSheet.Cells(flrMaxColumn, rowIndex).Value = "S.NO."
            FormatRow(flrMaxColumn, rowIndex, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            rowIndex += 1

            'formatting heading
            xlsSheet.Cells(flrMaxColumn, rowIndex).Value = "NAME"
            FormatRow(flrMaxColumn, rowIndex, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            rowIndex += 1

            xlsSheet.Cells(flrMaxColumn, rowIndex).Value = "D.O.B."
            FormatRow(flrMaxColumn, rowIndex, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            rowIndex += 1

            ' Unlike the printout, mobile and phone get separate columns here.
            xlsSheet.Cells(flrMaxColumn, rowIndex).Value = "MOBILE"
            FormatRow(flrMaxColumn, rowIndex, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            rowIndex += 1

            xlsSheet.Cells(flrMaxColumn, rowIndex).Value = "PHONE"
            FormatRow(flrMaxColumn, rowIndex, xlsSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            Dim uRow As Integer = 1
            ' Each table row goes one sheet row lower. With 3 table rows, data fills rows 6 to 8.
            ' uRow is the 1-based serial number written in column 1.
            For Each row As DataRow In repDt.Rows

                flrMaxColumn += 1
                rowIndex = 1
                str = uRow
                xlsSheet.Cells(flrMaxColumn, rowIndex).Value = str

                str = row.Item("cname")
                rowIndex += 1
                xlsSheet.Cells(flrMaxColumn, rowIndex).Value = str
                If IsDate(row.Item("dob")) Then
                    str = Format(Convert.ToDateTime(row.Item("dob")), "dd-MMM-yyyy")
                Else
                    str = ""
                End If

                rowIndex += 1
                xlsSheet.Cells(flrMaxColumn, rowIndex).Value = str


                str = row.Item("mobile") & ""
                rowIndex += 1
                xlsSheet.Cells(flrMaxColumn, rowIndex).Value = str
                str = row.Item("phone") & ""
                rowIndex += 1
                xlsSheet.Cells(flrMaxColumn, rowIndex).Value = str
                uRow += 1
            Next


            ' The footer lands four rows below the last data row: if data ends at row 8,
            ' flrMaxColumn moves to 9 and then to 12. The rowIndex steps here write to no cell.
            flrMaxColumn += 1
            rowIndex = 0
            rowIndex += 1
            rowIndex += 1
            rowIndex += 1
            ' AutoFit runs after every data row is written, so the column widths follow the
            ' longest values.
            xlsSheet.Columns.AutoFit()
            flrMaxColumn += 3
            rowIndex = 0

            rowIndex += 1  '' Blank Line
            xlsSheet.Cells(flrMaxColumn, 1).FONT.Name = "Courier New"
            xlsSheet.Cells(flrMaxColumn, 1).Value = "Our software: Example Soft 01234567890"
            FormatRow_Merge(flrMaxColumn, 1, xlsSheet, StyleExcel.Merge, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.White, 0, 3)

            If Open = "excel" Then
                xlsBook.SaveAs(ExcelFilename)
                xlsApp.Visible = True
            ElseIf Open = "pdf" Then
                ' This branch never calls SaveAs and leaves Excel hidden, so the Finally block
                ' closes the workbook unsaved and quits Excel.
                xlsSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, pdfFile, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                xlsBook.SaveAs(ExcelFilename)
                xlsApp.Quit()
            End If

        Catch ex As Exception
            ' The error is shown to the user, and the Finally cleanup still runs afterwards.
            MsgBox(ex.ToString)
        Finally
            ' This runs on success and failure alike, so the COM references are always released.
            ' A hidden Excel instance is closed here; a shown one stays open for the user.
            Try
                ' In the default branch Quit has already run, so this second close and Quit sit
                ' inside a Try with an empty Catch.
                If Not xlsApp.Visible Then
                    If xlsBook IsNot Nothing Then xlsBook.Close(False)
                    xlsApp.Quit()
                End If
            Catch
            End Try
            releaseObject(xlsApp)
            releaseObject(xlsBook)
            releaseObject(xlsSheet)
            rowIndex = 0
            flrMaxColumn = 0
            Me.Cursor = Cursors.Default
        End Try

        ' The wait forms close after the Finally block, both on success and after a caught error.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub
End Class
