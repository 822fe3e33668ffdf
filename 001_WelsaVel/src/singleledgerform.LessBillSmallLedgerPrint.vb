' Prints one page of a party ledger statement each time the print system raises PrintPage. Each
' page has a header with the company block, the party block, the date range and column headings.
' Below it come grid rows from DGV, with two debit/credit pairs (the Less amounts and the main
' amounts) and a balance column. The form fields curPage, curRow and the carr totals carry state
' from one call to the next. Pages after the first open with the totals brought forward, and each
' page but the last ends with them and sets HasMorePages. On the last page the method prints grand
' totals and resets that state for the next print run.
Imports System.Drawing.Printing

Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one page per call, and the print loop calls it again while HasMorePages is True. It
    ''' reads curPage, curRow, totalPage, rowPerPage and the carr totals from the form, so these
    ''' must be at page 1, row 0 and zero before the first page. After the final page the method
    ''' restores those values itself.
    ''' </summary>
    Public Sub Print_Ledger_LessBillSmallLedger(sender As Object, e As PrintPageEventArgs)
        Dim RT As String = String.Empty
        Dim AMTT As Double
        ' BRGR is the left x origin for everything drawn, and the layout spans BRGR to BRGR + 500.
        ' Val returns 0 for empty or non-numeric text, so the default 170 stays unless the margin
        ' box holds a positive number; "40", for example, moves the whole page 130 units left.
        Dim BRGR As Double = 170
        If Val(txtLeftMargin.Text) > 0 Then BRGR = Val(txtLeftMargin.Text)
        Dim p As System.Drawing.Pen
        Dim b As Brush
        Dim tStr As String = String.Empty
        ' The page label is drawn only when totalPage is positive. It is right-aligned so it ends
        ' at BRGR + 500, near the top edge (y = 10).
        If totalPage > 0 Then
            tStr = "Page : " & curPage & " of " & totalPage
            Dim ff = New Font("Courier New", 8, FontStyle.Bold)
            Dim si As New SizeF(e.Graphics.MeasureString(tStr, ff))
            Dim brs = New SolidBrush(Color.Black)
            Dim pPage As New Point(CInt(BRGR + (500 - si.Width)), 10)
            e.Graphics.DrawString(tStr, ff, brs, pPage)
        End If
        ' AMTT is the running y position, and every printed line advances it. The company block
        ' starts at x BRGR + 250 and y 30 and steps down 15 per line.
        AMTT = 30
        tStr = "From,"
        Dim f = New Font("Courier New", 7, FontStyle.Regular)
        Dim s As New SizeF(e.Graphics.MeasureString(tStr, f))
        Dim brss = New SolidBrush(Color.Black)
        Dim p1 As New Point(CInt(BRGR + 250), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)
        AMTT = AMTT + 15
        f = New Font("Arial Narrow", 9, FontStyle.Bold)
        s = New SizeF(e.Graphics.MeasureString(CompanyModule.compname, f))
        brss = New SolidBrush(Color.Blue)
        p1 = New Point(CInt(BRGR + 250), CInt(AMTT))
        e.Graphics.DrawString(CompanyModule.compname, f, brss, p1)
        f = New Font("Arial Narrow", 8, FontStyle.Regular)
        AMTT = AMTT + 15
        s = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR + 250), CInt(AMTT))
        e.Graphics.DrawString(CompanyModule.companyadd, f, brss, p1)

        AMTT = AMTT + 15
        s = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR + 250), CInt(AMTT))
        e.Graphics.DrawString(CompanyModule.companyAdd1, f, brss, p1)

        AMTT = AMTT + 15
        tStr = Trim(CompanyModule.compphon)
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR + 250), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)

        '======================== COMPANY INFO END 
        AMTT = 30
        ' AMTT was set back to 30 just above, so the party block at x BRGR prints beside the
        ' company block rather than below it. Everything after the party block continues from
        ' wherever that block ends.
        tStr = "To,"
        f = New Font("Arial", 7, FontStyle.Regular)
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)

        AMTT = AMTT + 15
        tStr = MyPartyName
        f = New Font("Arial", 9, FontStyle.Bold)
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)


        ' The extra party line is optional. When myGene1 is Nothing or empty it is skipped, and
        ' the address lines move up 15.
        If myGene1 IsNot Nothing AndAlso myGene1.Length > 0 Then
            AMTT = AMTT + 15
            tStr = myGene1
            f = New Font("Arial", 9, FontStyle.Bold)
            s = New SizeF(e.Graphics.MeasureString(tStr, f))
            brss = New SolidBrush(Color.Black)
            p1 = New Point(CInt(BRGR), CInt(AMTT))
            e.Graphics.DrawString(tStr, f, brss, p1)
        End If
        AMTT = AMTT + 15
        tStr = MyPartyAdd
        f = New Font("Arial", 8, FontStyle.Regular)
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)
        AMTT = AMTT + 15
        tStr = MyPartyAdd2 & " " & MyPartyCity
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)

        AMTT = AMTT + 15
        tStr = MyPartyPhone1
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)


        ' The date range is centred in the 500-wide band with x = BRGR + (500 - width) / 2, so a
        ' string 200 wide starts at BRGR + 150.
        AMTT = AMTT + 20
        tStr = "From " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        Dim ff22 = New Font("Courier New", 8, FontStyle.Bold)
        Dim si22 As New SizeF(e.Graphics.MeasureString(tStr, ff22))
        Dim brs22 = New SolidBrush(Color.Black)
        Dim p22 As New Point(CInt(BRGR + ((500 - si22.Width) / 2)), CInt(AMTT))
        e.Graphics.DrawString(tStr, ff22, brs22, p22)
        ' This pen draws the full-width rules here and on every later part of the page.
        p = New Pen(Color.Black, 1)
        AMTT = AMTT + 15
        p1 = New Point(CInt(BRGR), CInt(AMTT))
        Dim p2 = New Point(CInt(BRGR + 500), CInt(AMTT))
        e.Graphics.DrawLine(p, p1, p2)

        AMTT = AMTT + 10

        f = New Font("Courier New", 8, FontStyle.Bold)
        tStr = "DATE"
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)


        ' The TYPE, VOUCHER and narration headings appear only when the date mode is something
        ' other than "monthly" or "daily". DATE and the five amount headings are always drawn.
        If meDate_Month <> "monthly" And meDate_Month <> "daily" Then
            tStr = "TYPE"
            s = New SizeF(e.Graphics.MeasureString(tStr, f))
            brss = New SolidBrush(Color.Black)
            p1 = New Point(CInt(BRGR + 50), CInt(AMTT))
            e.Graphics.DrawString(tStr, f, brss, p1)


            ' The voucher column at BRGR + 90 is optional. When it is shown, the narration column
            ' moves from BRGR + 90 to BRGR + 150, and the row loop below applies the same shift.
            If txtPVch.Text = "Yes" Then
                tStr = "VOUCHER"
                s = New SizeF(e.Graphics.MeasureString(tStr, f))
                brss = New SolidBrush(Color.Black)
                p1 = New Point(CInt(BRGR + 90), CInt(AMTT))
                e.Graphics.DrawString(tStr, f, brss, p1)
            End If
            If txtStyle.Text = "Only Narration" Then
                tStr = "NARRATION"
            Else
                tStr = "LEDGER / NARRATION"
            End If

            s = New SizeF(e.Graphics.MeasureString(tStr, f))
            brss = New SolidBrush(Color.Black)
            If txtPVch.Text = "Yes" Then
                p1 = New Point(CInt(BRGR + 150), CInt(AMTT))
            Else
                p1 = New Point(CInt(BRGR + 90), CInt(AMTT))
            End If
            e.Graphics.DrawString(tStr, f, brss, p1)
        End If

        ' Amount headings and values are right-aligned by subtracting their measured width from
        ' the column's right edge. The right edges are BRGR + 245 and + 300 for the Less pair, +
        ' 355 and + 410 for the main pair, and + 500 for the balance. If "DEBIT" measures 30, it
        ' starts at BRGR + 215 and ends at BRGR + 245.
        tStr = "DEBIT"
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR + 190 + (55 - (s.Width))), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)
        tStr = "CREDIT"
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR + 245 + (55 - (s.Width))), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)


        tStr = "DEBIT"
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR + 300 + (55 - (s.Width))), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)


        tStr = "CREDIT"
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR + 355 + (55 - (s.Width))), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)


        tStr = "BALANCE"
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR + 410 + (90 - (s.Width))), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)

        AMTT = AMTT + 15
        p1 = New Point(CInt(BRGR), CInt(AMTT))
        p2 = New Point(CInt(BRGR + 500), CInt(AMTT))
        e.Graphics.DrawLine(p, p1, p2)
        ' Stepping back 10 after the rule places a carried-over line (+15) 5 below the rule, and a
        ' first row (+18) 8 below it.
        AMTT = AMTT - 10
        Dim ff1 = New Font("Arial", 9, FontStyle.Bold)
        Dim r As Integer = 0
        ' Pages after the first open with the totals that earlier calls accumulated, because the
        ' carr fields persist on the form between pages.
        If curPage > 1 Then
            f = New Font("Arial", 7, FontStyle.Regular)
            AMTT = AMTT + 15
            tStr = "Balance Carried Over : "
            s = New SizeF(e.Graphics.MeasureString(tStr, f))
            brss = New SolidBrush(Color.Black)
            p1 = New Point(CInt(BRGR + 50), CInt(AMTT))
            e.Graphics.DrawString(tStr, f, brss, p1)

            ' The pattern is "0." followed by Setting.Deci zeros, so a Deci of 2 gives "0.00" and
            ' 1234.5 prints as 1234.50.
            tStr = Format(Val(carrDebitLess), "0." & New String("0", Setting.Deci))
            s = New SizeF(e.Graphics.MeasureString(tStr, f))
            brss = New SolidBrush(Color.Black)
            p1 = New Point(CInt(BRGR + 190 + (55 - (s.Width))), CInt(AMTT))
            e.Graphics.DrawString(tStr, f, brss, p1)

            tStr = Format(Val(carrCreditLess), "0." & New String("0", Setting.Deci))
            s = New SizeF(e.Graphics.MeasureString(tStr, f))
            brss = New SolidBrush(Color.Black)
            p1 = New Point(CInt(BRGR + 245 + (55 - (s.Width))), CInt(AMTT))
            e.Graphics.DrawString(tStr, f, brss, p1)

            tStr = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            s = New SizeF(e.Graphics.MeasureString(tStr, f))
            brss = New SolidBrush(Color.Black)
            p1 = New Point(CInt(BRGR + 300 + (55 - (s.Width))), CInt(AMTT))
            e.Graphics.DrawString(tStr, f, brss, p1)

            tStr = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
            s = New SizeF(e.Graphics.MeasureString(tStr, f))
            brss = New SolidBrush(Color.Black)
            p1 = New Point(CInt(BRGR + 355 + (55 - (s.Width))), CInt(AMTT))
            e.Graphics.DrawString(tStr, f, brss, p1)

            ' With debit 500, Less debit 20, credit 300 and Less credit 50, the balance is 170 and
            ' shows as "170.00 Dr" when Setting.Deci is 2. A result of -170 shows as "170.00 Cr".
            carrBalance = carrDebit + carrDebitLess - carrCredit - carrCreditLess
            tStr = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            s = New SizeF(e.Graphics.MeasureString(tStr, f))
            brss = New SolidBrush(Color.Black)
            p1 = New Point(CInt(BRGR + 410 + (90 - (s.Width))), CInt(AMTT))
            e.Graphics.DrawString(tStr, f, brss, p1)
        End If

        Dim ii As Integer
        ' Rows continue from curRow, where the previous page stopped. r counts lines printed on
        ' this page, not grid rows.
        For ii = curRow To DGV.Rows.Count - 1
            ' And binds tighter than Or, so this reads (Visible And star is "No") Or star is
            ' "Yes". With "Yes" hidden rows print too, with "No" only visible rows print, and any
            ' other value prints no rows.
            If DGV.Rows(ii).Visible = True And txtStar.Text = "No" Or txtStar.Text = "Yes" Then
                ' Item lines print small and italic. Rows whose type is exactly "Rcpt " (with the
                ' trailing space) print bold.
                If DGV("LedType", ii).Value = "item" Then
                    f = New Font("Arial", 6, FontStyle.Italic)
                Else
                    If DGV("colType", ii).Value = "Rcpt " Then
                        f = New Font("Arial Narrow", 8, FontStyle.Bold)
                    Else
                        f = New Font("Arial Narrow", 8, FontStyle.Regular)
                    End If
                End If
                r = r + 1
                AMTT = AMTT + 18
                ' Shading follows the grid index ii, not the printed count, so when hidden rows
                ' are skipped, two printed rows in a row can get the same shade. The band starts 3
                ' above the text and is 18 tall, matching the row step.
                If ii Mod 2 = 0 Then
                    Dim rectg As New System.Drawing.RectangleF(BRGR, AMTT - 3, 500, 18)
                    Dim kolor As Brush
                    kolor = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(kolor, rectg)
                End If
                ' Text cells are cut with Mid to fit their columns: 20 characters for the date and
                ' 6 for the type.
                tStr = Mid(DGV("colDate", ii).Value, 1, 20)
                s = New SizeF(e.Graphics.MeasureString(tStr, f))
                brss = New SolidBrush(Color.Black)
                p1 = New Point(CInt(BRGR), CInt(AMTT))
                e.Graphics.DrawString(tStr, f, brss, p1)

                tStr = Mid(DGV("colType", ii).Value, 1, 6)
                s = New SizeF(e.Graphics.MeasureString(tStr, f))
                brss = New SolidBrush(Color.Black)
                p1 = New Point(CInt(BRGR + 50), CInt(AMTT))
                e.Graphics.DrawString(tStr, f, brss, p1)


                If txtPVch.Text = "Yes" Then
                    tStr = DGV("colVchNo", ii).Value
                    s = New SizeF(e.Graphics.MeasureString(tStr, f))
                    brss = New SolidBrush(Color.Black)
                    p1 = New Point(CInt(BRGR + 90), CInt(AMTT))
                    e.Graphics.DrawString(tStr, f, brss, p1)
                End If

                ' In "Head + Narration" style each grid row takes two printed lines, with
                ' colPname1 on this line and colName on a second line below. Otherwise colName
                ' prints alone, cut to 25 characters when the voucher column is shown and to 20
                ' when it is not.
                If txtStyle.Text = "Head + Narration" Then
                    tStr = Mid(DGV("colPname1", ii).Value, 1, 30)
                    s = New SizeF(e.Graphics.MeasureString(tStr, f))
                    brss = New SolidBrush(Color.Black)
                    If txtPVch.Text = "Yes" Then
                        p1 = New Point(CInt(BRGR + 150), CInt(AMTT))
                    Else
                        p1 = New Point(CInt(BRGR + 90), CInt(AMTT))
                    End If

                    e.Graphics.DrawString(tStr, f, brss, p1)
                Else
                    If txtPVch.Text = "Yes" Then
                        tStr = Mid(DGV("colName", ii).Value, 1, 25)
                        p1 = New Point(CInt(BRGR + 150), CInt(AMTT))
                    Else
                        tStr = Mid(DGV("colName", ii).Value, 1, 20)
                        p1 = New Point(CInt(BRGR + 90), CInt(AMTT))
                    End If

                    s = New SizeF(e.Graphics.MeasureString(tStr, f))
                    brss = New SolidBrush(Color.Black)
                    e.Graphics.DrawString(tStr, f, brss, p1)
                End If

                ' Amount cells are drawn as the text already in the grid; only the totals below
                ' parse them into numbers.
                tStr = DGV("colDebitLess", ii).Value
                s = New SizeF(e.Graphics.MeasureString(tStr, f))
                brss = New SolidBrush(Color.Black)
                p1 = New Point(CInt(BRGR + 190 + (55 - (s.Width))), CInt(AMTT))
                e.Graphics.DrawString(tStr, f, brss, p1)

                tStr = DGV("colCreditLess", ii).Value
                s = New SizeF(e.Graphics.MeasureString(tStr, f))
                brss = New SolidBrush(Color.Black)
                p1 = New Point(CInt(BRGR + 245 + (55 - (s.Width))), CInt(AMTT))
                e.Graphics.DrawString(tStr, f, brss, p1)

                tStr = DGV("colDebit", ii).Value
                s = New SizeF(e.Graphics.MeasureString(tStr, f))
                brss = New SolidBrush(Color.Black)
                p1 = New Point(CInt(BRGR + 300 + (55 - (s.Width))), CInt(AMTT))
                e.Graphics.DrawString(tStr, f, brss, p1)


                tStr = DGV("colCredit", ii).Value
                s = New SizeF(e.Graphics.MeasureString(tStr, f))
                brss = New SolidBrush(Color.Black)
                p1 = New Point(CInt(BRGR + 355 + (55 - (s.Width))), CInt(AMTT))
                e.Graphics.DrawString(tStr, f, brss, p1)

                tStr = DGV("colbaltype", ii).Value
                s = New SizeF(e.Graphics.MeasureString(tStr, f))
                brss = New SolidBrush(Color.Black)
                p1 = New Point(CInt(BRGR + 410 + (90 - (s.Width))), CInt(AMTT))
                e.Graphics.DrawString(tStr, f, brss, p1)

                ' The second line also counts toward r, so in this style a page holds about half
                ' as many grid rows. When rowPerPage is odd, for example 9, r stops at 10 and
                ' passes it by one.
                If txtStyle.Text = "Head + Narration" Then
                    r = r + 1
                    AMTT = AMTT + 18
                    tStr = Mid(DGV("colName", ii).Value, 1, 30)
                    s = New SizeF(e.Graphics.MeasureString(tStr, f))
                    brss = New SolidBrush(Color.Black)
                    If txtPVch.Text = "Yes" Then
                        p1 = New Point(CInt(BRGR + 150), CInt(AMTT))
                    Else
                        p1 = New Point(CInt(BRGR + 90), CInt(AMTT))
                    End If

                    e.Graphics.DrawString(tStr, f, brss, p1)
                End If
                ' Only rows flagged canExpanded "YES" or typed "Opng" add to the carried totals;
                ' other printed rows show their amounts but leave the totals unchanged. Commas are
                ' stripped first because Val stops at the first comma: "1,250.50" would read as 1,
                ' but after stripping it becomes 1250.5.
                If CBool(DGV("canExpanded", ii).Value = "YES" Or DGV("colType", ii).Value = "Opng") Then
                    carrDebit = carrDebit + (Val(Replace(DGV("colDebit", ii).Value, ",", "")))
                    carrCredit = carrCredit + (Val(Replace(DGV("colCredit", ii).Value, ",", "")))
                    carrDebitLess = carrDebitLess + ((Val(Replace(DGV("colDebitLess", ii).Value, ",", ""))))
                    carrCreditLess = carrCreditLess + ((Val(Replace(DGV("colCreditLess", ii).Value, ",", ""))))
                End If

                ' curRow moves past each printed row, so when the page fills, the next call
                ' resumes at the following grid row.
                If r >= rowPerPage Then
                    curRow = ii + 1
                    Exit For
                Else
                    curRow = ii + 1
                End If

            End If
        Next
        ' The closing rule sits 25 below the last row's baseline, clear of its 18-tall band.
        AMTT = AMTT + 25
        p1 = New Point(CInt(BRGR), CInt(AMTT))
        p2 = New Point(CInt(BRGR + 500), CInt(AMTT))
        e.Graphics.DrawLine(p, p1, p2)

        ' Whether another page follows depends only on curPage compared with totalPage, not on
        ' rows left in the grid. curPage is raised before drawing so the footer names the next
        ' page. The labels here use whatever font f last held, usually the last row's font.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            AMTT = AMTT + 10
            tStr = "Totals Carried Over : "
            s = New SizeF(e.Graphics.MeasureString(tStr, f))
            brss = New SolidBrush(Color.Black)
            p1 = New Point(CInt(BRGR + 50), CInt(AMTT))
            e.Graphics.DrawString(tStr, f, brss, p1)

            tStr = Format(Val(carrDebitLess), "0." & New String("0", Setting.Deci))
            s = New SizeF(e.Graphics.MeasureString(tStr, f))
            brss = New SolidBrush(Color.Black)
            p1 = New Point(CInt(BRGR + 190 + (55 - (s.Width))), CInt(AMTT))
            e.Graphics.DrawString(tStr, f, brss, p1)

            tStr = Format(Val(carrCreditLess), "0." & New String("0", Setting.Deci))
            s = New SizeF(e.Graphics.MeasureString(tStr, f))
            brss = New SolidBrush(Color.Black)
            p1 = New Point(CInt(BRGR + 245 + (55 - (s.Width))), CInt(AMTT))
            e.Graphics.DrawString(tStr, f, brss, p1)

            tStr = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
            s = New SizeF(e.Graphics.MeasureString(tStr, f))
            brss = New SolidBrush(Color.Black)
            p1 = New Point(CInt(BRGR + 300 + (55 - (s.Width))), CInt(AMTT))
            e.Graphics.DrawString(tStr, f, brss, p1)

            tStr = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
            s = New SizeF(e.Graphics.MeasureString(tStr, f))
            brss = New SolidBrush(Color.Black)
            p1 = New Point(CInt(BRGR + 355 + (55 - (s.Width))), CInt(AMTT))
            e.Graphics.DrawString(tStr, f, brss, p1)

            ' The page-end balance nets the deducted amounts with the main totals. Abs drops the sign, and Cr or
            ' Dr shows the side instead.
            carrBalance = carrDebit + carrDebitLess - carrCredit - carrCreditLess
            tStr = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
            s = New SizeF(e.Graphics.MeasureString(tStr, f))
            brss = New SolidBrush(Color.Black)
            p1 = New Point(CInt(BRGR + 410 + (90 - (s.Width))), CInt(AMTT))
            e.Graphics.DrawString(tStr, f, brss, p1)

            AMTT = AMTT + 19
            p1 = New Point(CInt(BRGR), CInt(AMTT))
            p2 = New Point(CInt(BRGR + 500), CInt(AMTT))
            e.Graphics.DrawLine(p, p1, p2)

            AMTT = AMTT + 10
            f = New Font("Arial", 9, FontStyle.Regular)
            tStr = "Continue on Page " & curPage
            s = New SizeF(e.Graphics.MeasureString(tStr, f))
            brss = New SolidBrush(Color.Black)
            ' The text is right-aligned so it ends at BRGR + 450.
            p1 = New Point(CInt(BRGR + 150 + ((300 - s.Width))), CInt(AMTT))
            e.Graphics.DrawString(tStr, f, brss, p1)

            ' Leaving here skips the grand totals and keeps curPage, curRow and the carr totals
            ' for the next call.
            Exit Sub
        End If

        ' This point is reached only on the last page, when curPage is no longer below totalPage.
        ' The totals now cover every counted row of the whole print run.
        AMTT = AMTT + 10
        tStr = "Grand Totals : "
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR + 50), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)

        tStr = Format(Val(carrDebitLess), "0." & New String("0", Setting.Deci))
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR + 190 + (55 - (s.Width))), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)

        tStr = Format(Val(carrCreditLess), "0." & New String("0", Setting.Deci))
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR + 245 + (55 - (s.Width))), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)

        tStr = Format(Val(carrDebit), "0." & New String("0", Setting.Deci))
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR + 300 + (55 - (s.Width))), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)

        tStr = Format(Val(carrCredit), "0." & New String("0", Setting.Deci))
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR + 355 + (55 - (s.Width))), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)

        ' The same netting as on earlier pages, now applied to the final totals.
        carrBalance = carrDebit + carrDebitLess - carrCredit - carrCreditLess
        tStr = Format(Val(Math.Abs(carrBalance)), "0." & New String("0", Setting.Deci)) & " " & IIf(carrBalance < 0, "Cr", "Dr")
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        p1 = New Point(CInt(BRGR + 410 + (90 - (s.Width))), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)

        AMTT = AMTT + 19
        p1 = New Point(CInt(BRGR), CInt(AMTT))
        p2 = New Point(CInt(BRGR + 500), CInt(AMTT))
        e.Graphics.DrawLine(p, p1, p2)
        AMTT = AMTT + 10
        f = New Font("Arial", 6, FontStyle.Regular)
        tStr = "*** End of Document"
        s = New SizeF(e.Graphics.MeasureString(tStr, f))
        brss = New SolidBrush(Color.Black)
        ' The text is right-aligned to the band's right edge, BRGR + 500.
        p1 = New Point(CInt(BRGR + (500 - s.Width)), CInt(AMTT))
        e.Graphics.DrawString(tStr, f, brss, p1)

        ' Restoring the start values lets the same form print again from page 1 with zero totals.
        ' Setting HasMorePages to False ends the print job.
        curPage = 1
        curRow = 0
        carrDebitLess = 0
        carrCreditLess = 0
        carrDebit = 0
        carrCredit = 0
        carrBalance = 0
        e.HasMorePages = False
    End Sub

End Class
