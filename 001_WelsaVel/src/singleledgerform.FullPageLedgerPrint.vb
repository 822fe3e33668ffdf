' Draws one printed page of a party's account statement each time the print engine raises a page
' event, so a multi-page statement is produced by repeated calls that share state held outside
' this method. Each page gets a page counter, a centred company and party header, the date range,
' column headings and, from page two on, a carried-balance line. It then prints grid rows starting
' at curRow until rowPerPage lines are used. The page ends either with carried-over totals and a
' request for another page, or with grand totals. The grand-totals branch resets curPage, curRow
' and the running debit, credit and balance so the next print job starts fresh.
' modBillFormating.totalPage must be set before printing, because it alone decides whether another
' page follows.
Imports System.Net.WebRequestMethods
Imports WelsaVel.AI.Classes

Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads curPage, curRow, rowPerPage and the carrDebit/carrCredit fields left by the previous
    ''' call, and writes them back for the next one; calling it out of order, or without resetting
    ''' after a cancelled job, resumes mid-statement.
    ''' </summary>
    Public Sub Print_Ledger_FullPageLedger(sender As System.Object, e As System.Drawing.Printing.PrintPageEventArgs)


        Dim sBill As String = String.Empty
        Dim Y As Double
        Dim leftMargin As Double = 50
        ' Val returns 0 for blank or non-numeric text, so anything that is not a positive number
        ' keeps the default margin of 50.
        If Val(txtLeftMargin.Text) > 0 Then leftMargin = Val(txtLeftMargin.Text)
        Dim P1 As Pen

        Dim BK As SolidBrush
        Dim PointA, PointB As System.Drawing.Point
        Dim F As Font
        Dim Sizef As New SizeF
        Dim bStr As String = String.Empty

        ' The page counter is skipped when no page total has been computed; when shown it is
        ' right-aligned so it ends at leftMargin+700, e.g. a width of 80 puts it at
        ' leftMargin+620.
        If modBillFormating.totalPage > 0 Then
            bStr = "Page : " & curPage & " of " & modBillFormating.totalPage
            F = New Font("Arial", 8, FontStyle.Bold)
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + (700 - Sizef.Width), 10)
            e.Graphics.DrawString(bStr, F, BK, PointA)
        End If

        Y = 30

        F = New Font("Times New Roman", 20, FontStyle.Bold)
        Sizef = e.Graphics.MeasureString(compname, F)
        BK = New SolidBrush(Color.Blue)
        ' Centres text in an 800-wide band starting at leftMargin: a 300-wide name lands at
        ' leftMargin+250, and the Double result is narrowed to an integer coordinate for Point.
        PointA = New Point(leftMargin + (800 - Sizef.Width) / 2, CInt(Y))
        e.Graphics.DrawString(compname, F, BK, PointA)

        F = New Font("Arial", 10, FontStyle.Regular)
        Y = Y + 30
        Sizef = e.Graphics.MeasureString(companyadd, F)
        BK = New SolidBrush(Color.Black)
        PointA = New Point(leftMargin + (800 - Sizef.Width) / 2, CInt(Y))
        e.Graphics.DrawString(companyadd, F, BK, PointA)

        Y = Y + 20
        Sizef = e.Graphics.MeasureString(companyAdd1 & " " & compcity & " " & CompPinCode, F)
        BK = New SolidBrush(Color.Black)
        PointA = New Point(leftMargin + (800 - Sizef.Width) / 2, CInt(Y))
        e.Graphics.DrawString(companyAdd1 & " " & compcity & " " & CompPinCode, F, BK, PointA)

        Y = Y + 20

        ' Trim removes the outer spaces left when the phone or email is blank, so centring uses
        ' the visible width; inner double spaces remain.
        bStr = Trim(compphon & " " & compMobile & " " & compemail)
        Sizef = e.Graphics.MeasureString(bStr, F)
        BK = New SolidBrush(Color.Black)
        PointA = New Point(leftMargin + (800 - Sizef.Width) / 2, CInt(Y))
        e.Graphics.DrawString(bStr, F, BK, PointA)

        ' The GSTIN line is placed at the fixed height 15 rather than at Y, so it does not move
        ' the running Y; when there is no GSTIN an empty string is measured and drawn, which
        ' leaves nothing visible.
        If CompGSTno.Trim.Length > 0 Then
            bStr = "GSTIN : " & Trim(CompGSTno)
        Else
            bStr = ""
        End If

        Sizef = e.Graphics.MeasureString(bStr, F)
        BK = New SolidBrush(Color.Black)
        PointA = New Point(leftMargin + (800 - Sizef.Width) / 2, 15)
        e.Graphics.DrawString(bStr, F, BK, PointA)

        Y = Y + 25
        bStr = "Account Statement"
        F = New Font("Arial", 10, FontStyle.Regular)
        Sizef = e.Graphics.MeasureString(bStr, F)
        BK = New SolidBrush(Color.Magenta)
        PointA = New Point(leftMargin + (800 - Sizef.Width) / 2, CInt(Y))
        e.Graphics.DrawString(bStr, F, BK, PointA)



        bStr = myPartyName
        Y = Y + 15
        ' The Nothing check must come before Length, so an absent value just leaves the bare party
        ' name.
        If Not myGene1 Is Nothing Then
            If myGene1.Length > 0 Then bStr = bStr & " (" & myGene1 & ")"
        End If

        F = New Font("Arial", 14, FontStyle.Bold)
        Sizef = e.Graphics.MeasureString(bStr, F)
        BK = New SolidBrush(Color.Black)
        PointA = New Point(leftMargin + (800 - Sizef.Width) / 2, CInt(Y))
        e.Graphics.DrawString(bStr, F, BK, PointA)

        Y = Y + 20
        ' ProperCase capitalises the first letter of each word of the combined address before it
        ' is centred.
        bStr = StrConv(Trim(myPartyAdd & " " & myPartyAdd2), VbStrConv.ProperCase)
        F = New Font("Arial", 9, FontStyle.Regular)
        Sizef = e.Graphics.MeasureString(bStr, F)
        BK = New SolidBrush(Color.Black)
        PointA = New Point(leftMargin + (800 - Sizef.Width) / 2, CInt(Y))
        e.Graphics.DrawString(bStr, F, BK, PointA)

        Y = Y + 15
        ' The mobile part is appended only when the phone is non-blank; the whole line, including
        ' the label, then goes through ProperCase.
        bStr = StrConv(Trim(myPartyCity & " " & myPartyPincode & " " & myPartyState & IIf(myPartyPhone1.Trim.Length > 0, "  Mobile : " & myPartyPhone1, "")), VbStrConv.ProperCase)
        F = New Font("Arial", 9, FontStyle.Regular)
        Sizef = e.Graphics.MeasureString(bStr, F)
        BK = New SolidBrush(Color.Black)
        PointA = New Point(leftMargin + (800 - Sizef.Width) / 2, CInt(Y))
        e.Graphics.DrawString(bStr, F, BK, PointA)


        Y = Y + 15
        bStr = "GSTIN : " & myPartyGSTIN
        F = New Font("Courier New", 10, FontStyle.Regular)
        Sizef = e.Graphics.MeasureString(bStr, F)
        BK = New SolidBrush(Color.Black)
        PointA = New Point(leftMargin + (800 - Sizef.Width) / 2, CInt(Y))
        e.Graphics.DrawString(bStr, F, BK, PointA)

        Y = Y + 15
        ' Both dates print as day-month-year with dashes, e.g. 05-04-2024.
        bStr = "From " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        F = New Font("Courier New", 10, FontStyle.Bold)
        Sizef = e.Graphics.MeasureString(bStr, F)
        BK = New SolidBrush(Color.Black)
        PointA = New Point(leftMargin + (800 - Sizef.Width) / 2, CInt(Y))
        e.Graphics.DrawString(bStr, F, BK, PointA)

        P1 = New Pen(Color.Black, 1)

        ' Horizontal rules are 750 wide from leftMargin, matching the right edge of the balance
        ' column at leftMargin+735 plus a little slack.
        Y += 20
        PointA = New Point(leftMargin, CInt(Y))
        PointB = New Point(leftMargin + 750, CInt(Y))
        e.Graphics.DrawLine(P1, PointA, PointB)

        Y += 10
        F = New Font("Courier New", 12, FontStyle.Bold)
        bStr = "DATE"
        Sizef = e.Graphics.MeasureString(bStr, F)
        BK = New SolidBrush(Color.Black)
        PointA = New Point(leftMargin, CInt(Y))
        e.Graphics.DrawString(bStr, F, BK, PointA)

        ' The type, voucher, vehicle and narration headings appear only when meDate_Month is
        ' neither "monthly" nor "daily"; the three amount headings below are printed in every
        ' mode.
        If meDate_Month <> "monthly" And meDate_Month <> "daily" Then
            bStr = "TYPE"
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + 70, CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)

            ' strbGene is a running x cursor: each optional column pushes the next one right, +80
            ' for voucher and +120 for vehicle, e.g. margin 50 gives 180, then 260, then 380.
            Dim strbGene As Integer = leftMargin + 130

            If txtPVch.Text = "Yes" Then
                bStr = "VOUCHER"
                Sizef = e.Graphics.MeasureString(bStr, F)
                BK = New SolidBrush(Color.Black)
                PointA = New Point(strbGene, CInt(Y))
                e.Graphics.DrawString(bStr, F, BK, PointA)
                strbGene = strbGene + 80
            End If

            If InStr(comptype, "PETROL PUMP") > 0 Then

                bStr = "VEH.NO."
                Sizef = e.Graphics.MeasureString(bStr, F)
                BK = New SolidBrush(Color.Black)
                PointA = New Point(strbGene, CInt(Y))
                e.Graphics.DrawString(bStr, F, BK, PointA)
                strbGene = strbGene + 120
                If txtStyle.Text = "Only Narration" Then
                    bStr = "NARRATION"
                Else
                    bStr = "LEDGER / NARRATION"
                End If
                Sizef = e.Graphics.MeasureString(bStr, F)
                BK = New SolidBrush(Color.Black)
                PointA = New Point(strbGene, CInt(Y))
                e.Graphics.DrawString(bStr, F, BK, PointA)
            Else
                If txtStyle.Text = "Only Narration" Then
                    bStr = "NARRATION"
                Else
                    bStr = "LEDGER / NARRATION"
                End If

                Sizef = e.Graphics.MeasureString(bStr, F)
                BK = New SolidBrush(Color.Black)
                PointA = New Point(strbGene, CInt(Y))
                e.Graphics.DrawString(bStr, F, BK, PointA)
            End If
        End If

        bStr = "DEBIT"
        Sizef = e.Graphics.MeasureString(bStr, F)
        BK = New SolidBrush(Color.Black)
        ' Amount columns are right-aligned inside 100-wide slots, so debit ends at leftMargin+535,
        ' credit at +635 and balance at +735; a 60-wide word starts 40 into its slot.
        PointA = New Point(leftMargin + 435 + (100 - Sizef.Width), CInt(Y))
        e.Graphics.DrawString(bStr, F, BK, PointA)

        bStr = "CREDIT"
        Sizef = e.Graphics.MeasureString(bStr, F)
        BK = New SolidBrush(Color.Black)
        PointA = New Point(leftMargin + 535 + (100 - Sizef.Width), CInt(Y))
        e.Graphics.DrawString(bStr, F, BK, PointA)

        bStr = "BALANCE"
        Sizef = e.Graphics.MeasureString(bStr, F)
        BK = New SolidBrush(Color.Black)
        PointA = New Point(leftMargin + 635 + (100 - Sizef.Width), CInt(Y))
        e.Graphics.DrawString(bStr, F, BK, PointA)

        ' The rule goes 25 below the headings, then Y steps back 10; since each following line
        ' adds 18 before drawing, the first printed line sits 8 below the rule.
        Y = Y + 25
        PointA = New Point(leftMargin, CInt(Y))
        PointB = New Point(leftMargin + 750, CInt(Y))
        e.Graphics.DrawLine(P1, PointA, PointB)
        Y = Y - 10

        ' print carried balance 
        Dim p_Cntr As Integer = 0
        ' From page two on, the totals accumulated on earlier pages are repeated as the first
        ' line; this line is not counted in p_Cntr.
        If curPage > 1 Then
            F = New Font("Arial", 10, FontStyle.Regular)
            Y = Y + 18
            bStr = "Balance Carried Over : "
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + 150, CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)

            bStr = myOpeningText
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + 335 + (100 - Sizef.Width), CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)

            ' The pattern is "0." followed by Setting.Deci zeros, e.g. Deci 2 gives "0.00" and
            ' 1234.5 prints as 1234.50.
            bStr = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + 435 + (100 - Sizef.Width), CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)


            bStr = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + 535 + (100 - Sizef.Width), CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)

            ' Val reads only the leading number of the opening text, so "1000.00 Dr" gives 1000. A
            ' Dr opening adds to debits and any other opening counts as credit. Example: 1000 Dr,
            ' debit 500, credit 2000 gives -500, printed as 500.00 Cr.
            If Strings.Right(myOpeningText, 2) = "Dr" Then
                carrBalance = Val(myOpeningText) + carrDebit - carrCredit
            Else
                carrBalance = carrDebit - (carrCredit + Val(myOpeningText))
            End If


            bStr = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + 635 + (100 - Sizef.Width), CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)
        End If

        ' The loop resumes at curRow, the first grid row not printed on the previous page.
        For ii As Integer = curRow To DGV.Rows.Count - 1
            ' And binds tighter than Or, so this means (visible and star "No") or star "Yes":
            ' "Yes" prints hidden rows too, and any other value prints nothing. Skipped rows do
            ' not advance curRow.
            If DGV.Rows(ii).Visible = True And txtStar.Text = "No" Or txtStar.Text = "Yes" Then
                ' Rows whose LedType is "item" use a smaller italic font to set them apart from
                ' ledger rows.
                If DGV("LedType", ii).Value = "item" Then
                    F = New Font("Arial", 7, FontStyle.Italic)
                Else
                    F = New Font("Arial", 9, FontStyle.Regular)
                End If

                ' p_Cntr counts printed lines, not grid rows; with "Head + Narration" one row can
                ' use up to three lines.
                p_Cntr += 1
                Y = Y + 18
                ' The shading is keyed to the grid index ii, not to the printed position, and it
                ' covers only the row's first line, 3 above the text and 18 high.
                If ii Mod 2 = 0 Then
                    Dim ABrush As System.Drawing.Brush
                    Dim aRectf As New RectangleF(leftMargin, CSng(Y - 3), 750, 18)
                    ' RGB yields an OLE colour integer, which FromOle turns into a drawing Color.
                    ABrush = New SolidBrush(System.Drawing.ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(ABrush, aRectf)
                End If

                ' Mid limits each field to a fixed character count so it stays within its column;
                ' type is cut to 6 characters at leftMargin+75.
                bStr = Mid(DGV("colDate", ii).Value, 1, 20)
                Sizef = e.Graphics.MeasureString(bStr, F)
                BK = New SolidBrush(Color.Black)
                PointA = New Point(leftMargin, CInt(Y))
                e.Graphics.DrawString(bStr, F, BK, PointA)

                bStr = Mid(DGV("colType", ii).Value, 1, 6)
                Sizef = e.Graphics.MeasureString(bStr, F)
                BK = New SolidBrush(Color.Black)
                PointA = New Point(leftMargin + 75, CInt(Y))
                e.Graphics.DrawString(bStr, F, BK, PointA)

                ' Row text starts at leftMargin+135, five to the right of the heading cursor at
                ' +130.
                Dim strbGene As Integer = leftMargin + 135

                If txtPVch.Text = "Yes" Then
                    bStr = DGV("colVchNo", ii).Value
                    Sizef = e.Graphics.MeasureString(bStr, F)
                    BK = New SolidBrush(Color.Black)
                    PointA = New Point(strbGene, CInt(Y))
                    e.Graphics.DrawString(bStr, F, BK, PointA)
                    strbGene = strbGene + 80
                End If


                ' The vehicle column is printed only for a company type containing "PETROL PUMP"
                ' outside monthly or daily mode, which matches the header condition.
                If InStr(comptype, "PETROL PUMP") > 0 And (meDate_Month <> "monthly" And meDate_Month <> "daily") Then
                    ' Appending String.Empty turns a Nothing cell into an empty string before Mid
                    ' takes up to 25 characters.
                    bStr = Mid(DGV("colGene1", ii).Value & String.Empty, 1, 25)
                    ' Vehicle numbers longer than 17 characters switch to Arial Narrow 8 so they
                    ' fit the 120-wide slot.
                    If bStr.Length > 17 Then
                        Sizef = e.Graphics.MeasureString(bStr, New Font("Arial Narrow", 8, FontStyle.Regular))
                        BK = New SolidBrush(Color.Black)
                        PointA = New Point(strbGene, CInt(Y))
                        e.Graphics.DrawString(bStr, New Font("Arial Narrow", 8, FontStyle.Regular), BK, PointA)
                    Else
                        Sizef = e.Graphics.MeasureString(bStr, F)
                        BK = New SolidBrush(Color.Black)
                        PointA = New Point(strbGene, CInt(Y))
                        e.Graphics.DrawString(bStr, F, BK, PointA)
                    End If
                    strbGene = strbGene + 120
                    If txtStyle.Text = "Head + Narration" Then
                        ' The cut depends on the absolute x: with margin 50 the cursor here is at
                        ' least 305, which is above 280, so the name is limited to 35 characters.
                        If strbGene > 280 Then
                            bStr = Mid(DGV("colPname1", ii).Value, 1, 35)
                        Else
                            bStr = Mid(DGV("colPname1", ii).Value, 1, 45)
                        End If
                        Sizef = e.Graphics.MeasureString(bStr, New Font("Arial Narrow", 8, FontStyle.Regular))
                        BK = New SolidBrush(Color.Black)

                        PointA = New Point(strbGene, CInt(Y))
                        e.Graphics.DrawString(bStr, New Font("Arial Narrow", 8, FontStyle.Regular), BK, PointA)
                    Else
                        If strbGene > 280 Then
                            bStr = Mid(DGV("colName", ii).Value, 1, 35)
                        Else
                            bStr = Mid(DGV("colName", ii).Value, 1, 45)
                        End If
                        Sizef = e.Graphics.MeasureString(bStr, New Font("Arial Narrow", 8, FontStyle.Regular))
                        BK = New SolidBrush(Color.Black)

                        PointA = New Point(strbGene, CInt(Y))
                        e.Graphics.DrawString(bStr, New Font("Arial Narrow", 8, FontStyle.Regular), BK, PointA)
                    End If


                Else
                    ' In "Head + Narration" style the row line shows colPname1 and the narration
                    ' from colName follows on extra lines; otherwise colName goes on the row line.
                    ' Margin 50 without a vehicle column keeps the cursor at 185 or 265, so 55
                    ' characters are allowed.
                    If txtStyle.Text = "Head + Narration" Then
                        If strbGene > 280 Then
                            bStr = Mid(DGV("colPname1", ii).Value, 1, 45)
                        Else
                            bStr = Mid(DGV("colPname1", ii).Value, 1, 55)
                        End If
                        Sizef = e.Graphics.MeasureString(bStr, New Font("Arial Narrow", 8, FontStyle.Regular))
                        BK = New SolidBrush(Color.Black)

                        PointA = New Point(strbGene, CInt(Y))
                        e.Graphics.DrawString(bStr, New Font("Arial Narrow", 8, FontStyle.Regular), BK, PointA)
                    Else
                        If strbGene > 280 Then
                            bStr = Mid(DGV("colName", ii).Value, 1, 45)
                        Else
                            bStr = Mid(DGV("colName", ii).Value, 1, 55)
                        End If
                        Sizef = e.Graphics.MeasureString(bStr, New Font("Arial Narrow", 8, FontStyle.Regular))
                        BK = New SolidBrush(Color.Black)
                        PointA = New Point(strbGene, CInt(Y))
                        e.Graphics.DrawString(bStr, New Font("Arial Narrow", 8, FontStyle.Regular), BK, PointA)
                    End If

                End If

                ' debit if
                If DGV("colType", ii).Value <> "Opng" Then
                    ' Rows typed "Opng" skip debit and credit and show only their balance.
                    bStr = DGV("colDebit", ii).Value
                    Sizef = e.Graphics.MeasureString(bStr, F)
                    BK = New SolidBrush(Color.Black)
                    PointA = New Point(leftMargin + 435 + (100 - Sizef.Width), CInt(Y))
                    e.Graphics.DrawString(bStr, F, BK, PointA)

                    ' credit if
                    bStr = DGV("colCredit", ii).Value
                    Sizef = e.Graphics.MeasureString(bStr, F)
                    BK = New SolidBrush(Color.Black)
                    PointA = New Point(leftMargin + 535 + (100 - Sizef.Width), CInt(Y))
                    e.Graphics.DrawString(bStr, F, BK, PointA)
                End If


                ' The balance column prints the grid's own colbaltype text as-is; nothing here
                ' recalculates it.
                bStr = DGV("colbaltype", ii).Value
                Sizef = e.Graphics.MeasureString(bStr, F)
                BK = New SolidBrush(Color.Black)
                PointA = New Point(leftMargin + 635 + (100 - Sizef.Width), CInt(Y))
                e.Graphics.DrawString(bStr, F, BK, PointA)

                If txtStyle.Text = "Head + Narration" Then
                    p_Cntr += 1
                    Y = Y + 18

                    ' The narration is wrapped on spaces: words are appended until the line
                    ' reaches 100 characters, and vHelpCnt records the last word used. For
                    ' example, eleven-character words stop after word index 9 at 110 characters.
                    Dim words() As String = Split(DGV("colName", ii).Value, " ")
                    Dim vHelpCnt As Integer = 0
                    bStr = String.Empty
                    For vp = 0 To words.Length - 1

                        bStr = bStr & words(vp) & " "

                        If bStr.Length >= 100 Then
                            vHelpCnt = vp
                            Exit For
                        End If
                    Next

                    Sizef = e.Graphics.MeasureString(bStr, New Font("Arial Narrow", 8, FontStyle.Regular))
                    BK = New SolidBrush(Color.Black)
                    ' The narration lines start at leftMargin+215 when vouchers are shown,
                    ' otherwise at +135, lining up with the row cursor before any vehicle column.
                    If txtPVch.Text = "Yes" Then
                        PointA = New Point(leftMargin + 215, CInt(Y))
                    Else
                        PointA = New Point(leftMargin + 135, CInt(Y))
                    End If

                    e.Graphics.DrawString(bStr, New Font("Arial Narrow", 8, FontStyle.Regular), BK, PointA)

                    ' A second line is added only when the trimmed narration exceeds 100
                    ' characters; it continues from word vHelpCnt+1 and again stops at 100, so
                    ' text beyond two lines is not printed.
                    If Trim(DGV("colName", ii).Value).Length > 100 Then
                        p_Cntr += 1
                        Y = Y + 18

                        bStr = String.Empty
                        For vp = (vHelpCnt + 1) To words.Length - 1

                            bStr = bStr & words(vp) & " "

                            If bStr.Length >= 100 Then
                                vHelpCnt = vp
                                Exit For
                            End If
                        Next

                        Sizef = e.Graphics.MeasureString(bStr, New Font("Arial Narrow", 8, FontStyle.Regular))
                        BK = New SolidBrush(Color.Black)
                        If txtPVch.Text = "Yes" Then
                            PointA = New Point(leftMargin + 215, CInt(Y))
                        Else
                            PointA = New Point(leftMargin + 135, CInt(Y))
                        End If

                        e.Graphics.DrawString(bStr, New Font("Arial Narrow", 8, FontStyle.Regular), BK, PointA)

                    End If


                End If

                ' Only rows flagged canExpanded "YES" feed the running totals. Commas are stripped
                ' because Val stops at the first comma, so "1,250.00" would otherwise read as 1.
                If (DGV("canExpanded", ii).Value & String.Empty) = "YES" Then
                    carrDebit = carrDebit + Val(Replace(DGV("colDebit", ii).Value, ",", ""))
                    carrCredit = carrCredit + Val(Replace(DGV("colCredit", ii).Value, ",", ""))
                End If

                ' The page-full check runs once per grid row, so a three-line narration row can
                ' take p_Cntr up to two past rowPerPage. curRow is set so the next page resumes at
                ' the following row.
                If p_Cntr >= rowPerPage Then
                    curRow = ii + 1

                    Exit For
                End If
                ' curRow advances after each printed row, so when the grid runs out it points just
                ' past the last row.
                curRow = ii + 1
            End If
        Next

        Y = Y + 25
        PointA = New Point(leftMargin, CInt(Y))
        PointB = New Point(leftMargin + 750, CInt(Y))
        e.Graphics.DrawLine(P1, PointA, PointB)

        ' Whether another page follows depends only on curPage versus totalPage, not on rows left.
        ' curPage is incremented before the "Continue on Page" text, so that text names the next
        ' page.
        If curPage < modBillFormating.totalPage Then
            e.HasMorePages = True
            curPage += 1
            Y = Y + 10
            bStr = "Totals Carried Over : "
            ' F still holds the font of the last printed row, or the 12-point heading font if no
            ' row was printed on this page.
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + 150, CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)

            bStr = myOpeningText
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + 335 + (100 - Sizef.Width), CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)

            bStr = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + 435 + (100 - Sizef.Width), CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)


            bStr = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + 535 + (100 - Sizef.Width), CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)

            ' The balance is recomputed with the same formula as the carried line, so this page's
            ' closing figure matches the next page's opening carried line.
            If Strings.Right(myOpeningText, 2) = "Dr" Then
                carrBalance = Val(myOpeningText) + carrDebit - carrCredit
            Else
                carrBalance = carrDebit - (carrCredit + Val(myOpeningText))
            End If

            bStr = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + 635 + (100 - Sizef.Width), CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)

            Y = Y + 19
            PointA = New Point(leftMargin, CInt(Y))
            PointB = New Point(leftMargin + 750, CInt(Y))
            e.Graphics.DrawLine(P1, PointA, PointB)

            Y = Y + 10
            F = New Font("Arial", 10, FontStyle.Regular)
            bStr = "Continue on Page " & curPage
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + (700 - Sizef.Width), CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)
        Else
            ' This is the last page: the grand totals cover every row flagged canExpanded across
            ' all pages, plus the opening text.
            Y = Y + 10
            bStr = "Grand Totals : "
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + 150, CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)

            bStr = myOpeningText
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + 335 + (100 - Sizef.Width), CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)

            bStr = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + 435 + (100 - Sizef.Width), CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)


            bStr = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + 535 + (100 - Sizef.Width), CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)

            If Strings.Right(myOpeningText, 2) = "Dr" Then
                carrBalance = Val(myOpeningText) + carrDebit - carrCredit
            Else
                carrBalance = carrDebit - (carrCredit + Val(myOpeningText))
            End If


            bStr = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + 635 + (100 - Sizef.Width), CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)

            Y = Y + 19
            PointA = New Point(leftMargin, CInt(Y))
            PointB = New Point(leftMargin + 750, CInt(Y))
            e.Graphics.DrawLine(P1, PointA, PointB)


            Y = Y + 4
            F = New Font("Arial", 7, FontStyle.Regular)
            bStr = "**** End of document ****"
            Sizef = e.Graphics.MeasureString(bStr, F)
            BK = New SolidBrush(Color.Black)
            PointA = New Point(leftMargin + (700 - Sizef.Width), CInt(Y))
            e.Graphics.DrawString(bStr, F, BK, PointA)

            ' "D" stamps only the date and "T" adds the time; "N" prints no stamp.
            If Not Setting.PrintReportDateTime = "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    bStr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    bStr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                Sizef = e.Graphics.MeasureString(bStr, F)
                BK = New SolidBrush(Color.Black)
                PointA = New Point(leftMargin, CInt(Y))
                e.Graphics.DrawString(bStr, F, BK, PointA)
            End If

            ' The counters and totals are fields that outlive this call, so they are reset here;
            ' otherwise the next print would resume at the old row with stale totals.
            curPage = 1
            curRow = 0

            carrDebit = 0
            carrCredit = 0
            carrBalance = 0


            e.HasMorePages = False
        End If
    End Sub

End Class
