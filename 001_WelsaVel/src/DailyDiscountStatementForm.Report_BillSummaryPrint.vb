' Draws one printed page of a bill discount report for a PrintDocument's PrintPage event. Each
' call draws a centred company header, a title and column headings that depend on repFormat, and
' then the rows of repDt starting at curRow. Each row is laid out by its "tp" value ("main",
' "item" or "total") until RowPerPage rows have been counted. The form fields curRow, curPage and
' TotalPage carry paging state between calls, so each page resumes where the previous one stopped.
' The last page adds grand totals from the net* fields and resets the paging state. Columns sit at
' fixed x positions between 50 and 1100, and numeric columns are right-aligned against each
' column's right edge.
#Region "Imports"
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports System.Runtime.InteropServices.ComTypes
Imports WavesWhatsApp
Imports WavesWhatsApp.Meta
Imports WavesWhatsApp.Meta.MetaWhatsAppService
Imports WavesWhatsApp.Meta.Model
Imports WavesControlsLib
Imports MaterialSkin
Imports Ionic.Zip
Imports System.Net.NetworkInformation
Imports System.Drawing.Printing.PrintDocument
Imports CyvaVio

#End Region

Partial Public Class DailyDiscountStatementForm
    Inherits Form

#Region "Printing"

    ''' <summary>
    ''' Runs once per page. Before printing starts, curRow, curPage, TotalPage, RowPerPage, repDt,
    ''' repFormat and the net* totals must already be set. curRow is a 1-based row index, because
    ''' the loop reads row K-1.
    ''' </summary>
    Public Sub report_BillSummaryPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim TVAT, TreadyVehicle, TotalAmt As Double

        Dim MyString = String.Empty
        ' The page counter is drawn only for multi-page reports. It is right-aligned so that it
        ' ends at x=1100: for a measured width of 150 it starts at 50 + (1050 - 150) = 950.
        If TotalPage > 1 Then
            MyString = "Page : " & curPage & " of " & TotalPage
            Dim MyFont = New Font("Courier New", 10, FontStyle.Regular)
            Dim hh As New SizeF(e.Graphics.MeasureString(MyString, MyFont))
            Dim MyBrush = New SolidBrush(Color.Black)
            Dim MyPoint = New Point(50 + (1050 - hh.Width), 10)
            e.Graphics.DrawString(MyString, MyFont, MyBrush, MyPoint)
        End If

        ' nYDot is the running vertical cursor. Each block moves it down by a fixed step rather
        ' than by the measured height of the text, so larger fonts or wrapped text would overlap
        ' the next block.
        Dim nYDot As Double = 30
        Dim mfont As Font = New Font("Times New Roman", 24, FontStyle.Bold)
        Dim sh As New SizeF(e.Graphics.MeasureString(compname, mfont))
        Dim myBrush1 As New SolidBrush(Color.Blue)
        ' Centres text in the 1100-wide band that starts at x=50, so the centre is x=600. For a
        ' width of 400, x = 50 + 350 = 400 and the text spans 400 to 800. The fractional result is
        ' converted to Integer when the Point is built.
        Dim MyPoint1 As New Point(50 + ((1100 - sh.Width) / 2), nYDot)
        e.Graphics.DrawString(compname, mfont, myBrush1, MyPoint1)

        mfont = New Font("Arial", 10, FontStyle.Regular)
        nYDot += 40

        sh = New SizeF(e.Graphics.MeasureString(companyadd, mfont))
        myBrush1 = New SolidBrush(Color.Black)
        MyPoint1 = New Point(50 + ((1100 - sh.Width) / 2), nYDot)
        e.Graphics.DrawString(companyadd, mfont, myBrush1, MyPoint1)
        nYDot += 20

        sh = New SizeF(e.Graphics.MeasureString(companyAdd1, mfont))
        myBrush1 = New SolidBrush(Color.Black)
        MyPoint1 = New Point(50 + ((1100 - sh.Width) / 2), nYDot)
        e.Graphics.DrawString(companyAdd1, mfont, myBrush1, MyPoint1)
        nYDot += 20


        sh = New SizeF(e.Graphics.MeasureString(compphon, mfont))
        myBrush1 = New SolidBrush(Color.Black)
        MyPoint1 = New Point(50 + ((1100 - sh.Width) / 2), nYDot)
        e.Graphics.DrawString(compphon, mfont, myBrush1, MyPoint1)
        nYDot += 20

        ' The value "Summary" selects the summary title and columns. Any other repFormat value
        ' falls through to the statement layout.
        If repFormat = "Summary" Then
            MyString = "BILL DISCOUNT SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Else
            MyString = "BILL DISCOUNT STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        End If
        mfont = New Font("Courier New", 14, FontStyle.Bold)
        sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
        myBrush1 = New SolidBrush(Color.Black)
        MyPoint1 = New Point(50 + ((1100 - sh.Width) / 2), nYDot)
        e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

        ' This one pen is reused for every rule on the page, including the subtotal and closing
        ' lines.
        Dim myPen = New Pen(Drawing.Color.Black, 1)
        nYDot += 30
        Dim p1 As New Point(50, nYDot)
        Dim p2 As New Point(1100, nYDot)
        e.Graphics.DrawLine(myPen, p1, p2)
        nYDot += 5

        ' Column headings use a small bold monospaced font. The x positions below must match the
        ' ones used for the data rows.
        mfont = New Font("Courier New", 8, FontStyle.Bold)
        MyString = "S.NO."
        sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
        myBrush1 = New SolidBrush(Color.Black)
        MyPoint1 = New Point(50, nYDot)
        e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

        ' The summary layout has separate NUMBER, DATE and PARTY NAME headings. The statement
        ' layout uses a single combined heading, because party lines come from "main" rows and
        ' product lines from "item" rows.
        If repFormat = "Summary" Then
            MyString = "NUMBER"
            sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
            myBrush1 = New SolidBrush(Color.Black)
            MyPoint1 = New Point(100, nYDot)
            e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)


            MyString = "DATE"
            sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
            myBrush1 = New SolidBrush(Color.Black)
            MyPoint1 = New Point(200, nYDot)
            e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

            MyString = "PARTY NAME"
            sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
            myBrush1 = New SolidBrush(Color.Black)
            MyPoint1 = New Point(250, nYDot)
            e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

        Else


            MyString = "PARTY NAME/PRODUCT"
            sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
            myBrush1 = New SolidBrush(Color.Black)
            MyPoint1 = New Point(120, nYDot)
            e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)


        End If


        ' Right-aligned heading: x = left + (width - measured width), so the text ends at left +
        ' width (570 for QUANTITY). The numbers below use the same formula, so headings and
        ' figures share right edges.
        MyString = "QUANTITY"
        sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
        myBrush1 = New SolidBrush(Color.Black)
        MyPoint1 = New Point(500 + (70 - sh.Width), nYDot)
        e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

        MyString = "UNIT"
        sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
        myBrush1 = New SolidBrush(Color.Black)
        ' UNIT is left-aligned at 570, directly after the right edge of the quantity column.
        MyPoint1 = New Point(570, nYDot)
        e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

        MyString = "GROSS"
        sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
        myBrush1 = New SolidBrush(Color.Black)
        MyPoint1 = New Point(600 + (70 - sh.Width), nYDot)
        e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

        MyString = "ITEM 1"
        sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
        myBrush1 = New SolidBrush(Color.Black)
        MyPoint1 = New Point(670 + (60 - sh.Width), nYDot)
        e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

        MyString = "ITEM 2"
        sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
        myBrush1 = New SolidBrush(Color.Black)
        MyPoint1 = New Point(730 + (60 - sh.Width), nYDot)
        e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

        MyString = "IVOL 1"
        sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
        myBrush1 = New SolidBrush(Color.Black)
        MyPoint1 = New Point(790 + (60 - sh.Width), nYDot)
        e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

        MyString = "IVOL 2"
        sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
        myBrush1 = New SolidBrush(Color.Black)
        MyPoint1 = New Point(850 + (60 - sh.Width), nYDot)
        e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)


        ' BILL and AMOUNT columns are 90 units wide, while the discount columns are 60 wide. Their
        ' right edges are 1005 and 1095.
        MyString = "BILL"
        sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
        myBrush1 = New SolidBrush(Color.Black)
        MyPoint1 = New Point(915 + (90 - sh.Width), nYDot)
        e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

        MyString = "AMOUNT"
        sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
        myBrush1 = New SolidBrush(Color.Black)
        MyPoint1 = New Point(1005 + (90 - sh.Width), nYDot)
        e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

        ' Underlines the heading row, then moves the cursor back up by 10. The first row's +18
        ' step then lands 8 units below the rule.
        nYDot += 20
        p1 = New Point(50, nYDot)
        p2 = New Point(1100, nYDot)
        e.Graphics.DrawLine(myPen, p1, p2)
        nYDot -= 10

        ' Row fonts and the brush are created once per page and shared by all rows, then disposed
        ' after the loop.
        Dim ledFont As Font = New Font("Arial", 10, FontStyle.Bold)
        Dim mainFont As Font = New Font("Arial", 8, FontStyle.Bold Or FontStyle.Italic)
        Dim itemFont As Font = New Font("Arial", 8, FontStyle.Regular)
        Dim rowBrush As New SolidBrush(Color.Black)
        ' rowNum counts the lines placed on this page and is compared with RowPerPage. It is not a
        ' row index into repDt.
        Dim rowNum As Integer = 0, totQty As Double
        ' The loop runs to Count inclusive because K is 1-based. If curRow is already past Count,
        ' no rows are drawn.
        For K = curRow To repDt.Rows.Count
            repDr = repDt.Rows(K - 1)

            ' Rows whose tp matches none of the three branches are skipped and do not count toward
            ' rowNum.
            If repDr("tp") = "main" Then

                ' "main" rows use bold italic text to set the party line apart from the product
                ' lines beneath it.
                mfont = mainFont
                rowNum += 1

                nYDot += 18
                ' Mid keeps at most 20 characters. The serial number is right-aligned to end at
                ' x=80, just left of the NUMBER column.
                MyString = Mid(repDr("sno"), 1, 20)
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(30 + (50 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)
                ' vcn goes under the NUMBER heading, truncated to 15 characters.
                MyString = Mid(repDr("vcn"), 1, 15)
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(100, nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)
                ' The date field is drawn as stored, so its text format comes from the data table,
                ' not from this method.
                MyString = repDr("date")
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(200, nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                ' Appends the trimmed city in parentheses when the city text is not empty, then
                ' truncates the whole string to 35 characters. For lname "X" and city " Y ", the
                ' result is "X(Y)". The length test uses the untrimmed value.
                MyString = Mid(repDr("lname") & IIf(repDr("city").ToString.Length > 0, "(" & repDr("city").ToString.Trim & ")", ""), 1, 35)

                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(250, nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)
                ' Amounts appear on "main" rows only in the summary layout. In the statement
                ' layout, the main row is a party heading and the figures come from its "item"
                ' rows.
                If repFormat = "Summary" Then
                    MyString = repDr("qty")
                    sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                    myBrush1 = rowBrush
                    MyPoint1 = New Point(500 + (70 - sh.Width), nYDot)
                    e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)
                    ' The pattern is "0." followed by Setting.Deci zeros. With Deci = 2 it is
                    ' "0.00", so 1234.5 prints as "1234.50". Val reads the leading numeric text of
                    ' the field and gives 0 when there is none.
                    MyString = Format(Val(repDr("gramount")), "0." & New String("0", CInt(Setting.Deci)))
                    sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                    myBrush1 = rowBrush
                    MyPoint1 = New Point(600 + (70 - sh.Width), nYDot)
                    e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                    ' DISCamo1, discamo2, vdis1 and vdis2 fill the ITEM 1, ITEM 2, IVOL 1 and IVOL
                    ' 2 columns in that order.
                    MyString = Format(Val(repDr("DISCamo1")), "0." & New String("0", CInt(Setting.Deci)))
                    sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                    myBrush1 = rowBrush
                    MyPoint1 = New Point(670 + (60 - sh.Width), nYDot)
                    e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                    MyString = Format(Val(repDr("discamo2")), "0." & New String("0", CInt(Setting.Deci)))
                    sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                    myBrush1 = rowBrush
                    MyPoint1 = New Point(730 + (60 - sh.Width), nYDot)
                    e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                    MyString = Format(Val(repDr("vdis1")), "0." & New String("0", CInt(Setting.Deci)))
                    sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                    myBrush1 = rowBrush
                    MyPoint1 = New Point(790 + (60 - sh.Width), nYDot)
                    e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                    MyString = Format(Val(repDr("vdis2")), "0." & New String("0", CInt(Setting.Deci)))
                    sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                    myBrush1 = rowBrush
                    MyPoint1 = New Point(850 + (60 - sh.Width), nYDot)
                    e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                    ' addisamo fills the BILL column and total fills the AMOUNT column.
                    MyString = Format(Val(repDr("addisamo")), "0." & New String("0", CInt(Setting.Deci)))
                    sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                    myBrush1 = rowBrush
                    MyPoint1 = New Point(915 + (90 - sh.Width), nYDot)
                    e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                    MyString = Format(Val(repDr("total")), "0." & New String("0", CInt(Setting.Deci)))
                    sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                    myBrush1 = rowBrush
                    MyPoint1 = New Point(1005 + (90 - sh.Width), nYDot)
                    e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)
                End If
            ElseIf repDr("tp") = "item" Then

                ' "item" rows use regular text, and the serial number is indented so it ends at
                ' x=120 instead of 80.
                mfont = itemFont
                rowNum += 1

                nYDot += 18
                MyString = Mid(repDr("sno"), 1, 20)
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(70 + (50 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)
                ' When Setting.Itmcode is "A", both name (at 140) and lname (at 240) are shown.
                ' Otherwise only lname is shown, at 140.
                If Setting.Itmcode = "A" Then
                    MyString = Mid(repDr("name"), 1, 30)
                    sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                    myBrush1 = rowBrush
                    MyPoint1 = New Point(140, nYDot)
                    e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)


                    MyString = Mid(repDr("lname"), 1, 30)
                    sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                    myBrush1 = rowBrush
                    MyPoint1 = New Point(240, nYDot)
                    e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)
                Else
                    MyString = Mid(repDr("lname"), 1, 30)
                    sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                    myBrush1 = rowBrush
                    MyPoint1 = New Point(140, nYDot)
                    e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)
                End If

                ' Appending "" turns a DBNull packing value into an empty string before Mid, so a
                ' missing packing value prints as a blank.
                MyString = Mid(repDr("packing") & "", 1, 10)
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(400, nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)


                ' Quantity is drawn as stored, without the Deci formatting used for the amounts.
                MyString = repDr("qty")
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(500 + (70 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                ' Unit text sits in the left-aligned UNIT column at 570.
                MyString = repDr("unit")
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(570, nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                MyString = Format(Val(repDr("gramount")), "0." & New String("0", CInt(Setting.Deci)))
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(600 + (70 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                MyString = Format(Val(repDr("DISCamo1")), "0." & New String("0", CInt(Setting.Deci)))
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(670 + (60 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                MyString = Format(Val(repDr("discamo2")), "0." & New String("0", CInt(Setting.Deci)))
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(730 + (60 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                MyString = Format(Val(repDr("vdis1")), "0." & New String("0", CInt(Setting.Deci)))
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(790 + (60 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                MyString = Format(Val(repDr("vdis2")), "0." & New String("0", CInt(Setting.Deci)))
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(850 + (60 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                MyString = Format(Val(repDr("addisamo")), "0." & New String("0", CInt(Setting.Deci)))
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(915 + (90 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                MyString = Format(Val(repDr("total")), "0." & New String("0", CInt(Setting.Deci)))
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(1005 + (90 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

            ElseIf repDr("tp") = "total" Then
                rowNum += 1
                nYDot += 18
                p1 = New Point(450, nYDot)
                p2 = New Point(1100, nYDot)
                e.Graphics.DrawLine(myPen, p1, p2)

                mfont = itemFont
                rowNum += 1
                ' The figures go 5 units below the subtotal rule, with the same right-aligned
                ' column positions as the item rows.
                nYDot += 5

                MyString = repDr("qty")
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(500 + (70 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)


                MyString = Format(Val(repDr("gramount")), "0." & New String("0", CInt(Setting.Deci)))
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(600 + (70 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                MyString = Format(Val(repDr("DISCamo1")), "0." & New String("0", CInt(Setting.Deci)))
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(670 + (60 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                MyString = Format(Val(repDr("discamo2")), "0." & New String("0", CInt(Setting.Deci)))
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(730 + (60 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                MyString = Format(Val(repDr("vdis1")), "0." & New String("0", CInt(Setting.Deci)))
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(790 + (60 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                MyString = Format(Val(repDr("vdis2")), "0." & New String("0", CInt(Setting.Deci)))
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(850 + (60 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                MyString = Format(Val(repDr("addisamo")), "0." & New String("0", CInt(Setting.Deci)))
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(915 + (90 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

                MyString = Format(Val(repDr("total")), "0." & New String("0", CInt(Setting.Deci)))
                sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
                myBrush1 = rowBrush
                MyPoint1 = New Point(1005 + (90 - sh.Width), nYDot)
                e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)
                ' An extra 13-unit gap separates a subtotal from the next group.
                nYDot += 13

            End If

            ' Once the limit is reached, the next row index is stored in curRow so the following
            ' PrintPage call resumes there. A total row adds 2, so rowNum can pass RowPerPage. For
            ' example, with a limit of 40, 39 lines plus a total gives 41.
            If rowNum >= RowPerPage Then
                curRow = K + 1
                Exit For
            End If
        Next
        ' The shared fonts and brush are released once the row loop is finished.
        mainFont.Dispose() : itemFont.Dispose() : rowBrush.Dispose()
        ' The closing rule sits 25 units below the last drawn row.
        nYDot += 25
        p1 = New Point(50, nYDot)
        p2 = New Point(1100, nYDot)
        e.Graphics.DrawLine(myPen, p1, p2)

        ' Whether more pages follow depends only on curPage against TotalPage, not on remaining
        ' rows. TotalPage must therefore agree with how RowPerPage splits repDt. Otherwise, rows
        ' can be repeated or left out.
        If curPage < TotalPage Then
            ' Setting HasMorePages makes the PrintDocument raise PrintPage again. curPage is
            ' advanced first, so the note below shows the number of the next page.
            e.HasMorePages = True
            curPage += 1
            nYDot += 10
            ledFont = New Font("Arial", 10, FontStyle.Regular)
            MyString = "Continue on Page " & curPage
            sh = New SizeF(e.Graphics.MeasureString(MyString, ledFont))
            myBrush1 = New SolidBrush(Color.Black)
            MyPoint1 = New Point(50 + (1050 - sh.Width), nYDot)
            e.Graphics.DrawString(MyString, ledFont, myBrush1, MyPoint1)
        Else
            ' The grand totals come from the net* fields, which are computed outside this method,
            ' not from the rows drawn in this call.
            nYDot += 10
            mfont = New Font("Arial", 8, FontStyle.Bold)
            MyString = "Totals : "
            sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
            myBrush1 = New SolidBrush(Color.Black)
            MyPoint1 = New Point(400, nYDot)
            e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

            ' When netFr is positive, the quantity total is shown as netQt+netFr. For example, 120
            ' and 6 print as "120+6". Otherwise netQt is printed alone.
            If netFr > 0 Then
                MyString = netQt & "+" & netFr
            Else
                MyString = netQt
            End If

            sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
            myBrush1 = New SolidBrush(Color.Black)
            MyPoint1 = New Point(500 + (70 - sh.Width), nYDot)
            e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)


            ' Grand totals use the same Deci-based pattern and column edges as the row figures, so
            ' they line up beneath them.
            MyString = Format(netGr, "0." & New String("0", CInt(Setting.Deci)))
            sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
            myBrush1 = New SolidBrush(Color.Black)
            MyPoint1 = New Point(600 + (70 - sh.Width), nYDot)
            e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

            MyString = Format(netD1, "0." & New String("0", CInt(Setting.Deci)))
            sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
            myBrush1 = New SolidBrush(Color.Black)
            MyPoint1 = New Point(670 + (60 - sh.Width), nYDot)
            e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

            MyString = Format(netD2, "0." & New String("0", CInt(Setting.Deci)))
            sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
            myBrush1 = New SolidBrush(Color.Black)
            MyPoint1 = New Point(730 + (60 - sh.Width), nYDot)
            e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

            MyString = Format(netV1, "0." & New String("0", CInt(Setting.Deci)))
            sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
            myBrush1 = New SolidBrush(Color.Black)
            MyPoint1 = New Point(790 + (60 - sh.Width), nYDot)
            e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

            MyString = Format(netV2, "0." & New String("0", CInt(Setting.Deci)))
            sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
            myBrush1 = New SolidBrush(Color.Black)
            MyPoint1 = New Point(850 + (60 - sh.Width), nYDot)
            e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

            MyString = Format(netB, "0." & New String("0", CInt(Setting.Deci)))
            sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
            myBrush1 = New SolidBrush(Color.Black)
            MyPoint1 = New Point(915 + (90 - sh.Width), nYDot)
            e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)

            MyString = Format(netAm, "0." & New String("0", CInt(Setting.Deci)))
            sh = New SizeF(e.Graphics.MeasureString(MyString, mfont))
            myBrush1 = New SolidBrush(Color.Black)
            MyPoint1 = New Point(1005 + (90 - sh.Width), nYDot)
            e.Graphics.DrawString(MyString, mfont, myBrush1, MyPoint1)
            ' The rule under the grand totals closes the report, and the end marker follows 5
            ' units below it.
            nYDot += 19
            p1 = New Point(50, nYDot)
            p2 = New Point(1100, nYDot)
            e.Graphics.DrawLine(myPen, p1, p2)
            nYDot += 5

            ledFont = New Font("Arial", 7, FontStyle.Regular)
            MyString = "**** End of document ****"
            sh = New SizeF(e.Graphics.MeasureString(MyString, ledFont))
            myBrush1 = New SolidBrush(Color.Black)
            ' The end marker is right-aligned to x=1100.
            MyPoint1 = New Point(50 + (1050 - sh.Width), nYDot)
            e.Graphics.DrawString(MyString, ledFont, myBrush1, MyPoint1)

            ' "N" turns the print stamp off, "D" prints today's date, and "T" prints the date and
            ' time. The stamp is drawn at the left, on the same line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    MyString = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    MyString = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sh = New SizeF(e.Graphics.MeasureString(MyString, ledFont))
                myBrush1 = New SolidBrush(Color.Black)
                MyPoint1 = New Point(50, nYDot)
                e.Graphics.DrawString(MyString, ledFont, myBrush1, MyPoint1)
            End If

            ' Paging state is reset so a later print or preview, which calls this handler again,
            ' starts from the first row and page.
            curRow = 1 : curPage = 1
            ' Clearing HasMorePages ends the print job after this page.
            e.HasMorePages = False

        End If

    End Sub

#End Region

End Class
