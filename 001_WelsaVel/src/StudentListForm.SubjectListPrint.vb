' Prints one page of a student address book from the rows of myDt, acting as a PrintPage handler
' that the printing framework calls once per page. Each call draws a centred company header and
' title, then column headings, then consecutive students starting at curRow, three printed lines
' per student. It stops when the line count reaches rowPerPage and leaves curRow on the next
' student. Continuation is decided by comparing curPage with totalPage, so curRow, curPage and
' totalPage must be set before printing starts. The last page ends with an end marker and,
' optionally, the print date or time.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Net.Http
Imports WelsaVel.AI
Imports CaldaTro
Imports WavesWhatsApp

Partial Class StudentListForm
    Inherits Form

    ''' <summary>
    ''' Keeps no state of its own between pages; everything that carries over lives in the form's
    ''' fields curRow, curPage, totalPage, rowPerPage and myDt.
    ''' </summary>
    Public Sub report_LEDGER_SUBJECTLIST_Print(sender As Object, e As PrintPageEventArgs)

        Dim pageAdd As Integer
        Dim printFont, printFont1 As Font
        Dim printFontH As Font
        Dim brush As SolidBrush
        Dim point As Point
        Dim yAxis As Double
        Dim pen As Pen
        Dim sizeF As SizeF

        Dim printString As String = String.Empty

        ' The page counter appears only on reports longer than one page, right-aligned so its
        ' right edge sits at x = 800 (50 + 750 - width).
        If totalPage > 1 Then
            printString = "Page : " & curPage & " of " & totalPage
            printFont = New Font("Courier New", 10, FontStyle.Regular)
            sizeF = New SizeF(e.Graphics.MeasureString(printString, printFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(50 + (750 - sizeF.Width), 10)
            e.Graphics.DrawString(printString, printFont, brush, point)
        End If

        yAxis = 30
        '---commpany name
        printFont = New Font("Times New Roman", 24, FontStyle.Bold)
        sizeF = New SizeF(e.Graphics.MeasureString(CompName, printFont))
        brush = New SolidBrush(Color.Blue)
        ' Centres text in the band from 50 to 800; for example, a 300-wide name starts at 50 +
        ' (750 - 300) / 2 = 275.
        point = New Point(50 + (750 - sizeF.Width) / 2, yAxis)
        e.Graphics.DrawString(CompName, printFont, brush, point)

        printFont = New Font("Arial", 10, FontStyle.Regular)
        yAxis += 40

        '---commpany address
        sizeF = New SizeF(e.Graphics.MeasureString(companyadd, printFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (750 - sizeF.Width) / 2, yAxis)
        e.Graphics.DrawString(companyadd, printFont, brush, point)


        yAxis += 20
        '---commpany address
        sizeF = New SizeF(e.Graphics.MeasureString(companyAdd1, printFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (750 - sizeF.Width) / 2, yAxis)
        e.Graphics.DrawString(companyAdd1, printFont, brush, point)


        yAxis += 20
        sizeF = New SizeF(e.Graphics.MeasureString(compphon, printFont))
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (750 - sizeF.Width) / 2, yAxis)
        e.Graphics.DrawString(compphon, printFont, brush, point)

        '---Report Title
        yAxis += 30
        printString = "ADDRESS BOOK OF " & "STUDENT"
        printFontH = New Font("Courier New", 14, FontStyle.Bold)
        sizeF = New SizeF(e.Graphics.MeasureString(printString, printFontH))
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (750 - sizeF.Width) / 2, yAxis)
        e.Graphics.DrawString(printString, printFontH, brush, point)

        'Line
        pen = New Pen(Color.Black, 1)
        yAxis += 25
        point = New Point(50, yAxis)
        Dim point1 As New Point(800, yAxis)
        e.Graphics.DrawLine(pen, point, point1)


        '-- HEADER

        yAxis += 10
        printFontH = New Font("Courier New", 12, FontStyle.Bold)
        printString = "S.NO."
        sizeF = New SizeF(e.Graphics.MeasureString(printString, printFontH))
        brush = New SolidBrush(Color.Black)
        point = New Point(50, yAxis)
        e.Graphics.DrawString(printString, printFontH, brush, point)

        printString = "STUDENT NAME"
        sizeF = New SizeF(e.Graphics.MeasureString(printString, printFontH))
        brush = New SolidBrush(Color.Black)
        point = New Point(120, yAxis)
        e.Graphics.DrawString(printString, printFontH, brush, point)

        printString = "MOBILE/F.MOBILE"
        sizeF = New SizeF(e.Graphics.MeasureString(printString, printFontH))
        brush = New SolidBrush(Color.Black)
        point = New Point(500, yAxis)
        e.Graphics.DrawString(printString, printFontH, brush, point)


        yAxis += 20
        point = New Point(50, yAxis)
        point1 = New Point(800, yAxis)
        e.Graphics.DrawLine(pen, point, point1)
        ' Backs up so the first row's += 18 lands 3 units below the header rule (y - 15 + 18 = y +
        ' 3).
        yAxis -= 15

        printFont1 = New Font("Arial", 12, FontStyle.Bold)
        ' Counts printed lines, not students, and each student adds 3; with rowPerPage = 30 a page
        ' holds 10 students, and with 31 it holds 11 (33 lines).
        pageAdd = 0

        ' curRow is 1-based, hence the i - 1 row index; the loop ends at the last row when no page
        ' break occurs.
        For i As Integer = curRow To myDt.Rows.Count
            Dim ro As DataRow
            ro = myDt.Rows(i - 1)

            printFont = New Font("Arial", 8, FontStyle.Regular)
            pageAdd += 1
            yAxis += 18

            ' The serial is the overall row number, so numbering continues across pages rather
            ' than restarting at 1.
            printString = i

            sizeF = New SizeF(e.Graphics.MeasureString(printString, printFont))
            brush = New SolidBrush(Color.Black)
            ' Right-aligns the serial inside the 50 to 100 column by starting it at 100 minus its
            ' width.
            point = New Point(50 + (50 - sizeF.Width), yAxis)
            e.Graphics.DrawString(printString, printFont, brush, point)

            ' Appending "" turns a null name into an empty string before Mid cuts it to at most 50
            ' characters.
            printString = Mid(ro("sname") & "", 1, 50)
            sizeF = New SizeF(e.Graphics.MeasureString(printString, printFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(120, yAxis)
            e.Graphics.DrawString(printString, printFont, brush, point)

            ' The numbers are joined with a three-space gap, trimmed, and the gap becomes ", ",
            ' giving "98, 97" when both are present, "98" when only mobile is set, and "97" when
            ' only fmobile is set.
            printString = Replace(Trim(ro("mobile") & "   " & ro("fmobile")), "   ", ", ")
            sizeF = New SizeF(e.Graphics.MeasureString(printString, printFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(500, yAxis)
            e.Graphics.DrawString(printString, printFont, brush, point)

            printFont = New Font("Arial", 8, FontStyle.Regular)
            pageAdd += 1
            yAxis += 18
            printString = "Address : "
            sizeF = New SizeF(e.Graphics.MeasureString(printString, New Font("Courier New", 8, FontStyle.Regular)))
            brush = New SolidBrush(Color.Black)
            point = New Point(120, yAxis)
            e.Graphics.DrawString(printString, New Font("Courier New", 8, FontStyle.Regular), brush, point)

            ' Both address parts go on one line separated by a comma.
            printString = ro("padd") & "," & ro("padd1")
            sizeF = New SizeF(e.Graphics.MeasureString(printString, printFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(200, yAxis)
            e.Graphics.DrawString(printString, printFont, brush, point)


            printFont = New Font("Arial", 8, FontStyle.Regular)
            pageAdd += 1
            yAxis += 18
            printString = "City    : "
            sizeF = New SizeF(e.Graphics.MeasureString(printString, New Font("Courier New", 8, FontStyle.Regular)))
            brush = New SolidBrush(Color.Black)
            point = New Point(120, yAxis)
            e.Graphics.DrawString(printString, New Font("Courier New", 8, FontStyle.Regular), brush, point)

            printString = ro("city") & ""
            sizeF = New SizeF(e.Graphics.MeasureString(printString, printFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(200, yAxis)
            e.Graphics.DrawString(printString, printFont, brush, point)

            ' Tested only after a student's three lines are drawn, so a student is never split
            ' across pages, and a page can exceed rowPerPage by up to two lines.
            If pageAdd >= rowPerPage Then
                ' The next PrintPage call resumes from this student; when the loop runs out of
                ' rows instead, curRow is left unchanged.
                curRow = i + 1
                Exit For
            End If
        Next

        yAxis += 25
        point = New Point(50, yAxis)
        point1 = New Point(800, yAxis)
        e.Graphics.DrawLine(pen, point, point1)

        ' This does not check whether rows remain, so totalPage must match the number of pages the
        ' rows actually fill, or pages are left blank or rows are dropped.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            yAxis += 10

            printFont = New Font("Arial", 10, FontStyle.Regular)
            printString = "Continue on Page " & curPage
            sizeF = New SizeF(e.Graphics.MeasureString(printString, printFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(50 + (750 - sizeF.Width), yAxis)
            e.Graphics.DrawString(printString, printFont, brush, point)
        Else
            yAxis += 10

            printFont = New Font("Arial", 10, FontStyle.Bold)
            yAxis += 1

            printFont = New Font("Arial", 7, FontStyle.Regular)
            printString = "**** End of document ****"
            sizeF = New SizeF(e.Graphics.MeasureString(printString, printFont))
            brush = New SolidBrush(Color.Black)
            point = New Point(50 + (750 - sizeF.Width), yAxis)
            e.Graphics.DrawString(printString, printFont, brush, point)

            ' A setting of "D" adds the date and "T" adds the date and time; "N" prints neither.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    printString = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    printString = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sizeF = New SizeF(e.Graphics.MeasureString(printString, printFont))
                brush = New SolidBrush(Color.Black)
                ' Left-aligned on the same line as the right-aligned end marker.
                point = New Point(50, yAxis)
                e.Graphics.DrawString(printString, printFont, brush, point)
            End If

            ' Tells the framework the job is finished, so no further PrintPage calls follow.
            e.HasMorePages = False
        End If
    End Sub


End Class
