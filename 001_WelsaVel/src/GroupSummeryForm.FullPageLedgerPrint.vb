' Draws one page of the group summary report each time the print engine raises a PrintPage event,
' walking the form-level table prnDt from the row index curRow. Each page gets the company
' heading, the report period, column captions and up to rowPerPage counted body rows. The opening
' and transaction columns appear only when txtPrintOpening and txtPrintTrans read YES. The form
' fields opDb, opCr, debit, credit, balDb and balCr add up groupmain rows across pages, so each
' page's footer shows running totals. Pages before totalPage end with a carried-over footer and
' HasMorePages set; the last page prints grand totals and resets curPage and curRow for the next
' print run.
Imports WavesCommon
Imports MaterialSkin
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO.File


Partial Public Class GroupSummeryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Renders one page per call; the PrintDocument keeps calling it while e.HasMorePages is True.
    ''' It reads and advances curRow and curPage, which must be set before the first page (curRow at
    ''' the first data row, curPage at 1). It never clears the six total accumulators, so they have
    ''' to be zero when a run starts.
    ''' </summary>
    Public Sub Print_Ledger_FullPageLedger(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim ln As String = String.Empty
        Dim linFt As Double
        Dim pn As System.Drawing.Pen
        Dim br As System.Drawing.SolidBrush
        Dim p1 As System.Drawing.Point
        Dim p2 As System.Drawing.Point
        Dim fnt As System.Drawing.Font
        Dim ln1 As String = String.Empty
        Dim size As New SizeF

        ' The page counter is skipped when totalPage is zero or less. It is right-aligned so its
        ' text ends at x = 800: for a 120-unit wide string, x = 50 + (750 - 120) = 680.
        If totalPage > 0 Then
            ln1 = "Page : " & curPage & " of " & totalPage
            fnt = New Font("Courier New", 8, FontStyle.Bold)
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(50 + (750 - size.Width), 10)
            e.Graphics.DrawString(ln1, fnt, br, p1)

        End If
        ' linFt is the running vertical position in page units. Each heading line below adds a
        ' fixed step to it, so enlarging a font here also needs its step enlarged or the lines
        ' will overlap.
        linFt = 30

        fnt = New System.Drawing.Font("Times New Roman", 20, System.Drawing.FontStyle.Bold)
        size = New SizeF
        size = e.Graphics.MeasureString(CompanyModule.compname, fnt)
        br = New SolidBrush(Color.Blue)
        ' Centres the text on the 50..850 band with x = 50 + (800 - width) / 2, so a 300-unit wide
        ' name starts at 50 + 250 = 300. The same formula centres every heading line below.
        p1 = New Point(50 + (800 - size.Width) / 2, linFt)
        e.Graphics.DrawString(CompanyModule.compname, fnt, br, p1)

        fnt = New System.Drawing.Font("Courier New", 14, System.Drawing.FontStyle.Regular)
        linFt = linFt + 30
        size = New SizeF
        size = e.Graphics.MeasureString(CompanyModule.companyadd, fnt)
        br = New SolidBrush(Color.Black)
        p1 = New Point(50 + (800 - size.Width) / 2, linFt)
        e.Graphics.DrawString(CompanyModule.companyadd, fnt, br, p1)

        linFt = linFt + 20
        size = New SizeF
        size = e.Graphics.MeasureString(CompanyModule.companyAdd1, fnt)
        br = New SolidBrush(Color.Black)
        p1 = New Point(50 + (800 - size.Width) / 2, linFt)
        e.Graphics.DrawString(CompanyModule.companyAdd1, fnt, br, p1)

        ' Trim removes the joining space when either the phone or the e-mail is empty, so the
        ' centring is measured on the visible text only.
        ln1 = Trim(CompanyModule.compphon & " " & CompanyModule.compemail)
        linFt = linFt + 20
        size = New SizeF
        size = e.Graphics.MeasureString(ln1, fnt)
        br = New SolidBrush(Color.Black)
        p1 = New Point(50 + (800 - size.Width) / 2, linFt)
        e.Graphics.DrawString(ln1, fnt, br, p1)

        linFt = linFt + 25
        ln1 = "GROUP SUMMERY"
        fnt = New System.Drawing.Font("Courier New", 15, System.Drawing.FontStyle.Bold)
        size = New SizeF
        size = e.Graphics.MeasureString(ln1, fnt)
        br = New SolidBrush(Color.Black)
        p1 = New Point(50 + (800 - size.Width) / 2, linFt)
        e.Graphics.DrawString(ln1, fnt, br, p1)


        linFt = linFt + 25
        ' The last transaction date and the financial year bounds are only read and formatted
        ' here; nothing in this method changes them.
        ln1 = "Upto : " + Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
        fnt = New System.Drawing.Font("Courier New", 11, System.Drawing.FontStyle.Bold)
        size = New SizeF
        size = e.Graphics.MeasureString(ln1, fnt)
        br = New SolidBrush(Color.Black)
        p1 = New Point(50 + (800 - size.Width) / 2, linFt)
        e.Graphics.DrawString(ln1, fnt, br, p1)

        linFt = linFt + 20
        ln1 = "Finanacial Year From " & Format(financialyearfrom, "dd-MM-yyyy") & " To " & Format(financialyearto, "dd-MM-yyyy")
        fnt = New System.Drawing.Font("Courier New", 12, System.Drawing.FontStyle.Bold)
        size = New SizeF
        size = e.Graphics.MeasureString(ln1, fnt)
        br = New SolidBrush(Color.Black)
        p1 = New Point(50 + (800 - size.Width) / 2, linFt)
        e.Graphics.DrawString(ln1, fnt, br, p1)


        ' pn, a 1-unit black pen, is reused for every horizontal rule on the page, including the
        ' light 'line' rows in the body.
        pn = New System.Drawing.Pen(Color.Black, 1)
        linFt = linFt + 20
        p1 = New Point(50, linFt)
        p2 = New Point(800, linFt)
        e.Graphics.DrawLine(pn, p1, p2)
        linFt = linFt + 10

        ' PARTICULARS sits at the left margin, and the amount columns are right-aligned to fixed
        ' right edges with x = left + (100 - width). OPENING ends at 485, DEBIT at 585, CREDIT at
        ' 685 and CLOSING at 785. Data and total cells below use the same left values, so they
        ' line up with these captions.
        fnt = New System.Drawing.Font("Courier New", 12, System.Drawing.FontStyle.Bold)
        ln1 = "PARTICULARS"
        size = e.Graphics.MeasureString(ln1, fnt)
        br = New SolidBrush(Color.Black)
        p1 = New Point(50, linFt)
        e.Graphics.DrawString(ln1, fnt, br, p1)

        ' The opening caption is stacked over two lines, 15 units apart, and is drawn only when
        ' the opening column is requested.
        If txtPrintOpening.Text = "YES" Then
            ln1 = "OPENING"
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(385 + (100 - size.Width), linFt)
            e.Graphics.DrawString(ln1, fnt, br, p1)

            ln1 = "BALANCE"
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(385 + (100 - size.Width), linFt + 15)
            e.Graphics.DrawString(ln1, fnt, br, p1)
        End If

        ' TRANSACTION is centred over the debit and credit columns with x = 505 + (200 - width) /
        ' 2.
        If txtPrintTrans.Text = "YES" Then
            ln1 = "TRANSACTION"
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(505 + (200 - size.Width) / 2, linFt)
            e.Graphics.DrawString(ln1, fnt, br, p1)

            ln1 = "DEBIT"
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(485 + (100 - size.Width), linFt + 15)
            e.Graphics.DrawString(ln1, fnt, br, p1)

            ln1 = "CREDIT"
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(585 + (100 - size.Width), linFt + 15)
            e.Graphics.DrawString(ln1, fnt, br, p1)

            ln1 = "CLOSING"
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(685 + (100 - size.Width), linFt)
            e.Graphics.DrawString(ln1, fnt, br, p1)

            ln1 = "BALANCE"
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(685 + (100 - size.Width), linFt + 15)
            e.Graphics.DrawString(ln1, fnt, br, p1)
        Else
            ' Without the transaction columns the closing balance is split. CLOSING is centred
            ' over two columns, and the DEBIT and CREDIT captions sit in the 585 and 685 slots, 20
            ' units lower, where the Dr and Cr balances are drawn below.
            ln1 = "CLOSING"
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(605 + (200 - size.Width) / 2, linFt)
            e.Graphics.DrawString(ln1, fnt, br, p1)

            ln1 = "DEBIT"
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(585 + (100 - size.Width), linFt + 20)
            e.Graphics.DrawString(ln1, fnt, br, p1)

            ln1 = "CREDIT"
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(685 + (100 - size.Width), linFt + 20)
            e.Graphics.DrawString(ln1, fnt, br, p1)
        End If

        ' Moves 45 below the caption top to clear both caption lines and draws the rule. It then
        ' steps back 10 so the first body row, which adds 18, lands 8 units under the rule.
        linFt = linFt + 45
        p1 = New Point(50, linFt)
        p2 = New Point(800, linFt)
        e.Graphics.DrawLine(pn, p1, p2)
        linFt = linFt - 10

        Dim fntlines As New Font("Arial", 12, FontStyle.Bold)
        ' cnt counts the body rows drawn on this page, including rule and blank rows. It is
        ' compared with rowPerPage to decide where the page stops.
        Dim cnt As Integer = 0

        ' Resumes at curRow, the first row not yet printed by an earlier page. A row whose tp
        ' matches none of the branches is consumed without being drawn or counted.
        For rowno = curRow To prnDt.Rows.Count - 1
            Dim row = prnDt.Rows(rowno)

            ' groupmain and group rows are laid out the same way. Only groupmain rows feed the
            ' running totals further down; group and led rows are printed but not summed.
            If row("tp") = "groupmain" Or row("tp") = "group" Then
                fnt = New Font("Arial", 9, FontStyle.Regular)
                cnt += 1
                linFt = linFt + 18
                ' Indents the name with one dash per level and keeps at most 50 characters of it.
                ' A lavel of 2 and the name 'Sundry Debtors' give '-- Sundry Debtors'. Val turns a
                ' non-numeric level into 0, which gives no dashes.
                ln1 = StrDup(CInt(Val(row("lavel"))), "-") + " " + Mid(row("lname"), 1, 50)
                size = New SizeF
                size = e.Graphics.MeasureString(ln1, fnt)
                br = New SolidBrush(Color.Black)
                p1 = New Point(50, linFt)
                e.Graphics.DrawString(ln1, fnt, br, p1)
                If txtPrintOpening.Text = "YES" Then
                    ' Zero amounts are left blank rather than printed. The format string has
                    ' Setting.Deci decimal places: with Deci = 2 it is '0.00', so 1234.5 prints as
                    ' 1234.50, right-aligned to end at x = 485.
                    If Val(row("opening")) <> 0 Then
                        ln1 = Format(Val(row("opening")), "0." + StrDup(Setting.Deci, "0"))
                        size = New SizeF
                        size = e.Graphics.MeasureString(ln1, fnt)
                        br = New SolidBrush(Color.Black)
                        p1 = New Point(385 + (100 - size.Width), linFt)
                        e.Graphics.DrawString(ln1, fnt, br, p1)
                    End If
                End If

                If txtPrintTrans.Text = "YES" Then
                    If Val(row("debit")) <> 0 Then
                        ln1 = Format(Val(row("debit")), "0." + StrDup(Setting.Deci, "0"))
                        size = New SizeF
                        size = e.Graphics.MeasureString(ln1, fnt)
                        br = New SolidBrush(Color.Black)
                        p1 = New Point(485 + (100 - size.Width), linFt)
                        e.Graphics.DrawString(ln1, fnt, br, p1)
                    End If

                    If Val(row("credit")) <> 0 Then
                        ln1 = Format(Val(row("credit")), "0." + StrDup(Setting.Deci, "0"))
                        size = New SizeF
                        size = e.Graphics.MeasureString(ln1, fnt)
                        br = New SolidBrush(Color.Black)
                        p1 = New Point(585 + (100 - size.Width), linFt)
                        e.Graphics.DrawString(ln1, fnt, br, p1)
                    End If

                    If Val(row("balance")) <> 0 Then
                        ' In transaction mode the closing cell carries its own side suffix, taken
                        ' from baltype and trimmed of padding, in the single column ending at 785.
                        ln1 = Format(Val(row("balance")), "0." + StrDup(Setting.Deci, "0")) & " " + Trim(row("baltype"))
                        size = New SizeF
                        size = e.Graphics.MeasureString(ln1, fnt)
                        br = New SolidBrush(Color.Black)
                        p1 = New Point(685 + (100 - size.Width), linFt)
                        e.Graphics.DrawString(ln1, fnt, br, p1)
                    End If
                Else
                    ' Without transaction columns the side is shown by placement instead of a
                    ' suffix. Dr balances go in the column ending at 685, and any other baltype
                    ' goes in the one ending at 785.
                    If row("baltype") = "Dr" Then
                        If Val(row("balance")) <> 0 Then
                            ln1 = Format(Val(row("balance")), "0." + StrDup(Setting.Deci, "0"))
                            size = New SizeF
                            size = e.Graphics.MeasureString(ln1, fnt)
                            br = New SolidBrush(Color.Black)
                            p1 = New Point(585 + (100 - size.Width), linFt)
                            e.Graphics.DrawString(ln1, fnt, br, p1)
                        End If
                    Else
                        If Val(row("balance")) <> 0 Then
                            ln1 = Format(Val(row("balance")), "0." + StrDup(Setting.Deci, "0"))
                            size = New SizeF
                            size = e.Graphics.MeasureString(ln1, fnt)
                            br = New SolidBrush(Color.Black)
                            p1 = New Point(685 + (100 - size.Width), linFt)
                            e.Graphics.DrawString(ln1, fnt, br, p1)
                        End If
                    End If

                End If
                ' These are running totals for the whole report, kept in form fields so they
                ' survive between PrintPage calls. Opening amounts are split by optype and closing
                ' amounts by baltype, and anything not exactly 'Dr' counts as credit. Example: two
                ' groupmain rows with openings 500 Dr and 800 Cr leave opDb = 500 and opCr = 800.
                If row("tp") = "groupmain" Then
                    If row("optype") = "Dr" Then
                        opDb = opDb + Val(row("opening"))
                    Else
                        opCr = opCr + Val(row("opening"))
                    End If
                    debit = debit + Val(row("debit"))
                    credit = credit + Val(row("credit"))
                    If row("baltype") = "Dr" Then
                        balDb = balDb + Val(row("balance"))
                    Else
                        balCr = balCr + Val(row("balance"))
                    End If
                End If

            ElseIf row("tp") = "led" Then
                ' Ledger rows use the same layout and column rules as group rows but never change
                ' the totals.
                fnt = New Font("Arial", 9, FontStyle.Regular)
                cnt += 1
                linFt = linFt + 18
                ln1 = StrDup(CInt(Val(row("lavel"))), "-") + " " + Mid(row("lname"), 1, 50)
                size = New SizeF
                size = e.Graphics.MeasureString(ln1, fnt)
                br = New SolidBrush(Color.Black)
                p1 = New Point(50, linFt)
                e.Graphics.DrawString(ln1, fnt, br, p1)
                If txtPrintOpening.Text = "YES" Then
                    If Val(row("opening")) <> 0 Then
                        ln1 = Format(Val(row("opening")), "0." + StrDup(Setting.Deci, "0"))
                        size = New SizeF
                        size = e.Graphics.MeasureString(ln1, fnt)
                        br = New SolidBrush(Color.Black)
                        p1 = New Point(385 + (100 - size.Width), linFt)
                        e.Graphics.DrawString(ln1, fnt, br, p1)
                    End If
                End If

                If txtPrintTrans.Text = "YES" Then
                    If Val(row("debit")) <> 0 Then
                        ln1 = Format(Val(row("debit")), "0." + StrDup(Setting.Deci, "0"))
                        size = New SizeF
                        size = e.Graphics.MeasureString(ln1, fnt)
                        br = New SolidBrush(Color.Black)
                        p1 = New Point(485 + (100 - size.Width), linFt)
                        e.Graphics.DrawString(ln1, fnt, br, p1)
                    End If

                    If Val(row("credit")) <> 0 Then
                        ln1 = Format(Val(row("credit")), "0." + StrDup(Setting.Deci, "0"))
                        size = New SizeF
                        size = e.Graphics.MeasureString(ln1, fnt)
                        br = New SolidBrush(Color.Black)
                        p1 = New Point(585 + (100 - size.Width), linFt)
                        e.Graphics.DrawString(ln1, fnt, br, p1)
                    End If

                    If Val(row("balance")) <> 0 Then
                        ln1 = Format(Val(row("balance")), "0." + StrDup(Setting.Deci, "0")) & " " + Trim(row("baltype"))
                        size = New SizeF
                        size = e.Graphics.MeasureString(ln1, fnt)
                        br = New SolidBrush(Color.Black)
                        p1 = New Point(685 + (100 - size.Width), linFt)
                        e.Graphics.DrawString(ln1, fnt, br, p1)
                    End If
                Else
                    If row("baltype") = "Dr" Then
                        If Val(row("balance")) <> 0 Then
                            ln1 = Format(Val(row("balance")), "0." + StrDup(Setting.Deci, "0"))
                            size = New SizeF
                            size = e.Graphics.MeasureString(ln1, fnt)
                            br = New SolidBrush(Color.Black)
                            p1 = New Point(585 + (100 - size.Width), linFt)
                            e.Graphics.DrawString(ln1, fnt, br, p1)
                        End If
                    Else
                        If Val(row("balance")) <> 0 Then
                            ln1 = Format(Val(row("balance")), "0." + StrDup(Setting.Deci, "0"))
                            size = New SizeF
                            size = e.Graphics.MeasureString(ln1, fnt)
                            br = New SolidBrush(Color.Black)
                            p1 = New Point(685 + (100 - size.Width), linFt)
                            e.Graphics.DrawString(ln1, fnt, br, p1)
                        End If
                    End If

                End If

            ElseIf row("tp") = "bigline" Then
                ' bigline is a 2-unit rule from x = 300 across the amount area. It takes a row
                ' slot and counts toward rowPerPage like a text row.
                linFt = linFt + 18
                cnt += 1
                p1 = New Point(300, linFt)
                p2 = New Point(800, linFt)
                e.Graphics.DrawLine(New Pen(Color.Black, 2), p1, p2)

            ElseIf row("tp") = "line" Then
                ' line is a thinner rule starting at the opening column's left edge (385), drawn
                ' with the shared 1-unit pen.
                linFt = linFt + 18
                cnt += 1
                p1 = New Point(385, linFt)
                p2 = New Point(800, linFt)
                e.Graphics.DrawLine(pn, p1, p2)
            ElseIf row("tp") = "blankline" Then
                ' blankline only advances the position, but it still uses up a row slot on the
                ' page.
                linFt = linFt + 18
                cnt += 1
            End If


            ' curRow moves past the row just handled, so the next page starts right after it. The
            ' loop stops once cnt reaches rowPerPage. With rowPerPage = 40 and every row counted,
            ' a page starting at row 0 ends after row 39 and leaves curRow = 40.
            If cnt >= rowPerPage Then
                curRow = rowno + 1
                Exit For
            Else
                curRow = rowno + 1
            End If

        Next
        linFt = linFt + 25
        p1 = New Point(50, linFt)
        p2 = New Point(800, linFt)
        e.Graphics.DrawLine(pn, p1, p2)

        Dim grandOpen, grandBal As Double
        ' Whether another page follows depends only on curPage against totalPage, not on whether
        ' prnDt has rows left. totalPage therefore has to be worked out with the same row-counting
        ' rule. curPage is bumped before the footer, so 'Continue on Page' names the next page.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            linFt = linFt + 10
            ln1 = "Totals Carried Over : "
            ' The footer label uses whatever font was last assigned, which is the 9-point Arial of
            ' the body rows when any text row was drawn on this page.
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(300, linFt)
            e.Graphics.DrawString(ln1, fnt, br, p1)

            ' Totals are netted: grandOpen = opDb - opCr, and a positive value means Dr. With opDb
            ' 500 and opCr 800, grandOpen = -300 and the cell shows '300.00 Cr' when Deci = 2. A
            ' net closing of exactly zero prints with Cr, while a zero opening is left blank.
            grandOpen = opDb - opCr
            grandBal = balDb - balCr
            If txtPrintOpening.Text = "YES" And grandOpen <> 0 Then
                ln1 = Format(Math.Abs(grandOpen), "0." + StrDup(Setting.Deci, "0")) + " " + IIf(grandOpen > 0, "Dr", "Cr")
                size = New SizeF
                size = e.Graphics.MeasureString(ln1, fnt)
                br = New SolidBrush(Color.Black)
                p1 = New Point(385 + (100 - size.Width), linFt)
                e.Graphics.DrawString(ln1, fnt, br, p1)
            End If
            ' Unlike the row cells, the debit and credit totals are printed even when they are
            ' zero.
            If txtPrintTrans.Text = "YES" Then
                ln1 = Format(debit, "0." + StrDup(Setting.Deci, "0"))
                size = New SizeF
                size = e.Graphics.MeasureString(ln1, fnt)
                br = New SolidBrush(Color.Black)
                p1 = New Point(485 + (100 - size.Width), linFt)
                e.Graphics.DrawString(ln1, fnt, br, p1)

                ln1 = Format(credit, "0." + StrDup(Setting.Deci, "0"))
                size = New SizeF
                size = e.Graphics.MeasureString(ln1, fnt)
                br = New SolidBrush(Color.Black)
                p1 = New Point(585 + (100 - size.Width), linFt)
                e.Graphics.DrawString(ln1, fnt, br, p1)

                ln1 = Format(Math.Abs(grandBal), "0." + StrDup(Setting.Deci, "0")) + " " + IIf(grandBal > 0, "Dr", "Cr")
                size = New SizeF
                size = e.Graphics.MeasureString(ln1, fnt)
                br = New SolidBrush(Color.Black)
                p1 = New Point(685 + (100 - size.Width), linFt)
                e.Graphics.DrawString(ln1, fnt, br, p1)
            Else
                ' Without transaction columns the closing totals are not netted. balDb and balCr
                ' appear separately in the Dr and Cr slots, and each is skipped when zero.
                If balDb <> 0 Then
                    ln1 = Format(balDb, "0." + StrDup(Setting.Deci, "0"))
                    size = New SizeF
                    size = e.Graphics.MeasureString(ln1, fnt)
                    br = New SolidBrush(Color.Black)
                    p1 = New Point(585 + (100 - size.Width), linFt)
                    e.Graphics.DrawString(ln1, fnt, br, p1)
                End If
                If balCr <> 0 Then
                    ln1 = Format(balCr, "0." + StrDup(Setting.Deci, "0"))
                    size = New SizeF
                    size = e.Graphics.MeasureString(ln1, fnt)
                    br = New SolidBrush(Color.Black)
                    p1 = New Point(685 + (100 - size.Width), linFt)
                    e.Graphics.DrawString(ln1, fnt, br, p1)
                End If
            End If
            linFt = linFt + 19
            p1 = New Point(50, linFt)
            p2 = New Point(800, linFt)
            e.Graphics.DrawLine(pn, p1, p2)

            linFt = linFt + 10
            fnt = New Font("Arial", 10, FontStyle.Regular)
            ' Points the reader to the page that the next PrintPage call will render.
            ln1 = "Continue on Page " & curPage
            size = New SizeF
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(50 + (750 - size.Width), linFt)
            e.Graphics.DrawString(ln1, fnt, br, p1)

            ' Returning here leaves curRow and curPage advanced, so the next call continues from
            ' the first unprinted row.
            Exit Sub

        End If
        ' On the last page the footer uses the same totals layout as the carried-over footer,
        ' labelled as grand totals.
        linFt = linFt + 10
        ln1 = "Grand Totals : "
        size = e.Graphics.MeasureString(ln1, fnt)
        br = New SolidBrush(Color.Black)
        p1 = New Point(300, linFt)
        e.Graphics.DrawString(ln1, fnt, br, p1)
        grandOpen = opDb - opCr
        grandBal = balDb - balCr
        If txtPrintOpening.Text = "YES" And grandOpen <> 0 Then
            ln1 = Format(Math.Abs(grandOpen), "0." + StrDup(Setting.Deci, "0")) + " " + IIf(grandOpen > 0, "Dr", "Cr")
            size = New SizeF
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(385 + (100 - size.Width), linFt)
            e.Graphics.DrawString(ln1, fnt, br, p1)
        End If
        If txtPrintTrans.Text = "YES" Then
            ln1 = Format(debit, "0." + StrDup(Setting.Deci, "0"))
            size = New SizeF
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(485 + (100 - size.Width), linFt)
            e.Graphics.DrawString(ln1, fnt, br, p1)

            ln1 = Format(credit, "0." + StrDup(Setting.Deci, "0"))
            size = New SizeF
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(585 + (100 - size.Width), linFt)
            e.Graphics.DrawString(ln1, fnt, br, p1)

            ln1 = Format(Math.Abs(grandBal), "0." + StrDup(Setting.Deci, "0")) + " " + IIf(grandBal > 0, "Dr", "Cr")
            size = New SizeF
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(685 + (100 - size.Width), linFt)
            e.Graphics.DrawString(ln1, fnt, br, p1)
        Else
            If balDb <> 0 Then
                ln1 = Format(balDb, "0." + StrDup(Setting.Deci, "0"))
                size = New SizeF
                size = e.Graphics.MeasureString(ln1, fnt)
                br = New SolidBrush(Color.Black)
                p1 = New Point(585 + (100 - size.Width), linFt)
                e.Graphics.DrawString(ln1, fnt, br, p1)
            End If
            If balCr <> 0 Then
                ln1 = Format(balCr, "0." + StrDup(Setting.Deci, "0"))
                size = New SizeF
                size = e.Graphics.MeasureString(ln1, fnt)
                br = New SolidBrush(Color.Black)
                p1 = New Point(685 + (100 - size.Width), linFt)
                e.Graphics.DrawString(ln1, fnt, br, p1)
            End If
        End If
        linFt = linFt + 19
        p1 = New Point(50, linFt)
        p2 = New Point(800, linFt)
        e.Graphics.DrawLine(pn, p1, p2)

        linFt = linFt + 4
        fnt = New Font("Arial", 7, FontStyle.Regular)
        ln1 = "**** End of document ****"
        size = New SizeF
        size = e.Graphics.MeasureString(ln1, fnt)
        br = New SolidBrush(Color.Black)
        ' The end marker is right-aligned to finish at x = 800, on the same line as the optional
        ' print timestamp.
        p1 = New Point(50 + (750 - size.Width), linFt)
        e.Graphics.DrawString(ln1, fnt, br, p1)

        ' For Setting.PrintReportDateTime, 'N' prints no timestamp, 'D' prints the date only and
        ' 'T' prints date and time. The stamp sits at the left margin of the end-marker line.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                ln1 = "Print On : " + Format(Date.Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                ln1 = "Print On : " + Format(Date.Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            size = New SizeF
            size = e.Graphics.MeasureString(ln1, fnt)
            br = New SolidBrush(Color.Black)
            p1 = New Point(50, linFt)
            e.Graphics.DrawString(ln1, fnt, br, p1)
        End If


        ' Resetting the page and row lets the same document be printed or previewed again from the
        ' top. HasMorePages = False ends the print job.
        curPage = 1
        curRow = 0
        e.HasMorePages = False
    End Sub

End Class
