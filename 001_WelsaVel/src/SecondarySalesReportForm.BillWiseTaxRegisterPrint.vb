' Draws one printed page of a sales register onto the page's Graphics, from rows already loaded
' into repDt and from column heads in dtHead. Each page has the company heading, a report title,
' column headings chosen by repOrder, then rows tagged by their tp field as "order", "job", "item"
' or "total". Paging state lives in form fields shared across calls: curRow says where the next
' page resumes, curPage and TotalPage decide whether another page follows, and RowPerPage caps the
' printed lines. The tot* fields add up job figures across all pages and are printed as grand
' totals on the last page, then set back to zero.
Imports System.Drawing.Printing

Partial Public Class SecondarySalesReportForm
    Inherits Form

#Region "Printing"

#Region "Printing print"

        ''' <summary>
        ''' Matches the PrintPage event signature, so it runs once per page for as long as it leaves
        ''' e.HasMorePages True. Every coordinate is a fixed page unit. Right-aligned text uses the
        ''' pattern left + (width - measured width). For example, Gross is drawn at 370 + (90 - w),
        ''' so a 40-wide string starts at 420 and ends at 460. The column right edges are Gross 460,
        ''' Disc 520, Tax 580, Oth 640, R.Off 700 and Total 795.
        ''' </summary>
        Sub report_BillWiseTaxRegisterPrint(sender As Object, e As PrintPageEventArgs)
        ' Ptstr holds whatever text is being measured and drawn next. yPos is the running vertical
        ' position, moved down by fixed steps before each line, and it is converted to an integer
        ' coordinate each time a Point is built from it.
        Dim Ptstr As String = String.Empty
        Dim yPos As Double = 0

        ' The "Page x of y" marker is printed only on reports of more than one page, so a one-page
        ' report shows no page number.
        If TotalPage > 1 Then
            Ptstr = "Page : " & curPage & " of " & TotalPage
            Dim TotalPageFont As New Font("Courier New", 10, FontStyle.Regular)
            Dim PageWidth As SizeF = New SizeF(e.Graphics.MeasureString(Ptstr, TotalPageFont))
            Dim TPBrush As New SolidBrush(Color.Black)
            ' The start is 50 + (750 - width), so the text ends exactly at x = 800, the right end
            ' of the ruled lines. For a 120-wide string it starts at 680.
            Dim TPPoint As New Point(50 + (750 - PageWidth.Width), 10)
            e.Graphics.DrawString(Ptstr, TotalPageFont, TPBrush, TPPoint)
        End If

        ' The heading block starts at 30 and steps down by fixed amounts: name at 30, address at
        ' 70, second address at 90, phone at 110, title at 133 and the first rule at 155.
        yPos = 30

        'Company Name'
        Dim objFont As New Font("Times New Roman", 24, FontStyle.Bold)
        ' The width is measured with the same font used to draw it, so the centring below follows
        ' the real text length.
        Dim objsize As New SizeF(e.Graphics.MeasureString(compname, objFont))
        Dim objBrush As New SolidBrush(Color.Blue)
        ' Centres the text over the span 50 to 850: x = 50 + (800 - width) / 2. A 300-wide name
        ' starts at 300 and is centred on 450.
        Dim objpoint As New Point(50 + (800 - objsize.Width) / 2, yPos)
        e.Graphics.DrawString(compname, objFont, objBrush, objpoint)

            'Address'
            objFont = New Font("Arial", 10, FontStyle.Regular)
            ' The 40 step leaves room for the 24-point bold name above before the smaller address
            ' lines begin.
            yPos += 40
            objsize = New SizeF(e.Graphics.MeasureString(companyadd, objFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(50 + (800 - objsize.Width) / 2, yPos)
            e.Graphics.DrawString(companyadd, objFont, objBrush, objpoint)
            'Address 1'
            yPos += 20
            objsize = New SizeF(e.Graphics.MeasureString(companyAdd1, objFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(50 + (800 - objsize.Width) / 2, yPos)
            e.Graphics.DrawString(companyAdd1, objFont, objBrush, objpoint)
            'Phone'
            yPos += 20
            objsize = New SizeF(e.Graphics.MeasureString(compphon, objFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(50 + (800 - objsize.Width) / 2, yPos)
            e.Graphics.DrawString(compphon, objFont, objBrush, objpoint)

            'Prepare Report Title'
            yPos += 23
            ' The title puts the upper-cased repFormat between "SALE" and the date range. Both
            ' dates are written day-month-year with dashes, so 5 March of a year prints as 05-03
            ' followed by the year.
            Ptstr = "SALE " & UCase(repFormat) & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            objFont = New Font("Courier New", 14, FontStyle.Bold)
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(50 + (800 - objsize.Width) / 2, yPos)
            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

            'Draw Line'
            Dim drawLine As New Pen(Color.Black, 1)
            ' The rule under the title runs from x = 50 to 800. The same pen is reused for every
            ' later rule on the page.
            yPos += 22
            Dim LinePoint As New Point(50, yPos)
            Dim lineEndPoint As New Point(800, yPos)
            e.Graphics.DrawLine(drawLine, LinePoint, lineEndPoint)

            ' The column headings depend on repOrder, compared exactly against "Date", "Party",
            ' "Station" and "Status". Any other value draws no column headings, but the rows below
            ' still print on the same layout. Each branch draws a group-label line first and then
            ' the detail headings 15 units lower, matching the order rows that open each group in
            ' the body.
            If repOrder = "Date" Then
                yPos += 5
                objFont = New Font("Courier New", 10, FontStyle.Bold)
                Ptstr = "Date"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(50, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                yPos += 15
                Ptstr = "Number"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(50, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                Ptstr = "Party Name"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(130, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                Ptstr = "Station"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(300, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                ' In Date order, the heading row has no "Gross" label. Instead, each dtHead row
                ' whose tax value starts with "T" prints "<-----  " plus that value, right-aligned
                ' to x = 460. With several such rows, all of them land in the same slot.
                For Each row As DataRow In dtHead.Rows
                    ' Mid(…, 1, 1) takes the first character of the tax value. The test is
                    ' case-sensitive, so only an upper-case "T" qualifies.
                    If Mid(row("tax"), 1, 1) = "T" Then
                        Ptstr = "<-----  " & row("tax")
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                        objBrush = New SolidBrush(Color.Black)
                        ' Right-aligns the arrow label so it ends at 460, the same edge the Gross
                        ' amounts use in the body.
                        objpoint = New Point(370 + (90 - objsize.Width), yPos)
                        e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                    Else
                        ' headLength grows by 14 for every dtHead row not starting with "T". It is
                        ' not reset here, so it keeps growing across pages and calls.
                        headLength += 14
                    End If
                Next

                ' From here on, the five money headings sit at the same right edges as the body
                ' figures, so a change to one of these x values must be repeated in every row
                ' branch and in the grand totals.
                Ptstr = "Disc."
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(460 + (60 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "Tax"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(520 + (60 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "Oth+-"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(580 + (60 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "R.Off"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(640 + (60 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "Total"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                ' Total uses a 90-wide slot starting at 705, so it ends at 795, just inside the
                ' 800 rule.
                objpoint = New Point(705 + (90 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

        ElseIf repOrder = "Party" Then
                ' In Party order, the group line carries the party name at 50 and the station at
                ' 350. The detail line swaps to Number then Date, the reverse of the Date layout.
                yPos += 5
                objFont = New Font("Courier New", 10, FontStyle.Bold)
                Ptstr = "Party Name"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(50, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                Ptstr = "Station"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(350, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                ' The second heading line is 15 units below the first. Every order branch uses the
                ' same 5 + 15 step, so the headings always end 20 units below the rule.
                yPos += 15
                Ptstr = "Number"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(50, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "Date"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(130, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                ' Party order gets a plain "Gross" heading at the 460 right edge, unlike Date
                ' order, which puts the dtHead labels there.
                Ptstr = "Gross"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(370 + (90 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "Disc."
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(460 + (60 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "Tax"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(520 + (60 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "Oth+-"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(580 + (60 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "R.Off"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(640 + (60 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "Total"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(705 + (90 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
            ElseIf repOrder = "Station" Then
                ' Station order has only the station on the group line. The detail line holds
                ' Number, Date and Party Name at 50, 130 and 210, the same x positions the Station
                ' job rows use.
                yPos += 5
                objFont = New Font("Courier New", 10, FontStyle.Bold)
                Ptstr = "Station"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(50, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                yPos += 15
                Ptstr = "Number"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(50, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                Ptstr = "Date"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(130, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                Ptstr = "Party Name"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(210, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

            ' The money headings in this branch repeat the Party branch exactly, so the columns
            ' line up whichever order is chosen.
            Ptstr = "Gross"
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(370 + (90 - objsize.Width), yPos)
            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "Disc."
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(460 + (60 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "Tax"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(520 + (60 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "Oth+-"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(580 + (60 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "R.Off"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(640 + (60 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "Total"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(705 + (90 - objsize.Width), yPos)
            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

            ElseIf repOrder = "Status" Then
                ' Status order mirrors the Station layout with "Status" as the group label. Its
                ' job rows likewise print number, date and party at 50, 130 and 210.
                yPos += 5
                objFont = New Font("Courier New", 10, FontStyle.Bold)
                Ptstr = "Status"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(50, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                yPos += 15
                Ptstr = "Number"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(50, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                Ptstr = "Date"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(130, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                Ptstr = "Party Name"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(210, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

            ' Again the same six money headings at the same right edges, kept equal to the body
            ' columns.
            Ptstr = "Gross"
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(370 + (90 - objsize.Width), yPos)
            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

            Ptstr = "Disc."
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(460 + (60 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "Tax"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(520 + (60 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "Oth+-"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(580 + (60 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "R.Off"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(640 + (60 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                Ptstr = "Total"
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(705 + (90 - objsize.Width), yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

        End If
        ' When repItem is "Yes", a third, italic heading line is added for product rows. It has
        ' its own columns: description at 80, batch details at 380, Qty ending at 600, Rate ending
        ' at 695 and Amount ending at 795.
        If repItem = "Yes" Then
            yPos += 15
            objFont = New Font("Arial", 10, FontStyle.Italic)
            Ptstr = "Product Description"
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(80, yPos)
            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

            ' The second item heading depends on comptype. Any comptype containing "OPTICAL"
            ' (InStr is case-sensitive by default) gets the fixed eye, sphere, cylinder, axis and
            ' addition heading. Otherwise the configured Setting.BatchHeading is used. The item
            ' rows print the same batch and optical fields either way.
            If InStr(comptype, "OPTICAL") > 0 Then
                Ptstr = "Eye/Sph/Cyl/Axis/Add"
            Else
                Ptstr = Setting.BatchHeading
            End If
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(380, yPos)
            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

            Ptstr = "Qty"
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
            objBrush = New SolidBrush(Color.Black)
            ' Qty ends at 600. With multi-unit billing, the whole-pack count is drawn in a
            ' separate slot ending at 560, so the two numbers sit side by side under this heading.
            objpoint = New Point(540 + (60 - objsize.Width), yPos)
            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

            Ptstr = "Rate"
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(595 + (100 - objsize.Width), yPos)
            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

            Ptstr = "Amount"
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(695 + (100 - objsize.Width), yPos)
            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
        Else
            ' Without item headings, yPos moves down 20 instead of 15, so the rule below lands at
            ' 210 rather than 205.
            yPos += 20
        End If

        ' This rule closes the heading block. In the usual case it is at 175 + 15 + 15 = 205 with
        ' item headings, or 175 + 20 + 15 = 210 without.
        yPos += 15
        LinePoint = New Point(50, yPos)
        lineEndPoint = New Point(800, yPos)
        e.Graphics.DrawLine(drawLine, LinePoint, lineEndPoint)

        ' Backing up 10 means the first body row, which adds 18, lands 8 units below the rule
        ' instead of 18.
        yPos -= 10
            ' normalFont is the bold 8-point font kept for subtotal lines and grand totals,
            ' separate from objFont, which is replaced many times per page.
            Dim normalFont As New Font("Arial", 8, FontStyle.Bold)
            ' RowCnt counts only the lines actually drawn on this page. Item rows with repItem not
            ' "Yes" and total rows with repTotal not "Yes" are skipped without being counted, so
            ' they do not use up page space.
            Dim RowCnt As Integer = 0
            ' curRow is 1-based and resumes where the previous page stopped. An empty repDt makes
            ' the loop run zero times, leaving a page with headings and the closing rule only.
            For r = curRow To repDt.Rows.Count
                ' repDt rows are 0-based while r is 1-based, hence r - 1. repDr is a form field,
                ' so it still holds the last row read after this handler returns.
                repDr = repDt.Rows(r - 1)
                ' The tp field chooses the row kind. Matching is exact, and a row with any other
                ' tp value draws nothing and is not counted.
                If repDr!tp = "order" Then
                    objFont = New Font("Arial", 9, FontStyle.Bold)
                    RowCnt += 1
                    ' Every counted line moves down 18 units, except total lines, which move 19
                    ' and then 1 more for their rule.
                    yPos += 18
                    If repOrder = "Date" Then
                        Ptstr = repDr!date
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(50, yPos)
                        e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                    ElseIf repOrder = "Party" Then
                        ' The party name is cut to its first 45 characters by Mid$, so long names
                        ' cannot run into the station column at 350.
                        Ptstr = Mid$(repDr!lname, 1, 45)
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(50, yPos)
                        e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                        ' Appending "" turns a null city into an empty string before Mid$ cuts it
                        ' to 30 characters.
                        Ptstr = Mid$(repDr!city & "", 1, 30)
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(350, yPos)
                        e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                    ElseIf repOrder = "Station" Then
                        Ptstr = Mid$(repDr!city & "", 1, 30)
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(50, yPos)
                        e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                    ElseIf repOrder = "Status" Then
                        ' Status text is cut to 12 characters so it fits the group-label slot.
                        Ptstr = Mid$(repDr!status, 1, 12)
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(50, yPos)
                        e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                    End If
                ElseIf repDr!tp = "job" Then
                    ' For job rows, the first three text columns use bold 9-point. The money
                    ' figures switch to 8-point regular, except in the Party, Station and Status
                    ' branches, which keep the bold 9-point font for the figures too.
                    objFont = New Font("Arial", 9, FontStyle.Bold)
                    RowCnt += 1
                    yPos += 18
                    ' Each order branch draws the identifying columns, then the six money figures,
                    ' then adds the row into the running grand totals. A job row under an
                    ' unrecognised repOrder is counted and moved down but draws nothing and adds
                    ' nothing to the totals.
                    If repOrder = "Date" Then
                        ' In Date order, the bill number is cut to 20 characters and gets " *"
                        ' when account equals "N". The Party, Station and Status branches add the
                        ' mark when account is not "N".
                        Ptstr = Mid$(repDr!challan, 1, 20) & IIf(repDr!account = "N", " *", "")
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                        objBrush = New SolidBrush(Color.Black)
                        ' Right-aligns the bill number so it ends at 120, just before the party
                        ' name at 130. A 50-wide number starts at 70.
                        objpoint = New Point(50 + (70 - objsize.Width), yPos)
                        e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                        Ptstr = Mid$(repDr!lname, 1, 20)
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(130, yPos)
                        e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
                        ' The station is printed in 6-point regular and cut to 12 characters, so
                        ' it fits between x = 300 and the amounts ending at 460.
                        objFont = New Font("Arial", 6, FontStyle.Regular)
                        Ptstr = Mid$(repDr!city & "", 1, 12)
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(300, yPos)
                        e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                    objFont = New Font("Arial", 8, FontStyle.Regular)
                    ' The format is "0." followed by Setting.Deci zeros. With Deci = 2, a gross of
                    ' 1234.5 prints as 1234.50. A value of zero or below prints "-" instead, so a
                    ' negative gross never shows its number.
                    Ptstr = IIf(Val(repDr!gross) > 0, Format$(Val(repDr!gross), "0." & New String("0"c, Setting.Deci)), "-")
                    objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                    objBrush = New SolidBrush(Color.Black)
                    objpoint = New Point(370 + (90 - objsize.Width), yPos)
                    e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                    Ptstr = IIf(Val(repDr!disc) > 0, Format$(Val(repDr!disc), "0." & New String("0"c, Setting.Deci)), "-")
                    objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                    objBrush = New SolidBrush(Color.Black)
                    objpoint = New Point(460 + (60 - objsize.Width), yPos)
                    e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                    Ptstr = IIf(Val(repDr!tax) > 0, Format$(Val(repDr!tax), "0." & New String("0"c, Setting.Deci)), "-")
                    objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                    objBrush = New SolidBrush(Color.Black)
                    objpoint = New Point(520 + (60 - objsize.Width), yPos)
                    e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                    Ptstr = IIf(Val(repDr!other) > 0, Format$(Val(repDr!other), "0." & New String("0"c, Setting.Deci)), "-")
                    objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                    objBrush = New SolidBrush(Color.Black)
                    objpoint = New Point(580 + (60 - objsize.Width), yPos)
                    e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                    ' Round-off is tested with <> 0 rather than > 0, so a negative round-off such
                    ' as -0.40 prints as -0.40 while positive values also print. Only exactly zero
                    ' becomes "-".
                    Ptstr = IIf(Val(repDr!roff) <> 0, Format$(Val(repDr!roff), "0." & New String("0"c, Setting.Deci)), "-")
                    objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                    objBrush = New SolidBrush(Color.Black)
                    objpoint = New Point(640 + (60 - objsize.Width), yPos)
                    e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                    ' The Total column shows cash plus final, not a single field. With cash 0 and
                    ' final 1180, it prints 1180.00 at Deci = 2. A sum of zero or below prints
                    ' "-".
                    Ptstr = IIf(Val(repDr!cash) + Val(repDr!final) > 0, Format$(Val(repDr!cash) + Val(repDr!final), "0." & New String("0"c, Setting.Deci)), "-")
                    objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                    objBrush = New SolidBrush(Color.Black)
                    objpoint = New Point(705 + (90 - objsize.Width), yPos)
                    e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                        ' The totals add the raw Val figures, including negatives and zeros that
                        ' printed as "-". They are form fields, so they carry over from page to
                        ' page until the last page prints them.
                        totGross += Val(repDr!gross)
                        totDisc += Val(repDr!disc)
                        totTax += Val(repDr!tax)
                        totOther += Val(repDr!other)
                        totRoff += Val(repDr!roff)
                        totTotal = totTotal + Val(repDr!cash) + Val(repDr!final)
                    ElseIf repOrder = "Party" Then
                    objFont = New Font("Arial", 9, FontStyle.Bold)
                    ' Here the " *" mark is appended when account is anything other than "N".
                    Ptstr = Mid$(repDr!challan, 1, 20) & IIf(repDr!account <> "N", " *", "")
                    objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                    objBrush = New SolidBrush(Color.Black)
                    objpoint = New Point(50, yPos)
                    e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                    ' The date field is drawn as stored, with no reformatting, so its appearance
                    ' depends on how repDt was filled.
                    Ptstr = repDr!date
                    objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                    objBrush = New SolidBrush(Color.Black)
                    objpoint = New Point(130, yPos)
                    e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                    Ptstr = IIf(Val(repDr!gross) > 0, Format$(Val(repDr!gross), "0." & New String("0"c, Setting.Deci)), "-")
                    objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                    objBrush = New SolidBrush(Color.Black)
                    objpoint = New Point(370 + (90 - objsize.Width), yPos)
                    e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                    Ptstr = IIf(Val(repDr!disc) > 0, Format$(Val(repDr!disc), "0." & New String("0"c, Setting.Deci)), "-")
                    objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                    objBrush = New SolidBrush(Color.Black)
                    objpoint = New Point(460 + (60 - objsize.Width), yPos)
                    e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                    Ptstr = IIf(Val(repDr!tax) > 0, Format$(Val(repDr!tax), "0." & New String("0"c, Setting.Deci)), "-")
                    objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                    objBrush = New SolidBrush(Color.Black)
                    objpoint = New Point(520 + (60 - objsize.Width), yPos)
                    e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                    Ptstr = IIf(Val(repDr!other) > 0, Format$(Val(repDr!other), "0." & New String("0"c, Setting.Deci)), "-")
                    objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                    objBrush = New SolidBrush(Color.Black)
                    objpoint = New Point(580 + (60 - objsize.Width), yPos)
                    e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                    Ptstr = IIf(Val(repDr!roff) <> 0, Format$(Val(repDr!roff), "0." & New String("0"c, Setting.Deci)), "-")
                    objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                    objBrush = New SolidBrush(Color.Black)
                    objpoint = New Point(640 + (60 - objsize.Width), yPos)
                    e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                    Ptstr = IIf(Val(repDr!cash) + Val(repDr!final) > 0, Format$(Val(repDr!cash) + Val(repDr!final), "0." & New String("0"c, Setting.Deci)), "-")
                    objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                    objBrush = New SolidBrush(Color.Black)
                    objpoint = New Point(705 + (90 - objsize.Width), yPos)
                    e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                        totGross += Val(repDr!gross)
                        totDisc += Val(repDr!disc)
                        totTax += Val(repDr!tax)
                        totOther += Val(repDr!other)
                        totRoff += Val(repDr!roff)
                        totTotal = totTotal + Val(repDr!cash) + Val(repDr!final)

                        ElseIf repOrder = "Station" Then
                            ' The Station job line repeats the Party layout but adds the party
                            ' name, cut to 20 characters, at 210, since the group line above holds
                            ' only the station.
                            objFont = New Font("Arial", 9, FontStyle.Bold)
                            Ptstr = Mid$(repDr!challan, 1, 20) & IIf(repDr!account <> "N", " *", "")
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(50, yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            Ptstr = repDr!date
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(130, yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            Ptstr = Mid$(repDr!lname, 1, 20)
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(210, yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            ' The six money figures and their dash rules match the Date branch
                            ' exactly, except for the bold 9-point font.
                            Ptstr = IIf(Val(repDr!gross) > 0, Format$(Val(repDr!gross), "0." & New String("0"c, Setting.Deci)), "-")
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(370 + (90 - objsize.Width), yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            Ptstr = IIf(Val(repDr!disc) > 0, Format$(Val(repDr!disc), "0." & New String("0"c, Setting.Deci)), "-")
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(460 + (60 - objsize.Width), yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            Ptstr = IIf(Val(repDr!tax) > 0, Format$(Val(repDr!tax), "0." & New String("0"c, Setting.Deci)), "-")
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(520 + (60 - objsize.Width), yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            Ptstr = IIf(Val(repDr!other) > 0, Format$(Val(repDr!other), "0." & New String("0"c, Setting.Deci)), "-")
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(580 + (60 - objsize.Width), yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            Ptstr = IIf(Val(repDr!roff) <> 0, Format$(Val(repDr!roff), "0." & New String("0"c, Setting.Deci)), "-")
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(640 + (60 - objsize.Width), yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            Ptstr = IIf(Val(repDr!cash) + Val(repDr!final) > 0, Format$(Val(repDr!cash) + Val(repDr!final), "0." & New String("0"c, Setting.Deci)), "-")
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(705 + (90 - objsize.Width), yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            ' Station rows add into the same shared totals as the other orders, so
                            ' the grand total covers every job row whichever grouping is used.
                            totGross += Val(repDr!gross)
                            totDisc += Val(repDr!disc)
                            totTax += Val(repDr!tax)
                            totOther += Val(repDr!other)
                            totRoff += Val(repDr!roff)
                            totTotal = totTotal + Val(repDr!cash) + Val(repDr!final)

                        ElseIf repOrder = "Status" Then
                            ' The Status job line uses the Station layout: bill number with mark,
                            ' date, then party name, then the same money columns.
                            objFont = New Font("Arial", 9, FontStyle.Bold)
                            Ptstr = Mid$(repDr!challan, 1, 20) & IIf(repDr!account <> "N", " *", "")
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(50, yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            Ptstr = repDr!date
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(130, yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            Ptstr = Mid$(repDr!lname, 1, 20)
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(210, yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            Ptstr = IIf(Val(repDr!gross) > 0, Format$(Val(repDr!gross), "0." & New String("0"c, Setting.Deci)), "-")
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(370 + (90 - objsize.Width), yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            Ptstr = IIf(Val(repDr!disc) > 0, Format$(Val(repDr!disc), "0." & New String("0"c, Setting.Deci)), "-")
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(460 + (60 - objsize.Width), yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            Ptstr = IIf(Val(repDr!tax) > 0, Format$(Val(repDr!tax), "0." & New String("0"c, Setting.Deci)), "-")
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(520 + (60 - objsize.Width), yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            Ptstr = IIf(Val(repDr!other) > 0, Format$(Val(repDr!other), "0." & New String("0"c, Setting.Deci)), "-")
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(580 + (60 - objsize.Width), yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            Ptstr = IIf(Val(repDr!roff) <> 0, Format$(Val(repDr!roff), "0." & New String("0"c, Setting.Deci)), "-")
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(640 + (60 - objsize.Width), yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            Ptstr = IIf(Val(repDr!cash) + Val(repDr!final) > 0, Format$(Val(repDr!cash) + Val(repDr!final), "0." & New String("0"c, Setting.Deci)), "-")
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(705 + (90 - objsize.Width), yPos)
                            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

                            ' Same accumulation as the other branches. The four repOrder cases are
                            ' the only places the grand totals grow.
                            totGross += Val(repDr!gross)
                            totDisc += Val(repDr!disc)
                            totTax += Val(repDr!tax)
                            totOther += Val(repDr!other)
                            totRoff += Val(repDr!roff)
                            totTotal = totTotal + Val(repDr!cash) + Val(repDr!final)

                    End If
                ElseIf repDr!tp = "item" Then
                    ' Item lines are printed and counted only when repItem is "Yes". Otherwise the
                    ' row is passed over and does not count toward RowPerPage.
                    If repItem = "Yes" Then
                        ' Item lines use 8-point italic, indented to 80, so they read as details
                        ' under the bold job line above.
                        Dim BatchFont As New Font("Arial", 8, FontStyle.Italic)
                        RowCnt += 1
                        yPos += 18
                        Ptstr = Mid$(repDr!billname, 1, 20)
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, BatchFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(80, yPos)
                        e.Graphics.DrawString(Ptstr, BatchFont, objBrush, objpoint)

                        ' The batch and the four optical fields are always joined with slashes.
                        ' The heading above only changes the label, so these fields print even
                        ' when the heading comes from BatchHeading.
                        Ptstr = repDr!batch & " / " & repDr!sph & "/" & repDr!cyl & "/" & repDr!axis & "/" & repDr!addi
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, BatchFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(380, yPos)
                        e.Graphics.DrawString(Ptstr, BatchFont, objBrush, objpoint)

                        ' With multi-unit billing, quantity is split into whole packs and loose
                        ' units. For qty 25 and pack 12, Int(25 / 12) = 2 whole packs is drawn
                        ' ending at 560.
                        If Setting.MultiUnitBill = "Y" Then
                            Ptstr = Int(Val(repDr!qty) / repDr!pack)
                            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, BatchFont))
                            objBrush = New SolidBrush(Color.Black)
                            objpoint = New Point(500 + (60 - objsize.Width), yPos)
                            e.Graphics.DrawString(Ptstr, BatchFont, objBrush, objpoint)
                        End If


                        If Setting.MultiUnitBill = "Y" Then
                            ' The loose remainder is qty minus whole packs times pack size: 25 - 2
                            ' × 12 = 1, drawn ending at 600. These values are printed without the
                            ' Deci format.
                            Ptstr = repDr!qty - (Int(Val(repDr!qty) / repDr!pack) * repDr!pack)
                        Else
                            ' Without multi-unit billing, a single formatted quantity takes the
                            ' Qty slot, using the same "0." plus Deci zeros pattern. It prints
                            ' even when it is zero.
                            Ptstr = Format$(Val(repDr!qty), "0." & New String("0"c, Setting.Deci))
                        End If
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, BatchFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(540 + (60 - objsize.Width), yPos)
                        e.Graphics.DrawString(Ptstr, BatchFont, objBrush, objpoint)

                        Ptstr = Format$(Val(repDr!rate), "0." & New String("0"c, Setting.Deci))
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, BatchFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(595 + (100 - objsize.Width), yPos)
                        e.Graphics.DrawString(Ptstr, BatchFont, objBrush, objpoint)

                        Ptstr = Format$(Val(repDr!amount), "0." & New String("0"c, Setting.Deci))
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, BatchFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(695 + (100 - objsize.Width), yPos)
                        e.Graphics.DrawString(Ptstr, BatchFont, objBrush, objpoint)
                    End If
                ElseIf repDr!tp = "total" Then
                    ' Total rows print only when repTotal is "Yes", and only then do they count
                    ' toward the page limit.
                    If repTotal = "Yes" Then
                        RowCnt += 1
                        yPos += 19

                        ' The subtotal rule runs from 270 to 800, above the money columns only,
                        ' and the label is drawn at 270 just below it.
                        LinePoint = New Point(270, yPos)
                        lineEndPoint = New Point(800, yPos)
                        e.Graphics.DrawLine(drawLine, LinePoint, lineEndPoint)

                        yPos += 1
                        ' The label comes straight from the billname field of the total row, with
                        ' no truncation.
                        Ptstr = repDr!billname
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, normalFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(270, yPos)
                        e.Graphics.DrawString(Ptstr, normalFont, objBrush, objpoint)

                        Ptstr = IIf(Val(repDr!gross) > 0, Format$(Val(repDr!gross), "0." & New String("0"c, Setting.Deci)), "-")
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, normalFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(370 + (90 - objsize.Width), yPos)
                        e.Graphics.DrawString(Ptstr, normalFont, objBrush, objpoint)

                        Ptstr = IIf(Val(repDr!disc) > 0, Format$(Val(repDr!disc), "0." & New String("0"c, Setting.Deci)), "-")
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, normalFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(460 + (60 - objsize.Width), yPos)
                        e.Graphics.DrawString(Ptstr, normalFont, objBrush, objpoint)

                        Ptstr = IIf(Val(repDr!tax) > 0, Format$(Val(repDr!tax), "0." & New String("0"c, Setting.Deci)), "-")
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, normalFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(520 + (60 - objsize.Width), yPos)
                        e.Graphics.DrawString(Ptstr, normalFont, objBrush, objpoint)

                        Ptstr = IIf(Val(repDr!other) > 0, Format$(Val(repDr!other), "0." & New String("0"c, Setting.Deci)), "-")
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, normalFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(580 + (60 - objsize.Width), yPos)
                        e.Graphics.DrawString(Ptstr, normalFont, objBrush, objpoint)

                        Ptstr = IIf(Val(repDr!roff) <> 0, Format$(Val(repDr!roff), "0." & New String("0"c, Setting.Deci)), "-")
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, normalFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(640 + (60 - objsize.Width), yPos)
                        e.Graphics.DrawString(Ptstr, normalFont, objBrush, objpoint)

                        ' The dash is chosen by the row's total field, while the number shown is
                        ' cash plus final from the same row.
                        Ptstr = IIf(Val(repDr!total) > 0, Format$(Val(repDr!cash) + Val(repDr!final), "0." & New String("0"c, Setting.Deci)), "-")
                        objsize = New SizeF(e.Graphics.MeasureString(Ptstr, normalFont))
                        objBrush = New SolidBrush(Color.Black)
                        objpoint = New Point(705 + (90 - objsize.Width), yPos)
                        e.Graphics.DrawString(Ptstr, normalFont, objBrush, objpoint)

                    End If
                End If
                ' Once the page limit is reached, curRow is set to the next row and the loop
                ' stops, so the next page starts there. If the loop instead runs out of rows,
                ' curRow keeps its old value.
                If RowCnt >= RowPerPage Then
                    curRow = r + 1
                    Exit For
                End If
            Next


            ' The closing rule goes 25 units below the last line, whether the loop stopped at the
            ' page limit or ran out of rows.
            yPos += 25
            LinePoint = New Point(50, yPos)
            lineEndPoint = New Point(800, yPos)
            e.Graphics.DrawLine(drawLine, LinePoint, lineEndPoint)

        ' Whether another page follows depends only on curPage compared with TotalPage, not on
        ' whether rows remain. TotalPage must therefore match how many pages the RowPerPage limit
        ' actually produces.
        If curPage < TotalPage Then '-------- If not last page
            ' Setting HasMorePages to True makes the print engine call this handler again. curPage
            ' is advanced here so the next call shows the new page number.
            e.HasMorePages = True
            curPage += 1

            yPos += 10
            objFont = New Font("Arial", 10, FontStyle.Regular)
            ' The continuation note uses the already-advanced curPage, so page 1 of 3 shows
            ' "Continue on Page 2", right-aligned to end at 800.
            Ptstr = "Continue on Page " & curPage
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(50 + (750 - objsize.Width), yPos)
            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

        Else

            ' Grand totals are printed only on the last page, at 270 and at the same right edges
            ' as the rows. Each field is cleared after it is drawn, so a later print run starts
            ' from zero.
            yPos += 10
            Ptstr = "Grand Totals : "
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, normalFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(270, yPos)
            e.Graphics.DrawString(Ptstr, normalFont, objBrush, objpoint)

            ' The dash rule matches the row figures: a total of zero or below prints "-", so a net
            ' negative gross would not show its value.
            Ptstr = IIf(totGross > 0, Format$(totGross, "0." & New String("0"c, Setting.Deci)), "-")
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, normalFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(370 + (90 - objsize.Width), yPos)
            e.Graphics.DrawString(Ptstr, normalFont, objBrush, objpoint)
            ' This reset, like the others below, happens only on the last page. An interrupted
            ' print run leaves the running totals holding partial sums.
            totGross = 0

            Ptstr = IIf(totDisc > 0, Format$(totDisc, "0." & New String("0"c, Setting.Deci)), "-")
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, normalFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(460 + (60 - objsize.Width), yPos)
            e.Graphics.DrawString(Ptstr, normalFont, objBrush, objpoint)
            totDisc = 0

            Ptstr = IIf(totTax > 0, Format$(totTax, "0." & New String("0"c, Setting.Deci)), "-")
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(520 + (60 - objsize.Width), yPos)
            e.Graphics.DrawString(Ptstr, normalFont, objBrush, objpoint)
            totTax = 0

            Ptstr = IIf(totOther > 0, Format$(totOther, "0." & New String("0"c, Setting.Deci)), "-")
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, normalFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(580 + (60 - objsize.Width), yPos)
            e.Graphics.DrawString(Ptstr, normalFont, objBrush, objpoint)
            totOther = 0

            ' Round-off again uses <> 0, so a negative overall round-off prints its value. The
            ' other totals use > 0.
            Ptstr = IIf(totRoff <> 0, Format$(totRoff, "0." & New String("0"c, Setting.Deci)), "-")
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, normalFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(640 + (60 - objsize.Width), yPos)
            e.Graphics.DrawString(Ptstr, normalFont, objBrush, objpoint)
            totRoff = 0

            ' The grand Total is the sum of cash plus final across all job rows, built up row by
            ' row in the loop above.
            Ptstr = IIf(totTotal > 0, Format$(totTotal, "0." & New String("0"c, Setting.Deci)), "-")
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, normalFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(705 + (90 - objsize.Width), yPos)
            e.Graphics.DrawString(Ptstr, normalFont, objBrush, objpoint)
            totTotal = 0

            ' A full-width rule 19 units below the grand totals closes the table. The footer text
            ' sits 1 unit under it.
            yPos += 19
            LinePoint = New Point(50, yPos)
            lineEndPoint = New Point(800, yPos)
            e.Graphics.DrawLine(drawLine, LinePoint, lineEndPoint)

            yPos += 1
            'Print footer and exit
            objFont = New Font("Arial", 7, FontStyle.Regular)
            ' The end marker is right-aligned to 800 in 7-point, on the same line as the optional
            ' print stamp at the left margin.
            Ptstr = "**** End of document ****"
            objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
            objBrush = New SolidBrush(Color.Black)
            objpoint = New Point(50 + (750 - objsize.Width), yPos)
            e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)

            ' The print stamp is controlled by Setting.PrintReportDateTime. "N" skips it, "D"
            ' prints today's date and "T" prints date and time in 24-hour form. Any other value
            ' draws whatever Ptstr last held, which is the end marker text.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    ' The date is written with a three-letter month, for example 05-Mar followed
                    ' by the year, unlike the numeric dates in the title.
                    Ptstr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    Ptstr = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                objsize = New SizeF(e.Graphics.MeasureString(Ptstr, objFont))
                objBrush = New SolidBrush(Color.Black)
                objpoint = New Point(50, yPos)
                e.Graphics.DrawString(Ptstr, objFont, objBrush, objpoint)
            End If

            ' HasMorePages is set False on the last page to end the print job. curPage and curRow
            ' are not reset here, so this handler leaves them at their end-of-report values.
            e.HasMorePages = False

        End If
    End Sub

#End Region

#End Region
End Class
