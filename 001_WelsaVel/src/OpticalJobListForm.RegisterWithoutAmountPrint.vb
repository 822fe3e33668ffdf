' Draws one page of a two-column job register for a Windows Forms PrintDocument, listing group
' headings, jobs, optional item lines and optional totals from the form's repDt table with no
' amount columns. Each PrintPage call paints the company heading, a date-range title and column
' headings chosen by repOrder. It then walks repDt from curRow, filling the left half of the page
' before moving to the right half. Paging state (curRow, curPage, col, min, max) lives in form
' fields, so each call resumes where the previous page stopped. After the final page the handler
' resets that state to row 1, page 1, column 1, so the next print run starts from the beginning.
Imports System.Data.SqlClient
Imports WelsaVel.CompanyModule
Imports Newtonsoft.Json
Imports System.Security.Cryptography

Partial Public Class OpticalJobListForm
    Inherits System.Windows.Forms.Form

    'Printing Register Without Amount
    Public Sub report_RegisterWithoutAmount(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Handler for PrintDocument.PrintPage, called once per page. It reads its position from
        ' curRow and curPage and reports through e.HasMorePages whether another page follows. It
        ' expects repDt, repOrder, repItem, repTotal, RowPerPage, topRow and TotalPage to be set
        ' before printing starts.
        Dim itm As String = String.Empty

        ' top is the running vertical position in page units. Every drawn line moves it down, and
        ' the column switch further on moves it back up.
        Dim top As Double
        Dim drawPen As Pen
        Dim drawBrush As SolidBrush
        Dim drawPoint As Point
        Dim drawPoint1 As Point
        Dim drawFont As Font
        ' drawFont8i is kept apart from drawFont so total captions keep their bold 8-point font
        ' while drawFont changes between row kinds.
        Dim drawFont8i As Font
        Dim stringSize As SizeF
        Dim str As String = String.Empty
        ' The page counter is drawn only when more than one page is expected. x = 50 + (750 -
        ' width) puts the text's right edge at 800, the right end of the rule lines.
        If TotalPage > 1 Then
            str = "Page : " & curPage & " of " & TotalPage
            drawFont = New Font("Courier New", 10, FontStyle.Regular)
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(CType(50 + (750 - stringSize.Width), Integer), 10)
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
        End If
        ' Header block: the company name sits at 30, and then the two address lines and the phone
        ' follow 20 units apart, all centred.
        top = 30
        drawFont = New Font("Times New Roman", 24, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(compname, drawFont))
        drawBrush = New SolidBrush(Color.Blue)
        ' Centring works as x = 50 + (800 - width) / 2, so a name 300 wide starts at 300 and ends
        ' at 600, centred on 450.
        drawPoint = New Point(CType(50 + ((810 - 10) - stringSize.Width) / 2, Integer), CType(top, Integer))
        e.Graphics.DrawString(compname, drawFont, drawBrush, drawPoint)
        drawFont = New Font("Courier New", 14, FontStyle.Regular)
        top = top + 40
        stringSize = New SizeF(e.Graphics.MeasureString(companyadd, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(CType(50 + ((810 - 10) - stringSize.Width) / 2, Integer), CType(top, Integer))
        e.Graphics.DrawString(companyadd, drawFont, drawBrush, drawPoint)
        top = top + 20
        stringSize = New SizeF(e.Graphics.MeasureString(companyAdd1, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(CType(50 + ((810 - 10) - stringSize.Width) / 2, Integer), CType(top, Integer))
        e.Graphics.DrawString(companyAdd1, drawFont, drawBrush, drawPoint)
        top = top + 20
        stringSize = New SizeF(e.Graphics.MeasureString(compphon, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(CType(50 + ((810 - 10) - stringSize.Width) / 2, Integer), CType(top, Integer))
        e.Graphics.DrawString(compphon, drawFont, drawBrush, drawPoint)
        top += 23
        ' The range title shows repDateFrom and repDateTo as day-month-year and is centred the
        ' same way as the lines above.
        str = "Job List From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        drawFont = New Font("Courier New", 14, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(CType(50 + ((810 - 10) - stringSize.Width) / 2, Integer), CType(top, Integer))
        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
        ' A single 1-unit black pen is reused for every rule and for the centre divider on this
        ' page.
        drawPen = New Pen(System.Drawing.Color.Black, 1)
        top += 22
        drawPoint1 = New Point(50, CInt(top))
        drawPoint = New Point(800, CInt(top))
        e.Graphics.DrawLine(drawPen, drawPoint1, drawPoint)
        ' min and max are form fields. min keeps the y of the rule under the title, where the
        ' centre divider starts. max is cleared on each page and gets a value only if the body
        ' spills into the second column.
        min = top
        max = 0

        ' Headings depend on repOrder and are printed twice: once for the left column at x 50 and
        ' once for the right column at x 430. Every right-hand x is the left one plus 380 (130 to
        ' 510, 300 to 680, 210 to 590). The first heading line names the grouping field shown on
        ' order rows, and the second names the fields shown on job rows. With any other repOrder
        ' value, no heading rows appear and no order or job text is drawn.
        If repOrder = "Date" Then
            top = top + 5
            drawFont = New Font("Courier New", 10, FontStyle.Bold)
            str = "Date"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

            str = "Date"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(430, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


            ' The second heading line sits 15 below the first and labels the job-row fields used
            ' for date grouping: number, party name and station.
            top = top + 15
            str = "Number"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

            str = "Party Name"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(130, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

            str = "Station"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(300, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

            str = "Number"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(430, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


            str = "Party Name"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(510, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


            str = "Station"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(680, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

        ElseIf repOrder = "Party" Then

            ' In party grouping the group line carries the party name and its station, so job rows
            ' need only the number and the date.
            top = top + 5
            drawFont = New Font("Courier New", 10, FontStyle.Bold)
            str = "Party Name"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

            str = "Station"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(300, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


            drawFont = New Font("Courier New", 10, FontStyle.Bold)
            str = "Party Name"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(430, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

            str = "Station"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(680, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


            top = top + 15
            str = "Number"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

            str = "Date"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(130, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


            str = "Number"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(430, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

            str = "Date"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(510, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
        ElseIf repOrder = "Station" Then
            ' In station grouping, job rows show the number, date and party name at 50, 130 and
            ' 210.
            top = top + 5

            drawFont = New Font("Courier New", 10, FontStyle.Bold)
            str = "Station"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


            str = "Station"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(430, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)



            top = top + 15
            str = "Number"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


            str = "Date"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(130, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

            str = "Party Name"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(210, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


            str = "Number"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(430, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

            str = "Date"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(510, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


            str = "Party Name"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(590, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
        ElseIf repOrder = "Status" Then
            ' Status grouping uses the same job-row layout as station grouping. Only the group
            ' line differs.
            top = top + 5
            drawFont = New Font("Courier New", 10, FontStyle.Bold)
            str = "Status"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

            str = "Status"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(430, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


            top = top + 15
            str = "Number"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

            str = "Date"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(130, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

            str = "Party Name"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(210, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

            str = "Number"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(430, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


            str = "Date"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(510, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


            str = "Party Name"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(590, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

        End If

        ' When item lines are on, a third italic heading row in Arial Narrow labels the
        ' description, detail and quantity columns for both halves.
        If repItem = "Yes" Then
            top = top + 15
            drawFont = New Font("Arial Narrow", 9, FontStyle.Italic)
            str = "Product Description"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(55, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


            ' The detail heading is the fixed lens label when comptype contains OPTICAL, and
            ' otherwise the batch heading from settings. Item rows print the same
            ' batch/sph/cyl/axis/addi string in either case.
            If InStr(comptype, "OPTICAL") > 0 Then str = "Eye/Sph/Cyl/Axis/Add" Else str = setupmodule.Setting.BatchHeading
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(230, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

            str = "Qty"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            ' Qty is right-aligned to x 410. For a label 20 wide, x = 350 + (60 - 20) = 390.
            drawPoint = New Point(CType(350 + (60 - stringSize.Width), Integer), CType(top, Integer))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


            str = "Product Description"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(430, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


            If InStr(comptype, "OPTICAL") > 0 Then str = "Eye/Sph/Cyl/Axis/Add" Else str = setupmodule.Setting.BatchHeading
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(610, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

            str = "Qty"
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(CType(730 + (60 - stringSize.Width), Integer), CType(top, Integer))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
        Else
            ' Without item headings, a 20-unit gap stands in for the italic heading line before
            ' the rule.
            top += 20
        End If
        top = top + 15
        drawPoint1 = New Point(50, CInt(top))
        drawPoint = New Point(800, CInt(top))
        e.Graphics.DrawLine(drawPen, drawPoint1, drawPoint)
        ' Backing up 10 here means the first body row, which adds 18, lands 8 below the rule.
        top = top - 10

        ' The body always starts in the left column. R1 counts the body lines on this page and
        ' drives both the column switch and the page break.
        col = 1
        drawFont8i = New Font("Arial", 8, FontStyle.Bold)
        Dim R1 As Integer = 0

        ' curRow is 1-based, hence Rows(i - 1). Each row's tp field picks its kind: order for a
        ' group heading, job, item or total. A page continues from the row after the last one
        ' printed on the previous page.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)

            If col = 1 Then
                ' Order rows start a group in bold and show only the field that repOrder groups
                ' by.
                If repDr("tp") = "order" Then
                    drawFont = New Font("Arial", 8, FontStyle.Bold)
                    R1 = R1 + 1
                    top = top + 18
                    If repOrder = "Date" Then
                        str = repDr("date")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(50, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
                    ElseIf repOrder = "Party" Then
                        ' Mid keeps the first 45 characters of the party name and the first 30 of
                        ' the city, which limits how far each runs across its column.
                        str = Mid(repDr("lname"), 1, 45)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(50, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
                        str = Mid(repDr("city"), 1, 30)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(300, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                    ElseIf repOrder = "Station" Then
                        str = Mid(repDr("city"), 1, 30)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(50, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
                    ElseIf repOrder = "Status" Then
                        ' The status is cut to 12 characters.
                        str = Mid(repDr("status"), 1, 12)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(50, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
                    End If
                ElseIf repDr("tp") = "job" Then
                    ' Each job row counts as one line and moves down 18, whatever repOrder is.
                    drawFont = New Font("Arial", 8, FontStyle.Regular)
                    R1 = R1 + 1
                    top = top + 18
                    If repOrder = "Date" Then
                        ' The job number is cut to 20 characters, and " *" is added whenever the
                        ' account field is anything but N. For example, ABC12 with account Y
                        ' prints as ABC12 *.
                        str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(50, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                        str = Mid(repDr("lname"), 1, 20)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(130, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                        ' The city is drawn in 6-point Arial and cut to 12 characters so it fits
                        ' between x 300 and the centre divider at 425. The font goes back to 8
                        ' point right after, for the rest of the row.
                        drawFont = New Font("Arial", 6, FontStyle.Regular)
                        ' Appending String.Empty gives Mid a string to take the first 12
                        ' characters from.
                        str = Mid(repDr("city") & String.Empty, 1, 12)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(300, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
                        drawFont = New Font("Arial", 8, FontStyle.Regular)

                    ElseIf repOrder = "Party" Then
                        str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(50, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                        ' The date is drawn as the table holds it. No formatting is applied here.
                        str = repDr("date")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(130, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                    ElseIf repOrder = "Station" Then
                        ' Station and status grouping print the number, date and party name, and
                        ' leave the grouped field to the order row above.
                        str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(50, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                        str = repDr("date")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(130, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                        str = Mid(repDr("lname"), 1, 20)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(210, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                    ElseIf repOrder = "Status" Then
                        str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(50, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                        str = repDr("date")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(130, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                        str = Mid(repDr("lname"), 1, 20)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(210, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
                    End If

                ElseIf repDr("tp") = "item" Then
                    ' When repItem is not Yes, item rows are skipped entirely: nothing is drawn,
                    ' R1 is not counted and top does not move, so they take no space on the page.
                    If repItem = "Yes" Then
                        drawFont = New Font("Arial Narrow", 9, FontStyle.Italic)
                        R1 = R1 + 1
                        top = top + 18
                        str = Mid(repDr("billname"), 1, 20)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(55, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


                        ' The detail text joins batch, sph, cyl, axis and addi with slashes, under
                        ' the heading column at x 230.
                        str = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(230, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                        ' Quantity uses DeciStock decimal places. With a setting of 2 the format
                        ' is 0.00, so a qty of 3 prints as 3.00, right-aligned to x 410 like its
                        ' heading.
                        str = Format(Val(repDr("qty")), "0." & New String("0"c, CInt(Val(setupmodule.Setting.DeciStock))))
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(CType(350 + (60 - stringSize.Width), Integer), CType(top, Integer))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
                    End If

                ElseIf repDr("tp") = "total" Then
                    ' When enabled, total rows draw a rule from x 270 to 800 and then the billname
                    ' caption just below it. They move top by 20 in all (19 + 1) instead of 18.
                    If repTotal = "Yes" Then
                        R1 = R1 + 1
                        top = top + 19
                        drawPoint1 = New Point(270, CInt(top))
                        drawPoint = New Point(800, CInt(top))
                        e.Graphics.DrawLine(drawPen, drawPoint1, drawPoint)
                        top = top + 1
                        str = repDr("billname")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont8i))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(270, CInt(top))
                        e.Graphics.DrawString(str, drawFont8i, drawBrush, drawPoint)
                    End If
                End If

            Else ' Col 2

                ' The right column repeats the left-column branches with every x moved by 380, so
                ' a layout change on one side needs the same change here.
                If repDr("tp") = "order" Then
                    drawFont = New Font("Arial", 8, FontStyle.Bold)
                    R1 = R1 + 1
                    top = top + 18
                    If repOrder = "Date" Then
                        str = repDr("date")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(430, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
                    ElseIf repOrder = "Party" Then
                        str = Mid(repDr("lname"), 1, 45)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(430, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
                        str = Mid(repDr("city"), 1, 30)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(680, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                    ElseIf repOrder = "Station" Then
                        str = Mid(repDr("city"), 1, 30)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(430, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
                    ElseIf repOrder = "Status" Then
                        str = Mid(repDr("status"), 1, 12)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(430, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
                    End If
                ElseIf repDr("tp") = "job" Then
                    drawFont = New Font("Arial", 8, FontStyle.Regular)
                    R1 = R1 + 1
                    top = top + 18
                    If repOrder = "Date" Then
                        str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(430, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                        str = Mid(repDr("lname"), 1, 20)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(510, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                        drawFont = New Font("Arial", 6, FontStyle.Regular)
                        str = Mid(repDr("city") & String.Empty, 1, 12)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(680, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
                        drawFont = New Font("Arial", 8, FontStyle.Regular)
                    ElseIf repOrder = "Party" Then
                        str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(430, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                        str = repDr("date")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(510, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
                    ElseIf repOrder = "Station" Then
                        str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(430, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                        str = repDr("date")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(510, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                        str = Mid(repDr("lname"), 1, 20)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(590, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
                    ElseIf repOrder = "Status" Then
                        str = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(430, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                        str = repDr("date")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(510, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                        str = Mid(repDr("lname"), 1, 20)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(590, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
                    End If

                ElseIf repDr("tp") = "item" Then
                    If repItem = "Yes" Then
                        drawFont = New Font("Arial Narrow", 9, FontStyle.Italic)
                        R1 = R1 + 1
                        top = top + 18

                        str = Mid(repDr("billname"), 1, 20)
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(430, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)


                        str = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(610, CInt(top))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)

                        str = Format(Val(repDr("qty")), "0." & New String("0"c, CInt(Val(setupmodule.Setting.DeciStock))))
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(CType(730 + (60 - stringSize.Width), Integer), CType(top, Integer))
                        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
                    End If

                ElseIf repDr("tp") = "total" Then
                    If repTotal = "Yes" Then
                        R1 = R1 + 1
                        top = top + 19
                        drawPoint1 = New Point(270, CInt(top))
                        drawPoint = New Point(800, CInt(top))
                        e.Graphics.DrawLine(drawPen, drawPoint1, drawPoint)
                        top = top + 1
                        str = repDr("billname")
                        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont8i))
                        drawBrush = New SolidBrush(Color.Black)
                        drawPoint = New Point(270, CInt(top))
                        e.Graphics.DrawString(str, drawFont8i, drawBrush, drawPoint)
                    End If
                End If

            End If

            ' Column switch: once RowPerPage lines are counted, max records the left column's
            ' bottom plus 25 for the closing rule and divider. top is then rewound by (RowPerPage
            ' - topRow) rows of 18. With RowPerPage 40 and topRow 0 that is 720, which returns to
            ' the first body row if every left line was 18 high. Each total row on the left
            ' advanced 20, so the right column starts 2 lower per total. With topRow 5 the rewind
            ' is 630, so the right column starts five rows lower.
            If R1 >= RowPerPage And col = 1 Then
                max = top + 25
                col = 2
                top = top - ((RowPerPage - topRow) * 18)
            End If
            ' Page break: the page is full once R1 + topRow reaches twice RowPerPage. That is
            ' after 80 lines with RowPerPage 40 and topRow 0, or after 75 when topRow is 5. curRow
            ' is set to the next row so the following PrintPage call continues from there.
            If R1 + topRow >= RowPerPage * 2 Then
                curRow = i + 1
                Exit For
            End If

        Next
        ' After the rows, top gets a 25-unit margin. If the right column was used, the closing
        ' rule goes at max, under the left column. Otherwise max takes top so the divider reaches
        ' the closing rule.
        top += 25
        If max > 0 Then
            top = max
        Else
            max = top
        End If
        drawPoint1 = New Point(50, CInt(top))
        drawPoint = New Point(800, CInt(top))
        e.Graphics.DrawLine(drawPen, drawPoint1, drawPoint)
        ' The centre divider at x 425 runs from the rule under the title (min) down to max and
        ' separates the two columns.
        drawPoint1 = New Point(425, CInt(min))
        drawPoint = New Point(425, CInt(max))
        e.Graphics.DrawLine(drawPen, drawPoint1, drawPoint)
        ' Whether another page follows depends only on curPage compared with TotalPage, which must
        ' already be set. curPage is advanced here so the next call prints the correct page
        ' counter. Exit Sub skips the reset below, so curRow carries over to the next page.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            top = top + 10
            drawFont = New Font("Arial", 10, FontStyle.Regular)
            str = "Continue on Page " & curPage
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            ' The continuation note is right-aligned to x 800, because 50 + (810 - 60 - width)
            ' equals 800 - width.
            drawPoint = New Point(CType(50 + (810 - 60 - stringSize.Width), Integer), CType(top, Integer))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
            Exit Sub
        Else
            top = top + 10
        End If
        top = top + 1

        ' The closing footer appears only on the last page. The end marker is right-aligned to
        ' 800, and an optional print stamp goes at the left margin on the same line.
        drawFont = New Font("Arial", 7, FontStyle.Regular)
        str = "**** End of document ****"
        stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
        drawBrush = New SolidBrush(Color.Black)
        drawPoint = New Point(CType(50 + (810 - 60 - stringSize.Width), Integer), CType(top, Integer))
        e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
        ' A PrintReportDateTime of N leaves the stamp out, D prints today's date and T prints the
        ' date with a 24-hour time.
        If setupmodule.Setting.PrintReportDateTime <> "N" Then
            If setupmodule.Setting.PrintReportDateTime = "D" Then
                str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                str = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            stringSize = New SizeF(e.Graphics.MeasureString(str, drawFont))
            drawBrush = New SolidBrush(Color.Black)
            drawPoint = New Point(50, CInt(top))
            e.Graphics.DrawString(str, drawFont, drawBrush, drawPoint)
        End If
        ' Clearing the shared state after the last page lets the same PrintDocument print again
        ' from row 1, page 1. totCash and totCr are cleared too, although this layout draws no
        ' amounts.
        totCash = 0
        totCr = 0
        curRow = 1
        curPage = 1
        col = 1
        ' Setting HasMorePages to False ends the print job after this page.
        e.HasMorePages = False
    End Sub



End Class
