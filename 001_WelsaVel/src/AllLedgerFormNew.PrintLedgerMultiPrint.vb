' Renders a multi-page account statement from the rows of repDt, one page for each PrintPage
' event, as part of the AllLedgerFormNew form. Each call draws the company header and column
' headings, then walks repDt from curRow and chooses how to draw each row by its tp column. It
' stops once rowPerPage rows have been counted. Page position is kept in the shared fields curPage
' and curRow, and running debit and credit totals in carrDebit and carrCredit, so each call
' continues where the last one stopped and carries totals from page to page. totalPage,
' rowPerPage, repDt and the company fields are only read here, so they must hold their values
' before printing starts; the last page resets the paging and total fields.
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports WelsaVel.Ledger
Imports WavesWhatsApp
Partial Public Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws exactly one page per call; the print framework calls it again while e.HasMorePages is
    ''' left True. All horizontal layout is fixed offsets from setLeftMargin: rules run 750 units,
    ''' centred text is centred across 800 units, and the debit, credit and balance columns are 100
    ''' units wide and right-aligned, ending at margin+535, margin+635 and margin+735.
    ''' </summary>
    Public Sub Print_Ledger_MultiPrint(sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim printFont As Font, colName As String, setLeftMargin As Double = 50
        Dim ypoint As Double, H As String = String.Empty
        ' Val returns 0 for an empty or non-numeric box, so anything not above zero keeps the
        ' default margin of 50; entering 80 shifts every element 30 units right.
        If Val(txtLeftMargin.Text) > 0 Then setLeftMargin = Val(txtLeftMargin.Text)
        ypoint = 30

        H = String.Empty
        ' The page counter is drawn only when a page count is known. It is right-aligned to end at
        ' margin+750, where the rules end: with margin 50 and a label 90 units wide, x = 50+750-90
        ' = 710.
        If totalPage > 0 Then
            H = "Page : " + CStr(curPage) + " of " + CStr(totalPage)
            printFont = New System.Drawing.Font("Courier New", 8, FontStyle.Bold)
            Dim objSize As SizeF
            objSize = New SizeF(e.Graphics.MeasureString(H, printFont))
            Dim newBrush As New System.Drawing.SolidBrush(Color.Black)
            Dim irpoint As New Point(setLeftMargin + 750 - objSize.Width, 10)
            e.Graphics.DrawString(H, printFont, newBrush, irpoint)
        End If


        printFont = New System.Drawing.Font("Times New Roman", 20, FontStyle.Bold)
        Dim objSize1 As SizeF
        objSize1 = New SizeF(e.Graphics.MeasureString(compname, printFont))
        Dim newBrush1 As New System.Drawing.SolidBrush(Color.Blue)
        ' Centres across 800 units from the margin: a name 300 units wide with margin 50 lands at
        ' x = 50+(800-300)/2 = 300. The Double result is converted to Integer for Point, so
        ' fractional positions are rounded.
        Dim myPoint1 As New System.Drawing.Point(setLeftMargin + (800 - objSize1.Width) / 2, ypoint)
        e.Graphics.DrawString(compname, printFont, newBrush1, myPoint1)

        printFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)

        ypoint += 30
        objSize1 = New SizeF(e.Graphics.MeasureString(companyadd, printFont))
        newBrush1 = New System.Drawing.SolidBrush(Color.Black)
        myPoint1 = New System.Drawing.Point(setLeftMargin + (800 - objSize1.Width) / 2, ypoint)
        e.Graphics.DrawString(companyadd, printFont, newBrush1, myPoint1)

        ypoint += 20
        objSize1 = New SizeF(e.Graphics.MeasureString(companyAdd1, printFont))
        newBrush1 = New System.Drawing.SolidBrush(Color.Black)
        myPoint1 = New System.Drawing.Point(setLeftMargin + (800 - objSize1.Width) / 2, ypoint)
        e.Graphics.DrawString(companyAdd1, printFont, newBrush1, myPoint1)

        ypoint += 20
        ' Phone and email share one line. Trim drops the joining space when either value is empty,
        ' so a lone value is still centred on its own width.
        H = Trim(compphon + " " + compemail)
        objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
        newBrush1 = New System.Drawing.SolidBrush(Color.Black)
        myPoint1 = New System.Drawing.Point(setLeftMargin + (800 - objSize1.Width) / 2, ypoint)
        e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

        ypoint += 25
        H = "Account Statement"
        printFont = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
        objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
        newBrush1 = New System.Drawing.SolidBrush(Color.Black)
        myPoint1 = New System.Drawing.Point(setLeftMargin + (800 - objSize1.Width) / 2, ypoint)
        e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)
        Dim myPen As System.Drawing.Pen
        myPen = New System.Drawing.Pen(System.Drawing.Color.Black, 1)
        Dim MyPoint, myPoint2 As System.Drawing.Point
        ypoint += 20
        MyPoint = New System.Drawing.Point(setLeftMargin, ypoint)
        myPoint2 = New System.Drawing.Point(setLeftMargin + 750, ypoint)

        e.Graphics.DrawLine(myPen, MyPoint, myPoint2)

        ypoint += 10
        printFont = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
        H = "DATE"
        objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
        newBrush1 = New System.Drawing.SolidBrush(Color.Black)
        myPoint1 = New System.Drawing.Point(setLeftMargin, ypoint)
        e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

        H = "TYPE"
        objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
        newBrush1 = New System.Drawing.SolidBrush(Color.Black)
        myPoint1 = New System.Drawing.Point(setLeftMargin + 70, ypoint)
        e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

        ' xPoint is the left edge of the next optional heading. VOUCHER takes 80 units when
        ' txtPVch is "Yes", and VEH.NO. takes 120 units when comptype contains "PETROL PUMP", so
        ' the narration heading moves right by whatever columns are shown. Item rows use the same
        ' widths starting from margin+135, so their data sits 5 units right of each heading.
        Dim xPoint As Integer = setLeftMargin + 130
        If txtPVch.Text = "Yes" Then
            H = "VOUCHER"
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(xPoint, ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)
            xPoint += 80
        End If

        If InStr(comptype, "PETROL PUMP") > 0 Then
            H = "VEH.NO."
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(xPoint, ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)
            xPoint += 120


            ' Both branches draw the same narration heading; only the petrol-pump branch first
            ' adds the vehicle column. "Only Narration" gives the short title, and every other
            ' style value gives LEDGER / NARRATION.
            If txtStyle.Text = "Only Narration" Then H = "NARRATION" Else H = "LEDGER / NARRATION"
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(xPoint, ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)
        Else
            If txtStyle.Text = "Only Narration" Then H = "NARRATION" Else H = "LEDGER / NARRATION"
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(xPoint, ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)
        End If

        H = "DEBIT"
        objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
        newBrush1 = New System.Drawing.SolidBrush(Color.Black)
        ' Right-aligns the heading in a 100-unit column with x = margin+435+(100-width). With
        ' margin 50 and a heading 45 units wide, x = 50+435+55 = 540, so the text ends at 585,
        ' which is margin+535. Credit and balance use the same formula from 535 and 635.
        myPoint1 = New System.Drawing.Point(setLeftMargin + 435 + (100 - objSize1.Width), ypoint)
        e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

        H = "CREDIT"
        objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
        newBrush1 = New System.Drawing.SolidBrush(Color.Black)
        myPoint1 = New System.Drawing.Point(setLeftMargin + 535 + (100 - objSize1.Width), ypoint)
        e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

        H = "BALANCE"
        objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
        newBrush1 = New System.Drawing.SolidBrush(Color.Black)
        myPoint1 = New System.Drawing.Point(setLeftMargin + 635 + (100 - objSize1.Width), ypoint)
        e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

        ypoint += 25
        MyPoint = New System.Drawing.Point(setLeftMargin, ypoint)
        myPoint2 = New System.Drawing.Point(setLeftMargin + 750, ypoint)
        e.Graphics.DrawLine(myPen, MyPoint, myPoint2)

        ' Pulls the cursor back so the first row, which adds 18, sits 8 units below the heading
        ' rule instead of 18.
        ypoint -= 10

        Dim printFont1 As New Font("Arial", 12, FontStyle.Bold)
        Dim rNo As Integer = 0
        ' From the second page on, this line repeats the debit and credit totals the previous page
        ' ended with. carrDebit and carrCredit keep their values between PrintPage calls.
        If curPage > 1 Then
            printFont = New System.Drawing.Font("Arial Narrow", 9, FontStyle.Regular)
            ypoint += 18

            H = "Balance Carried Over : "
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(setLeftMargin + 250, ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)


            ' The format has Setting.Deci zeros after the point: Deci 2 builds "0.00", so 1234.5
            ' prints as 1234.50.
            H = Format(Val(carrDebit), "0." + New String("0", Setting.Deci))
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(setLeftMargin + 435 + (100 - objSize1.Width), ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

            H = Format(Val(carrCredit), "0." + New String("0", Setting.Deci))
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(setLeftMargin + 535 + (100 - objSize1.Width), ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

            ' The balance is debit minus credit, shown as a magnitude with a side marker. Debit
            ' 500 and credit 800 give -300, printed as 300.00 Cr when Deci is 2; zero or a
            ' positive result prints Dr.
            carrBalance = carrDebit - carrCredit
            H = Format(Val(Math.Abs(carrBalance)), "0." + New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(setLeftMargin + 635 + (100 - objSize1.Width), ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)
        End If
        Dim dr As DataRow
        ' narrowFont is shared by the long text columns inside the loop and is disposed once at
        ' the end of the method.
        Dim narrowFont As New Font("Arial Narrow", 8, FontStyle.Regular)
        ' Walks repDt from curRow, the first row not yet printed, and dispatches on the tp column.
        ' Each drawn row adds one to rNo. A row whose tp matches no branch, such as a remark row
        ' outside Head + Narration style, takes no space and no count but still advances curRow.
        For i As Integer = curRow To repDt.Rows.Count - 1
            dr = repDt.Rows(i)
            If dr("tp") = "name" Then
                rNo += 1
                ypoint += 18
                H = CStr(dr("colName"))
                printFont = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
                objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
                newBrush1 = New System.Drawing.SolidBrush(Color.Black)
                myPoint1 = New System.Drawing.Point(setLeftMargin + (800 - objSize1.Width) / 2, ypoint)
                e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)
                ' A name row starts a new account, so the running totals restart at zero. Carried
                ' and grand totals therefore cover only the item rows after the latest name row.
                carrDebit = 0
                carrCredit = 0
                carrBalance = 0
            ElseIf dr("tp") = "address" Then
                rNo += 1
                ypoint += 18
                H = CStr(dr("newrem"))
                printFont = New System.Drawing.Font("Arial", 8, FontStyle.Regular)
                objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
                newBrush1 = New System.Drawing.SolidBrush(Color.Black)
                myPoint1 = New System.Drawing.Point(setLeftMargin + (800 - objSize1.Width) / 2, ypoint)
                e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)
            ElseIf dr("tp") = "date" Then
                rNo += 1
                ypoint += 18
                H = CStr(dr("newrem"))
                printFont = New System.Drawing.Font("Arial", 9, FontStyle.Regular)
                objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
                newBrush1 = New System.Drawing.SolidBrush(Color.Black)
                myPoint1 = New System.Drawing.Point(setLeftMargin + (800 - objSize1.Width) / 2, ypoint)
                e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)
            ElseIf dr("tp") = "item" Then
                printFont = New System.Drawing.Font("Arial", 9, FontStyle.Regular)
                rNo += 1

                ypoint += 18
                ' Shading keys on i, the row's index in repDt, not on the printed row count, so
                ' stripes follow table positions across pages and around non-item rows. The band
                ' starts 3 units above the text and is 18 high, matching the row step. It is
                ' filled before any text so the text draws over it.
                If i Mod 2 = 0 Then
                    Dim rect = New RectangleF(setLeftMargin, ypoint - 3, 750, 18)
                    Dim br As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(br, rect)
                End If

                ' The date is cut to 20 characters and the type to 6; the type column starts at
                ' margin+75 and the next column at margin+135.
                H = Mid(dr("colDate"), 1, 20)
                objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
                newBrush1 = New System.Drawing.SolidBrush(Color.Black)
                myPoint1 = New System.Drawing.Point(setLeftMargin, ypoint)
                e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

                H = Mid(dr("colType"), 1, 6)
                objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
                newBrush1 = New System.Drawing.SolidBrush(Color.Black)
                myPoint1 = New System.Drawing.Point(setLeftMargin + 75, ypoint)
                e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

                ' xPoint1 mirrors the heading layout: it starts at margin+135 and grows by 80 for
                ' the voucher column and 120 for the vehicle column. The name column starts
                ' wherever the shown columns end.
                Dim xPoint1 As Integer = setLeftMargin + 135
                If txtPVch.Text = "Yes" Then
                    H = dr("colVchno")
                    objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
                    newBrush1 = New System.Drawing.SolidBrush(Color.Black)
                    myPoint1 = New System.Drawing.Point(xPoint1, ypoint)
                    e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)
                    xPoint1 += 80
                End If

                If InStr(comptype, "PETROL PUMP") > 0 Then
                    ' Appending String.Empty makes a null cell an empty string before Mid. Vehicle
                    ' text longer than 17 characters, up to the 25 kept, switches to the 8-point
                    ' narrow font so longer values take less width.
                    H = Mid(dr("colGene1") & String.Empty, 1, 25)
                    If H.Length > 17 Then
                        objSize1 = New SizeF(e.Graphics.MeasureString(H, narrowFont))
                        newBrush1.Color = Color.Black
                        myPoint1 = New System.Drawing.Point(xPoint1, ypoint)
                        e.Graphics.DrawString(H, narrowFont, newBrush1, myPoint1)
                    Else
                        objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
                        newBrush1.Color = Color.Black
                        myPoint1 = New System.Drawing.Point(xPoint1, ypoint)
                        e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)
                    End If
                    xPoint1 += 120


                    ' The name limit depends on the absolute x, margin included. With margin 50,
                    ' the vehicle column alone puts xPoint1 at 305, and voucher plus vehicle puts
                    ' it at 385; both are over 280, so 35 characters are kept. Head + Narration
                    ' prints colPName1, and any other style prints colName.
                    If txtStyle.Text = "Head + Narration" Then
                        If xPoint1 > 280 Then
                            H = Mid(dr("colPName1"), 1, 35)
                        Else
                            H = Mid(dr("colPName1"), 1, 45)
                        End If
                        objSize1 = New SizeF(e.Graphics.MeasureString(H, narrowFont))
                        newBrush1.Color = Color.Black
                        myPoint1 = New System.Drawing.Point(xPoint1, ypoint)
                        e.Graphics.DrawString(H, narrowFont, newBrush1, myPoint1)
                    Else
                        If xPoint1 > 280 Then
                            H = Mid(dr("colName"), 1, 35)
                        Else
                            H = Mid(dr("colName"), 1, 45)
                        End If
                        objSize1 = New SizeF(e.Graphics.MeasureString(H, narrowFont))
                        newBrush1.Color = Color.Black
                        myPoint1 = New System.Drawing.Point(xPoint1, ypoint)
                        e.Graphics.DrawString(H, narrowFont, newBrush1, myPoint1)
                    End If
                Else
                    ' Without the vehicle column the limits rise to 45 and 55. With margin 50,
                    ' xPoint1 is 185 or 265, both at most 280, so 55 characters are kept. A margin
                    ' of 150 with the voucher column gives 365 and drops the limit to 45.
                    If txtStyle.Text = "Head + Narration" Then
                        If xPoint1 > 280 Then
                            H = Mid(dr("colPName1") & String.Empty, 1, 45)
                        Else
                            H = Mid(dr("colPName1") & String.Empty, 1, 55)
                        End If
                        objSize1 = New SizeF(e.Graphics.MeasureString(H, narrowFont))
                        newBrush1.Color = Color.Black
                        myPoint1 = New System.Drawing.Point(xPoint1, ypoint)
                        e.Graphics.DrawString(H, narrowFont, newBrush1, myPoint1)
                    Else
                        If xPoint1 > 280 Then
                            H = Mid(dr("colName"), 1, 45)
                        Else
                            H = Mid(dr("colName"), 1, 55)
                        End If
                        objSize1 = New SizeF(e.Graphics.MeasureString(H, narrowFont))
                        newBrush1.Color = Color.Black
                        myPoint1 = New System.Drawing.Point(xPoint1, ypoint)
                        e.Graphics.DrawString(H, narrowFont, newBrush1, myPoint1)
                    End If
                End If


                printFont = New System.Drawing.Font("Arial Narrow", 9, FontStyle.Regular)

                ' Rows typed Opng show only the balance column; their debit and credit cells are
                ' not drawn.
                If dr("colType") <> "Opng" Then
                    H = dr("colDebit")
                    objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
                    newBrush1 = New System.Drawing.SolidBrush(Color.Black)
                    myPoint1 = New System.Drawing.Point(setLeftMargin + 435 + (100 - objSize1.Width), ypoint)
                    e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

                    H = dr("colCredit")
                    objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
                    newBrush1 = New System.Drawing.SolidBrush(Color.Black)
                    myPoint1 = New System.Drawing.Point(setLeftMargin + 535 + (100 - objSize1.Width), ypoint)
                    e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)
                End If

                H = dr("colBaltype")
                objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
                newBrush1 = New System.Drawing.SolidBrush(Color.Black)
                myPoint1 = New System.Drawing.Point(setLeftMargin + 635 + (100 - objSize1.Width), ypoint)
                e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

                ' Only item rows whose canExpanded flag is YES feed the carried totals, with Val
                ' reading each debit and credit cell as a number. Appending String.Empty lets a
                ' null flag compare as empty text rather than YES.
                If dr("canExpanded") & String.Empty = "YES" Then
                    carrDebit += Val(dr("colDebit"))
                    carrCredit += Val(dr("colCredit"))
                End If

            ElseIf dr("tp") = "remark" And txtStyle.Text = "Head + Narration" Then
                rNo += 1
                ypoint += 18
                H = dr("colName")
                objSize1 = New SizeF(e.Graphics.MeasureString(H, narrowFont))
                newBrush1 = New System.Drawing.SolidBrush(Color.Black)
                If txtPVch.Text = "Yes" Then
                    myPoint1 = New System.Drawing.Point(setLeftMargin + 215, ypoint)
                Else
                    myPoint1 = New System.Drawing.Point(setLeftMargin + 135, ypoint)
                End If
                e.Graphics.DrawString(H, narrowFont, newBrush1, myPoint1)
            ElseIf dr("tp") = "line" Then
                ' A line row uses a net 8 units of height (18 down, then 10 back), yet counts as a
                ' full row toward rowPerPage.
                rNo += 1
                ypoint += 18
                MyPoint = New System.Drawing.Point(setLeftMargin, ypoint)
                myPoint2 = New System.Drawing.Point(setLeftMargin + 750, ypoint)
                e.Graphics.DrawLine(myPen, MyPoint, myPoint2)
                ypoint -= 10
            ElseIf dr("tp") = "total" Then
                ' Total rows draw the three amount columns from their own cells, not from the
                ' carried totals, and leave 10 extra units below.
                printFont = New System.Drawing.Font("Arial Narrow", 9, FontStyle.Regular)
                rNo += 1
                ypoint += 18

                H = dr("colDebit")
                objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
                newBrush1 = New System.Drawing.SolidBrush(Color.Black)
                myPoint1 = New System.Drawing.Point(setLeftMargin + 435 + (100 - objSize1.Width), ypoint)
                e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

                H = dr("colCredit")
                objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
                newBrush1 = New System.Drawing.SolidBrush(Color.Black)
                myPoint1 = New System.Drawing.Point(setLeftMargin + 535 + (100 - objSize1.Width), ypoint)
                e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

                H = dr("colBaltype")
                objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
                newBrush1 = New System.Drawing.SolidBrush(Color.Black)
                myPoint1 = New System.Drawing.Point(setLeftMargin + 635 + (100 - objSize1.Width), ypoint)
                e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)
                ypoint += 10
            End If
            ' Once rowPerPage rows are drawn, curRow points past the last row handled and the loop
            ' ends; the next call resumes there. Skipped rows still advance curRow, so a page can
            ' use more table rows than rowPerPage.
            If rNo >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
            curRow = i + 1
        Next

        ' The closing rule sits 25 units below the last row.
        ypoint += 25
        MyPoint = New System.Drawing.Point(setLeftMargin, ypoint)
        myPoint2 = New System.Drawing.Point(setLeftMargin + 750, ypoint)
        e.Graphics.DrawLine(myPen, MyPoint, myPoint2)
        ' Continuing depends only on curPage against totalPage, not on rows left in repDt.
        ' Printing stops at totalPage even if rows remain, and goes on while curPage is lower even
        ' if every row is drawn.
        If curPage < totalPage Then
            e.HasMorePages = True
            ' curPage is advanced before the footer is drawn, so the footer names the following
            ' page: ending page 2 of 5 prints Continue on Page 3.
            curPage += 1
            ypoint += 10
            ' These are the same running totals that the next page shows as Balance Carried Over,
            ' with the balance again derived as debit minus credit.
            H = "Totals Carried Over : "
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(setLeftMargin + 150, ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

            H = ""
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(setLeftMargin + 335 + (100 - objSize1.Width), ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

            H = Format(Val(carrDebit), "0." + New String("0", Setting.Deci))
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(setLeftMargin + 435 + (100 - objSize1.Width), ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

            H = Format(Val(carrCredit), "0." + New String("0", Setting.Deci))
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(setLeftMargin + 535 + (100 - objSize1.Width), ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

            carrBalance = carrDebit - carrCredit
            H = Format(Val(Math.Abs(carrBalance)), "0." + New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(setLeftMargin + 635 + (100 - objSize1.Width), ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

            ypoint += 19
            MyPoint = New System.Drawing.Point(setLeftMargin, ypoint)
            myPoint2 = New System.Drawing.Point(setLeftMargin + 750, ypoint)
            e.Graphics.DrawLine(myPen, MyPoint, myPoint2)
            ypoint += 10
            printFont = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            H = "Continue on Page " + CStr(curPage)
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(setLeftMargin + (750 - objSize1.Width), ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)
        Else
            ' On the last page the grand totals are the carried totals of the latest account,
            ' counted since its name row.
            ypoint += 10
            H = "Grand Totals : "
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(setLeftMargin + 150, ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

            H = ""
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(setLeftMargin + 335 + (100 - objSize1.Width), ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

            H = Format(Val(carrDebit), "0." + New String("0", Setting.Deci))
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(setLeftMargin + 435 + (100 - objSize1.Width), ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

            H = Format(Val(carrCredit), "0." + New String("0", Setting.Deci))
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(setLeftMargin + 535 + (100 - objSize1.Width), ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

            carrBalance = carrDebit - carrCredit
            H = Format(Val(Math.Abs(carrBalance)), "0." + New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(setLeftMargin + 635 + (100 - objSize1.Width), ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

            ypoint += 19
            MyPoint = New System.Drawing.Point(setLeftMargin, ypoint)
            myPoint2 = New System.Drawing.Point(setLeftMargin + 750, ypoint)
            e.Graphics.DrawLine(myPen, MyPoint, myPoint2)

            ypoint += 4
            printFont = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
            H = "**** End of document ****"
            objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
            newBrush1 = New System.Drawing.SolidBrush(Color.Black)
            myPoint1 = New System.Drawing.Point(setLeftMargin + (750 - objSize1.Width), ypoint)
            e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)

            ' PrintReportDateTime "D" adds the print date and "T" adds the date and time, drawn at
            ' the left margin on the same line as the end marker. Any other value except N draws
            ' an empty string.
            If Setting.PrintReportDateTime <> "N" Then
                H = String.Empty
                If Setting.PrintReportDateTime = "D" Then
                    H = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    H = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                objSize1 = New SizeF(e.Graphics.MeasureString(H, printFont))
                newBrush1 = New System.Drawing.SolidBrush(Color.Black)
                myPoint1 = New System.Drawing.Point(setLeftMargin, ypoint)
                e.Graphics.DrawString(H, printFont, newBrush1, myPoint1)
            End If

            ' Resets paging and totals so the next print from this form starts at page 1 and row 0
            ' with zero totals. Setting HasMorePages to False then ends the print job.
            curPage = 1
            curRow = 0
            carrDebit = 0
            carrCredit = 0
            carrBalance = 0

            e.HasMorePages = False
        End If
        narrowFont.Dispose()
    End Sub
End Class
