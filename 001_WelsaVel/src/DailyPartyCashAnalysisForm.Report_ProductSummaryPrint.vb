' Draws one page of a party product summary as a PrintPage handler. Each page gets a centred
' company header, a title with the date range and column headings. Rows from repDt follow,
' starting at curRow, and each row's "tp" value selects a party heading, a product line or a party
' subtotal. Paging state lives in form fields (curRow, curPage, totalPage, rowPerPage) that
' persist between calls, so each call picks up where the previous page stopped. On the last page
' it prints the grand totals kept in totCash and tq, then resets the paging and total fields so
' the next print job starts from the first row.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports WavesControlsLib.SearchDropdown
Imports WavesControlsLib

Partial Public Class DailyPartyCashAnalysisForm
    Inherits System.Windows.Forms.Form

#Region "Product Summary Print"

    ''' <summary>
    ''' Expects repDt, rowPerPage and totalPage to be filled, and curRow and curPage to be 1, before
    ''' the first page is requested. Each call draws exactly one page and advances curRow and
    ''' curPage. All x positions fall between a left margin of 50 and a right edge of 800, and
    ''' numeric columns are right-aligned by subtracting the measured text width from a fixed right
    ''' edge.
    ''' </summary>
    Public Sub report_ProductSummaryPrint(sender As System.Object, e As System.Drawing.Printing.PrintPageEventArgs)

        Dim prnFont As Font
        Dim prnBrush As Brush
        Dim prnLoc As Point
        Dim prnText As String = String.Empty
        Dim prnTextSize As SizeF
        Dim prnPen As Pen
        Dim fromP As Point
        Dim toP As Point
        Dim bSI As String = String.Empty

        Dim H As Double

        ' The page indicator appears only on multi-page reports and is right-aligned to x=800 as
        ' 50 + (750 - width); text 150 units wide lands at x=650.
        If totalPage > 1 Then
            prnText = "Page : " & curPage & " of " & totalPage
            prnFont = New Font("Courier New", 10, FontStyle.Regular)
            prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
            prnBrush = Brushes.Black
            prnLoc = New Point(50 + (800 - 50 - prnTextSize.Width), 10)
            e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)
        End If

        H = 30
        ' prnFont is still Nothing when the page indicator was skipped, so it is checked before
        ' being disposed.
        If prnFont IsNot Nothing Then prnFont.Dispose()
        prnFont = New Font("Times New Roman", 24, FontStyle.Bold)
        prnTextSize = e.Graphics.MeasureString(compname, prnFont)
        prnBrush = Brushes.Blue
        ' Centres text between 50 and 800: a name 300 units wide starts at 50 + (750 - 300) / 2 =
        ' 275.
        prnLoc = New Point(50 + (800 - 50 - prnTextSize.Width) / 2, H)
        e.Graphics.DrawString(compname, prnFont, prnBrush, prnLoc)
        prnFont.Dispose()
        prnFont = New Font("Arial", 10, FontStyle.Regular)

        H = H + 40
        prnTextSize = e.Graphics.MeasureString(companyadd, prnFont)
        prnBrush = Brushes.Black
        prnLoc = New Point(50 + (800 - 50 - prnTextSize.Width) / 2, H)
        e.Graphics.DrawString(companyadd, prnFont, prnBrush, prnLoc)

        H = H + 20
        prnTextSize = e.Graphics.MeasureString(companyAdd1, prnFont)
        prnBrush = Brushes.Black
        prnLoc = New Point(50 + (800 - 50 - prnTextSize.Width) / 2, H)
        e.Graphics.DrawString(companyAdd1, prnFont, prnBrush, prnLoc)

        H = H + 20
        prnTextSize = e.Graphics.MeasureString(compphon, prnFont)
        prnBrush = Brushes.Black
        prnLoc = New Point(50 + (800 - 50 - prnTextSize.Width) / 2, H)
        e.Graphics.DrawString(compphon, prnFont, prnBrush, prnLoc)

        H = H + 30
        prnText = "PARTY PRODUCT SUMMARY From " + Format(repDateFrom, "dd-MM-yyyy") + " To " + Format(repDateTo, "dd-MM-yyyy")
        prnFont.Dispose()
        prnFont = New Font("Courier New", 14, FontStyle.Bold)
        prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
        prnBrush = Brushes.Black
        prnLoc = New Point(50 + (800 - 50 - prnTextSize.Width) / 2, H)
        e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

        ' The shared stock pen is used for every rule line, so it is never disposed here.
        prnPen = Pens.Black
        H = H + 25
        fromP = New Point(50, H)
        toP = New Point(800, H)
        e.Graphics.DrawLine(prnPen, fromP, toP)

        H = H + 5
        prnFont.Dispose()
        prnFont = New Font("Courier New", 12, FontStyle.Bold)
        prnText = "S.NO."
        prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
        prnBrush = Brushes.Black
        prnLoc = New Point(50, H)
        e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

        prnText = "DESCRIPTION"
        prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
        prnBrush = Brushes.Black
        prnLoc = New Point(120, H)
        e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

        ' The third column header follows txtItem's text, showing the configured batch heading for
        ' "BATCH WISE" and "PACKING" otherwise. Product rows repeat the same test, so the header
        ' and its data always match.
        If txtItem.Text = "BATCH WISE" Then
            prnText = Setting.BatchHeading & String.Empty
        Else
            prnText = "PACKING"
        End If

        prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
        prnBrush = Brushes.Black
        prnLoc = New Point(450, H)
        e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

        ' With MultiUnitBill "Y", quantity splits into two 60-wide right-aligned columns ending at
        ' 610 and 670, headed Head2unit and then Head1unit. Otherwise a single quantity column
        ' ends at 650, followed by a left-aligned unit column at 660.
        If Setting.MultiUnitBill = "Y" Then
            prnText = Setting.Head2unit
            prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
            prnBrush = Brushes.Black
            prnLoc = New Point(550 + (60 - prnTextSize.Width), H)
            e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

            prnText = Setting.Head1unit
            prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
            prnBrush = Brushes.Black
            prnLoc = New Point(610 + (60 - prnTextSize.Width), H)
            e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)
        Else
            prnText = "QUANTITY"
            prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
            prnBrush = Brushes.Black
            prnLoc = New Point(550 + (100 - prnTextSize.Width), H)
            e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)


            prnText = "UNIT"
            prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
            prnBrush = Brushes.Black
            prnLoc = New Point(660, H)
            e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)
        End If


        prnText = "AMOUNT"
        prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
        prnBrush = Brushes.Black
        ' The amount column is right-aligned to x=795; data rows use the same edge so their
        ' figures line up under this header.
        prnLoc = New Point(705 + (90 - prnTextSize.Width), H)
        e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

        H = H + 20
        fromP = New Point(50, H)
        toP = New Point(800, H)
        e.Graphics.DrawLine(prnPen, fromP, toP)

        ' Steps back 10 because every row adds at least 18 before drawing, so the first row sits 8
        ' units below the header rule.
        H = H - 10
        Dim prnFont1 As Font
        prnFont1 = New Font("Arial", 12, FontStyle.Bold)

        Dim i As Integer = 0
        Dim j As Integer = 0

        ' curRow is 1-based, which is why the row index is i - 1. The loop ends early only when
        ' the page fills up.
        For i = curRow To repDt.Rows.Count

            repDr = repDt.Rows(i - 1)

            '-------------------Ledger Name
            If repDr("tp") = "ledger" Then
                ' A party heading row shows the name, truncated to 30 characters, in bold at the
                ' margin and the city at the batch/packing column.
                prnFont.Dispose()
                prnFont = New Font("Arial", 10, FontStyle.Bold)
                ' j counts drawn rows of every recognised type against rowPerPage. A row whose tp
                ' matches none of the three cases draws nothing and is not counted.
                j = j + 1
                H = H + 18
                prnText = Mid(repDr("lname"), 1, 30)
                prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                prnBrush = Brushes.Black
                prnLoc = New Point(50, H)
                e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)


                ' Appending "" turns a DBNull city into an empty string before Mid truncates it to
                ' 20 characters.
                prnText = Mid(repDr("city") & "", 1, 20)
                prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                prnBrush = Brushes.Black
                prnLoc = New Point(450, H)
                e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

                '-------------------Product Details

            ElseIf repDr("tp") = "main" Then
                prnFont.Dispose()
                prnFont = New Font("Arial", 9, FontStyle.Regular)
                j = j + 1
                H = H + 18

                ' The serial number is right-aligned to x=100, so "7" and "12" end at the same
                ' edge.
                prnText = Mid(repDr("sno"), 1, 20)
                prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                prnBrush = Brushes.Black
                prnLoc = New Point(50 + (50 - prnTextSize.Width), H)
                e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)


                ' With Itmcode "A", the item code takes x=120 and the name moves to x=220.
                ' Otherwise the name takes x=120.
                If Setting.Itmcode = "A" Then
                    prnText = Mid(repDr("code"), 1, 30)
                    prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                    prnBrush = Brushes.Black
                    prnLoc = New Point(120, H)
                    e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)


                    prnText = Mid(repDr("lname"), 1, 30)
                    prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                    prnBrush = Brushes.Black
                    prnLoc = New Point(220, H)
                    e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)
                Else
                    prnText = Mid(repDr("lname"), 1, 30)
                    prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                    prnBrush = Brushes.Black
                    prnLoc = New Point(120, H)
                    e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)
                End If

                If txtItem.Text = "BATCH WISE" Then
                    prnText = Mid(repDr("batch"), 1, 15)
                Else
                    prnText = Mid(repDr("packing"), 1, 15)
                End If

                prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                prnBrush = Brushes.Black
                prnLoc = New Point(450, H)
                e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)


                If Setting.MultiUnitBill = "Y" Then
                    ' Splits the quantity into whole packs and a remainder in the smaller unit.
                    ' For example, qty 25 with pack 12 prints 2 in the first column and 25 - 2 ×
                    ' 12 = 1 in the second.
                    prnText = Int(Val(repDr("qty")) / repDr("pack"))
                    prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                    prnBrush = Brushes.Black
                    prnLoc = New Point(550 + (60 - prnTextSize.Width), H)
                    e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)


                    prnText = Val(repDr("qty")) - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                    prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                    prnBrush = Brushes.Black
                    prnLoc = New Point(610 + (60 - prnTextSize.Width), H)
                    e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)
                Else
                    ' Setting.Deci sets the number of decimal places. With Deci 2 the format is
                    ' "0.00", so 12.5 prints as 12.50.
                    prnText = Format(Val(repDr("qty")), "0." & New String("0"c, Setting.Deci))
                    prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                    prnBrush = Brushes.Black
                    prnLoc = New Point(550 + (100 - prnTextSize.Width), H)
                    e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

                    prnText = Mid(repDr("unit"), 1, 30)
                    prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                    prnBrush = Brushes.Black
                    prnLoc = New Point(660, H)
                    e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)
                End If


                prnText = Format(Val(repDr("total")), "0." & New String("0"c, Setting.Deci))
                prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                prnBrush = Brushes.Black
                prnLoc = New Point(705 + (90 - prnTextSize.Width), H)
                e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

                ' totCash adds up only product rows, across every page, and becomes the grand
                ' total on the last page. Party subtotal rows are not added, so nothing is counted
                ' twice.
                totCash = totCash + repDr("total")


                '--------------------Ledger Total

            ElseIf repDr("tp") = "total" Then

                prnFont.Dispose()
                prnFont = New Font("Arial", 9, FontStyle.Regular)
                j = j + 1
                ' A party subtotal row draws a partial rule from 450 to 800, then the label and
                ' figures 1 unit below it.
                H = H + 19
                fromP = New Point(450, H)
                toP = New Point(800, H)
                e.Graphics.DrawLine(prnPen, fromP, toP)

                H = H + 1

                prnText = "Party Total"
                prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                prnBrush = Brushes.Black
                prnLoc = New Point(450, H)
                e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

                If Setting.MultiUnitBill = "Y" Then
                    ' Subtotal quantities are printed exactly as stored in the row, unformatted.
                    ' Only the amount gets the decimal format.
                    prnText = repDr("qty1")
                    prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                    prnBrush = Brushes.Black
                    prnLoc = New Point(550 + (60 - prnTextSize.Width), H)
                    e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

                    prnText = repDr("qty2")
                    prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                    prnBrush = Brushes.Black
                    prnLoc = New Point(610 + (60 - prnTextSize.Width), H)
                    e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)
                Else
                    prnText = repDr("qty")
                    prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                    prnBrush = Brushes.Black
                    prnLoc = New Point(550 + (100 - prnTextSize.Width), H)
                    e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

                End If

                prnText = Format(Val(repDr("total")), "0." & New String("0"c, Setting.Deci))
                prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                prnBrush = Brushes.Black
                prnLoc = New Point(705 + (90 - prnTextSize.Width), H)
                e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

            End If

            ' Once j reaches rowPerPage, the next page resumes at row i + 1. If the loop runs out
            ' of rows instead, curRow is left unchanged.
            If j >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If

        Next

        H = H + 25
        fromP = New Point(50, H)
        toP = New Point(800, H)
        e.Graphics.DrawLine(prnPen, fromP, toP)

        ' Whether another page follows depends only on curPage against totalPage, not on rows
        ' remaining. totalPage therefore has to match the number of pages that rowPerPage rows per
        ' page really produce.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            H += 10

            prnFont.Dispose()
            prnFont = New Font("Arial", 10, FontStyle.Regular)
            prnText = "Continue on Page " & curPage
            prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
            prnBrush = Brushes.Black
            prnLoc = New Point(50 + (800 - 50 - prnTextSize.Width), H)
            e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

        Else

            H += 10

            prnFont.Dispose()
            prnFont = New Font("Arial", 10, FontStyle.Bold)
            prnText = "Totals : "
            prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
            prnBrush = Brushes.Black
            prnLoc = New Point(400, H)
            e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

            If Setting.MultiUnitBill = "N" Then
                ' tq is not accumulated in this method; its value comes from the rest of the form.
                ' It is printed only in single-unit mode, where a single quantity column exists.
                prnText = tq
                prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                prnBrush = Brushes.Black
                prnLoc = New Point(550 + (100 - prnTextSize.Width), H)
                e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)
            End If

            prnText = Format(totCash, "0." & New String("0"c, Setting.Deci))
            prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
            prnBrush = Brushes.Black
            ' The grand total is right-aligned to x=800, 5 units further right than the amount
            ' column above it.
            prnLoc = New Point(700 + (100 - prnTextSize.Width), H)
            e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

            ' The totals are cleared straight after printing so that a repeated print does not add
            ' onto the previous run's figures.
            totCash = 0
            totCr = 0
            tq = 0

            H = H + 19
            fromP = New Point(50, H)
            toP = New Point(800, H)
            e.Graphics.DrawLine(prnPen, fromP, toP)


            H = H + 1

            prnFont.Dispose()
            prnFont = New Font("Arial", 7, FontStyle.Regular)
            prnText = "**** End of document ****"
            prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
            prnBrush = Brushes.Black
            prnLoc = New Point(50 + (800 - 50 - prnTextSize.Width), H)
            e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)

            ' "D" adds the print date and "T" adds the date and time, both at the left margin on
            ' the same line as the end marker. "N" prints neither.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    prnText = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    prnText = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                prnTextSize = e.Graphics.MeasureString(prnText, prnFont)
                prnBrush = Brushes.Black
                prnLoc = New Point(50, H)
                e.Graphics.DrawString(prnText, prnFont, prnBrush, prnLoc)
            End If

            totCash = 0
            totCr = 0
            ' Resetting curRow and curPage to 1 lets the same print document be printed or
            ' previewed again from the beginning.
            curRow = 1
            curPage = 1

            ' Tells the print document that this was the final page, which ends the run of
            ' PrintPage calls.
            e.HasMorePages = False

        End If

        ' Disposes the last font created on this page. Every earlier font was disposed just before
        ' being replaced.
        prnFont.Dispose()
        prnFont1.Dispose()

    End Sub

#End Region

End Class
