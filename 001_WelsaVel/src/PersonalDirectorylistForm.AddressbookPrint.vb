' Prints one page of a customer or student address book, as a PrintPage handler for a
' PrintDocument. Each page gets a centred company header, a title and column headings, then
' records from myDt, each taking three lines: serial number with name and phones, address, and
' city with state. Paging state lives in the fields curRow, curPage, totalPage and rowPerPage,
' which persist between page events. The handler advances curRow and curPage and sets
' HasMorePages, so these fields must be set before the first page is requested.
Imports System.Drawing.Printing

Partial Public Class PersonalDirectoryListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the current page at fixed coordinates, with a printable band from x 50 to x 800, and
    ''' moves a running vertical position curY downwards as each block is drawn.
    ''' </summary>
    Public Sub report_LEDGER_ADDRESSBOOK_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim opentag As String = ""


        Dim nLineGap As Double = 30.0F

        '/Printing pAge
        Dim printFont As Font
        Dim printBrush As SolidBrush
        Dim printPoint As Point
        Dim printSize As SizeF

        Dim prnstr As String = String.Empty
        Dim StartPoint As Integer
        Dim EndPoint As Integer
        Dim RR As Integer

        Dim strr As String
        Dim curY As Double
        Dim CountedBadhan As Integer = 0
        strr = String.Empty
        ' The page counter appears only for multi-page output. It is right-aligned to end at x 800
        ' because x is 50 + (750 - width); for example, a width of 150 gives x 650.
        If totalPage > 1 Then

            strr = "Page : " & curPage & " of " & totalPage
            printFont = New System.Drawing.Font("Courier New", 10, System.Drawing.FontStyle.Regular)
            printSize = e.Graphics.MeasureString(strr, printFont)
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(50 + (750 - printSize.Width), 10)
            e.Graphics.DrawString(strr, printFont, printBrush, printPoint)
        End If
        curY = 30
        printFont = New System.Drawing.Font("Times New Roman", 24, System.Drawing.FontStyle.Bold)
        printSize = e.Graphics.MeasureString(compname, printFont)
        printBrush = New SolidBrush(Color.Blue)
        ' Centres text between 50 and 800 using x = 50 + (750 - width) / 2; for example, a width
        ' of 300 gives x 275. The fractional result is converted to Integer for the Point.
        printPoint = New Point((50 + ((750 - printSize.Width) / 2)), curY)
        e.Graphics.DrawString(compname, printFont, printBrush, printPoint)
        printFont = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
        curY += 40

        printSize = e.Graphics.MeasureString(companyadd, printFont)
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point((50 + ((750 - printSize.Width) / 2)), curY)
        e.Graphics.DrawString(companyadd, printFont, printBrush, printPoint)
        curY += 20
        printSize = e.Graphics.MeasureString(companyAdd1, printFont)
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point((50 + ((750 - printSize.Width) / 2)), curY)
        e.Graphics.DrawString(companyAdd1, printFont, printBrush, printPoint)
        curY += 20
        printSize = e.Graphics.MeasureString(compphon, printFont)
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point((50 + ((750 - printSize.Width) / 2)), curY)
        e.Graphics.DrawString(compphon, printFont, printBrush, printPoint)
        curY += 30
        ' When comptype is "SCHOOL" the title says STUDENT; any other value gives CUSTOMER.
        strr = "ADDRESS BOOK OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")
        printFont = New System.Drawing.Font("Courier New", 14, System.Drawing.FontStyle.Bold)
        printSize = e.Graphics.MeasureString(strr, printFont)
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point((50 + ((750 - printSize.Width) / 2)), curY)
        e.Graphics.DrawString(strr, printFont, printBrush, printPoint)

        Dim pen1 As New Pen(Color.Black, 1)
        curY += 25
        Dim pp1 As Point = New Point(50, curY)
        Dim pp2 As Point = New Point(800, curY)
        e.Graphics.DrawLine(pen1, pp1, pp2)
        curY += 10
        printFont = New System.Drawing.Font("Courier New", 12, System.Drawing.FontStyle.Bold)
        strr = "S.NO."

        printSize = e.Graphics.MeasureString(strr, printFont)
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(50, curY)
        e.Graphics.DrawString(strr, printFont, printBrush, printPoint)

        strr = "NAME"

        printSize = e.Graphics.MeasureString(strr, printFont)
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(120, curY)
        e.Graphics.DrawString(strr, printFont, printBrush, printPoint)
        strr = "MOBILE/PHONE"
        printSize = e.Graphics.MeasureString(strr, printFont)
        printBrush = New SolidBrush(Color.Black)
        printPoint = New Point(500, curY)
        e.Graphics.DrawString(strr, printFont, printBrush, printPoint)

        curY += 20
        pp1 = New Point(50, curY)
        pp2 = New Point(800, curY)
        e.Graphics.DrawLine(pen1, pp1, pp2)
        ' Moves up 15 so that the loop's first +18 places the first record 3 units below the
        ' heading rule.
        curY -= 15
        Dim printFontNarr As Font
        printFontNarr = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Bold)

        Dim ss As Integer = 0
        ' curRow is a 1-based row number, which is why the row is read at i - 1. When curRow is
        ' already past the row count, the body does not run and only the footer is printed.
        For i As Integer = curRow To myDt.Rows.Count
            Dim thisRow As DataRow = myDt.Rows(i - 1)
            printFont = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Regular)
            ' ss counts printed lines, not records, and each record adds 3. The limit is tested
            ' only after a whole record, so with rowPerPage 40 the page breaks after 14 records,
            ' when ss is 42.
            ss = ss + 1
            curY += 18
            ' The serial is the absolute row number, so numbering continues across pages instead
            ' of restarting at 1.
            strr = i

            printSize = e.Graphics.MeasureString(strr, printFont)
            printBrush = New SolidBrush(Color.Black)
            ' Right-aligns the serial so that it ends at x 100, just left of the name column at
            ' 120.
            printPoint = New Point(50 + (50 - printSize.Width), curY)
            e.Graphics.DrawString(strr, printFont, printBrush, printPoint)
            ' Mid keeps at most the first 50 characters of the name.
            strr = Mid(thisRow("Cname") & "", 1, 50)

            printSize = e.Graphics.MeasureString(strr, printFont)
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(120, curY)
            e.Graphics.DrawString(strr, printFont, printBrush, printPoint)

            ' Joins mobile and phone with three spaces, trims, then turns the three spaces into ",
            ' ". For example, "98" and "22" give "98, 22", while a blank phone leaves just "98"
            ' once the trailing spaces are trimmed.
            strr = Replace(Trim(thisRow("mobile") & "   " & thisRow("phone")), "   ", ", ")
            printSize = e.Graphics.MeasureString(strr, printFont)
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(500, curY)
            e.Graphics.DrawString(strr, printFont, printBrush, printPoint)
            printFont = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Regular)
            ss = ss + 1
            curY += 18
            strr = "Address : "
            ' Labels use fixed-width Courier so that "Address : " and "City    : " line up; their
            ' values start at x 200.
            printSize = e.Graphics.MeasureString(strr, New System.Drawing.Font("Courier New", 8, System.Drawing.FontStyle.Regular))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(120, curY)
            e.Graphics.DrawString(strr, New System.Drawing.Font("Courier New", 8, System.Drawing.FontStyle.Regular), printBrush, printPoint)
            strr = thisRow("add1") & "," & thisRow("add2")
            printSize = e.Graphics.MeasureString(strr, printFont)
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(200, curY)
            e.Graphics.DrawString(strr, printFont, printBrush, printPoint)
            printFont = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Regular)
            ss = ss + 1
            curY += 18
            strr = "City    : "
            printSize = e.Graphics.MeasureString(strr, New System.Drawing.Font("Courier New", 8, System.Drawing.FontStyle.Regular))
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(120, curY)
            e.Graphics.DrawString(strr, New System.Drawing.Font("Courier New", 8, System.Drawing.FontStyle.Regular), printBrush, printPoint)
            strr = thisRow("city") & ""
            ' State is appended in parentheses only when it is neither DBNull nor empty; for
            ' example, "Pune" and "MH" give "Pune (MH)".
            If IsDBNull(thisRow("state")) = False Then
                If thisRow("state").ToString.Length > 0 Then
                    strr = Trim(strr) & " (" & thisRow("state") & ")"
                End If
            End If

            printSize = e.Graphics.MeasureString(strr, printFont)
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(200, curY)
            e.Graphics.DrawString(strr, printFont, printBrush, printPoint)
            ' When the line budget is used up, the next page resumes at the following row. If the
            ' loop runs out of rows instead, curRow is left unchanged.
            If ss >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If

        Next

        curY += 25
        pp1 = New Point(50, curY)
        pp2 = New Point(800, curY)
        e.Graphics.DrawLine(pen1, pp1, pp2)
        ' Whether another page follows depends only on curPage against totalPage, not on rows
        ' remaining, so totalPage must agree with the row count and rowPerPage. Setting
        ' HasMorePages to True makes the PrintDocument raise this event again.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            curY += 10
            printFont = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
            ' curPage has already been incremented, so this names the page about to be printed.
            strr = "Continue on Page " & curPage
            printSize = e.Graphics.MeasureString(strr, printFont)
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(50 + (750 - printSize.Width), curY)
            e.Graphics.DrawString(strr, printFont, printBrush, printPoint)
            Exit Sub
        Else
            curY += 10
            printFont = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Bold)

            curY += 1
            printFont = New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Regular)
            strr = "**** End of document ****"
            printSize = e.Graphics.MeasureString(strr, printFont)
            printBrush = New SolidBrush(Color.Black)
            printPoint = New Point(50 + (750 - printSize.Width), curY)
            e.Graphics.DrawString(strr, printFont, printBrush, printPoint)
            ' PrintReportDateTime selects the stamp: "N" prints none, "D" prints the date only,
            ' and "T" prints the date and time. The stamp is drawn at the left on the same line as
            ' the right-aligned end marker.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    strr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    strr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                printSize = e.Graphics.MeasureString(strr, printFont)
                printBrush = New SolidBrush(Color.Black)
                printPoint = New Point(50, curY)
                e.Graphics.DrawString(strr, printFont, printBrush, printPoint)

            End If

            ' Ends the print job after the last page.
            e.HasMorePages = False
        End If

    End Sub

End Class
