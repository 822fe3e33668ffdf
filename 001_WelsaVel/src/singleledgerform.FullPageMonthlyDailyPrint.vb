' Prints one page of a party's monthly/daily ledger statement from the DGV grid onto a GDI+ print
' page, and is meant to be called once per page by a print job's PrintPage event. Each call draws
' the page number, the company and party header, the column titles, then grid rows from curRow
' onward until rowPerPage rows have been printed. The form-level fields curPage, curRow,
' carrDebit, carrCredit and carrBalance carry the position and running totals from one call to the
' next, so page N+1 starts where page N stopped. The last page prints grand totals and resets
' those fields so the next print job starts from page 1.
Partial Class singleledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Positions are absolute: lm is the left edge and every column is an offset from it. The page
    ''' is laid out for about 800 units of width, and rules span 750. The vertical position grows in
    ''' actualheight as each line is drawn.
    ''' </summary>
    Public Sub Print_Ledger_FullPageLedgerMonthlyDaily(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim actualheight, lm As Double
        Dim p As Pen
        lm = 50

        ' Val returns 0 for blank or non-numeric text, so only a positive number in the margin box
        ' replaces the default of 50.
        If Val(txtLeftMargin.Text) > 0 Then
            lm = Val(txtLeftMargin.Text)
        End If
        Dim myBrush As SolidBrush
        Dim startP1, EndP1, newPoint As Point
        Dim MYFONT As Font
        Dim tsize As SizeF
        Dim strToPrint As String
        strToPrint = String.Empty
        ' The "Page x of y" label is right-aligned so that it ends at lm + 700. It is skipped when
        ' totalPage is not set.
        If totalPage > 0 Then
            strToPrint = "Page : " & curPage & " of " & totalPage
            MYFONT = New System.Drawing.Font("Arial", 8, FontStyle.Bold)
            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            ' The Point constructor takes Integers, so these Double sums are converted to Integer
            ' here.
            newPoint = New Point(lm + (700 - tsize.Width), 10)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

        End If


        ' The header lines are centred in an 800-wide band: x = lm + (800 - width) / 2. With lm 50
        ' and a text 200 wide, x = 50 + 300 = 350.
        actualheight = 30


        'Category 1 - started :- Company Name
        MYFONT = New System.Drawing.Font("Times New Roman", 20, FontStyle.Bold)
        tsize = New SizeF(e.Graphics.MeasureString(compname, MYFONT))
        myBrush = New SolidBrush(Color.Blue)
        newPoint = New Point(lm + (800 - tsize.Width) / 2, actualheight)
        e.Graphics.DrawString(compname, MYFONT, myBrush, newPoint)

        actualheight = actualheight + 30

        'Category 2 - started  : 2nd line
        MYFONT = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        tsize = New SizeF(e.Graphics.MeasureString(companyadd, MYFONT))
        myBrush = New SolidBrush(Color.Black)
        newPoint = New Point(lm + (800 - tsize.Width) / 2, actualheight)
        e.Graphics.DrawString(companyadd, MYFONT, myBrush, newPoint)

        '3rd line
        actualheight = actualheight + 20
        tsize = New SizeF(e.Graphics.MeasureString(companyAdd1 & " " & compcity & " " & CompPinCode, MYFONT))
        myBrush = New SolidBrush(Color.Black)
        newPoint = New Point(lm + (800 - tsize.Width) / 2, actualheight)
        e.Graphics.DrawString(companyAdd1 & " " & compcity & " " & CompPinCode, MYFONT, myBrush, newPoint)

        actualheight = actualheight + 20
        strToPrint = Trim(compphon & " " & compMobile & " " & compemail)
        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
        myBrush = New SolidBrush(Color.Black)
        newPoint = New Point(lm + (800 - tsize.Width) / 2, actualheight)
        e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

        ' The GSTIN text is centred at a fixed y of 15, not at actualheight, so it sits near the
        ' top of the page above the company name. When the company has no GSTIN, an empty string
        ' is drawn and nothing shows.
        If CompGSTno.Trim.Length > 0 Then
            strToPrint = "GSTIN : " & Trim(CompGSTno)
        Else
            strToPrint = ""
        End If
        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
        myBrush = New SolidBrush(Color.Black)
        newPoint = New Point(lm + (800 - tsize.Width) / 2, 15)
        e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)


        actualheight = actualheight + 25
        strToPrint = "Account Statement Monthly"

        MYFONT = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
        myBrush = New SolidBrush(Color.Magenta)
        newPoint = New Point(lm + (800 - tsize.Width) / 2, actualheight)
        e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)


        actualheight = actualheight + 15


        ' The party name gets myGene1 in parentheses only when myGene1 is not Nothing and not
        ' empty, for example "Name (ABC)".
        strToPrint = MyPartyName

        If myGene1 IsNot Nothing Then
            If myGene1.Length > 0 Then strToPrint = strToPrint & " (" & myGene1 & ")"
        End If


        MYFONT = New System.Drawing.Font("Arial", 14, FontStyle.Bold)
        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
        myBrush = New SolidBrush(Color.Black)
        newPoint = New Point(lm + (800 - tsize.Width) / 2, actualheight)
        e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

        actualheight = actualheight + 20

        ' The address lines are joined, trimmed and put into proper case, so a blank second
        ' address leaves no trailing space.
        strToPrint = StrConv(Trim(MyPartyAdd & " " & MyPartyAdd2), VbStrConv.ProperCase)
        MYFONT = New System.Drawing.Font("Arial", 9, FontStyle.Regular)
        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
        myBrush = New SolidBrush(Color.Black)
        newPoint = New Point(lm + (800 - tsize.Width) / 2, actualheight)
        e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

        actualheight = actualheight + 15

        ' IIf evaluates both branches before choosing, so MyPartyPhone1 is read either way. The
        ' mobile number is appended only when it has non-blank text.
        strToPrint = StrConv(Trim(MyPartyCity & " " & MyPartyPincode & " " & MyPartyState & IIf(MyPartyPhone1.Trim.Length > 0, "  Mobile : " &
                              MyPartyPhone1, "")), VbStrConv.ProperCase)
        MYFONT = New System.Drawing.Font("Arial", 9, FontStyle.Regular)
        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
        myBrush = New SolidBrush(Color.Black)
        newPoint = New Point(lm + (800 - tsize.Width) / 2, actualheight)
        e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

        actualheight = actualheight + 15

        strToPrint = "GSTIN : " & myPartyGSTIN
        MYFONT = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
        myBrush = New SolidBrush(Color.Black)
        newPoint = New Point(lm + (800 - tsize.Width) / 2, actualheight)
        e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)
        actualheight = actualheight + 15

        strToPrint = "From " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        MYFONT = New System.Drawing.Font("Courier New", 10, FontStyle.Bold)
        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
        myBrush = New SolidBrush(Color.Black)
        newPoint = New Point(lm + (800 - tsize.Width) / 2, actualheight)
        e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

        p = New Pen(Color.Black, 1)

        ' A rule is drawn 20 below the date range, then the column titles start 10 lower.
        actualheight = actualheight + 20
        startP1 = New Point(lm, actualheight)
        EndP1 = New Point(lm + 750, actualheight)
        e.Graphics.DrawLine(p, startP1, EndP1)
        actualheight = actualheight + 10

        MYFONT = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
        strToPrint = "DATE"
        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
        myBrush = New SolidBrush(Color.Black)
        newPoint = New Point(lm, actualheight)
        e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)
        ' The TYPE, VOUCHER, vehicle and narration titles are printed only for the detailed view.
        ' When meDate_Month is "monthly" or "daily", only DATE and the four amount titles appear.
        If meDate_Month <> "monthly" And meDate_Month <> "daily" Then


            strToPrint = "TYPE"
            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + 70, actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)
            ' vcx is the running x of the optional columns. It starts at lm + 130, moves 80 right
            ' after VOUCHER and 120 right after VEH.NO., and the narration title lands wherever it
            ' ends up.
            Dim vcx As Integer = lm + 130
            If txtPVch.Text = "Yes" Then
                strToPrint = "VOUCHER"
                tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
                myBrush = New SolidBrush(Color.Black)
                newPoint = New Point(vcx, actualheight)
                e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)
                vcx = vcx + 80
            End If
            ' The vehicle column is added only when the company type text contains "PETROL PUMP".
            If InStr(CompanyModule.comptype, "PETROL PUMP") > 0 Then


                strToPrint = "VEH.NO."
                tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
                myBrush = New SolidBrush(Color.Black)
                newPoint = New Point(vcx, actualheight)
                e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)
                vcx = vcx + 120
                If txtStyle.Text = "Only Narration" Then
                    strToPrint = "NARRATION"
                Else
                    strToPrint = "LEDGER / NARRATION"
                End If

                tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
                myBrush = New SolidBrush(Color.Black)
                newPoint = New Point(vcx, actualheight)
                e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

            Else


                If txtStyle.Text = "Only Narration" Then
                    strToPrint = "NARRATION"
                Else
                    strToPrint = "LEDGER / NARRATION"
                End If

                tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
                myBrush = New SolidBrush(Color.Black)
                newPoint = New Point(vcx, actualheight)
                e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

            End If

        End If

        strToPrint = "DEBIT"
        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
        myBrush = New SolidBrush(Color.Black)
        ' Each amount column is right-aligned in a 100-wide slot starting at lm + 335, 435, 535 or
        ' 635: x = start + (100 - width). With lm 50, a title 60 wide in the first slot goes at 50
        ' + 335 + 40 = 425.
        newPoint = New Point(lm + 335 + (100 - tsize.Width), actualheight)
        e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

        strToPrint = "CREDIT"
        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
        myBrush = New SolidBrush(Color.Black)
        newPoint = New Point(lm + 435 + (100 - tsize.Width), actualheight)
        e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

        strToPrint = "MONTHLY"
        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
        myBrush = New SolidBrush(Color.Black)
        newPoint = New Point(lm + 535 + (100 - tsize.Width), actualheight)
        e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

        strToPrint = "BALANCE"
        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
        myBrush = New SolidBrush(Color.Black)
        newPoint = New Point(lm + 635 + (100 - tsize.Width), actualheight)
        e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)


        ' The header is closed by a rule 25 below the titles. The step back of 10 means the first
        ' row, drawn 18 lower, sits 8 below that rule.
        actualheight = actualheight + 25
        startP1 = New Point(lm, actualheight)
        EndP1 = New Point(lm + 750, actualheight)
        e.Graphics.DrawLine(p, startP1, EndP1)

        actualheight = actualheight - 10
        MYFONT = New System.Drawing.Font("Arial", 12, FontStyle.Bold)

        Dim rowcount As Integer = 0

        Dim i4 As Integer
        ' From the second page on, a "Balance Carried Over" row repeats the opening text and the
        ' debit and credit totals accumulated on earlier pages. This works because carrDebit and
        ' carrCredit are not reset between pages.
        If curPage > 1 Then
            MYFONT = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            actualheight = actualheight + 18
            strToPrint = "Balance Carried Over : "
            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + 150, actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)
            strToPrint = myOpeningText
            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + 235 + (100 - tsize.Width), actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

            ' The format pattern is "0." followed by Setting.Deci zeros, so a Deci of 2 gives
            ' "0.00" and 1234.5 prints as "1234.50".
            strToPrint = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))

            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + 335 + (100 - tsize.Width), actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)


            strToPrint = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))

            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + 435 + (100 - tsize.Width), actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

            ' An opening text ending in "Dr" is added to the debit side, and any other opening is
            ' added to the credit side. For example, "500.00 Dr" with debit 300 and credit 200
            ' gives 600. "500.00 Cr" with the same totals gives 300 - 700 = -400.
            If Strings.Right(myOpeningText, 2) = "Dr" Then
                carrBalance = Val(myOpeningText) + carrDebit - carrCredit
            Else
                carrBalance = (carrDebit) - (carrCredit + Val(myOpeningText))
            End If
            ' The sign of carrBalance picks the suffix: a negative value prints its absolute value
            ' with "Cr", and zero or positive prints with "Dr". So -400 becomes "400.00 Cr" when
            ' Deci is 2.
            strToPrint = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + 635 + (100 - tsize.Width), actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

        End If
        ' The loop resumes at curRow, the first grid row not printed by an earlier call, and stops
        ' early once the page is full.
        For i4 = curRow To DGV.Rows.Count - 1

            ' VB gives And precedence over Or, so a row prints when txtStar is "Yes" (hidden rows
            ' included) or when it is visible and txtStar is "No". Any other txtStar value prints
            ' no rows.
            If DGV.Rows(i4).Visible And txtStar.Text = "No" Or txtStar.Text = "Yes" Then
                ' Rows whose LedType is "item" use a smaller italic font, which also applies to
                ' their amount columns.
                If DGV("LedType", i4).Value = "item" Then
                    MYFONT = New System.Drawing.Font("Arial", 7, FontStyle.Italic)
                Else

                    MYFONT = New System.Drawing.Font("Arial", 9, FontStyle.Regular)
                End If


                rowcount = rowcount + 1

                actualheight = actualheight + 18

                ' Shading is keyed to the grid row index, not to the printed row count. When
                ' filtered rows are skipped, consecutive printed rows can both be shaded or both
                ' be plain. The band starts 3 above the text and is 18 high, matching the row
                ' step.
                If i4 Mod 2 = 0 Then
                    Dim br As Brush
                    Dim rctGrid2 As New Drawing.RectangleF(lm, actualheight - 3, 750, 18)

                    ' RGB packs the colour into an OLE colour integer, which
                    ' ColorTranslator.FromOle turns back into a Color.
                    br = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))

                    e.Graphics.FillRectangle(br, rctGrid2)

                End If


                ' The date is cut to 20 characters and the type to 6, so long values cannot run
                ' into the next column.
                strToPrint = Mid(DGV("colDate", i4).Value, 1, 20)
                tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
                myBrush = New SolidBrush(Color.Black)
                newPoint = New Point(lm, actualheight)
                e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

                strToPrint = Mid(DGV("colType", i4).Value, 1, 6)
                tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
                myBrush = New SolidBrush(Color.Black)
                newPoint = New Point(lm + 75, actualheight)
                e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)
                ' The row columns start at lm + 135, 5 to the right of their titles. They then
                ' follow the same steps of 80 for the voucher and 120 for the vehicle.
                Dim vcx As Integer = lm + 135
                If txtPVch.Text = "Yes" Then
                    strToPrint = DGV("colVchNo", i4).Value
                    tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
                    myBrush = New SolidBrush(Color.Black)
                    newPoint = New Point(vcx, actualheight)
                    e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)
                    vcx = vcx + 80
                End If
                ' The vehicle column is printed only under the same two conditions as its title: a
                ' petrol pump company and a view that is not "monthly" or "daily".
                If InStr(CompanyModule.comptype, "PETROL PUMP") > 0 And (meDate_Month <> "monthly" And
                    meDate_Month <> "daily") Then

                    ' Appending String.Empty turns a Nothing cell into an empty string before Mid
                    ' cuts it to 25 characters.
                    strToPrint = Mid(DGV("colGene1", i4).Value & String.Empty, 1, 25)
                    ' Text longer than 17 characters switches to Arial Narrow 8 so it fits the
                    ' 120-wide vehicle column.
                    If strToPrint.Length > 17 Then
                        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, New Font("Arial Narrow", 8, FontStyle.Regular)))
                        myBrush = New SolidBrush(Color.Black)
                        newPoint = New Point(vcx, actualheight)
                        e.Graphics.DrawString(strToPrint, New Font("Arial Narrow", 8, FontStyle.Regular), myBrush, newPoint)
                    Else
                        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
                        myBrush = New SolidBrush(Color.Black)
                        newPoint = New Point(vcx, actualheight)
                        e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)
                    End If

                    vcx = vcx + 120
                    ' "Head + Narration" prints colPname1, and any other style prints colName.
                    If txtStyle.Text = "Head + Narration" Then

                        ' vcx is an absolute x that includes lm, so the cut length depends on both
                        ' the margin and the optional columns. With lm 50 this branch always
                        ' reaches vcx 305 or more, giving 35 characters.
                        If vcx > 280 Then
                            strToPrint = Mid(DGV("colPname1", i4).Value, 1, 35)
                        Else
                            strToPrint = Mid(DGV("colPname1", i4).Value, 1, 45)

                        End If
                        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, New Font("Arial Narrow", 8, FontStyle.Regular)))
                        myBrush = New SolidBrush(Color.Black)
                        newPoint = New Point(vcx, actualheight)
                        e.Graphics.DrawString(strToPrint, New Font("Arial Narrow", 8, FontStyle.Regular), myBrush, newPoint)

                    Else

                        If vcx > 280 Then
                            strToPrint = Mid(DGV("colName", i4).Value, 1, 35)
                        Else
                            strToPrint = Mid(DGV("colName", i4).Value, 1, 45)

                        End If

                        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, New Font("Arial Narrow", 8, FontStyle.Regular)))
                        myBrush = New SolidBrush(Color.Black)
                        newPoint = New Point(vcx, actualheight)
                        e.Graphics.DrawString(strToPrint, New Font("Arial Narrow", 8, FontStyle.Regular), myBrush, newPoint)

                    End If

                Else

                    ' Without the vehicle column, vcx is lm + 135 or lm + 215. With lm 50 that is
                    ' 185 or 265, both within 280, so 55 characters are kept. A margin of 150
                    ' moves vcx to 285 or more and cuts the text to 45.
                    If txtStyle.Text = "Head + Narration" Then

                        If vcx > 280 Then
                            strToPrint = Mid(DGV("colPname1", i4).Value, 1, 45)
                        Else
                            strToPrint = Mid(DGV("colPname1", i4).Value, 1, 55)

                        End If
                        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, New Font("Arial Narrow", 8, FontStyle.Regular)))
                        myBrush = New SolidBrush(Color.Black)
                        newPoint = New Point(vcx, actualheight)
                        e.Graphics.DrawString(strToPrint, New Font("Arial Narrow", 8, FontStyle.Regular), myBrush, newPoint)

                    Else
                        If vcx > 280 Then
                            strToPrint = Mid(DGV("colName", i4).Value, 1, 45)
                        Else
                            strToPrint = Mid(DGV("colName", i4).Value, 1, 55)

                        End If

                        tsize = New SizeF(e.Graphics.MeasureString(strToPrint, New Font("Arial Narrow", 8, FontStyle.Regular)))
                        myBrush = New SolidBrush(Color.Black)
                        newPoint = New Point(vcx, actualheight)
                        e.Graphics.DrawString(strToPrint, New Font("Arial Narrow", 8, FontStyle.Regular), myBrush, newPoint)

                    End If

                End If
                ' Opening ("Opng") rows leave the debit, credit and monthly columns empty and show
                ' only the balance.
                If DGV("colType", i4).Value <> "Opng" Then
                    strToPrint = DGV("colDebit", i4).Value


                    tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
                    myBrush = New SolidBrush(Color.Black)
                    newPoint = New Point(lm + 335 + (100 - tsize.Width), actualheight)
                    e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

                    strToPrint = DGV("colCredit", i4).Value


                    tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
                    myBrush = New SolidBrush(Color.Black)
                    newPoint = New Point(lm + 435 + (100 - tsize.Width), actualheight)
                    e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

                    strToPrint = DGV("colMonthly", i4).Value

                    tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
                    myBrush = New SolidBrush(Color.Black)
                    newPoint = New Point(lm + 535 + (100 - tsize.Width), actualheight)
                    e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

                End If

                ' The balance column prints colbaltype as text, whatever its format in the grid.
                strToPrint = DGV("colbaltype", i4).Value

                tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
                myBrush = New SolidBrush(Color.Black)
                newPoint = New Point(lm + 635 + (100 - tsize.Width), actualheight)
                e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

                ' Only rows marked canExpanded "YES" add to the carried totals. Commas are
                ' stripped first because Val stops at the first comma, so "1,250.00" counts as
                ' 1250.
                If DGV("canExpanded", i4).Value & String.Empty = "YES" Then
                    carrDebit = carrDebit + Val(Replace(DGV("colDebit", i4).Value, ",", ""))
                    carrCredit = carrCredit + Val(Replace(DGV("colCredit", i4).Value, ",", ""))
                End If
                ' When the page is full, curRow points past the last printed row so the next call
                ' resumes there. The same assignment below keeps curRow current after every
                ' printed row.
                If rowcount >= rowPerPage Then
                    curRow = i4 + 1
                    Exit For
                End If
                curRow = i4 + 1
            End If

        Next

        ' A closing rule is drawn 25 below the last row. The totals row that follows uses whatever
        ' font MYFONT last held, usually the font of the last printed row.
        actualheight = actualheight + 25
        startP1 = New Point(lm, actualheight)
        EndP1 = New Point(lm + 750, actualheight)
        e.Graphics.DrawLine(p, startP1, EndP1)


        ' Whether more pages follow depends only on curPage against totalPage, not on whether grid
        ' rows remain. totalPage must therefore be computed with the same row filter and
        ' rowPerPage.
        If curPage < totalPage Then
            e.HasMorePages = True

            ' curPage is incremented before the footer, so "Continue on Page" shows the number of
            ' the next page. The next call also prints its page label and carried-over row with
            ' this value.
            curPage = curPage + 1

            actualheight = actualheight + 10
            ' The carried-over totals repeat the balance formula above, now including the rows of
            ' this page.
            strToPrint = "Totals Carried Over : "
            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + 150, actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)
            strToPrint = myOpeningText

            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + 235 + (100 - tsize.Width), actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

            strToPrint = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))

            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + 335 + (100 - tsize.Width), actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)


            strToPrint = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))

            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + 435 + (100 - tsize.Width), actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

            If Strings.Right(myOpeningText, 2) = "Dr" Then
                carrBalance = Val(myOpeningText) + carrDebit - carrCredit
            Else
                carrBalance = (carrDebit) - (carrCredit + Val(myOpeningText))
            End If
            strToPrint = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")

            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + 635 + (100 - tsize.Width), actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

            actualheight = actualheight + 19
            startP1 = New Point(lm, actualheight)
            EndP1 = New Point(lm + 750, actualheight)
            e.Graphics.DrawLine(p, startP1, EndP1)

            actualheight = actualheight + 10
            MYFONT = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            strToPrint = "Continue on Page " & curPage
            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + (700 - tsize.Width), actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

        Else
            ' On the last page the same totals appear as "Grand Totals", followed by an end
            ' marker.
            actualheight = actualheight + 10
            strToPrint = "Grand Totals : "
            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + 150, actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)
            strToPrint = myOpeningText

            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + 235 + (100 - tsize.Width), actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

            strToPrint = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))

            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + 335 + (100 - tsize.Width), actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)


            strToPrint = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))

            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + 435 + (100 - tsize.Width), actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

            If Strings.Right(myOpeningText, 2) = "Dr" Then
                carrBalance = Val(myOpeningText) + carrDebit - carrCredit
            Else
                carrBalance = (carrDebit) - (carrCredit + Val(myOpeningText))
            End If
            strToPrint = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")

            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + 635 + (100 - tsize.Width), actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)


            actualheight = actualheight + 19
            startP1 = New Point(lm, actualheight)
            EndP1 = New Point(lm + 750, actualheight)
            e.Graphics.DrawLine(p, startP1, EndP1)

            actualheight = actualheight + 4
            MYFONT = New System.Drawing.Font("Arial", 7, FontStyle.Regular)

            strToPrint = "**** End of document ****"
            tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
            myBrush = New SolidBrush(Color.Black)
            newPoint = New Point(lm + (700 - tsize.Width), actualheight)
            e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)

            ' Setting.PrintReportDateTime chooses the print stamp: "N" prints none, "D" prints the
            ' date and "T" prints the date and time.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then

                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    strToPrint = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    strToPrint = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                tsize = New SizeF(e.Graphics.MeasureString(strToPrint, MYFONT))
                myBrush = New SolidBrush(Color.Black)
                newPoint = New Point(lm, actualheight)
                e.Graphics.DrawString(strToPrint, MYFONT, myBrush, newPoint)
            End If

            ' Resetting the paging and running totals lets a later print or preview start again at
            ' page 1, row 0, with zero totals.
            curPage = 1
            curRow = 0
            carrDebit = 0
            carrCredit = 0
            carrBalance = 0
            ' HasMorePages False ends the print job, so no further PrintPage calls follow.
            e.HasMorePages = False

        End If

    End Sub
End Class
