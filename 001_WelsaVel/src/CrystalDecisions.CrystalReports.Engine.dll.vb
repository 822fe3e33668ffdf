' Prints a party summary report as a PrintPage handler and draws one page on each call. Each page
' gets a centred company header and a report title with its date range. Below that come column
' headings and then rows from repDt, which can be party rows (job), item lines, totals and item
' totals. Paging state lives in the class fields curRow, curPage and TotalPage, and the running
' totals totCash and totCr add up across calls. The last page prints grand totals and then resets
' that state, so the next print run starts again from the first row.
Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    Public Sub report_PartySummeryPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim BodyText As String = String.Empty

        Dim Y As Double

        Dim FromPen, BorderPen As Pen
        ' A hairline light-gray pen, used only for the separator drawn under each party row. The
        ' black FromPen is used for the heavier rules.
        BorderPen = New Pen(Color.LightGray, 0.01F)

        Dim DrawBrush As SolidBrush

        Dim DrawPoint, DrawPoint2 As Point
        Dim Font8, Font10, Font12 As Font
        Dim StrLen As SizeF
        Dim RepTitle As String = String.Empty
        ' Content runs from x=50 to x=pageWidth+50. Every full-width rule and every centred header
        ' line uses this width, so widening it to 1080 leaves room for the Remark column at x=800.
        Dim pageWidth As Double = 750
        If txtRemarkCond.Text <> "Not Req." Then pageWidth = 1080

        ' The page label is drawn only for multi-page reports. It is right-aligned so its right
        ' edge sits at 50+pageWidth; with pageWidth 750 and a 120-wide label it starts at x=680.
        If TotalPage > 1 Then
            RepTitle = "Page : " & curPage & " of " & TotalPage
            Font8 = New Font("Courier New", 10, FontStyle.Regular)
            StrLen = e.Graphics.MeasureString(RepTitle, Font8)
            DrawBrush = New SolidBrush(Color.Black)
            DrawPoint = New Point(50 + (pageWidth - StrLen.Width), 10)
            e.Graphics.DrawString(RepTitle, Font8, DrawBrush, DrawPoint)
        End If

        Y = 30
        Font12 = New Font("Times New Roman", 24, FontStyle.Bold)
        StrLen = e.Graphics.MeasureString(CompanyModule.compname, Font12)
        DrawBrush = New SolidBrush(Color.Blue)
        ' Centres text across the 50..pageWidth+50 span. For example, with pageWidth 750 and a
        ' 300-wide name, x = 50 + (800-300)/2 = 300.
        DrawPoint = New Point(50 + (pageWidth + 50 - StrLen.Width) / 2, Y)
        e.Graphics.DrawString(CompanyModule.compname, Font12, DrawBrush, DrawPoint)

        Font8 = New Font("Arial", 10, FontStyle.Regular)
        Y = Y + 40
        StrLen = e.Graphics.MeasureString(CompanyModule.companyadd, Font8)
        DrawBrush = New SolidBrush(Color.Black)
        DrawPoint = New Point(50 + (pageWidth + 50 - StrLen.Width) / 2, Y)
        e.Graphics.DrawString(CompanyModule.companyadd, Font8, DrawBrush, DrawPoint)

        Y = Y + 20
        StrLen = e.Graphics.MeasureString(CompanyModule.companyAdd1, Font8)
        DrawBrush = New SolidBrush(Color.Black)
        DrawPoint = New Point(50 + (pageWidth + 50 - StrLen.Width) / 2, Y)
        e.Graphics.DrawString(CompanyModule.companyAdd1, Font8, DrawBrush, DrawPoint)

        Y = Y + 20
        StrLen = e.Graphics.MeasureString(CompanyModule.compphon, Font8)
        DrawBrush = New SolidBrush(Color.Black)
        DrawPoint = New Point(50 + (pageWidth + 50 - StrLen.Width) / 2, Y)
        e.Graphics.DrawString(CompanyModule.compphon, Font8, DrawBrush, DrawPoint)

        Font10 = New Font("Courier New", 12, FontStyle.Regular)
        Y = Y + 30

        ' The title combines repFormat with the repDateFrom and repDateTo range in day-month-year
        ' form. It is centred the same way as the company lines.
        RepTitle = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Font10 = New Font("Courier New", 14, FontStyle.Bold)
        StrLen = e.Graphics.MeasureString(RepTitle, Font10)
        DrawBrush = New SolidBrush(Color.Black)
        DrawPoint = New Point(50 + (pageWidth + 50 - StrLen.Width) / 2, Y)
        e.Graphics.DrawString(RepTitle, Font10, DrawBrush, DrawPoint)

        ' Black 1-unit pen for the rules under the header, above and below each total, and at the
        ' page foot.
        FromPen = New Pen(Color.Black, 1)

        Y = Y + 20
        DrawPoint = New Point(50, Y)
        DrawPoint2 = New Point(pageWidth + 50, Y)
        e.Graphics.DrawLine(FromPen, DrawPoint, DrawPoint2)

        Y = Y + 10
        Font10 = New Font("Courier New", 12, FontStyle.Bold)

        BodyText = "Party Name"
        StrLen = e.Graphics.MeasureString(BodyText, Font10)

        DrawBrush = New SolidBrush(Color.Black)
        DrawPoint = New Point(50, Y)
        e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)

        BodyText = "Station"
        StrLen = e.Graphics.MeasureString(BodyText, Font10)

        DrawBrush = New SolidBrush(Color.Black)
        DrawPoint = New Point(430, Y)
        e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)

        BodyText = "Cash"
        StrLen = e.Graphics.MeasureString(BodyText, Font10)

        DrawBrush = New SolidBrush(Color.Black)
        ' Numeric headings are right-aligned to a fixed edge. Cash ends at 605+90=695, so a
        ' 40-wide heading starts at 655; Credit ends at 795. The row values use the same edges, so
        ' heading and figures line up.
        DrawPoint = New Point(605 + (90 - StrLen.Width), Y)
        e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)

        BodyText = "Credit"
        StrLen = e.Graphics.MeasureString(BodyText, Font10)

        DrawBrush = New SolidBrush(Color.Black)
        DrawPoint = New Point(705 + (90 - StrLen.Width), Y)
        e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)

        ' The Remark heading and the per-row remark appear only when txtRemarkCond is not "Not
        ' Req.". This is the same test that widened pageWidth above.
        If txtRemarkCond.Text <> "Not Req." Then

            BodyText = "Remark"
            StrLen = e.Graphics.MeasureString(BodyText, Font10)

            DrawBrush = New SolidBrush(Color.Black)
            DrawPoint = New Point(800, Y)
            e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)

        End If

        ' A second heading line for item detail is drawn only when items are listed ("Yes") or
        ' listed with batch data ("Batch"). In every other case Y still moves by 20, so the first
        ' data row lands at the same height.
        If repItem = "Yes" Or repItem = "Batch" Then

            Y = Y + 20
            Font10 = New Font("Arial", 10, FontStyle.Italic)

            ' With item codes on (Itmcode "A"), the code goes at x=50 and the description shifts
            ' to x=150. Without them, the description starts at x=80. The item rows below use the
            ' same two layouts.
            If setupmodule.Setting.Itmcode = "A" Then
                'ITEM CODE

                BodyText = "Code"
                StrLen = e.Graphics.MeasureString(BodyText, Font10)

                DrawBrush = New SolidBrush(Color.Black)
                DrawPoint = New Point(50, Y)
                e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)

                BodyText = "Product Description"
                StrLen = e.Graphics.MeasureString(BodyText, Font10)

                DrawBrush = New SolidBrush(Color.Black)
                DrawPoint = New Point(150, Y)
                e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)
            Else


                BodyText = "Product Description"
                StrLen = e.Graphics.MeasureString(BodyText, Font10)

                DrawBrush = New SolidBrush(Color.Black)
                DrawPoint = New Point(80, Y)
                e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)

            End If
            If repItem = "Batch" Then
            ' When the company type contains OPTICAL, the batch column holds the lens fields
            ' joined by slashes. This matches how item rows build that column. Otherwise the
            ' column takes the configured batch heading.
            If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                BodyText = "Eye/Sph/Cyl/Axis/Add"
            Else
                BodyText = setupmodule.Setting.BatchHeading
            End If

            StrLen = e.Graphics.MeasureString(BodyText, Font10)

            DrawBrush = New SolidBrush(Color.Black)
            DrawPoint = New Point(380, Y)
            e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)
            End If

            BodyText = "Qty"
            StrLen = e.Graphics.MeasureString(BodyText, Font10)

            DrawBrush = New SolidBrush(Color.Black)
            DrawPoint = New Point(540 + (60 - StrLen.Width), Y)
            e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)

            BodyText = "Rate"
            StrLen = e.Graphics.MeasureString(BodyText, Font10)

            DrawBrush = New SolidBrush(Color.Black)
            DrawPoint = New Point(595 + (100 - StrLen.Width), Y)
            e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)

            BodyText = "Amount"
            StrLen = e.Graphics.MeasureString(BodyText, Font10)

            DrawBrush = New SolidBrush(Color.Black)
            DrawPoint = New Point(695 + (100 - StrLen.Width), Y)
            e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)

        Else

            Y = Y + 20
        End If


        ' Y first moves down to the header rule and then back up by 10. The first data row adds
        ' 18, so it lands 8 units below that rule.
        Y = Y + 15
        DrawPoint = New Point(50, Y)
        DrawPoint2 = New Point(pageWidth + 50, Y)
        e.Graphics.DrawLine(FromPen, DrawPoint, DrawPoint2)

        Y = Y - 10
        Dim IncreaseY As Integer

        ' This bold Arial 12 font is used for total and item-total rows. On the last page it is
        ' also used for the grand totals, because only the continuation branch replaces it.
        Font10 = New Font("Arial", 12, FontStyle.Bold)

        ' IncreaseY counts only the rows actually drawn on this page. Item rows hidden by repItem,
        ' total rows hidden by repTotal, and rows with any other tp value do not count toward
        ' RowPerPage.
        IncreaseY = 0
        Dim I As Integer
        ' curRow is 1-based and carries over between PrintPage calls, so each page resumes where
        ' the previous one stopped. The row index is therefore I-1.
        For I = curRow To repDt.Rows.Count

            repDr = repDt.Rows(I - 1)
            If repDr.Item("tp") = "job" Then
                Font8 = New Font("Arial", 9, FontStyle.Bold)
                IncreaseY = IncreaseY + 1
                Y = Y + 18
                ' The party name is cut to its first 50 characters. City is cut to 12 characters
                ' and shows blank when the column is DBNull.
                BodyText = Mid(repDr.Item("lname"), 1, 50)
                StrLen = e.Graphics.MeasureString(BodyText, Font8)

                DrawBrush = New SolidBrush(Color.Black)
                DrawPoint = New Point(50, Y)
                e.Graphics.DrawString(BodyText, Font8, DrawBrush, DrawPoint)

                If Not IsDBNull(repDr.Item("city")) Then
                    BodyText = Mid(repDr.Item("city"), 1, 12)
                Else
                    BodyText = ""
                End If
                StrLen = e.Graphics.MeasureString(BodyText, Font8)

                DrawBrush = New SolidBrush(Color.Black)
                DrawPoint = New Point(430, Y)
                e.Graphics.DrawString(BodyText, Font8, DrawBrush, DrawPoint)

                ' Zero or negative cash prints as "-" instead of a formatted figure. The number of
                ' decimals comes from Setting.Deci; with Deci 2 the format is "0.00", so 12.5
                ' prints as 12.50.
                If Val(repDr.Item("cash")) > 0 Then
                    BodyText = Format(Val(repDr.Item("cash")), "0." & New String("0", Setting.Deci))
                Else
                    BodyText = "-"
                End If
                StrLen = e.Graphics.MeasureString(BodyText, Font8)

                DrawBrush = New SolidBrush(Color.Black)
                DrawPoint = New Point(605 + (90 - StrLen.Width), Y)
                e.Graphics.DrawString(BodyText, Font8, DrawBrush, DrawPoint)

                ' Cash is added to the totals whether or not it was printed. The totals are
                ' fields, so they keep adding up across pages until the grand-total block resets
                ' them.
                totCash = totCash + Val(repDr.Item("cash"))
                subCash = subCash + Val(repDr.Item("cash"))

                ' A cancelled entry shows its "** CANCEL **" marker in the Credit column. Val of
                ' that text is 0, so the credit totals further down stay unchanged.
                If repDr.Item("final") = "** CANCEL **" Then
                    BodyText = repDr.Item("FINAL")
                Else
                    If Val(repDr.Item("final")) > 0 Then
                        BodyText = Format(Val(repDr.Item("final")), "0." & New String("0", Setting.Deci))
                    Else
                        BodyText = "-"
                    End If
                End If
                StrLen = e.Graphics.MeasureString(BodyText, Font8)

                DrawBrush = New SolidBrush(Color.Black)
                DrawPoint = New Point(705 + (90 - StrLen.Width), Y)
                e.Graphics.DrawString(BodyText, Font8, DrawBrush, DrawPoint)

                If txtRemarkCond.Text <> "Not Req." Then
                    BodyText = repDr.Item("remark")
                    StrLen = e.Graphics.MeasureString(BodyText, Font8)

                    DrawBrush = New SolidBrush(Color.Black)
                    DrawPoint = New Point(800, Y)
                    e.Graphics.DrawString(BodyText, Font8, DrawBrush, DrawPoint)

                End If

                ' A light separator is drawn 15 units below each party row, running the full
                ' content width.
                DrawPoint = New Point(50, Y + 15)
                DrawPoint2 = New Point(pageWidth + 50, Y + 15)
                e.Graphics.DrawLine(BorderPen, DrawPoint, DrawPoint2)

                totCr = totCr + Val(repDr.Item("final"))
                SubCr = SubCr + Val(repDr.Item("final"))

            ElseIf repDr.Item("tp") = "item" Then
                ' Item rows are drawn and counted only when repItem asks for item detail.
                ' Otherwise they are skipped entirely.
                If repItem = "Yes" Or repItem = "Batch" Then
                    Font8 = New Font("Arial", 8, FontStyle.Italic)
                    IncreaseY = IncreaseY + 1
                    Y = Y + 18
                    If setupmodule.Setting.Itmcode = "A" Then
                        BodyText = Mid(repDr.Item("name"), 1, 20)
                        StrLen = e.Graphics.MeasureString(BodyText, Font8)

                        DrawBrush = New SolidBrush(Color.Black)
                        DrawPoint = New Point(50, Y)
                        e.Graphics.DrawString(BodyText, Font8, DrawBrush, DrawPoint)

                        BodyText = Mid(repDr.Item("billname"), 1, 30)
                        StrLen = e.Graphics.MeasureString(BodyText, Font8)

                        DrawBrush = New SolidBrush(Color.Black)
                        DrawPoint = New Point(150, Y)
                        e.Graphics.DrawString(BodyText, Font8, DrawBrush, DrawPoint)
                    Else
                        BodyText = Mid(repDr.Item("billname"), 1, 20)
                        StrLen = e.Graphics.MeasureString(BodyText, Font8)

                        DrawBrush = New SolidBrush(Color.Black)
                        DrawPoint = New Point(80, Y)
                        e.Graphics.DrawString(BodyText, Font8, DrawBrush, DrawPoint)
                    End If

                    ' The batch column for an item shows either the slash-joined optical fields or
                    ' the batch text, matching the heading chosen for this column.
                    If repItem = "Batch" Then

                        If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                            BodyText = repDr.Item("sph") & "/" & repDr.Item("cyl") & "/" & repDr.Item("axis") & "/" & repDr.Item("addi")
                        Else
                            BodyText = repDr.Item("batch") & String.Empty
                        End If

                        StrLen = e.Graphics.MeasureString(BodyText, Font8)

                        DrawBrush = New SolidBrush(Color.Black)
                        DrawPoint = New Point(380, Y)
                        e.Graphics.DrawString(BodyText, Font8, DrawBrush, DrawPoint)
                    End If

                    ' In multi-unit mode the quantity is split into whole packs and a remainder.
                    ' For example, qty 25 with pack 12 prints Int(25/12)=2 right-aligned to x=560
                    ' and 25-2*12=1 in the Qty column ending at x=600.
                    If Setting.MultiUnitBill = "Y" Then
                        BodyText = Int(Val(repDr.Item("qty")) / repDr.Item("pack"))
                        StrLen = e.Graphics.MeasureString(BodyText, Font8)

                        DrawBrush = New SolidBrush(Color.Black)
                        DrawPoint = New Point(500 + (60 - StrLen.Width), Y)
                        e.Graphics.DrawString(BodyText, Font8, DrawBrush, DrawPoint)
                    End If


                    If Setting.MultiUnitBill = "Y" Then
                        BodyText = (repDr.Item("qty") - (Int(Val(repDr.Item("qty")) / repDr.Item("pack")) * repDr.Item("pack")))
                    Else
                        ' In single-unit mode the quantity is formatted with Setting.Deci
                        ' decimals, like the money columns.
                        BodyText = Format(Val(repDr.Item("qty")), "0." & New String("0", Setting.Deci))
                    End If
                    StrLen = e.Graphics.MeasureString(BodyText, Font8)

                    DrawBrush = New SolidBrush(Color.Black)
                    DrawPoint = New Point(540 + (60 - StrLen.Width), Y)
                    e.Graphics.DrawString(BodyText, Font8, DrawBrush, DrawPoint)

                    ' Rate is right-aligned to x=695 and Amount to x=795, matching the Rate and
                    ' Amount headings.
                    BodyText = Format(Val(repDr.Item("rate")), "0." & New String("0", Setting.Deci))
                    StrLen = e.Graphics.MeasureString(BodyText, Font8)

                    DrawBrush = New SolidBrush(Color.Black)
                    DrawPoint = New Point(595 + (100 - StrLen.Width), Y)
                    e.Graphics.DrawString(BodyText, Font8, DrawBrush, DrawPoint)

                    BodyText = Format(Val(repDr.Item("amount")), "0." & New String("0", Setting.Deci))
                    StrLen = e.Graphics.MeasureString(BodyText, Font8)

                    DrawBrush = New SolidBrush(Color.Black)
                    DrawPoint = New Point(695 + (100 - StrLen.Width), Y)
                    e.Graphics.DrawString(BodyText, Font8, DrawBrush, DrawPoint)

                End If
            ElseIf repDr.Item("tp") = "total" Then
                ' Total rows are printed only when repTotal is "Yes". A rule from x=450 to 800
                ' goes above the label. The cash and final values are drawn as stored, not
                ' reformatted, at the same right edges as the Cash and Credit columns.
                If repTotal = "Yes" Then
                    IncreaseY = IncreaseY + 1
                    Y = Y + 19


                    DrawPoint = New Point(450, Y)
                    DrawPoint2 = New Point(800, Y)
                    e.Graphics.DrawLine(FromPen, DrawPoint, DrawPoint2)

                    Y = Y + 1
                    BodyText = repDr.Item("billname")
                    StrLen = e.Graphics.MeasureString(BodyText, Font10)

                    DrawBrush = New SolidBrush(Color.Black)
                    DrawPoint = New Point(450, Y)
                    e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)

                    BodyText = repDr.Item("cash")
                    StrLen = e.Graphics.MeasureString(BodyText, Font10)

                    DrawBrush = New SolidBrush(Color.Black)
                    DrawPoint = New Point(595 + (100 - StrLen.Width), Y)
                    e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)


                    BodyText = repDr.Item("final")
                    StrLen = e.Graphics.MeasureString(BodyText, Font10)

                    DrawBrush = New SolidBrush(Color.Black)
                    DrawPoint = New Point(695 + (100 - StrLen.Width), Y)
                    e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)

                End If

            ElseIf repDr.Item("tp") = "itemTotal" Then

                ' Item-total rows are printed whatever repTotal or repItem is set to. They show
                ' only the quantity, split the same way as item rows in multi-unit mode.
                IncreaseY = IncreaseY + 1
                Y = Y + 19


                DrawPoint = New Point(450, Y)
                DrawPoint2 = New Point(800, Y)
                e.Graphics.DrawLine(FromPen, DrawPoint, DrawPoint2)

                Y = Y + 1

                If Setting.MultiUnitBill = "Y" Then
                    BodyText = Int(Val(repDr.Item("qty")) / repDr.Item("pack"))
                    StrLen = e.Graphics.MeasureString(BodyText, Font10)

                    DrawBrush = New SolidBrush(Color.Black)
                    DrawPoint = New Point(500 + (60 - StrLen.Width), Y)
                    e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)
                End If
                If Setting.MultiUnitBill = "Y" Then
                    BodyText = (repDr.Item("qty") - (Int(Val(repDr.Item("qty")) / repDr.Item("pack")) * repDr.Item("pack")))
                Else
                    BodyText = Format(Val(repDr.Item("qty")), "0." & New String("0", Setting.Deci))
                End If
                StrLen = e.Graphics.MeasureString(BodyText, Font10)

                DrawBrush = New SolidBrush(Color.Black)
                DrawPoint = New Point(540 + (60 - StrLen.Width), Y)
                e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)

            End If

            ' After RowPerPage drawn rows, the next row index is saved and the loop stops, so the
            ' following PrintPage call starts from there.
            If IncreaseY >= RowPerPage Then
                curRow = I + 1
                Exit For
            End If
        Next

        Y = Y + 25
        DrawPoint = New Point(50, Y)
        DrawPoint2 = New Point(pageWidth + 50, Y)
        e.Graphics.DrawLine(FromPen, DrawPoint, DrawPoint2)

        ' Whether another page follows depends only on curPage compared with TotalPage, not on
        ' whether rows remain. curPage is incremented before the "Continue on Page" text is built,
        ' so the text names the next page.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            Y = Y + 10
            Font10 = New Font("Arial", 10, FontStyle.Regular)
            BodyText = "Continue on Page " & curPage
            StrLen = e.Graphics.MeasureString(BodyText, Font10)
            DrawBrush = New SolidBrush(Color.Black)
            DrawPoint = New Point(50 + (pageWidth - StrLen.Width), Y)
            e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)
        Else
            ' On the last page the grand totals are right-aligned to x=800 (cash) and x=900
            ' (credit), 5 units right of the column edges.
            Y = Y + 10
            BodyText = "Grand Totals : "
            StrLen = e.Graphics.MeasureString(BodyText, Font10)
            DrawBrush = New SolidBrush(Color.Black)
            DrawPoint = New Point(450, Y)
            e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)

            BodyText = Format(totCash, "0." & New String("0", Setting.Deci))
            StrLen = e.Graphics.MeasureString(BodyText, Font10)

            DrawBrush = New SolidBrush(Color.Black)
            DrawPoint = New Point(600 + (100 - StrLen.Width), Y)
            e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)

            ' Each total is cleared only after it has been formatted, so a later print run starts
            ' adding from zero.
            totCash = 0

            BodyText = Format(totCr, "0." & New String("0", Setting.Deci))
            StrLen = e.Graphics.MeasureString(BodyText, Font10)

            DrawBrush = New SolidBrush(Color.Black)
            DrawPoint = New Point(700 + (100 - StrLen.Width), Y)
            e.Graphics.DrawString(BodyText, Font10, DrawBrush, DrawPoint)

            totCr = 0

            Y = Y + 19
            DrawPoint = New Point(50, Y)
            DrawPoint2 = New Point(pageWidth + 50, Y)
            e.Graphics.DrawLine(FromPen, DrawPoint, DrawPoint2)

            Y = Y + 1
            Font8 = New Font("Arial", 7, FontStyle.Regular)
            BodyText = "**** End of document ****"
            StrLen = e.Graphics.MeasureString(BodyText, Font8)
            DrawBrush = New SolidBrush(Color.Black)
            DrawPoint = New Point(50 + (pageWidth - StrLen.Width), Y)
            e.Graphics.DrawString(BodyText, Font8, DrawBrush, DrawPoint)

            ' Setting.PrintReportDateTime "D" prints only today's date and "T" adds the time. The
            ' stamp goes at the left margin, on the same line as the end-of-document text on the
            ' right.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    BodyText = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    BodyText = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                StrLen = e.Graphics.MeasureString(BodyText, Font8)
                DrawBrush = New SolidBrush(Color.Black)
                DrawPoint = New Point(50, Y)
                e.Graphics.DrawString(BodyText, Font8, DrawBrush, DrawPoint)
            End If

            ' Resetting the page and row counters and setting HasMorePages to False ends the print
            ' job. It also lets the next print run begin at the first row and page 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub
End Class
