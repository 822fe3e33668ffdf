' Draws one page of a printed student address book for each PrintPage event. Every page repeats
' the same header: an optional page counter, centred company name, address lines and phone, a
' title, and column headings between two rules. Below the header, each record from myDt fills
' three lines: a serial number with name and phones, then the address, then the city. The form
' fields curRow, curPage, totalPage and rowPerPage carry state from one page to the next. The
' handler advances curRow and curPage itself, so they must hold their starting values before a
' print run begins.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Configuration
Imports System.Data.SqlClient
Imports System.IO.IsolatedStorage
Imports System.Web.UI
Imports WelsaVel.AI
Imports System.Web.UI.WebControls
Partial Friend Class StudentListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called once per page. It resumes at record curRow and stops once rowPerPage lines have been
    ''' drawn. It then tells the print job whether another page follows.
    ''' </summary>
    Public Sub report_LEDGER_ADDRESSBOOK_Print(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim printDate As String = String.Empty
        Dim topMargin As Double
        Dim pageNumberText As String = String.Empty

        ' The counter is drawn only for multi-page runs. Its right edge sits at x=800 through 50 +
        ' (750 - width), so a 150-wide string starts at x=650.
        If totalPage > 1 Then
            pageNumberText = "Page : " & curPage & " of " & totalPage

            Dim newFont As New Font("Courier New", 10, FontStyle.Regular)
            Dim size As New SizeF(e.Graphics.MeasureString(pageNumberText, newFont))
            Dim brush As New SolidBrush(Color.Black)
            Dim printLocation As New Point(50 + (750 - size.Width), 10)
            e.Graphics.DrawString(pageNumberText, newFont, brush, printLocation)
        End If

        ' Every page starts its header at y=30, so the header layout is the same on each page.
        topMargin = 10 * 3

        Dim newFont1 As New Font("Times New Roman", 24, FontStyle.Bold)
        Dim size1 As New SizeF(e.Graphics.MeasureString(compname, newFont1))
        Dim brush1 As New SolidBrush(Color.Blue)
        ' Centres text in the band from x=50 to x=800: 50 + (750 - width) / 2. A 300-wide name
        ' starts at x=275.
        Dim printLocation1 As New Point(50 + (750 - size1.Width) / 2, topMargin)
        e.Graphics.DrawString(compname, newFont1, brush1, printLocation1)

        Dim newFont2 As New Font("Arial", 10, FontStyle.Regular)

        ' The steps of 40, 20, 20 and 30 place the name, the two address lines, the phone and the
        ' title at y=30, 70, 90, 110 and 140.
        topMargin = topMargin + 40
        Dim size2 As New SizeF(e.Graphics.MeasureString(companyadd, newFont2))
        Dim brush2 As New SolidBrush(Color.Black)
        Dim printLocation2 As New Point(50 + (750 - size2.Width) / 2, topMargin)
        e.Graphics.DrawString(companyadd, newFont2, brush2, printLocation2)

        topMargin = topMargin + 20
        Dim size3 As New SizeF(e.Graphics.MeasureString(companyAdd1, newFont2))
        Dim brush3 As New SolidBrush(Color.Black)
        Dim printLocation3 As New Point(50 + (750 - size3.Width) / 2, topMargin)
        e.Graphics.DrawString(companyAdd1, newFont2, brush3, printLocation3)

        topMargin = topMargin + 20
        Dim size4 As New SizeF(e.Graphics.MeasureString(compphon, newFont2))
        Dim brush4 As New SolidBrush(Color.Black)
        Dim printLocation4 As New Point(50 + (750 - size4.Width) / 2, topMargin)
        e.Graphics.DrawString(compphon, newFont2, brush4, printLocation4)

        topMargin = topMargin + 30
        ' printDate is reused as the text buffer for every string drawn below, not only for dates.
        printDate = "ADDRESS BOOK OF STUDENT"

        Dim newFont3 As New Font("Courier New", 14, FontStyle.Bold)
        Dim size5 As New SizeF(e.Graphics.MeasureString(printDate, newFont3))
        Dim brush5 As New SolidBrush(Color.Black)
        Dim printLocation5 As New Point(50 + (750 - size5.Width) / 2, topMargin)
        e.Graphics.DrawString(printDate, newFont3, brush5, printLocation5)

        Dim myPen As Pen = New Pen(Drawing.Color.Black, 1)

        ' The first rule falls at y=165 and spans the same 50 to 800 band used for centring.
        topMargin = topMargin + 25

        Dim p1 As Point
        Dim p2 As Point

        p1 = New Point(50, topMargin)
        p2 = New Point(800, topMargin)
        e.Graphics.DrawLine(myPen, p1, p2)

        topMargin = topMargin + 10
        Dim newFont4 As New Font("Courier New", 12, FontStyle.Bold)
        printDate = "S.NO."

        Dim size6 As New SizeF(e.Graphics.MeasureString(printDate, newFont4))
        Dim brush6 As New SolidBrush(Color.Black)
        Dim printLocation6 As New Point(50, topMargin)
        e.Graphics.DrawString(printDate, newFont4, brush6, printLocation6)

        ' The column x positions 50, 120 and 500 are reused by the record lines, so headings and
        ' values line up.
        printDate = "STUDENT NAME"

        Dim size7 As New SizeF(e.Graphics.MeasureString(printDate, newFont4))
        Dim brush7 As New SolidBrush(Color.Black)
        Dim printLocation7 As New Point(120, topMargin)
        e.Graphics.DrawString(printDate, newFont4, brush7, printLocation7)

        printDate = "MOBILE/F.MOBILE"

        Dim size8 As New SizeF(e.Graphics.MeasureString(printDate, newFont4))
        Dim brush8 As New SolidBrush(Color.Black)
        Dim printLocation8 As New Point(500, topMargin)
        e.Graphics.DrawString(printDate, newFont4, brush8, printLocation8)


        ' The second rule is at y=195. Backing up 15 to y=180 lets each record line add 18 first,
        ' so the first record line lands at y=198.
        topMargin = topMargin + 20
        p1 = New Point(50, topMargin)
        p2 = New Point(800, topMargin)
        e.Graphics.DrawLine(myPen, p1, p2)

        topMargin = topMargin - 15
        Dim newFont5 As New Font("Arial", 12, FontStyle.Bold)

        ' Counts printed lines, not records. Each record adds 3, and the break is checked only
        ' after a whole record. With rowPerPage=30 a page holds 10 records; with 31 it holds 11,
        ' because the check sees 30 and then 33.
        Dim printRow As Integer = 0

        ' i is a 1-based record position, so Rows(i - 1) is read. If the rows run out before the
        ' page fills, the loop ends without changing curRow.
        For i As Integer = curRow To myDt.Rows.Count
            Dim dr As DataRow = myDt.Rows(i - 1)
            Dim newFont6 As New Font("Arial", 8, FontStyle.Regular)

            printRow = printRow + 1
            topMargin = topMargin + 18
            ' The serial number is the overall record position, so numbering continues across
            ' pages.
            printDate = i
            Dim size10 As New SizeF(e.Graphics.MeasureString(printDate, newFont6))
            Dim brush10 As New SolidBrush(Color.Black)
            ' Right-aligns the number against x=100. A 20-wide number starts at x=80.
            Dim printLocation10 As New Point(50 + ((50 - size10.Width)), topMargin)

            e.Graphics.DrawString(printDate, newFont6, brush10, printLocation10)


            ' Appending "" turns a DBNull into an empty string. Mid then keeps at most the first
            ' 50 characters.
            printDate = Mid(dr("sname") & "", 1, 50)
            Dim size11 As New SizeF(e.Graphics.MeasureString(printDate, newFont6))
            Dim brush11 As New SolidBrush(Color.Black)
            Dim printLocation11 As New Point(120, topMargin)

            e.Graphics.DrawString(printDate, newFont6, brush11, printLocation11)


            ' The two numbers are joined with three spaces and trimmed, and only then is the gap
            ' turned into ", ". A blank number therefore leaves no stray comma: "98" with an empty
            ' second number prints just "98".
            printDate = Replace(Trim(dr("mobile") & "   " & dr("fmobile")), "   ", ", ")
            Dim size17 As New SizeF(e.Graphics.MeasureString(printDate, newFont6))
            Dim brush17 As New SolidBrush(Color.Black)
            Dim printLocation17 As New Point(500, topMargin)

            e.Graphics.DrawString(printDate, newFont6, brush17, printLocation17)

            Dim newFont7 As New Font("Arial", 8, FontStyle.Regular)

            printRow = printRow + 1
            topMargin = topMargin + 18
            printDate = "Address : "
            ' The labels are measured and drawn in fixed-width Courier. Padding "City    : " to
            ' the length of "Address : " keeps both colons in the same column, and the values
            ' start at x=200.
            Dim size18 As New SizeF(e.Graphics.MeasureString(printDate, New Font("Courier New", 8, FontStyle.Regular)))
            Dim brush18 As New SolidBrush(Color.Black)
            Dim printLocation18 As New Point(120, topMargin)

            e.Graphics.DrawString(printDate, New Font("Courier New", 8, FontStyle.Regular), brush18, printLocation18)


            printDate = dr("padd") & "," & dr("padd1")
            Dim size19 As New SizeF(e.Graphics.MeasureString(printDate, newFont7))
            Dim brush19 As New SolidBrush(Color.Black)
            Dim printLocation19 As New Point(200, topMargin)

            e.Graphics.DrawString(printDate, newFont7, brush19, printLocation19)

            Dim newFont8 As New Font("Arial", 8, FontStyle.Regular)

            printRow = printRow + 1
            topMargin = topMargin + 18
            printDate = "City    : "
            Dim size20 As New SizeF(e.Graphics.MeasureString(printDate, New Font("Courier New", 8, FontStyle.Regular)))
            Dim brush20 As New SolidBrush(Color.Black)
            Dim printLocation20 As New Point(120, topMargin)

            e.Graphics.DrawString(printDate, New Font("Courier New", 8, FontStyle.Regular), brush20, printLocation20)


            printDate = dr("city") & ""
            Dim size21 As New SizeF(e.Graphics.MeasureString(printDate, newFont8))
            Dim brush21 As New SolidBrush(Color.Black)
            Dim printLocation21 As New Point(200, topMargin)

            e.Graphics.DrawString(printDate, newFont8, brush21, printLocation21)

            ' Saves the next record so the following PrintPage call resumes there.
            If printRow >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        ' The closing rule sits 25 below the last record line.
        topMargin = topMargin + 25
        p1 = New Point(50, topMargin)
        p2 = New Point(800, topMargin)
        e.Graphics.DrawLine(myPen, p1, p2)

        ' Whether another page follows depends on curPage against totalPage, not on rows
        ' remaining. totalPage must therefore agree with how many records fit at rowPerPage.
        If curPage < totalPage Then
            e.HasMorePages = True
            ' Incremented before drawing, so the note shows the number of the page that comes
            ' next.
            curPage = curPage + 1


            topMargin = topMargin + 10
            Dim newFont9 As New Font("Arial", 10, FontStyle.Regular)
            printDate = "Continue on Page " & curPage
            Dim size16 As New SizeF(e.Graphics.MeasureString(printDate, newFont9))
            Dim brush16 As New SolidBrush(Color.Black)
            Dim printLocation16 As New Point(50 + (750 - size16.Width), topMargin)
            e.Graphics.DrawString(printDate, newFont9, brush16, printLocation16)
        Else
            topMargin = topMargin + 10
            Dim newFont9 As New Font("Arial", 10, FontStyle.Bold)

            topMargin = topMargin + 1
            Dim newFont10 As New Font("Arial", 7, FontStyle.Regular)
            printDate = "**** End of document ****"

            Dim size9 As New SizeF(e.Graphics.MeasureString(printDate, newFont10))
            Dim brush9 As New SolidBrush(Color.Black)
            Dim printLocation9 As New Point(50 + (750 - size9.Width), topMargin)
            e.Graphics.DrawString(printDate, newFont10, brush9, printLocation9)

            ' "N" prints no stamp, "D" prints the date only and "T" prints the date and time. The
            ' stamp is drawn at x=50, on the same line as the right-aligned end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    printDate = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    printDate = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                Dim size12 As New SizeF(e.Graphics.MeasureString(printDate, newFont10))
                Dim brush12 As New SolidBrush(Color.Black)
                Dim printLocation12 As New Point(50, topMargin)
                e.Graphics.DrawString(printDate, newFont10, brush12, printLocation12)
            End If


            ' Ends the print job. curRow and curPage keep their final values, so printing again
            ' needs them reset first.
            e.HasMorePages = False
        End If
    End Sub
End Class
