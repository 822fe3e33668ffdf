' Draws one page of the discount statement report each time the print system raises its page
' event. It works from form-level state that persists between calls: the table repDt, the 1-based
' row cursor curRow, the page counters curPage and TotalPage, the line limit RowPerPage and the
' grand totals netQt, netFr, netGr, netD1, netD2, netV1, netV2, netB and netAm. Each page repeats
' the company heading, the report title and the column headings. It then prints rows from curRow
' onward, drawing group, item or total lines by each row's tp column, until RowPerPage lines are
' counted or the table ends. The last page adds the grand totals and a closing marker, then resets
' the cursors so the next run starts again from row 1 on page 1.
Imports System.Drawing.Printing
Partial Public Class DailyDiscountStatementForm
    Inherits Form

    ''' <summary>
    ''' Has the PrintPageEventArgs signature. Each call paints one page on e.Graphics and sets
    ''' e.HasMorePages, so the printing loop keeps calling it until that flag comes back False.
    ''' Content spans x = 50 to 1100 in the page's graphics units, and every vertical position is
    ''' built up in topmargin.
    ''' </summary>
    Public Sub report_ItemSummaryPrint(sender As Object, e As PrintPageEventArgs)
        Dim printFont As Font
        Dim myBrush As Brush
        Dim topmargin As Double
        Dim lineGap As Double
        Dim leftMargin As Double
        Dim celWidth As Double
        Dim cntr As Integer
        Dim Lp As Integer
        Dim printPl As Pen
        Dim precfrm As String
        Dim p1, p2 As Point
        Dim strprint As String = String.Empty
        Dim strprint1 As String = String.Empty
        Dim gtxt As String = String.Empty
        Dim strarr() As String

        '======================SHOW PAGE CURRENT NO OF TOTAL PAGES
        If TotalPage > 1 Then
            strprint = "Page : " & curPage & " of " & TotalPage
            printFont = New Font("Courier New", 10, FontStyle.Regular)
            Dim sz = New SizeF(e.Graphics.MeasureString(strprint, printFont))
            myBrush = New SolidBrush(Color.Black)
            Dim p = New Point(50 + 1050 - sz.Width, 10)
            e.Graphics.DrawString(strprint, printFont, myBrush, p)
        End If

        '=========SHOW COMPANY NAME COMPANY ADDRESS PHONE NO==========
        topmargin = 30
        ' The company name is the only text drawn in blue and in the large 24-point font, so the
        ' next line steps down 40 rather than 20.
        printFont = New Font("Times New Roman", 24, FontStyle.Bold)
        Dim szCE = New SizeF(e.Graphics.MeasureString(compname, printFont))
        myBrush = New SolidBrush(Color.Blue)
        ' Centres the text in a 1100-wide band that starts at x = 50, so its middle sits at x =
        ' 600. A 300-wide name starts at 50 + (1100 - 300) / 2 = 450. The fractional result is
        ' rounded to a whole number when the Point is built.
        Dim pCE = New Point((50 + ((1100 - szCE.Width) / 2)), topmargin)
        e.Graphics.DrawString(compname, printFont, myBrush, pCE)

        '---------
        printFont = New Font("Arial", 10, FontStyle.Regular)
        ' Each heading line moves topmargin by a fixed step, not by the measured text height, so a
        ' larger font here would need a larger step to avoid overlap.
        topmargin = topmargin + 40
        Dim szCA = New SizeF(e.Graphics.MeasureString(companyadd, printFont))
        myBrush = New SolidBrush(Color.Black)
        Dim pCA = New Point((50 + ((1100 - szCA.Width) / 2)), topmargin)
        e.Graphics.DrawString(companyadd, printFont, myBrush, pCA)

        '---------
        topmargin = topmargin + 20
        Dim sz1 = New SizeF(e.Graphics.MeasureString(companyAdd1, printFont))
        myBrush = New SolidBrush(Color.Black)
        Dim pCA1 = New Point((50 + ((1100 - sz1.Width) / 2)), topmargin)
        e.Graphics.DrawString(companyAdd1, printFont, myBrush, pCA1)


        '---------
        topmargin = topmargin + 20
        ' The phone line uses the same centring and the same 10-point font as the two address
        ' lines above it.
        Dim szcfax = New SizeF(e.Graphics.MeasureString(compphon, printFont))
        myBrush = New SolidBrush(Color.Black)
        Dim pcfax = New Point((50 + ((1100 - szcfax.Width) / 2)), topmargin)
        e.Graphics.DrawString(compphon, printFont, myBrush, pcfax)

        '=============================================================
        topmargin = topmargin + 20
        ' repFormat "Summary" selects this title and also makes group rows print their figures in
        ' the loop below. Any other value gives the item statement title. Both titles show the
        ' date range as dd-MM-yyyy.
        If repFormat = "Summary" Then
            strprint = "GROUP DISCOUNT SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Else
            strprint = "ITEM DISCOUNT STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        End If

        printFont = New Font("Courier New", 14, FontStyle.Bold)
        Dim sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
        myBrush = New SolidBrush(Color.Black)
        Dim p0 = New Point(50 + (1100 - sz2.Width) / 2, topmargin)
        e.Graphics.DrawString(strprint, printFont, myBrush, p0)

        'RECT
        printPl = New Pen(Color.Black, 1)

        ' The rule above the column headings is drawn 30 below the title, across the full width
        ' from 50 to 1100.
        topmargin = topmargin + 30
        p1 = New Point(50, topmargin)
        p2 = New Point(1100, topmargin)
        e.Graphics.DrawLine(printPl, p1, p2)

        topmargin = topmargin + 5
        printFont = New Font("Courier New", 12, FontStyle.Bold)

        ' Text headings are left-aligned at fixed x positions, while numeric headings use the
        ' right-alignment formula shared with the data rows.
        strprint = "S.NO."
        sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
        myBrush = New SolidBrush(Color.Black)
        p0 = New Point(50, topmargin)
        e.Graphics.DrawString(strprint, printFont, myBrush, p0)

        ' This heading starts at 100, while group names print at 120 and item names at 90 below
        ' it.
        strprint = "GROUP NAME/PRODUCT"
        sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
        myBrush = New SolidBrush(Color.Black)
        p0 = New Point(100, topmargin)
        e.Graphics.DrawString(strprint, printFont, myBrush, p0)


        strprint = "QUANTITY"
        sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
        myBrush = New SolidBrush(Color.Black)
        ' Right alignment is column start plus column width minus text width, so heading and
        ' figures share a right edge. QUANTITY ends at 380 + 90 = 470; the later columns end at
        ' 610, 685, 760, 835, 910, 1005 and 1095.
        p0 = New Point(380 + (90 - sz2.Width), topmargin)
        e.Graphics.DrawString(strprint, printFont, myBrush, p0)

        strprint = "UNIT"
        sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
        myBrush = New SolidBrush(Color.Black)
        p0 = New Point(475, topmargin)
        e.Graphics.DrawString(strprint, printFont, myBrush, p0)


        strprint = "GROSS"
        sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
        myBrush = New SolidBrush(Color.Black)
        p0 = New Point(520 + (90 - sz2.Width), topmargin)
        e.Graphics.DrawString(strprint, printFont, myBrush, p0)

        strprint = "ITEM 1"
        sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
        myBrush = New SolidBrush(Color.Black)
        p0 = New Point(610 + (75 - sz2.Width), topmargin)
        e.Graphics.DrawString(strprint, printFont, myBrush, p0)

        strprint = "ITEM 2"
        sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
        myBrush = New SolidBrush(Color.Black)
        p0 = New Point(685 + (75 - sz2.Width), topmargin)
        e.Graphics.DrawString(strprint, printFont, myBrush, p0)

        strprint = "IVOL 1"
        sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
        myBrush = New SolidBrush(Color.Black)
        p0 = New Point(760 + (75 - sz2.Width), topmargin)
        e.Graphics.DrawString(strprint, printFont, myBrush, p0)

        strprint = "IVOL 2"
        sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
        myBrush = New SolidBrush(Color.Black)
        p0 = New Point(835 + (75 - sz2.Width), topmargin)
        e.Graphics.DrawString(strprint, printFont, myBrush, p0)


        strprint = "BILL"
        sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
        myBrush = New SolidBrush(Color.Black)
        p0 = New Point(915 + (90 - sz2.Width), topmargin)
        e.Graphics.DrawString(strprint, printFont, myBrush, p0)

        strprint = "AMOUNT"
        sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
        myBrush = New SolidBrush(Color.Black)
        p0 = New Point(1005 + (90 - sz2.Width), topmargin)
        e.Graphics.DrawString(strprint, printFont, myBrush, p0)

        ' The rule under the headings is drawn 20 below their baseline position.
        topmargin = topmargin + 20
        p1 = New Point(50, topmargin)
        p2 = New Point(1100, topmargin)
        e.Graphics.DrawLine(printPl, p1, p2)

        ' Backing up 10 means the first row, which adds 18 before it draws, lands 8 units under
        ' the heading rule.
        topmargin = topmargin - 10

        printFont = New Font("Arial", 12, FontStyle.Bold)

        ' cntr counts lines printed on this page only and starts again at 0 on every call; it is
        ' checked against RowPerPage after each row.
        cntr = 0

        ' curRow is 1-based and persists between calls, so each page resumes where the previous
        ' one stopped, and the table index is Lp - 1. If curRow is past the row count, the body
        ' never runs and only the frame and footer print.
        For Lp = curRow To repDt.Rows.Count
            repDr = repDt.Rows(Lp - 1)

            ' A group row is one bold italic line. A row whose tp is not main, item or total draws
            ' nothing, adds nothing to cntr and leaves topmargin unchanged.
            If repDr!tp = "main" Then
                printFont = New Font("Arial", 11, FontStyle.Italic Or FontStyle.Bold)
                cntr = cntr + 1
                topmargin = topmargin + 18

                ' Mid keeps at most 20 characters. The serial is right-aligned to end at x = 100,
                ' while item serials end at 80, which sets group and item lines apart.
                strprint = Mid(repDr!sno, 1, 20)
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(50 + (50 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                ' Group names are cut to 30 characters and start at 120, to the right of item
                ' names at 90.
                strprint = Mid(repDr!lname, 1, 30)
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(120, topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                ' Group rows carry figures only in the Summary layout; in the item layout they
                ' serve as headings over their item rows.
                If repFormat = "Summary" Then
                    ' The quantity is printed as stored, with no number formatting, unlike the
                    ' amount columns.
                    strprint = repDr!qty
                    sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    p0 = New Point(380 + (90 - sz2.Width), topmargin)
                    e.Graphics.DrawString(strprint, printFont, myBrush, p0)


                    ' Val reads the leading number from the field, and any text without one reads
                    ' as 0. The pattern pads to Setting.Deci decimals: with Deci = 2 the pattern
                    ' is "0.00", so 12.5 prints as 12.50.
                    strprint = Format(Val(repDr!gramount), "0." + New String("0", Setting.Deci))
                    sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    p0 = New Point(520 + (90 - sz2.Width), topmargin)
                    e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                    strprint = Format(Val(repDr!DISCamo1), "0." + New String("0", Setting.Deci))
                    sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    p0 = New Point(610 + (75 - sz2.Width), topmargin)
                    e.Graphics.DrawString(strprint, printFont, myBrush, p0)


                    strprint = Format(Val(repDr!discamo2), "0." + New String("0", Setting.Deci))
                    sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    p0 = New Point(685 + (75 - sz2.Width), topmargin)
                    e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                    strprint = Format(Val(repDr!vdis1), "0." + New String("0", Setting.Deci))
                    sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    p0 = New Point(760 + (75 - sz2.Width), topmargin)
                    e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                    strprint = Format(Val(repDr!vdis2), "0." + New String("0", Setting.Deci))
                    sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    p0 = New Point(835 + (75 - sz2.Width), topmargin)
                    e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                    strprint = Format(Val(repDr!addisamo), "0." + New String("0", Setting.Deci))
                    sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    p0 = New Point(915 + (90 - sz2.Width), topmargin)
                    e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                    strprint = Format(Val(repDr!total), "0." + New String("0", Setting.Deci))
                    sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    p0 = New Point(1005 + (90 - sz2.Width), topmargin)
                    e.Graphics.DrawString(strprint, printFont, myBrush, p0)
                End If

            ElseIf repDr!tp = "item" Then
                ' Item rows use a smaller 9-point regular font and count one line each, the same
                ' as a group row.
                printFont = New Font("Arial", 9, FontStyle.Regular)
                cntr = cntr + 1
                topmargin = topmargin + 18

                strprint = Mid(repDr!sno, 1, 20)
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                ' Right-aligned in a 50-wide slot starting at 30, so item serials end at x = 80.
                p0 = New Point(30 + (50 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                ' With Setting.Itmcode "A", the name field prints at 90 and lname joined with
                ' packing prints at 180, cut to 30 characters. With any other value, lname prints
                ' at 90 and up to 10 characters of packing print at 300.
                If Setting.Itmcode = "A" Then
                    strprint = Mid(repDr!name, 1, 30)
                    sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    p0 = New Point(90, topmargin)
                    e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                    strprint = Mid(repDr!lname & " " & repDr!packing, 1, 30)
                    sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    p0 = New Point(180, topmargin)
                    e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                    ' An empty string is measured and drawn here, so nothing visible appears at x
                    ' = 340.
                    strprint = ""
                    sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    p0 = New Point(340, topmargin)
                    e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                Else
                    strprint = Mid(repDr!lname, 1, 30)
                    sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    p0 = New Point(90, topmargin)
                    e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                    strprint = Mid(repDr!packing & "", 1, 10)
                    sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                    myBrush = New SolidBrush(Color.Black)
                    p0 = New Point(300, topmargin)
                    e.Graphics.DrawString(strprint, printFont, myBrush, p0)
                End If

                ' Quantity and unit are assigned straight from the row into a String and drawn as
                ' stored.
                strprint = repDr!qty
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(380 + (90 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                strprint = repDr!unit
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(475, topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)


                ' Item figures use the same column positions and decimal pattern as group rows in
                ' the Summary layout, so both line up under one set of headings.
                strprint = Format(Val(repDr!gramount), "0." + New String("0", Setting.Deci))
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(520 + (90 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                strprint = Format(Val(repDr!DISCamo1), "0." + New String("0", Setting.Deci))
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(610 + (75 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)


                strprint = Format(Val(repDr!discamo2), "0." + New String("0", Setting.Deci))
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(685 + (75 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                strprint = Format(Val(repDr!vdis1), "0." + New String("0", Setting.Deci))
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(760 + (75 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                strprint = Format(Val(repDr!vdis2), "0." + New String("0", Setting.Deci))
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(835 + (75 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                strprint = Format(Val(repDr!addisamo), "0." + New String("0", Setting.Deci))
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(915 + (90 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                strprint = Format(Val(repDr!total), "0." + New String("0", Setting.Deci))
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(1005 + (90 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

            ElseIf repDr!tp = "total" Then
                ' A subtotal row first draws a rule over the numeric columns only, from x 380 to
                ' 1100. It then prints its figures 5 units lower and adds 13 more units of space
                ' afterwards. It raises cntr twice, once for the rule and once for the figures.
                cntr = cntr + 1
                topmargin = topmargin + 18

                p1 = New Point(380, topmargin)
                p2 = New Point(1100, topmargin)
                e.Graphics.DrawLine(printPl, p1, p2)

                ' The subtotal figures use the same 9-point font as item rows and keep the same
                ' right edges.
                printFont = New Font("Arial", 9, FontStyle.Regular)
                cntr = cntr + 1
                topmargin = topmargin + 5

                strprint = repDr!qty
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(380 + (90 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                strprint = Format(Val(repDr!gramount), "0." + New String("0", Setting.Deci))
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(520 + (90 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                strprint = Format(Val(repDr!DISCamo1), "0." + New String("0", Setting.Deci))
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(610 + (75 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)


                strprint = Format(Val(repDr!discamo2), "0." + New String("0", Setting.Deci))
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(685 + (75 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                strprint = Format(Val(repDr!vdis1), "0." + New String("0", Setting.Deci))
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(760 + (75 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                strprint = Format(Val(repDr!vdis2), "0." + New String("0", Setting.Deci))
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(835 + (75 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                strprint = Format(Val(repDr!addisamo), "0." + New String("0", Setting.Deci))
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(915 + (90 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                strprint = Format(Val(repDr!total), "0." + New String("0", Setting.Deci))
                sz2 = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                p0 = New Point(1005 + (90 - sz2.Width), topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, p0)

                ' The extra gap after a subtotal separates it from the next group's heading line.
                topmargin = topmargin + 13
            End If
            ' The test is >= rather than = because a total row raises cntr by 2 and can step past
            ' RowPerPage. When the page is full, curRow becomes the row after the last one
            ' printed; for example, reaching the limit at Lp = 57 makes the next page start at row
            ' 58.
            If cntr >= RowPerPage Then
                curRow = Lp + 1
                Exit For
            End If

        Next
        ' The closing rule is drawn 25 below the last row, whether the loop filled the page or ran
        ' out of rows.
        topmargin = topmargin + 25
        p1 = New Point(50, topmargin)
        p2 = New Point(1100, topmargin)
        e.Graphics.DrawLine(printPl, p1, p2)

        ' Whether another page follows depends on curPage against TotalPage, not on rows left in
        ' repDt, so TotalPage has to agree with how RowPerPage splits the rows. curPage is raised
        ' before the note is built, so page 1 of 3 prints "Continue on Page 2".
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            topmargin = topmargin + 10
            printFont = New Font("Arial", 10, FontStyle.Regular)
            strprint = "Continue on Page " & curPage
            Dim sz = New SizeF(e.Graphics.MeasureString(strprint, printFont))
            myBrush = New SolidBrush(Color.Black)
            Dim p = New Point(50 + 1050 - sz.Width, topmargin)
            e.Graphics.DrawString(strprint, printFont, myBrush, p)
        Else
            ' Grand totals print only on the last page. They come from the net fields held by the
            ' form, not from the rows drawn on this page.
            topmargin = topmargin + 10
            printFont = New Font("Arial", 10, FontStyle.Bold)
            strprint = "Totals : "
            Dim sz = New SizeF(e.Graphics.MeasureString(strprint, printFont))
            myBrush = New SolidBrush(Color.Black)
            Dim p = New Point(300, topmargin)
            e.Graphics.DrawString(strprint, printFont, myBrush, p)
            ' Free quantity is appended only when it is positive: netQt 120 with netFr 6 prints
            ' "120+6", and with netFr 0 it prints just "120".
            If netFr > 0 Then
                strprint = netQt & "+" & netFr
            Else
                strprint = netQt
            End If
            Dim szf = New SizeF(e.Graphics.MeasureString(strprint, printFont))
            myBrush = New SolidBrush(Color.Black)
            p = New Point(380 + (90 - szf.Width), topmargin)
            e.Graphics.DrawString(strprint, printFont, myBrush, p)

            ' The totals use the same decimal pattern and right edges as the row figures, so they
            ' line up under each column.
            strprint = Format(netGr, "0." + New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(strprint, printFont))
            myBrush = New SolidBrush(Color.Black)
            p = New Point(520 + (90 - sz.Width), topmargin)
            e.Graphics.DrawString(strprint, printFont, myBrush, p)

            strprint = Format(netD1, "0." + New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(strprint, printFont))
            myBrush = New SolidBrush(Color.Black)
            p = New Point(610 + (75 - sz.Width), topmargin)
            e.Graphics.DrawString(strprint, printFont, myBrush, p)

            strprint = Format(netD2, "0." + New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(strprint, printFont))
            myBrush = New SolidBrush(Color.Black)
            p = New Point(685 + (75 - sz.Width), topmargin)
            e.Graphics.DrawString(strprint, printFont, myBrush, p)

            strprint = Format(netV1, "0." + New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(strprint, printFont))
            myBrush = New SolidBrush(Color.Black)
            p = New Point(760 + (75 - sz.Width), topmargin)
            e.Graphics.DrawString(strprint, printFont, myBrush, p)

            strprint = Format(netV2, "0." + New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(strprint, printFont))
            myBrush = New SolidBrush(Color.Black)
            p = New Point(835 + (75 - sz.Width), topmargin)
            e.Graphics.DrawString(strprint, printFont, myBrush, p)


            strprint = Format(netB, "0." + New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(strprint, printFont))
            myBrush = New SolidBrush(Color.Black)
            p = New Point(915 + (90 - sz.Width), topmargin)
            e.Graphics.DrawString(strprint, printFont, myBrush, p)

            strprint = Format(netAm, "0." + New String("0", Setting.Deci))
            sz = New SizeF(e.Graphics.MeasureString(strprint, printFont))
            myBrush = New SolidBrush(Color.Black)
            p = New Point(1005 + (90 - sz.Width), topmargin)
            e.Graphics.DrawString(strprint, printFont, myBrush, p)

            ' A full-width rule is drawn 19 below the totals line, and the closing text goes 5
            ' below that.
            topmargin = topmargin + 19

            p1 = New Point(50, topmargin)
            p2 = New Point(1100, topmargin)
            e.Graphics.DrawLine(printPl, p1, p2)

            topmargin = topmargin + 5

            printFont = New Font("Arial", 7, FontStyle.Regular)
            strprint = "**** End of document ****"
            Dim szc = New SizeF(e.Graphics.MeasureString(strprint, printFont))
            myBrush = New SolidBrush(Color.Black)
            ' Right-aligned so the marker ends at x = 1100, on the same line as the optional print
            ' stamp at the left.
            Dim pc = New Point((50 + ((1050 - szc.Width))), topmargin)
            e.Graphics.DrawString(strprint, printFont, myBrush, pc)

            ' PrintReportDateTime "N" suppresses the stamp, "D" prints the date only, and "T"
            ' prints the date and time to the second.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    strprint = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    strprint = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                Dim szd = New SizeF(e.Graphics.MeasureString(strprint, printFont))
                myBrush = New SolidBrush(Color.Black)
                Dim pd = New Point(50, topmargin)
                e.Graphics.DrawString(strprint, printFont, myBrush, pd)
            End If

            ' Resetting the shared cursors and clearing HasMorePages ends the job. It also lets a
            ' later preview or print run start again from row 1 on page 1 instead of the row and
            ' page numbers this run left behind.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If

    End Sub
End Class
