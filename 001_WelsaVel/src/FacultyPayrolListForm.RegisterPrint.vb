' Draws the register report onto printed pages, one PrintPage event at a time. Each call draws a
' fixed header first: an optional page counter, the centred company block, the title, a rule and
' column headings chosen by repOrder. It then walks repDt from curRow and draws each row according
' to its tp field, stopping once RowPerPage counted rows fill the page. The table position, the
' page number and the running grand totals are kept in form fields, so they carry from one call to
' the next and must be reset by the caller before each print run. The last page adds the grand
' totals line and an end marker, and clears the sums.
Imports Ionic.Zip
Imports Microsoft.AspNetCore.SignalR.Client
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Security.AccessControl
Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Print-page handler, called once per page. Position across pages is kept in curRow and
    ''' curPage, and the running sums in totGross through totTotal. Before printing starts, curRow
    ''' must be set to the first row (1-based), curPage to 1 and the sums to 0. The sums go back to
    ''' 0 only after the last page prints.
    ''' </summary>
    Public Sub report_Register(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)


        ' 750 is the span of the rules and of the right-aligned texts, measured from x = 50.
        ' Remarks are drawn at x = 800, past that span, so the layout widens to 1080 when they are
        ' wanted. The text box must hold exactly "Not Req." to keep the narrow layout.
        Dim PerPageWidth As Double = 750

        ' h starts again at 30 on every call, so each page lays out from the top. It grows only by
        ' whole steps, apart from the single pull-back of 10 after the heading rule.
        Dim h As Double
        ' myfont is replaced many times on a page and myfont1 is set once just before the rows.
        ' myfont2 is created only when item headings or item rows print, which is why its disposal
        ' at the end checks for Nothing.
        Dim myfont, myfont1, myfont2 As Font
        ' Holds each text in turn, just before it is measured and drawn.
        Dim mystring As String = String.Empty
        ' The measured size matters only for centred or right-aligned text. Left-aligned text is
        ' measured but its size is not used.
        Dim size As SizeF
        ' Reused for every text position. It is built from Double arithmetic, so the coordinates
        ' are converted to whole numbers when each Point is made.
        Dim point As Point
        ' A new brush is made before each string and is what DrawString fills the text with.
        Dim sb As SolidBrush
        ' One pen, created after the title, draws every rule on the page, including the short
        ' subtotal rules.
        Dim p As Pen
        ' q1 and p1 are the two ends of whichever rule is being drawn.
        Dim q1, p1 As Point

        ' The same exact-text test is repeated for the Remark heading and for each job row's
        ' remark, so the wider layout and the remark column always appear together.
        If txtRemarkCond.Text <> "Not Req." Then
            ' Widening moves only items placed relative to PerPageWidth: the page counter, the
            ' full-width rules, the Continue and end-of-document texts, and the centre line of the
            ' header block. Column positions are fixed numbers and do not move.
            PerPageWidth = 1080
        End If

        ' TotalPage is read here, not worked out, so it must already hold the page count before
        ' the first page is printed.
        If TotalPage > 1 Then

            ' The page counter is left off single-page reports.
            mystring = "Page : " & curPage & " of " & TotalPage
            ' Courier New is fixed-width, so the counter's measured width grows by the same amount
            ' for each extra digit.
            myfont = New Font("Courier New", 10, FontStyle.Regular)
            ' Measured so the counter can end flush with the right edge of the rules.
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            ' Right-aligned against 50 + PerPageWidth. With width 750 and a 100-wide string, the
            ' text starts at 700. Point takes whole numbers, so the Double result is rounded.
            point = New Point(50 + (PerPageWidth - size.Width), 10)
            ' Drawn at y = 10, above the company name that starts at h = 30.
            e.Graphics.DrawString(mystring, myfont, sb, point)

        End If


        ' h is the vertical cursor. Every later line is placed by adding to it, so changing one
        ' step moves everything after it.
        h = 30
        ' 24 point bold is the largest text on the page, and the next line starts 40 below it.
        myfont = New Font("Times New Roman", 24, FontStyle.Bold)
        ' Measured so the name can be centred on the same axis as the lines below.
        size = e.Graphics.MeasureString(compname, myfont)
        ' The name is the only text drawn in blue. Every other string on the page uses a black
        ' brush.
        sb = New SolidBrush(Color.Blue)
        ' Centred within PerPageWidth + 50, then shifted by the 50 margin. Width 750 and a
        ' 300-wide name give x = 50 + (800 - 300) / 2 = 300.
        point = New Point(50 + ((PerPageWidth + 50) - size.Width) / 2, h)
        e.Graphics.DrawString(compname, myfont, sb, point)
        ' Arial 10 regular serves all three address lines below, so it is set once here.
        myfont = New Font("Arial", 10, FontStyle.Regular)

        h += 40
        ' Each address line is measured and centred on the same axis as the company name.
        size = e.Graphics.MeasureString(companyadd, myfont)
        sb = New SolidBrush(Color.Black)
        point = New Point(50 + ((PerPageWidth + 50) - size.Width) / 2, h)
        e.Graphics.DrawString(companyadd, myfont, sb, point)

        h += 20
        ' Only companyAdd1 is drawn on this second address line.
        size = e.Graphics.MeasureString(companyAdd1, myfont)
        sb = New SolidBrush(Color.Black)
        point = New Point(50 + ((PerPageWidth + 50) - size.Width) / 2, h)
        e.Graphics.DrawString(companyAdd1, myfont, sb, point)

        h += 20
        ' compphon takes the third line under the name, again centred.
        size = e.Graphics.MeasureString(compphon, myfont)
        sb = New SolidBrush(Color.Black)
        point = New Point(50 + ((PerPageWidth + 50) - size.Width) / 2, h)
        e.Graphics.DrawString(compphon, myfont, sb, point)


        ' The report title starts 23 below the last address line.
        h += 23
        ' The title joins repFormat with the period, both dates shown as dd-MM-yyyy.
        mystring = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        ' Courier New 14 bold sets the title apart from the Arial address lines.
        myfont = New Font("Courier New", 14, FontStyle.Bold)
        size = e.Graphics.MeasureString(mystring, myfont)
        sb = New SolidBrush(Color.Black)
        ' With the remark layout on, the centre axis moves: width 1080 gives x = 50 + (1130 -
        ' title width) / 2.
        point = New Point(50 + ((PerPageWidth + 50) - size.Width) / 2, h)
        e.Graphics.DrawString(mystring, myfont, sb, point)


        ' A pen of width 1 is kept until the end of the call and disposed there.
        p = New Pen(Color.Black, 1)

        ' The top rule sits 22 below the title and spans x = 50 to 800, or x = 50 to 1130 with
        ' remarks.
        h += 22
        q1 = New Point(50, h)
        p1 = New Point(PerPageWidth + 50, h)
        e.Graphics.DrawLine(p, q1, p1)

        ' Each grouping prints a two-line header: the group field on the first line and the
        ' document columns on the second. The left positions here must match those used for job
        ' rows further down.
        If repOrder = "Date" Then


            ' Each grouping branch starts 5 below the top rule. If repOrder matches none of the
            ' four values, no column headings print, and the row branches below draw no group or
            ' job text.
            h += 5
            myfont = New Font("Courier New", 10, FontStyle.Bold)
            ' In the Date layout the date is the group field, so it alone fills the first header
            ' line.
            mystring = "Date"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(50, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


            ' The second header line is 15 below the first. Every later header row builds on this
            ' h.
            h += 15
            ' Number starts at 50, above job numbers that are right-aligned to end at 125 in this
            ' layout.
            mystring = "Number"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(50, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            ' Party Name at 130 matches the left edge of the party name on this layout's job rows.
            mystring = "Party Name"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(130, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            ' Station at 300 lines up with the 6 point city text on this layout's job rows.
            mystring = "Station"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(300, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


            ' Right-aligned so its last letter ends at 460, like the gross figures below. A
            ' heading 45 wide would start at 415.
            mystring = "Gross"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(370 + (90 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            ' Disc. ends at 520, in a column 60 wide.
            mystring = "Disc."
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(460 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


            ' Tax ends at 580.
            mystring = "Tax"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(520 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            ' Oth+- ends at 640.
            mystring = "Oth+-"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(580 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            ' R.Off ends at 700.
            mystring = "R.Off"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(640 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            ' Total uses a column 90 wide that ends at 795. It starts at 705, five past the end of
            ' R.Off.
            mystring = "Total"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(705 + (90 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

        ElseIf repOrder = "Party" Then

            ' In the Party layout the group heading carries both the party name and the station,
            ' so both fields head the first line.
            h += 5
            myfont = New Font("Courier New", 10, FontStyle.Bold)
            mystring = "Party Name"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(50, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            ' Station at 350 matches where the city is drawn on Party group headings.
            mystring = "Station"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(350, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            ' The second line leaves out party and station, because the group headings already
            ' show them.
            h += 15
            mystring = "Number"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(50, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


            ' Date at 130 is where job rows print their date in this layout.
            mystring = "Date"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(130, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            ' From here on, the amount headings repeat the Date layout's positions exactly, and
            ' all four layouts share them.
            mystring = "Gross"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(370 + (90 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            mystring = "Disc."
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(460 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


            mystring = "Tax"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(520 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            mystring = "Oth+-"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(580 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            mystring = "R.Off"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(640 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


            mystring = "Total"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(705 + (90 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


        ElseIf repOrder = "Station" Then

            ' In the Station layout the city is the group field and fills the first line.
            h += 5
            myfont = New Font("Courier New", 10, FontStyle.Bold)
            mystring = "Station"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(50, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


            ' On this second line Date moves to 130 and Party Name to 210, because there is no
            ' Station column.
            h += 15
            mystring = "Number"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(50, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


            mystring = "Date"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(130, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            ' 210 matches the party name position on Station and Status job rows.
            mystring = "Party Name"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(210, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            ' The amount headings use the same shared positions as in the other layouts.
            mystring = "Gross"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(370 + (90 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            mystring = "Disc."
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(460 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


            mystring = "Tax"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(520 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            mystring = "Oth+-"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(580 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            mystring = "R.Off"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(640 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


            mystring = "Total"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(705 + (90 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


        ElseIf repOrder = "Status" Then


            ' In the Status layout the status field heads each group on the first line.
            h += 5
            myfont = New Font("Courier New", 10, FontStyle.Bold)
            mystring = "Status"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(50, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


            ' The second line matches the Station layout column for column.
            h += 15
            mystring = "Number"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(50, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


            mystring = "Date"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(130, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            mystring = "Party Name"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(210, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


            ' The amount headings use the shared positions again.
            mystring = "Gross"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(370 + (90 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            mystring = "Disc."
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(460 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


            mystring = "Tax"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(520 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            mystring = "Oth+-"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(580 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

            mystring = "R.Off"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(640 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)


            mystring = "Total"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(705 + (90 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

        End If

        ' Drawn on the second header line, using whichever font the grouping branch set last.
        If txtRemarkCond.Text <> "Not Req." Then
            ' x = 800 is also where each job row's remark starts, at the right edge of the narrow
            ' layout.
            mystring = "Remark"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            point = New Point(800, h)
            e.Graphics.DrawString(mystring, myfont, sb, point)
        End If

        ' Only the exact value "Yes" adds the item heading line, and the same test gates the item
        ' rows.
        If repItem = "Yes" Then

            ' Item headings sit on a third line, 15 below the column headings.
            h += 15
            ' Italic Arial 10 marks the item heading line. Item rows use 8 point italic of the
            ' same face.
            myfont2 = New Font("Arial", 10, FontStyle.Italic)
            ' Starts at 80, the indent used by each item's product name.
            mystring = "Product Description"
            size = e.Graphics.MeasureString(mystring, myfont2)
            sb = New SolidBrush(Color.Black)
            point = New Point(80, h)
            e.Graphics.DrawString(mystring, myfont2, sb, point)

            ' InStr above 0 means "OPTICAL" appears anywhere in comptype. The same test picks the
            ' item row content below, so header and rows agree.
            If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                mystring = "Eye/Sph/Cyl/Axis/Add"
            Else
                mystring = Setting.BatchHeading
            End If


            ' The batch heading is drawn left-aligned at 380, where each item's batch text begins.
            size = e.Graphics.MeasureString(mystring, myfont2)
            sb = New SolidBrush(Color.Black)
            point = New Point(380, h)
            e.Graphics.DrawString(mystring, myfont2, sb, point)
            ' Qty is right-aligned to end at 600, where the quantity or remainder on item rows
            ' ends. The whole-pack count at 560 has no heading of its own.
            mystring = "Qty"
            size = e.Graphics.MeasureString(mystring, myfont2)
            sb = New SolidBrush(Color.Black)
            point = New Point(540 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont2, sb, point)
            ' Rate ends at 695, where each item's rate ends.
            mystring = "Rate"
            size = e.Graphics.MeasureString(mystring, myfont2)
            sb = New SolidBrush(Color.Black)
            point = New Point(595 + (100 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont2, sb, point)
            ' Amount ends at 795, the same right edge as the Total column.
            mystring = "Amount"
            size = e.Graphics.MeasureString(mystring, myfont2)
            sb = New SolidBrush(Color.Black)
            point = New Point(695 + (100 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont2, sb, point)
        Else

            ' Without item headings the gap is 20, against 15 for the heading line, so the rule
            ' below sits a little lower.
            h += 20

        End If

        ' The second rule, 15 below the last heading line, closes the header block.
        h += 15
        q1 = New Point(50, h)
        p1 = New Point(PerPageWidth + 50, h)
        e.Graphics.DrawLine(p, q1, p1)

        ' Pulls the cursor back up, so the first row, which adds 18 before drawing, starts 8 below
        ' the rule.
        h -= 10

        ' This 8 point bold font is shared by group subtotal rows and the grand totals line.
        myfont1 = New Font("Arial", 8, FontStyle.Bold)
        ' RowCount counts rows drawn on this page only. It restarts at 0 on every call and is
        ' checked against RowPerPage after each row.
        Dim RowCount As Integer = 0

        ' curRow is 1-based, so the loop runs to Rows.Count inclusive and indexes row - 1. If
        ' curRow is already past the last row, no rows are drawn.
        For row As Integer = curRow To repDt.Rows.Count

            ' repDr is a form field, so after the call it still holds the last row read.
            repDr = repDt.Rows(row - 1)

            ' The row's tp field decides its layout. "order" is a group heading, "job" a document
            ' line, "item" a product line under it and "total" a group subtotal. Any other tp
            ' draws nothing and does not count toward the page.
            If repDr("tp") = "order" Then

                ' Group headings use Arial 9 bold.
                myfont = New Font("Arial", 9, FontStyle.Bold)
                ' The row is counted and h moves even if repOrder matches no branch below. In that
                ' case the row takes up a line but draws nothing.
                RowCount = RowCount + 1
                ' Each row moves down 18 before drawing, so this value is the gap from the
                ' previous row.
                h += 18

                If repOrder = "Date" Then

                    ' The date is drawn as stored in the row, without reformatting.
                    mystring = repDr("date")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(50, h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                ElseIf repOrder = "Party" Then

                    ' Group headings cut long text: party name to 45 characters and city to 30.
                    mystring = Mid(repDr("lname"), 1, 45)
                    ' The shortened party name starts at the left margin, 50.
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(50, h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    ' The city goes at 350, under this layout's Station heading.
                    mystring = Mid(repDr("city"), 1, 30)
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(350, h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                ElseIf repOrder = "Station" Then

                    ' Station headings show the city, cut to 30 characters, at the left margin.
                    mystring = Mid(repDr("city"), 1, 30)
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(50, h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)


                ElseIf repOrder = "Status" Then

                    ' Status headings are cut to 12 characters.
                    mystring = Mid(repDr("status"), 1, 12)
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(50, h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)


                End If

            ElseIf repDr("tp") = "job" Then

                ' Job rows start in Arial 9 bold. The Date layout switches to smaller fonts for
                ' the city and the amounts.
                myfont = New Font("Arial", 9, FontStyle.Bold)
                ' As with group headings, an unmatched repOrder still counts this row and moves h,
                ' but nothing is drawn and nothing is added to the sums.
                RowCount = RowCount + 1
                h += 18

                ' The job branch repeats the grouping choice made for the headings, so each
                ' layout's values sit under its own header.
                If repOrder = "Date" Then

                    ' Number is cut to 20 characters, and " *" is added when the account field is
                    ' anything but "N". In this layout the number is right-aligned to end at x =
                    ' 125. The other layouts start it at x = 50.
                    mystring = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    ' The trailing " *" is included in the measured width, so a starred number
                    ' shifts left and keeps the same right edge.
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    ' A number 60 wide starts at 65. Text wider than 75 starts left of the 50
                    ' margin.
                    point = New Point(50 + (75 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)


                    ' The party name is cut to 20 characters here, against 45 on Party group
                    ' headings, to stay clear of the Station column at 300.
                    mystring = Mid(repDr("lname"), 1, 20)
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(130, h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    ' City is shown in 6 point and cut to 12 characters to fit the narrow Station
                    ' column at x = 300. The amounts that follow switch to 8 point.
                    myfont = New Font("Arial", 6, FontStyle.Regular)
                    ' Appending "" turns a null city into an empty string before Mid cuts it.
                    mystring = Mid(repDr("city") & "", 1, 12)
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(300, h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    myfont = New Font("Arial", 8, FontStyle.Regular)
                    ' The format is "0." followed by Setting.Deci zeros, so Deci 2 gives "0.00"
                    ' and gross 1234.5 prints 1234.50. Gross, discount, tax and other print "-"
                    ' when zero or negative. Round-off tests <> 0, so a negative round-off still
                    ' shows.
                    mystring = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    ' Amount columns are right-aligned with x = left + (width - text width). Gross
                    ' ends at 460, Disc. at 520, Tax at 580, Oth+- at 640, R.Off at 700 and Total
                    ' at 795. These match the header positions, so change both together.
                    point = New Point(370 + (90 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)


                    ' Discount shows only when above zero and ends at 520.
                    mystring = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(460 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    ' Tax ends at 580.
                    mystring = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(520 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    ' Other ends at 640.
                    mystring = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(580 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    ' Round-off ends at 700. With Deci at 2, a value of -0.5 prints as -0.50.
                    mystring = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(640 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    ' Only the Date layout shows the cancel text. Val of "** CANCEL **" is 0, so
                    ' in every layout a cancelled document adds only its cash to the Total sum.
                    If repDr("final") = "** CANCEL **" Then
                        ' The label replaces the amount only in the Total column. The other
                        ' columns still print the row's own values.
                        mystring = "** CANCEL **"
                    Else
                        ' Total is cash plus final. With Setting.Deci at 2, cash 0 and final 1180
                        ' print 1180.00. A sum of zero or less prints "-".
                        mystring = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    End If

                    ' Either text is right-aligned to end at 795.
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(705 + (90 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    ' Grand totals are collected only from job rows as they are drawn, so they
                    ' span all pages. Group total rows are never added, which keeps subtotals from
                    ' being counted twice.
                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    ' Values printed as "-" are still added here, so a negative gross lowers
                    ' totGross even though its row shows "-".
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

                ElseIf repOrder = "Party" Then

                    ' In the Party layout a job row shows only the number, the date and the
                    ' amounts. Party and city appear in the group heading above it.
                    myfont = New Font("Arial", 9, FontStyle.Bold)

                    ' Here the number starts at the left margin instead of being right-aligned.
                    mystring = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(50, h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    ' The date goes at 130, drawn as stored.
                    mystring = repDr("date")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(130, h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)


                    ' The amounts use the shared right edges: 460, 520, 580, 640, 700 and 795.
                    mystring = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(370 + (90 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)


                    mystring = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(460 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    mystring = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(520 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    mystring = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(580 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    mystring = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(640 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)


                    ' A cancelled document shows only its cash here, or "-" when cash is zero,
                    ' because only the Date layout prints the cancel label.
                    mystring = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(705 + (90 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    ' These are the same grand-total sums as in the Date layout, so the last
                    ' page's totals do not depend on the grouping.
                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))


                ElseIf repOrder = "Station" Then

                    ' Station layout job rows add the party name at 210, since the station is in
                    ' the group heading.
                    myfont = New Font("Arial", 9, FontStyle.Bold)

                    mystring = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(50, h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)


                    mystring = repDr("date")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(130, h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    ' The party name is cut to 20 characters, as in the Date layout.
                    mystring = Mid(repDr("lname"), 1, 20)
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(210, h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    ' The amount columns from here down match the other layouts.
                    mystring = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(370 + (90 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)


                    mystring = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(460 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    mystring = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(520 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    mystring = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(580 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    mystring = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(640 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    mystring = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(705 + (90 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)


                    ' The sums are added the same way as in every other layout.
                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))

                ElseIf repOrder = "Status" Then

                    ' Status layout job rows use the same columns as the Station layout.
                    myfont = New Font("Arial", 9, FontStyle.Bold)
                    mystring = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(50, h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    mystring = repDr("date")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(130, h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    mystring = Mid(repDr("lname"), 1, 20)
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(210, h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)


                    mystring = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(370 + (90 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)


                    mystring = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(460 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    mystring = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(520 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    mystring = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(580 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    mystring = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(640 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)

                    mystring = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(705 + (90 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)


                    ' The sums are added as in the other layouts.
                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))


                End If
                ' Uses whichever font was set last in the job branch: 8 point regular in the Date
                ' layout, 9 point bold in the others.
                If txtRemarkCond.Text <> "Not Req." Then
                    ' The remark is printed in full at 800. Unlike the other text fields, it is
                    ' not cut with Mid.
                    mystring = repDr("remark")
                    size = e.Graphics.MeasureString(mystring, myfont)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(800, h)
                    e.Graphics.DrawString(mystring, myfont, sb, point)
                End If

            ElseIf repDr("tp") = "item" Then

                If repItem = "Yes" Then

                    myfont2 = New Font("Arial", 8, FontStyle.Italic)
                    RowCount = RowCount + 1
                    h += 18

                    ' Product name is cut to 20 characters. Item rows use 8 point italic and start
                    ' at x = 80, so they sit indented under their document.
                    mystring = Mid(repDr("billname"), 1, 20)
                    size = e.Graphics.MeasureString(mystring, myfont2)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(80, h)
                    e.Graphics.DrawString(mystring, myfont2, sb, point)

                    If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                        ' Optical items join batch, sph, cyl, axis and addi. A spaced " / "
                        ' follows the batch, and a plain "/" separates the rest.
                        mystring = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                    Else
                        ' Appending "" makes a null batch print as empty text.
                        mystring = repDr("batch") & ""
                    End If

                    size = e.Graphics.MeasureString(mystring, myfont2)
                    sb = New SolidBrush(Color.Black)
                    ' The batch text starts at 380, under its heading.
                    point = New Point(380, h)
                    e.Graphics.DrawString(mystring, myfont2, sb, point)
                    ' With multi-unit billing, quantity is split into whole packs and a remainder.
                    ' For example, qty 27 and pack 12 print 2 ending at x = 560 and 3 ending at x
                    ' = 600.
                    If Setting.MultiUnitBill = "Y" Then
                        ' Int drops the fraction, so this is the count of whole packs.
                        mystring = Int(Val(repDr("qty")) / repDr("pack"))
                        size = e.Graphics.MeasureString(mystring, myfont2)
                        sb = New SolidBrush(Color.Black)
                        ' The whole-pack count ends at 560, just left of the Qty column.
                        point = New Point(500 + (60 - size.Width), h)
                        e.Graphics.DrawString(mystring, myfont2, sb, point)
                    End If
                    If Setting.MultiUnitBill = "Y" Then
                        ' The remainder is what is left after the whole packs are taken out. It is
                        ' printed without the Setting.Deci pattern.
                        mystring = repDr("qty") - Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack")
                    Else
                        ' Without multi-unit billing, qty uses the same Setting.Deci pattern as
                        ' the amounts.
                        mystring = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
                    End If


                    size = e.Graphics.MeasureString(mystring, myfont2)
                    sb = New SolidBrush(Color.Black)
                    ' Either form of the quantity ends at 600, under the Qty heading.
                    point = New Point(540 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont2, sb, point)

                    ' Rate and amount are always formatted, so a zero prints as 0.00 (with Deci at
                    ' 2) instead of "-".
                    mystring = Format(Val(repDr("rate")), "0." & New String("0", Setting.Deci))
                    size = e.Graphics.MeasureString(mystring, myfont2)
                    sb = New SolidBrush(Color.Black)
                    ' Rate ends at 695.
                    point = New Point(595 + (100 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont2, sb, point)

                    mystring = Format(Val(repDr("amount")), "0." & New String("0", Setting.Deci))
                    size = e.Graphics.MeasureString(mystring, myfont2)
                    sb = New SolidBrush(Color.Black)
                    ' Amount ends at 795, under both the item Amount heading and the Total column.
                    point = New Point(695 + (100 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont2, sb, point)

                End If

            ElseIf repDr("tp") = "total" Then

                ' Subtotal rows draw a rule from 270 to 800, then the group label from billname at
                ' 270. The one-unit step after the rule keeps the text off the line.
                If repTotal = "Yes" Then
                    ' Counted only when repTotal is "Yes". Otherwise the row is skipped entirely
                    ' and takes no space.
                    RowCount = RowCount + 1
                    ' 19, plus the 1 after the rule, puts the subtotal text 20 below the previous
                    ' row, two more than other rows.
                    h += 19
                    ' The rule spans 270 to 800 in both layouts and does not widen with remarks.
                    q1 = New Point(270, h)
                    p1 = New Point(800, h)
                    e.Graphics.DrawLine(p, q1, p1)

                    h += 1
                    ' The label and the figures on subtotal rows all use the shared 8 point bold
                    ' font.
                    mystring = repDr("billname")
                    size = e.Graphics.MeasureString(mystring, myfont1)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(270, h)
                    e.Graphics.DrawString(mystring, myfont1, sb, point)


                    ' Gross, discount, tax, other and round-off come from the total row's own
                    ' fields and follow the same "-" rule as job rows.
                    mystring = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont1)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(370 + (90 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont1, sb, point)


                    mystring = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont1)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(460 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont1, sb, point)

                    mystring = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont1)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(520 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont1, sb, point)

                    mystring = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont1)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(580 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont1, sb, point)

                    mystring = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont1)
                    sb = New SolidBrush(Color.Black)
                    point = New Point(640 + (60 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont1, sb, point)


                    mystring = IIf(Val(repDr("total")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", Setting.Deci)), "-")
                    size = e.Graphics.MeasureString(mystring, myfont1)
                    sb = New SolidBrush(Color.Black)
                    ' Ends at 795, like the Total column.
                    point = New Point(705 + (90 - size.Width), h)
                    e.Graphics.DrawString(mystring, myfont1, sb, point)

                End If

            End If

            ' Only drawn rows count here. Item rows count only when repItem is "Yes", and total
            ' rows only when repTotal is "Yes". When the page is full, curRow points at the next
            ' unprinted row so the next call resumes there. If the loop ends on its own, curRow is
            ' left unchanged.
            If RowCount >= RowPerPage Then

                ' row + 1 is the next row in 1-based terms, and the next call's loop starts from
                ' it.
                curRow = row + 1
                Exit For

            End If

        Next

        ' Closing rule after the last row on the page.
        h += 25
        ' Placed 25 below the last row drawn, so its height depends on how many rows, and of which
        ' kinds, are on the page.
        q1 = New Point(50, h)
        p1 = New Point(PerPageWidth + 50, h)
        e.Graphics.DrawLine(p, q1, p1)

        ' Whether another page follows depends only on curPage against TotalPage, not on rows left
        ' in repDt. TotalPage must be worked out with the same RowPerPage and the same
        ' row-counting rules as the loop above, or rows are cut off or blank pages appear.
        If curPage < TotalPage Then

            ' curPage moves forward here, so both the "Continue on Page" text and the next call's
            ' page counter already show the next number.
            e.HasMorePages = True
            ' curPage is incremented before the text below, so page 1 prints "Continue on Page 2".
            curPage += 1
            ' The Continue text sits 10 below the closing rule.
            h += 10
            myfont = New Font("Arial", 10, FontStyle.Regular)
            mystring = "Continue on Page " & curPage
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            ' Right-aligned to the right end of the rules.
            point = New Point(50 + (PerPageWidth - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)

        Else

            ' Grand totals print only on the last page. Each sum is cleared right after it is
            ' drawn, so a later print run starts from zero.
            e.HasMorePages = False

            ' The totals line sits 10 below the closing rule.
            h += 10
            ' The label starts at 270, the same left edge as the subtotal labels.
            mystring = "Grand Totals : "
            size = e.Graphics.MeasureString(mystring, myfont1)
            sb = New SolidBrush(Color.Black)
            point = New Point(270, h)
            e.Graphics.DrawString(mystring, myfont1, sb, point)

            ' Same display rule as job rows: zero or negative sums print "-", while round-off
            ' prints whenever it is nonzero.
            mystring = IIf(totGross > 0, Format(totGross, "0." & New String("0", Setting.Deci)), "-")
            size = e.Graphics.MeasureString(mystring, myfont1)
            sb = New SolidBrush(Color.Black)
            ' The totals use the shared right edges, so they line up with every amount column
            ' above.
            point = New Point(370 + (90 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont1, sb, point)
            totGross = 0

            mystring = IIf(totDisc > 0, Format(totDisc, "0." & New String("0", Setting.Deci)), "-")
            size = e.Graphics.MeasureString(mystring, myfont1)
            sb = New SolidBrush(Color.Black)
            point = New Point(460 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont1, sb, point)
            totDisc = 0

            mystring = IIf(totTax > 0, Format(totTax, "0." & New String("0", Setting.Deci)), "-")
            size = e.Graphics.MeasureString(mystring, myfont1)
            sb = New SolidBrush(Color.Black)
            point = New Point(520 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont1, sb, point)
            totTax = 0

            mystring = IIf(totOther > 0, Format(totOther, "0." & New String("0", Setting.Deci)), "-")
            size = e.Graphics.MeasureString(mystring, myfont1)
            sb = New SolidBrush(Color.Black)
            point = New Point(580 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont1, sb, point)
            totOther = 0

            ' The round-off total prints whenever it is nonzero, so a negative net round-off shows
            ' with its sign.
            mystring = IIf(totRoff <> 0, Format(totRoff, "0." & New String("0", Setting.Deci)), "-")
            size = e.Graphics.MeasureString(mystring, myfont1)
            sb = New SolidBrush(Color.Black)
            point = New Point(640 + (60 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont1, sb, point)
            totRoff = 0

            ' totTotal prints "-" when the cash-plus-final sum over all job rows is zero or less.
            mystring = IIf(totTotal > 0, Format(totTotal, "0." & New String("0", Setting.Deci)), "-")
            size = e.Graphics.MeasureString(mystring, myfont1)
            sb = New SolidBrush(Color.Black)
            point = New Point(705 + (90 - size.Width), h)
            e.Graphics.DrawString(mystring, myfont1, sb, point)
            totTotal = 0


            ' The final rule sits 19 below the totals line.
            h += 19
            q1 = New Point(50, h)
            p1 = New Point(PerPageWidth + 50, h)
            e.Graphics.DrawLine(p, q1, p1)

            h += 1
            ' Arial 7 is used for both the end marker and the print date.
            myfont = New Font("Arial", 7, FontStyle.Regular)
            mystring = "**** End of document ****"
            size = e.Graphics.MeasureString(mystring, myfont)
            sb = New SolidBrush(Color.Black)
            ' Right-aligned to the rule edge, which is 800, or 1130 with remarks.
            point = New Point(50 + (PerPageWidth - size.Width), h)
            e.Graphics.DrawString(mystring, myfont, sb, point)
            ' "D" prints the date only and "T" the date and time, at the left edge on the same
            ' line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then
                ' "D" prints today's date as dd-MMM-yyyy.
                If Setting.PrintReportDateTime = "D" Then
                    mystring = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    ' "T" adds the time in 24-hour form.
                    mystring = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                size = e.Graphics.MeasureString(mystring, myfont)
                sb = New SolidBrush(Color.Black)
                ' Drawn at the left margin, on the same line as the end marker.
                point = New Point(50, h)
                e.Graphics.DrawString(mystring, myfont, sb, point)
            End If

        End If

        ' Release the drawing objects made for this page, including those no longer referenced.
        p.Dispose() : sb.Dispose() : myfont.Dispose() : myfont1.Dispose()
        ' myfont2 stays Nothing when repItem is not "Yes", because neither the item heading nor
        ' any item row creates it.
        If myfont2 IsNot Nothing Then myfont2.Dispose()
        ' Forcing a collection and waiting for finalizers lets the fonts and brushes replaced
        ' during the page release their handles before the next page is drawn.
        GC.Collect() : GC.WaitForPendingFinalizers()

    End Sub

End Class
