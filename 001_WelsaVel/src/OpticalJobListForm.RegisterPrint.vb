' Draws one page of a job register on each call. The page starts with a centred company header,
' the report title and the date range. A two-line column heading, chosen by repOrder, comes next,
' followed by rows taken in order from repDt, which can be group headers, jobs, lens lines or
' group subtotals. On the final page the handler also prints grand totals and a footer line. The
' page position and the running totals are kept in shared fields rather than locals, so each call
' carries on from where the previous one stopped. repDt, repOrder, repItem, repTotal, RowPerPage
' and TotalPage must be set before printing begins. After the last page the handler sets curRow
' and curPage back to 1 and the totals back to zero, and a run starts from that state.
Imports WelsaVel.GstData
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Security.Principal
Imports System.Data.SqlClient

Partial Public Class OpticalJobListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrintPage handler, called once per printed page. Paging state lives in curRow, curPage and
    ''' TotalPage, and the tot* running totals carry over from one call to the next. All of them are
    ''' reset after the last page, so a later print run starts again from the first row with zeroed
    ''' totals.
    ''' </summary>
    Public Sub report_Register(sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim str As String = String.Empty
        ' report print
        Dim y, tot As Double
        ' pn is a single black pen, one unit wide, and it draws every horizontal rule on the page.
        Dim pn As System.Drawing.Pen
        ' brush1 is created again before each string is drawn. All text is black except the
        ' company name, which is blue.
        Dim brush1 As System.Drawing.SolidBrush
        ' pt1 is either the top-left origin of a string or the left end of a rule. pt2 is used
        ' only as the right end of a rule. Point takes whole numbers, so each computed x is
        ' rounded to the nearest unit.
        Dim pt1, pt2 As Point
        ' f1 is replaced whenever the text style changes, and every draw uses the f1 most recently
        ' set above it. Moving a block of code to another place can therefore change the font it
        ' prints in.
        Dim f1, f2 As System.Drawing.Font
        ' siz holds the measured size of repStr in page units. Its width drives every centred and
        ' right-aligned x position on the page.
        Dim siz As SizeF

        ' repStr is reused for every piece of text. Each block assigns it, measures it and draws
        ' it, so reading it afterwards gives only the text drawn last.
        Dim repStr As String = String.Empty

        ' The page number appears only when there is more than one page. It is right-aligned so
        ' that it ends at x = 800.
        If TotalPage > 1 Then
            ' For example, the second of five pages reads "Page : 2 of 5".
            repStr = "Page : " & curPage & " of " & TotalPage
            f1 = New Font("Courier New", 10, FontStyle.Regular)
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            ' A string 120 units wide starts at 50 + (750 - 120) = 680.
            pt1 = New Point(50 + (750 - siz.Width), 10)
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
        End If

        ' y is the running vertical position, and each block adds its spacing before it draws. The
        ' order of the blocks therefore fixes the layout. The company name starts at 30, below the
        ' page number at 10.
        y = 30
        ' The name is drawn in 24-point bold. The 40-unit step that follows leaves room for that
        ' height.
        f1 = New Font("Times New Roman", 24, FontStyle.Bold)
        siz = New SizeF(e.Graphics.MeasureString(compname, f1))
        brush1 = New SolidBrush(Color.Blue)
        ' Centred by measured width: a 300-unit name starts at 50 + (800 - 300) / 2 = 300.
        pt1 = New Point(50 + ((800 - siz.Width) / 2), CInt(y))
        e.Graphics.DrawString(compname, f1, brush1, pt1)

        ' One 14-point regular font serves the two address lines and the phone line. Each of these
        ' lines sits 20 units below the one before it.
        f1 = New Font("Courier New", 14, FontStyle.Regular)
        y += 40
        siz = New SizeF(e.Graphics.MeasureString(companyadd, f1))
        brush1 = New SolidBrush(Color.Black)
        pt1 = New Point(50 + ((800 - siz.Width) / 2), CInt(y))
        e.Graphics.DrawString(companyadd, f1, brush1, pt1)
        y += 20
        siz = New SizeF(e.Graphics.MeasureString(companyAdd1, f1))
        brush1 = New SolidBrush(Color.Black)
        pt1 = New Point(50 + ((800 - siz.Width) / 2), CInt(y))
        e.Graphics.DrawString(companyAdd1, f1, brush1, pt1)
        y += 20
        siz = New SizeF(e.Graphics.MeasureString(compphon, f1))
        brush1 = New SolidBrush(Color.Black)
        pt1 = New Point(50 + ((800 - siz.Width) / 2), CInt(y))
        e.Graphics.DrawString(compphon, f1, brush1, pt1)

        ' The title line sits 23 units below the phone line.
        y += 23
        ' Date Range
        repStr = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        ' The title is repFormat followed by both dates, each written as a two-digit day, a
        ' two-digit month and a four-digit year. It is bold and centred like the header lines
        ' above it.
        f1 = New Font("Courier New", 14, FontStyle.Bold)
        siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
        brush1 = New SolidBrush(Color.Black)
        pt1 = New Point(50 + ((800 - siz.Width) / 2), CInt(y))
        e.Graphics.DrawString(repStr, f1, brush1, pt1)

        'Heading Line
        pn = New Pen(Color.Black, 1)
        ' The heading rule is 22 units below the title. Like every full rule on the page, it spans
        ' x = 50 to x = 800.
        y += 22
        pt1 = New Point(50, CInt(y)) : pt2 = New Point(800, CInt(y))
        e.Graphics.DrawLine(pn, pt1, pt2)
        ' 1st heading line
        If repOrder = "Date" Then
            ' In every order the heading has two text lines, 15 units apart. The first line names
            ' the field that "order" rows print at x = 50, and the second names the job-row
            ' columns. In Date order the second line puts Number at 50, Party Name at 130 and
            ' Station at 300, the same x positions the Date job rows use.
            y += 5
            f1 = New Font("Courier New", 10, FontStyle.Bold)
            repStr = "Date"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(50, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)

            y += 15
            repStr = "Number"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(50, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)

            repStr = "Party Name"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(130, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Station"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(300, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Gross"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            ' Amount headings are right-aligned to the same column edges as the figures below
            ' them: Gross 460, Disc. 520, Tax 580, Oth 640, R.Off 700, Total 795.
            pt1 = New Point(CInt(370 + ((90 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Disc."
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            ' Disc. is right-aligned in a 60-wide field that starts at 460, so a heading 30 units
            ' wide starts at 490.
            pt1 = New Point(CInt(460 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Tax"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(520 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Oth+-"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(580 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "R.Off"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(640 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Total"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            ' Total gets a 90-wide field from 705, matching the wider figures of the Total column.
            pt1 = New Point(CInt(705 + ((90 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
        ElseIf repOrder = "Party" Then
            ' In Party order the first line holds both group fields: Party Name at 50 and Station
            ' at 350. Those are the positions where group headers print lname and city. The job
            ' columns on the second line are only Number and Date.
            y += 5
            f1 = New Font("Courier New", 10, FontStyle.Bold)
            repStr = "Party Name"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(50, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Station"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            ' Station sits at 350 here because the party name on the group header can take up to
            ' 45 characters.
            pt1 = New Point(350, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)

            y += 15
            repStr = "Number"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(50, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)

            repStr = "Date"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(130, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)

            repStr = "Gross"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(370 + ((90 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Disc."
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(460 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Tax"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(520 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Oth+-"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(580 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "R.Off"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(640 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Total"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(705 + ((90 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
        ElseIf repOrder = "Station" Then
            ' Station and Status orders share one second-line layout: Number at 50, Date at 130
            ' and Party Name at 210. The job rows of both orders follow this layout.
            y += 5
            f1 = New Font("Courier New", 10, FontStyle.Bold)
            repStr = "Station"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(50, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)

            y += 15
            repStr = "Number"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(50, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)

            repStr = "Date"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(130, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Party Name"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            ' Party Name sits at 210 in this order because the Date column occupies 130.
            pt1 = New Point(210, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Gross"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(370 + ((90 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Disc."
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(460 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Tax"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(520 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Oth+-"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(580 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "R.Off"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(640 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Total"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(705 + ((90 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
        ElseIf repOrder = "Status" Then
            ' Only the first heading word differs from the Station layout.
            y += 5
            f1 = New Font("Courier New", 10, FontStyle.Bold)
            repStr = "Status"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(50, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)

            y += 15
            repStr = "Number"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(50, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)

            repStr = "Date"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(130, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Party Name"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(210, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Gross"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(370 + ((90 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Disc."
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(460 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Tax"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(520 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Oth+-"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(580 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "R.Off"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(640 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Total"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(705 + ((90 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
        End If
        ' The lens-line heading row uses the same x positions as the item rows printed in the
        ' loop.
        If repItem = "Yes" Then
            ' The lens-line heading sits 15 units below the second column-heading line.
            y += 15

            ' This heading uses italic 10-point Arial, the same font as the lens lines, so the
            ' heading and the values share character widths.
            f1 = New Font("Arial", 10, FontStyle.Italic)
            repStr = "Product Description"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(80, CInt(y))
            ' Product Description is indented to 80, which is where the product name of each lens
            ' line begins.
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            ' Optical companies get the fixed Eye/Sph/Cyl/Axis/Add heading; others take
            ' Setting.BatchHeading. The item line below always prints batch, sph, cyl, axis and
            ' addi, whichever heading is chosen.
            If InStr(comptype, "OPTICAL") > 0 Then
                ' InStr returns the 1-based position of the match, or 0 when there is none. Any
                ' comptype that contains "OPTICAL" therefore selects the fixed heading.
                repStr = "Eye/Sph/Cyl/Axis/Add"
            Else
                repStr = Setting.BatchHeading
            End If

            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            ' The heading starts at 380, the same left edge as the joined batch/sph/cyl/axis/add
            ' text on the item rows.
            pt1 = New Point(380, CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Qty"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            ' Qty is right-aligned in a 60-wide field from 540, so a heading 25 units wide starts
            ' at 575.
            pt1 = New Point(CInt(540 + ((60 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Rate"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            ' Rate and Amount each get a 100-wide field, from 595 and from 695.
            pt1 = New Point(CInt(595 + ((100 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            repStr = "Amount"
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(CInt(695 + ((100 - siz.Width))), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
        Else
            ' Spacing used in place of the item heading row when lens lines are off.
            y += 20
        End If
        ' With lens lines on, the closing rule lies 30 units below the second heading line (15 +
        ' 15). With them off, it lies 35 units below (20 + 15).
        y += 15
        pt1 = New Point(50, CInt(y)) : pt2 = New Point(800, CInt(y))
        e.Graphics.DrawLine(pn, pt1, pt2)
        ' Each row adds 18 before it is drawn, so stepping back 10 here puts the first row 8 units
        ' below the heading rule.
        y -= 10
        ' f2 is the bold font shared by the subtotal rows and the grand-total line, and it is set
        ' once before the loop.
        f2 = New Font("Arial", 8, FontStyle.Bold)
        ' cnt counts the rows drawn on this page only, and it starts again at zero on each call.
        ' For example, with RowPerPage = 40 and 100 counted rows, the pages print rows 1–40, 41–80
        ' and 81–100, and curRow is 41 and then 81 between calls.
        Dim cnt As Integer = 0
        ' The index is 1-based and starts at curRow; Rows(i - 1) turns it into the table's 0-based
        ' position, so curRow = 1 reads row 0.
        For i As Integer = curRow To repDt.Rows.Count
            ' When curRow is past the row count, as with an empty repDt, the loop body never runs.
            ' The page then shows the headings, the closing rule and, if it is the last page,
            ' grand totals made up of dashes.
            repDr = repDt.Rows(i - 1)
            ' Row types are "order" for a group header, "job" for one job with its amounts, "item"
            ' for a lens line and "total" for a group subtotal. Rows print in table order, so
            ' repDt must already be sorted with each group's rows directly after its "order" row.
            If repDr("tp") = "order" Then
                ' Group headers use 8-point bold Arial: the same size as job rows, but bold.
                f1 = New Font("Arial", 8, FontStyle.Bold)
                cnt += 1
                ' Header, job and lens rows each move down 18 units. A shown subtotal moves down
                ' 20 units, counting the unit after its rule.
                y += 18
                ' Group header text is cut to fit its field: party name 45 characters, city 30,
                ' status 12.
                If repOrder = "Date" Then
                    ' In Date order the header date is drawn as stored, with no formatting. The
                    ' job rows under it leave out the date column.
                    repStr = (repDr("date"))
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(50, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                ElseIf repOrder = "Party" Then
                    ' The Party header prints the name at 50 and the city at 350, under the two
                    ' headings on the first line.
                    repStr = Mid(repDr("lname"), 1, 45)
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(50, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    ' The city is cut to 30 characters, matching the Station and Status cut-offs
                    ' used elsewhere for this field.
                    repStr = Mid(repDr("city"), 1, 30)
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(350, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                ElseIf repOrder = "Station" Then
                    repStr = Mid(repDr("city"), 1, 30)
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    ' In Station order the city is the group field, so it takes the left position
                    ' at 50.
                    pt1 = New Point(50, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                ElseIf repOrder = "Status" Then
                    repStr = Mid(repDr("status"), 1, 12)
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(50, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                End If

            ElseIf repDr("tp") = "job" Then
                ' Job rows use regular 8-point Arial. In Date order the font drops to 6 point for
                ' the city and then goes back to 8 point.
                f1 = New Font("Arial", 8, FontStyle.Regular)
                cnt += 1
                y += 18
                If repOrder = "Date" Then
                    ' The job number is cut to its first 20 characters, and " *" is appended when
                    ' the account flag is anything other than "N".
                    repStr = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    ' A job number longer than 20 characters is cut to 20 before " *" is added, so
                    ' the mark is never cut off.
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(50, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    ' Date order prints the party name, cut to 20 characters, at 130 under the
                    ' Party Name heading.
                    repStr = Mid(repDr("lname"), 1, 20)
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(130, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)

                    ' The city is drawn in a 6-point font and cut to 12 characters so it fits
                    ' before the Gross column.
                    f1 = New Font("Arial", 6, FontStyle.Regular)
                    ' Appending String.Empty turns the city into a string before Mid cuts it to 12
                    ' characters.
                    repStr = Mid(repDr("city") & String.Empty, 1, 12)
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(300, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    ' The font goes back to 8 point for the amount columns.
                    f1 = New Font("Arial", 8, FontStyle.Regular)

                    ' Amounts of zero or less print as "-". The format is "0." followed by Deci
                    ' zeros, so Deci = 2 gives "0.00" and 12.5 prints as "12.50". Right alignment
                    ' uses x = 370 + (90 - width), so a 40-unit string starts at 420 and ends on
                    ' 460.
                    repStr = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(370 + ((90 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    ' Discount, tax and other each get a 60-wide field, so a figure 45 units wide
                    ' starts 15 units inside it. Each uses the same greater-than-zero dash test as
                    ' gross.
                    repStr = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(460 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(520 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(580 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    ' Round-off is tested with <> 0 rather than > 0, so a negative round-off
                    ' prints with its sign instead of a dash.
                    repStr = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(640 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)

                    ' The Total column shows cash plus final. For example, cash 200 and final 0
                    ' with Deci = 2 prints "200.00", and a sum of zero or less prints a dash.
                    repStr = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(705 + ((90 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)

                    ' Only job rows feed the grand totals; group headers and subtotal rows are
                    ' never added, so nothing is counted twice. Amounts are summed only inside a
                    ' recognised repOrder branch. The total is cash plus final, e.g. cash 0 and
                    ' final 1250 add 1250.
                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))
                ElseIf repOrder = "Party" Then
                    ' In Party order the job line holds only the number and the date besides the
                    ' amounts, because the party and city are on the group header above it.
                    repStr = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(50, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = (repDr("date"))
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(130, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(370 + ((90 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(460 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(520 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(580 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(640 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)

                    repStr = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(705 + ((90 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)

                    ' These sums build up exactly as in the Date branch, so every recognised order
                    ' gives the same grand totals for the same job rows.
                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))
                ElseIf repOrder = "Station" Then
                    ' Station and Status job rows print the number, date and party name at 50, 130
                    ' and 210. The city or the status appears on the group header instead.
                    repStr = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(50, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = (repDr("date"))
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(130, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = Mid(repDr("lname"), 1, 20)
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(210, CInt(y))
                    ' The party name is cut to 20 characters so it ends before the Gross field,
                    ' which starts at 370.
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(370 + ((90 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(460 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(520 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(580 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(640 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)

                    repStr = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(705 + ((90 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)

                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))
                ElseIf repOrder = "Status" Then
                    repStr = Mid(repDr("challan"), 1, 20) & IIf(repDr("account") <> "N", " *", "")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(50, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = (repDr("date"))
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(130, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = Mid(repDr("lname"), 1, 20)
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(210, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(370 + ((90 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(460 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(520 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(580 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(640 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)

                    repStr = IIf(Val(repDr("cash")) + Val(repDr("final")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(705 + ((90 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)

                    totGross += Val(repDr("gross"))
                    totDisc += Val(repDr("disc"))
                    totTax += Val(repDr("tax"))
                    totOther += Val(repDr("other"))
                    totRoff += Val(repDr("roff"))
                    totTotal = totTotal + Val(repDr("cash")) + Val(repDr("final"))
                End If
            ElseIf repDr("tp") = "item" Then
                ' When repItem is not "Yes", item rows are skipped entirely and do not count
                ' towards the page.
                If repItem = "Yes" Then
                    ' Lens lines use 10-point italic Arial, which is larger than the 8-point job
                    ' rows they follow.
                    f1 = New Font("Arial", 10, FontStyle.Italic)
                    cnt += 1
                    y += 18
                    ' The product name, cut to 20 characters, is indented to 80 so it sits under
                    ' the job number column.
                    repStr = Mid(repDr("billname"), 1, 20)
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(80, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    ' The values are joined as stored, with no formatting. For example, batch "R",
                    ' sph "-1.25", cyl "-0.50", axis "90" and addi "2.00" give "R /
                    ' -1.25/-0.50/90/2.00".
                    repStr = repDr("batch") & " / " & repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(380, CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    ' Quantity uses DeciStock places, while rate and amount use Deci; DeciStock =
                    ' 3 prints 2 as "2.000".
                    repStr = Format(Val(repDr("qty")), "0." & New String("0", Val(setting.DeciStock)))
                    ' Quantity is right-aligned so that it ends at 600, under the Qty heading.
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(540 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    ' Rate and amount have no dash test, so a zero prints as "0.00" when Deci = 2.
                    ' Rate ends at 695 and amount ends at 795.
                    repStr = Format(Val(repDr("rate")), "0." & New String("0", setting.Deci))
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(595 + ((100 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                    repStr = Format(Val(repDr("amount")), "0." & New String("0", setting.Deci))
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(695 + ((100 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f1, brush1, pt1)
                End If
            ElseIf repDr("tp") = "total" Then
                ' When repTotal is not "Yes", subtotal rows are skipped entirely and do not count
                ' towards the page.
                If repTotal = "Yes" Then
                    ' A shown subtotal counts as a single row towards RowPerPage, even though it
                    ' also draws a rule.
                    cnt += 1
                    y += 19

                    ' The subtotal rule spans only the amount area from x = 270, leaving the
                    ' number and name columns open.
                    pt1 = New Point(270, CInt(y)) : pt2 = New Point(800, CInt(y))
                    ' The rule runs from x = 270 to x = 800.
                    e.Graphics.DrawLine(pn, pt1, pt2)
                    ' Moving down one unit places the subtotal text just below its rule.
                    y += 1
                    ' The subtotal label is the row's billname at full length, printed in bold at
                    ' 270.
                    repStr = repDr("billname")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f2))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(270, CInt(y))
                    e.Graphics.DrawString(repStr, f2, brush1, pt1)
                    ' Subtotal figures are read from the row itself, not from the running totals,
                    ' so repDt must already contain them. They use bold f2 with the same columns
                    ' and dash rules as job rows.
                    repStr = IIf(Val(repDr("gross")) > 0, Format(Val(repDr("gross")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f2))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(370 + ((90 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f2, brush1, pt1)
                    repStr = IIf(Val(repDr("disc")) > 0, Format(Val(repDr("disc")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f2))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(460 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f2, brush1, pt1)
                    repStr = IIf(Val(repDr("tax")) > 0, Format(Val(repDr("tax")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f2))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(520 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f2, brush1, pt1)
                    repStr = IIf(Val(repDr("other")) > 0, Format(Val(repDr("other")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f2))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(580 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f2, brush1, pt1)
                    repStr = IIf(Val(repDr("roff")) <> 0, Format(Val(repDr("roff")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f2))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(640 + ((60 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f2, brush1, pt1)

                    ' The dash test reads the "total" column while the figure drawn is cash plus
                    ' final. A subtotal row therefore shows a dash whenever "total" is zero or
                    ' less.
                    repStr = IIf(Val(repDr("total")) > 0, Format(Val(repDr("cash")) + Val(repDr("final")), "0." & New String("0", setting.Deci)), "-")
                    siz = New SizeF(e.Graphics.MeasureString(repStr, f2))
                    brush1 = New SolidBrush(Color.Black)
                    pt1 = New Point(CInt(705 + ((90 - siz.Width))), CInt(y))
                    e.Graphics.DrawString(repStr, f2, brush1, pt1)
                End If
            End If
            ' A page ends once RowPerPage rows have been printed. curRow is set to the row after
            ' the last one drawn, so the next PrintPage call resumes there. Item and subtotal rows
            ' count only when they are shown, so how many table rows fit on a page depends on
            ' repItem and repTotal.
            If cnt >= RowPerPage Then curRow = i + 1 : Exit For
        Next
        ' The rule that closes the body lies 25 units below the last row drawn.
        y += 25
        pt1 = New Point(50, CInt(y)) : pt2 = New Point(800, CInt(y))
        e.Graphics.DrawLine(pn, pt1, pt2)

        ' Whether another page follows is decided by comparing curPage with TotalPage, not by
        ' checking whether rows remain. TotalPage therefore has to be worked out with the same row
        ' counting as cnt above. Grand totals are printed only on the page where curPage has
        ' reached TotalPage.
        If curPage < TotalPage Then
            ' Setting HasMorePages to True makes the print system request another page, which
            ' calls this handler again.
            e.HasMorePages = True
            ' curPage is raised before the footer text is built, so "Continue on Page" names the
            ' next page. For example, the foot of page 1 reads "Continue on Page 2".
            curPage += 1
            y += 10
            f1 = New Font("Arial", 10, FontStyle.Regular)
            repStr = "Continue on Page " & curPage
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            ' The continuation note is right-aligned so that it ends at 800.
            pt1 = New Point(CInt(50 + (750 - siz.Width)), CInt(y))
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
            ' Returning here skips the grand totals and the resets, so the running totals and
            ' curRow carry over into the next call.
            Exit Sub
        End If
        ' grand total
        y += 10
        ' Grand totals cover the job rows of every page. Each total is cleared right after it is
        ' drawn.
        repStr = "Grand Totals : "
        ' The label starts at 270, the same x position as the subtotal labels.
        siz = New SizeF(e.Graphics.MeasureString(repStr, f2))
        brush1 = New SolidBrush(Color.Black)
        pt1 = New Point(270, CInt(y))
        e.Graphics.DrawString(repStr, f2, brush1, pt1)
        ' Grand totals follow the job-row dash rules. Zero or less prints "-", except round-off,
        ' which shows any non-zero value with its sign.
        repStr = IIf(totGross > 0, Format(totGross, "0." & New String("0", setting.Deci)), "-")
        siz = New SizeF(e.Graphics.MeasureString(repStr, f2))
        brush1 = New SolidBrush(Color.Black)
        pt1 = New Point(CInt(370 + ((90 - siz.Width))), CInt(y))
        e.Graphics.DrawString(repStr, f2, brush1, pt1)
        totGross = 0
        repStr = IIf(totDisc > 0, Format(totDisc, "0." & New String("0", setting.Deci)), "-")
        siz = New SizeF(e.Graphics.MeasureString(repStr, f2))
        brush1 = New SolidBrush(Color.Black)
        pt1 = New Point(CInt(460 + ((60 - siz.Width))), CInt(y))
        e.Graphics.DrawString(repStr, f2, brush1, pt1)
        totDisc = 0
        repStr = IIf(totTax > 0, Format(totTax, "0." & New String("0", setting.Deci)), "-")
        siz = New SizeF(e.Graphics.MeasureString(repStr, f2))
        brush1 = New SolidBrush(Color.Black)
        pt1 = New Point(CInt(520 + ((60 - siz.Width))), CInt(y))
        e.Graphics.DrawString(repStr, f2, brush1, pt1)
        totTax = 0
        repStr = IIf(totOther > 0, Format(totOther, "0." & New String("0", setting.Deci)), "-")
        siz = New SizeF(e.Graphics.MeasureString(repStr, f2))
        brush1 = New SolidBrush(Color.Black)
        pt1 = New Point(CInt(580 + ((60 - siz.Width))), CInt(y))
        e.Graphics.DrawString(repStr, f2, brush1, pt1)
        totOther = 0

        repStr = IIf(totRoff <> 0, Format(totRoff, "0." & New String("0", setting.Deci)), "-")
        siz = New SizeF(e.Graphics.MeasureString(repStr, f2))
        brush1 = New SolidBrush(Color.Black)
        pt1 = New Point(CInt(640 + ((60 - siz.Width))), CInt(y))
        e.Graphics.DrawString(repStr, f2, brush1, pt1)
        totRoff = 0

        ' totTotal is the sum of cash plus final over every job row, so it matches the Total
        ' column of those rows.
        repStr = IIf(totTotal > 0, Format(totTotal, "0." & New String("0", setting.Deci)), "-")
        siz = New SizeF(e.Graphics.MeasureString(repStr, f2))
        brush1 = New SolidBrush(Color.Black)
        pt1 = New Point(CInt(705 + ((90 - siz.Width))), CInt(y))
        e.Graphics.DrawString(repStr, f2, brush1, pt1)
        totTotal = 0

        ' A full-width rule 19 units below the grand totals closes the table.
        y += 19
        pt1 = New Point(50, CInt(y)) : pt2 = New Point(800, CInt(y))
        e.Graphics.DrawLine(pn, pt1, pt2)
        y += 1

        ' The footer uses a small 7-point font. The end marker and the optional print stamp share
        ' one line, one unit below the closing rule.
        f1 = New Font("Arial", 7, FontStyle.Regular)
        repStr = "**** End of document ****"
        siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
        brush1 = New SolidBrush(Color.Black)
        ' Right-aligned on the same line as the optional print stamp, which sits at the left
        ' margin.
        pt1 = New Point(CInt(50 + (750 - siz.Width)), CInt(y))
        e.Graphics.DrawString(repStr, f1, brush1, pt1)

        'PRINT ON 
        If setting.PrintReportDateTime <> "N" Then
            ' "D" stamps the date only and "T" stamps the date and the time to the second, both
            ' with a three-letter month. "N" skips the stamp entirely.
            If setting.PrintReportDateTime = "D" Then
                repStr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setting.PrintReportDateTime = "T" Then
                repStr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            siz = New SizeF(e.Graphics.MeasureString(repStr, f1))
            brush1 = New SolidBrush(Color.Black)
            pt1 = New Point(50, CInt(y))
            ' The stamp starts at the left margin, on the same y as the end marker.
            e.Graphics.DrawString(repStr, f1, brush1, pt1)
        End If

        totCash = 0 : totCr = 0
        ' Resetting row and page here lets a later print run start over at row 1 and page 1.
        curRow = 1
        curPage = 1
        ' Setting HasMorePages to False ends the print job after this page.
        e.HasMorePages = False
    End Sub

End Class
