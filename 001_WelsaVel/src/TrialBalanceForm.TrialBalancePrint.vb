' Draws one page of a trial balance or group summary report, called once per page by a print
' handler with the page's graphics. It lays out a centred company and period header, then column
' captions whose set depends on whether the opening-balance and transaction columns are switched
' on, then rows from prnDt starting at curRow. State is carried between calls through curPage,
' curRow and the running totals opDb, opCr, debit, credit, balDb and balCr, so the pages must be
' printed in order. Each page ends with carried-over totals and a continuation note, except the
' last, which ends with grand totals and the net difference and then resets the page and row
' counters.
Imports System.Data.SqlClient
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports WavesControlsLib
Imports WelsaVel.Module1

Partial Public Class TrialBalanceForm
    Inherits Form

    ''' <summary>
    ''' Sets e.HasMorePages from curPage versus totalPage, not from the rows left, so totalPage and
    ''' rowPerPage must agree with prnDt before printing starts.
    ''' </summary>
    Public Sub Print_TrialBalance(sender As Object, e As Drawing.Printing.PrintPageEventArgs)
        Dim myPrintMoveY As Double
        Dim Pn As Pen
        Dim sb As SolidBrush
        Dim pt1 As Point, pt2 As Point
        Dim myFont As Font
        Dim size As SizeF
        Dim PrnStr As String = String.Empty
        ' The page counter is shown only when totalPage is positive and is right-aligned so its
        ' right edge sits at x = 800; for example, a string 120 wide starts at 50 + 630 = 680.
        If totalPage > 0 Then
            PrnStr = "Page : " & curPage & " of " & totalPage
            myFont = New Font("Courier New", 8, FontStyle.Bold)
            size = e.Graphics.MeasureString(PrnStr, myFont)
            sb = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (750 - size.Width), 10)
            e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
        End If
        ' myPrintMoveY is the running vertical pen position; each block below advances it by a
        ' fixed step rather than by the measured text height.
        myPrintMoveY = 30
        myFont = New Font("Times New Roman", 20, FontStyle.Bold)
        size = e.Graphics.MeasureString(CompanyModule.compname, myFont)
        sb = New SolidBrush(Color.Blue)
        ' Header lines are centred on x = 450: a title 300 wide starts at 50 + (800 - 300) / 2 =
        ' 300 and ends at 600.
        pt1 = New Point(50 + (800 - size.Width) / 2, myPrintMoveY)
        e.Graphics.DrawString(CompanyModule.compname, myFont, sb, pt1)

        myFont = New Font("Courier New", 14, FontStyle.Regular)
        myPrintMoveY += 30
        size = e.Graphics.MeasureString(CompanyModule.companyadd, myFont)
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - size.Width) / 2, myPrintMoveY)
        e.Graphics.DrawString(CompanyModule.companyadd, myFont, sb, pt1)

        myPrintMoveY += 20
        size = e.Graphics.MeasureString(CompanyModule.companyAdd1, myFont)
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - size.Width) / 2, myPrintMoveY)
        e.Graphics.DrawString(CompanyModule.companyAdd1, myFont, sb, pt1)

        myPrintMoveY += 20
        PrnStr = Trim(CompanyModule.compphon)
        size = e.Graphics.MeasureString(PrnStr, myFont)
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - size.Width) / 2, myPrintMoveY)
        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)

        myPrintMoveY += 20
        PrnStr = Trim(CompanyModule.compemail)
        size = e.Graphics.MeasureString(PrnStr, myFont)
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - size.Width) / 2, myPrintMoveY)
        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)

        myPrintMoveY += 25
        ' myPos picks the report title; any value other than "trial" prints the group summary
        ' heading.
        If myPos = "trial" Then
            PrnStr = "Trial Balance"
        Else
            PrnStr = "Group Summery"
        End If
        myFont = New Font("Courier New", 15, FontStyle.Bold)
        size = e.Graphics.MeasureString(PrnStr, myFont)
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - size.Width) / 2, myPrintMoveY)
        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)

        myPrintMoveY += 25
        ' The period lines use the form's trialUptoDate and the financial year bounds, formatted
        ' as day-month-year.
        PrnStr = "Upto : " & Format(trialUptoDate, "dd-MM-yyyy")
        myFont = New Font("Courier New", 11, FontStyle.Bold)
        size = e.Graphics.MeasureString(PrnStr, myFont)
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - size.Width) / 2, myPrintMoveY)
        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)

        myPrintMoveY += 20
        PrnStr = "Finanacial Year From " & Format(financialyearfrom, "dd-MM-yyyy") & " To " & Format(financialyearto, "dd-MM-yyyy")
        myFont = New Font("Courier New", 12, FontStyle.Bold)
        size = e.Graphics.MeasureString(PrnStr, myFont)
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(50 + (800 - size.Width) / 2, myPrintMoveY)
        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)

        ' This one-pixel pen is reused for every horizontal rule and for the underline under
        ' level-0 closing amounts.
        Pn = New Pen(Color.Black, 1)
        myPrintMoveY += 20
        pt1 = New Point(50, myPrintMoveY)
        pt2 = New Point(800, myPrintMoveY)
        e.Graphics.DrawLine(Pn, pt1, pt2)

        myPrintMoveY += 10
        myFont = New Font("Courier New", 12, FontStyle.Bold)
        PrnStr = "PARTICULARS"
        size = e.Graphics.MeasureString(PrnStr, myFont)
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(50, myPrintMoveY)
        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)

        ' Captions are compared against the literal "YES", so any other text in the toggle boxes
        ' hides that column; the same tests gate the row values and totals below, which keeps
        ' captions and figures in step.
        If txtPrintOpening.Text = "YES" Then
            PrnStr = "OPENING"
            size = e.Graphics.MeasureString(PrnStr, myFont)
            sb = New SolidBrush(Color.Black)
            ' Numeric columns are right-aligned against fixed edges: opening at 385, transaction
            ' debit at 485 and credit at 585, closing debit at 685 and closing credit at 785, each
            ' being start + 100 - width.
            pt1 = New Point(285 + (100 - size.Width), myPrintMoveY)
            e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
            PrnStr = "BALANCE"
            size = e.Graphics.MeasureString(PrnStr, myFont)
            sb = New SolidBrush(Color.Black)
            pt1 = New Point(285 + (100 - size.Width), myPrintMoveY + 15)
            e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
        End If
        If txtPrintTrans.Text = "YES" Then
            PrnStr = "TRANSACTION"
            size = e.Graphics.MeasureString(PrnStr, myFont)
            sb = New SolidBrush(Color.Black)
            ' Two-word captions are centred over their pair of columns; TRANSACTION centres on x =
            ' 505 and CLOSING on x = 705.
            pt1 = New Point(405 + (200 - size.Width) / 2, myPrintMoveY)
            e.Graphics.DrawString(PrnStr, myFont, sb, pt1)

            PrnStr = "DEBIT"
            size = e.Graphics.MeasureString(PrnStr, myFont)
            sb = New SolidBrush(Color.Black)
            pt1 = New Point(385 + (100 - size.Width), myPrintMoveY + 15)
            e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
            PrnStr = "CREDIT"
            size = e.Graphics.MeasureString(PrnStr, myFont)
            sb = New SolidBrush(Color.Black)
            pt1 = New Point(485 + (100 - size.Width), myPrintMoveY + 15)
            e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
        End If

        ' The closing columns are always printed, whatever the two toggles say.
        PrnStr = "CLOSING"
        size = e.Graphics.MeasureString(PrnStr, myFont)
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(605 + (200 - size.Width) / 2, myPrintMoveY)
        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)

        PrnStr = "DEBIT"
        size = e.Graphics.MeasureString(PrnStr, myFont)
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(585 + (100 - size.Width), myPrintMoveY + 20)
        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)

        PrnStr = "CREDIT"
        size = e.Graphics.MeasureString(PrnStr, myFont)
        sb = New SolidBrush(Color.Black)
        pt1 = New Point(685 + (100 - size.Width), myPrintMoveY + 20)
        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)


        ' The 45-pixel step clears both caption lines before the rule that closes the header band.
        myPrintMoveY += 45
        pt1 = New Point(50, myPrintMoveY)
        pt2 = New Point(800, myPrintMoveY)
        e.Graphics.DrawLine(Pn, pt1, pt2)

        ' Pulled back 10 so that, after the first row's 18-pixel step, the first row sits 8 pixels
        ' below the header rule.
        myPrintMoveY -= 10
        ' cnt counts every row that consumes a line, including line and blank rows, and is
        ' compared with rowPerPage to end the page.
        Dim cnt As Integer = 0
        ' Printing resumes at curRow, which the previous page left pointing at the first row it
        ' did not draw.
        For Rw = curRow To prnDt.Rows.Count - 1
            Dim dr As DataRow = prnDt.Rows(Rw)
            ' Row kinds are chosen by the tp column; tp values other than the five handled here
            ' are skipped without consuming a line.
            If dr("tp") = "groupmain" Or dr("tp") = "groups" Then
                ' Level-0 groups get a bold underlined 10-point font and deeper groups a regular
                ' 9-point font, so top-level headings stand out.
                If Val(dr("lavel")) = 0 Then
                    myFont = New Font("Arial", 10, FontStyle.Bold Or FontStyle.Underline)
                Else
                    myFont = New Font("Arial", 9, FontStyle.Regular)
                End If
                cnt += 1
                myPrintMoveY += 18
                ' Even row indexes with a non-zero balance get a light band 18 high, starting 3
                ' pixels above the text baseline so the text sits inside it; the index is the
                ' position in prnDt, so the banding does not restart on each page.
                If Rw Mod 2 = 0 Then
                    If Val(dr("balance")) <> 0 Then
                        Dim lineRect As New RectangleF(50, myPrintMoveY - 3, 800, 18) ' Adjust the rectangle position and size
                        Dim lineBrush As New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                        e.Graphics.FillRectangle(lineBrush, lineRect)
                    End If
                End If

                ' Indentation is two dashes per level, and the name is cut to 50 characters; a
                ' level-2 group named Assets prints as "---- Assets".
                PrnStr = StrDup(CInt(Val(dr("lavel")) * 2), "-") & " " & Trim(Mid(dr("lname"), 1, 50))
                size = e.Graphics.MeasureString(PrnStr, myFont)
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(50, myPrintMoveY)
                e.Graphics.DrawString(PrnStr, myFont, sb, pt1)

                If txtPrintOpening.Text = "YES" Then
                    If Val(dr("opening")) <> 0 Then
                        ' Group opening amounts carry their Dr or Cr type from optype.
                        ' Setting.Deci sets the decimals: with Deci 2 the pattern is "0.00" and
                        ' 1234.5 prints as 1234.50.
                        PrnStr = Format(Val(dr("opening")), "0." & StrDup(Setting.Deci, "0")) & " " & dr("optype")
                        size = e.Graphics.MeasureString(PrnStr, myFont)
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(285 + (100 - size.Width), myPrintMoveY)
                        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
                    End If
                End If

                If txtPrintTrans.Text = "YES" Then
                    If Val(dr("debit")) <> 0 Then
                        ' Trailing underscores, CInt(level / 2) of them, push deeper levels'
                        ' digits left of the right-aligned edge. CInt rounds halves to even, so
                        ' level 1 adds none, level 2 adds one and level 3 adds two.
                        PrnStr = Format(Val(dr("debit")), "0." & StrDup(Setting.Deci, "0")) & StrDup(CInt(Val(dr("lavel")) / 2), "_")
                        size = e.Graphics.MeasureString(PrnStr, myFont)
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(385 + (100 - size.Width), myPrintMoveY)
                        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
                    End If
                    If Val(dr("credit")) <> 0 Then
                        PrnStr = Format(Val(dr("credit")), "0." & StrDup(Setting.Deci, "0")) & StrDup(CInt(Val(dr("lavel")) / 2), "_")
                        size = e.Graphics.MeasureString(PrnStr, myFont)
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(485 + (100 - size.Width), myPrintMoveY)
                        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
                    End If
                End If


                ' A Dr balance goes to the closing debit column and anything else to the closing
                ' credit column; the number of underscores equals the level, so a level-2 balance
                ' of 500 prints as "500.00__" with Deci 2.
                If dr("baltype") = "Dr" Then
                    If Val(dr("balance")) <> 0 Then
                        PrnStr = Format(Val(dr("balance")), "0." & StrDup(Setting.Deci, "0")) & StrDup(CInt(Val(dr("lavel"))), "_")
                        size = e.Graphics.MeasureString(PrnStr, myFont)
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(585 + (100 - size.Width), myPrintMoveY)
                        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)

                        ' Only level-0 closing amounts are underlined, with a rule 16 pixels below
                        ' the text spanning its measured width.
                        If Val(dr("lavel")) = 0 Then
                            pt1 = New Point(585 + (100 - size.Width), myPrintMoveY + 16)
                            pt2 = New Point(585 + (100 - size.Width) + size.Width, myPrintMoveY + 16)
                            e.Graphics.DrawLine(Pn, pt1, pt2)
                        End If
                    End If


                Else
                    If Val(dr("balance")) <> 0 Then
                        PrnStr = Format(Val(dr("balance")), "0." & StrDup(Setting.Deci, "0")) & StrDup(CInt(Val(dr("lavel"))), "_")
                        size = e.Graphics.MeasureString(PrnStr, myFont)
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(685 + (100 - size.Width), myPrintMoveY)
                        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)

                        If Val(dr("lavel")) = 0 Then
                            pt1 = New Point(685 + (100 - size.Width), myPrintMoveY + 16)
                            pt2 = New Point(685 + (100 - size.Width) + size.Width, myPrintMoveY + 16)
                            e.Graphics.DrawLine(Pn, pt1, pt2)
                        End If
                    End If
                End If
                ' Only level-0 group rows feed the running totals, so deeper groups and ledger
                ' rows never add to them. The totals live across calls and keep growing page by
                ' page, which is why the page footer can print them as amounts carried over.
                If Val(dr("lavel")) = 0 Then
                    If dr("optype") = "Dr" Then
                        opDb = opDb + Val(dr("opening"))
                    Else
                        opCr = opCr + Val(dr("opening"))
                    End If
                    debit += Val(dr("debit"))
                    credit += Val(dr("credit"))
                    If dr("baltype") = "Dr" Then
                        balDb = balDb + Val(dr("balance"))
                    Else
                        balCr = balCr + Val(dr("balance"))
                    End If
                End If
            ElseIf dr("tp") = "led" Then
                ' Ledger rows are italic and indented two dashes beyond their level, so they sit
                ' below their group; a ledger at level 1 prints "---- " before its name.
                myFont = New Font("Arial", 9, FontStyle.Italic)
                cnt += 1
                myPrintMoveY += 18
                PrnStr = StrDup(CInt(Val(dr("lavel")) * 2 + 2), "-") & " " & Trim(Mid(dr("lname"), 1, 50))
                size = e.Graphics.MeasureString(PrnStr, myFont)
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(50, myPrintMoveY)
                e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
                If txtPrintOpening.Text = "YES" Then
                    If Val(dr("opening")) <> 0 Then
                        ' Ledger openings print without a Dr or Cr suffix, unlike group openings.
                        PrnStr = Format(Val(dr("opening")), "0." & StrDup(Setting.Deci, "0"))
                        size = e.Graphics.MeasureString(PrnStr, myFont)
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(285 + (100 - size.Width), myPrintMoveY)
                        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
                    End If
                End If


                If txtPrintTrans.Text = "YES" Then
                    If Val(dr("debit")) <> 0 Then
                        PrnStr = Format(Val(dr("debit")), "0." & StrDup(Setting.Deci, "0"))
                        size = e.Graphics.MeasureString(PrnStr, myFont)
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(385 + (100 - size.Width), myPrintMoveY)
                        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
                    End If
                    If Val(dr("credit")) <> 0 Then
                        PrnStr = Format(Val(dr("credit")), "0." & StrDup(Setting.Deci, "0"))
                        size = e.Graphics.MeasureString(PrnStr, myFont)
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(485 + (100 - size.Width), myPrintMoveY)
                        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
                    End If
                    ' With transactions shown, a ledger's closing balance goes to the credit
                    ' column's edge with its baltype appended, whatever the type; without them it
                    ' is split into the debit or credit column below.
                    If Val(dr("balance")) <> 0 Then
                        PrnStr = Format(Val(dr("balance")), "0." & StrDup(Setting.Deci, "0")) & " " & Trim(dr("baltype"))
                        size = e.Graphics.MeasureString(PrnStr, myFont)
                        sb = New SolidBrush(Color.Black)
                        pt1 = New Point(685 + (100 - size.Width), myPrintMoveY)
                        e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
                    End If
                Else
                    If dr("baltype") = "Dr" Then
                        If Val(dr("balance")) <> 0 Then
                            PrnStr = Format(Val(dr("balance")), "0." & StrDup(Setting.Deci, "0")) & StrDup(CInt(Val(dr("lavel"))), "_")
                            size = e.Graphics.MeasureString(PrnStr, myFont)
                            sb = New SolidBrush(Color.Black)
                            pt1 = New Point(585 + (100 - size.Width), myPrintMoveY)
                            e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
                        End If

                    Else
                        If Val(dr("balance")) <> 0 Then
                            PrnStr = Format(Val(dr("balance")), "0." & StrDup(Setting.Deci, "0")) & StrDup(CInt(Val(dr("lavel"))), "_")
                            size = e.Graphics.MeasureString(PrnStr, myFont)
                            sb = New SolidBrush(Color.Black)
                            pt1 = New Point(685 + (100 - size.Width), myPrintMoveY)
                            e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
                        End If
                    End If
                End If
            ElseIf dr("tp") = "bigline" Then
                myPrintMoveY += 18
                cnt += 1
                pt1 = New Point(300, myPrintMoveY)
                pt2 = New Point(800, myPrintMoveY)
                e.Graphics.DrawLine(New Pen(Color.Black, 2), pt1, pt2)
            ElseIf dr("tp") = "line" Then
                myPrintMoveY += 18
                cnt += 1
            ElseIf dr("tp") = "blankline" Then
                myPrintMoveY += 18
                cnt += 1
            End If
            ' When the row budget is reached, curRow is set past this row and the loop stops, so
            ' the next call starts with the following row.
            If cnt >= rowPerPage Then
                curRow = Rw + 1
                Exit For
            End If
            ' Updated on every pass so that, when the table runs out, curRow equals the row count.
            curRow = Rw + 1
        Next
        'Grand totals Printing 
        myPrintMoveY += 25
        pt1 = New Point(50, myPrintMoveY)
        pt2 = New Point(800, myPrintMoveY)
        e.Graphics.DrawLine(Pn, pt1, pt2)
        ' A page before the last shows the running totals as carried over; curPage is advanced
        ' here so the continuation note names the next page.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            myPrintMoveY += 10

            PrnStr = "Totals Carried Over : "
            ' The label reuses whichever font the last drawn row left in myFont, so its style
            ' follows that row.
            size = e.Graphics.MeasureString(PrnStr, myFont)
            sb = New SolidBrush(Color.Black)
            pt1 = New Point(100, myPrintMoveY)
            e.Graphics.DrawString(PrnStr, myFont, sb, pt1)

            Dim balOpen As Double
            ' Opening totals are netted into one figure with its side: opDb 500 and opCr 800 give
            ' -300, printed as "300.00 Cr" with Deci 2.
            balOpen = opDb - opCr
            If txtPrintOpening.Text = "YES" And balOpen <> 0 Then
                PrnStr = Format(Math.Abs(balOpen), "0." & StrDup(Setting.Deci, "0")) & " " & IIf(balOpen > 0, "Dr", "Cr")
                size = e.Graphics.MeasureString(PrnStr, myFont)
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(285 + (100 - size.Width), myPrintMoveY)
                e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
            End If

            If txtPrintTrans.Text = "YES" Then
                PrnStr = Format(debit, "0." & StrDup(Setting.Deci, "0"))
                size = e.Graphics.MeasureString(PrnStr, myFont)
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(385 + (100 - size.Width), myPrintMoveY)
                e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
                PrnStr = Format(credit, "0." & StrDup(Setting.Deci, "0"))
                size = e.Graphics.MeasureString(PrnStr, myFont)
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(485 + (100 - size.Width), myPrintMoveY)
                e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
            End If

            ' Closing totals are printed bare, each in its own column, and are skipped when zero.
            If balDb <> 0 Then
                PrnStr = Format(balDb, "0." & StrDup(Setting.Deci, "0"))
                size = e.Graphics.MeasureString(PrnStr, myFont)
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(585 + (100 - size.Width), myPrintMoveY)
                e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
            End If

            If balCr <> 0 Then
                PrnStr = Format(balCr, "0." & StrDup(Setting.Deci, "0"))
                size = e.Graphics.MeasureString(PrnStr, myFont)
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(685 + (100 - size.Width), myPrintMoveY)
                e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
            End If
            myPrintMoveY += 19
            pt1 = New Point(50, myPrintMoveY)
            pt2 = New Point(800, myPrintMoveY)
            e.Graphics.DrawLine(Pn, pt1, pt2)
            myPrintMoveY += 10
            myFont = New Font("Arial", 10, FontStyle.Regular)
            ' Right-aligned to x = 800 like the page counter, on the line after the closing rule.
            PrnStr = "Continue on Page " & curPage

            size = e.Graphics.MeasureString(PrnStr, myFont)
            sb = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (750 - size.Width), myPrintMoveY)
            e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
        Else

            ' The last page prints the same totals block as grand totals, followed by the net
            ' difference between closing sides.
            myPrintMoveY += 10

            PrnStr = "Grand Totals : "
            size = e.Graphics.MeasureString(PrnStr, myFont)
            sb = New SolidBrush(Color.Black)
            pt1 = New Point(100, myPrintMoveY)
            e.Graphics.DrawString(PrnStr, myFont, sb, pt1)

            Dim balOpen As Double
            balOpen = opDb - opCr
            If txtPrintOpening.Text = "YES" And balOpen <> 0 Then
                PrnStr = Format(Math.Abs(balOpen), "0." & StrDup(Setting.Deci, "0")) & " " & IIf(balOpen > 0, "Dr", "Cr")
                size = e.Graphics.MeasureString(PrnStr, myFont)
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(285 + (100 - size.Width), myPrintMoveY)
                e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
            End If

            If txtPrintTrans.Text = "YES" Then
                PrnStr = Format(debit, "0." & StrDup(Setting.Deci, "0"))
                size = e.Graphics.MeasureString(PrnStr, myFont)
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(385 + (100 - size.Width), myPrintMoveY)
                e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
                PrnStr = Format(credit, "0." & StrDup(Setting.Deci, "0"))
                size = e.Graphics.MeasureString(PrnStr, myFont)
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(485 + (100 - size.Width), myPrintMoveY)
                e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
            End If

            If balDb <> 0 Then
                PrnStr = Format(balDb, "0." & StrDup(Setting.Deci, "0"))
                size = e.Graphics.MeasureString(PrnStr, myFont)
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(585 + (100 - size.Width), myPrintMoveY)
                e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
            End If

            If balCr <> 0 Then
                PrnStr = Format(balCr, "0." & StrDup(Setting.Deci, "0"))
                size = e.Graphics.MeasureString(PrnStr, myFont)
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(685 + (100 - size.Width), myPrintMoveY)
                e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
            End If
            ' The difference goes under the larger side: balDb 1200 and balCr 1000 give "200.00
            ' Dr" in the debit column, while balDb 700 and balCr 900 give "200.00 Cr" in the
            ' credit column.
            If balDb <> balCr Then
                myPrintMoveY += 19
                If balDb - balCr > 0 Then
                    PrnStr = Format((balDb - balCr), "0." & StrDup(Setting.Deci, "0")) & " Dr"
                    size = e.Graphics.MeasureString(PrnStr, myFont)
                    sb = New SolidBrush(Color.Black)
                    pt1 = New Point(585 + (100 - size.Width), myPrintMoveY)
                    e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
                Else
                    PrnStr = Format(Math.Abs(balDb - balCr), "0." & StrDup(Setting.Deci, "0")) & " Cr"
                    size = e.Graphics.MeasureString(PrnStr, myFont)
                    sb = New SolidBrush(Color.Black)
                    pt1 = New Point(685 + (100 - size.Width), myPrintMoveY)
                    e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
                End If
            End If
            myPrintMoveY += 19
            pt1 = New Point(50, myPrintMoveY)
            pt2 = New Point(800, myPrintMoveY)
            e.Graphics.DrawLine(Pn, pt1, pt2)
            myPrintMoveY += 4
            ' The end marker and the print stamp share one 7-point line, the marker right-aligned
            ' and the stamp left-aligned at x = 50.
            myFont = New Font("Arial", 7, FontStyle.Regular)
            PrnStr = "**** End of document ****"

            size = e.Graphics.MeasureString(PrnStr, myFont)
            sb = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (750 - size.Width), myPrintMoveY)
            e.Graphics.DrawString(PrnStr, myFont, sb, pt1)


            ' PrintReportDateTime "D" stamps only the date and "T" stamps date and time; "N"
            ' prints no stamp.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    PrnStr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    PrnStr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                size = e.Graphics.MeasureString(PrnStr, myFont)
                sb = New SolidBrush(Color.Black)
                pt1 = New Point(50, myPrintMoveY)
                e.Graphics.DrawString(PrnStr, myFont, sb, pt1)
            End If

            ' Resetting the page and row counters lets the same handler print the report again
            ' from the start; the running totals are not reset here.
            curPage = 1
            curRow = 0
            e.HasMorePages = False

        End If
    End Sub

End Class
