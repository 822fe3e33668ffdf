' Draws one page of a month-wise sale or purchase summary onto a PrintPageEventArgs graphics
' surface. The page carries a centred company header, then column headings whose amount and tax
' columns come from the rows of sdt, then the rows of repDt starting at curRow. Each repDt row is
' drawn according to its "tp" value. The form fields curRow, curPage, TotalPage and RowPerPage
' carry position between successive PrintPage calls. The column order built from sdt in the
' heading loop must match the order in which each data loop reads repDt columns from index 6
' onward, or values will land under the wrong heading.
Partial Public Class SalePurchaseRegisterPrintForm
    ''' <summary>
    ''' Draws rows until RowPerPage counted rows have been drawn, then records where the next page
    ''' resumes. Whether another page follows depends only on curPage compared with TotalPage, not
    ''' on how many rows remain, so TotalPage has to agree with the row count and RowPerPage.
    ''' </summary>
    Sub report_MONTHSUMMERYPRINT(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        'HEAD
        Dim taxtopline As Double = 0.0
        Dim txtcommon As String = String.Empty
        Dim leftMargin As Double
        Dim myPen As Pen
        Dim myBrush As New SolidBrush(Color.Black)
        Dim myLoc, myLoc1 As Point
        Dim myFont As Font = Nothing
        Dim mysize As SizeF
        Dim myString As String = String.Empty

        ' The page counter is drawn only for multi-page reports. It is right-aligned so its text
        ' ends at x = 1130 (50 + 1080); for example, a 150-wide string starts at x = 980.
        If TotalPage > 1 Then
            myString = "Page : " & curPage & " of " & TotalPage
            myFont = New Font("Courier New", 10, FontStyle.Regular)
            mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
            myBrush.Color = Color.Black
            myLoc = New Point(50 + (1080 - mysize.Width), 10)
            e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
        End If


        ' Despite its name, leftMargin is the running vertical (y) position. It starts at 30 and
        ' grows as each line is drawn down the page.
        leftMargin = 30.0
        ' myFont is still Nothing when the page-number block was skipped, so the dispose has to be
        ' guarded here; later disposes can assume a font exists.
        If myFont IsNot Nothing Then myFont.Dispose()
        myFont = New Font("Times New Roman", 20, FontStyle.Bold)
        mysize = New SizeF(e.Graphics.MeasureString(compname, myFont))
        myBrush.Color = Color.Blue
        ' Centres text in the 50 to 1130 band with x = 50 + (1080 - width) / 2; for example, a
        ' 400-wide name starts at 390. The fractional result is narrowed to an Integer for Point.
        myLoc = New Point(50 + (1080 - mysize.Width) / 2, leftMargin)
        e.Graphics.DrawString(compname, myFont, myBrush, myLoc)


        myFont.Dispose()
        myFont = New Font("Arial", 10, FontStyle.Regular)

        leftMargin += 40.0
        mysize = New SizeF(e.Graphics.MeasureString(companyadd, myFont))
        myBrush.Color = Color.Black
        myLoc = New Point(50 + (1080 - mysize.Width) / 2, leftMargin)
        e.Graphics.DrawString(companyadd, myFont, myBrush, myLoc)

        leftMargin += 20.0
        mysize = New SizeF(e.Graphics.MeasureString(companyAdd1, myFont))
        myBrush.Color = Color.Black
        myLoc = New Point(50 + (1080 - mysize.Width) / 2, leftMargin)
        e.Graphics.DrawString(companyAdd1, myFont, myBrush, myLoc)

        leftMargin += 20.0
        mysize = New SizeF(e.Graphics.MeasureString(compphon, myFont))
        myBrush.Color = Color.Black
        myLoc = New Point(50 + (1080 - mysize.Width) / 2, leftMargin)
        e.Graphics.DrawString(compphon, myFont, myBrush, myLoc)

        myFont.Dispose()
        myFont = New Font("Courier New", 12, FontStyle.Regular)
        leftMargin += 30.0
        ' The title combines the upper-cased myType with the report date range, with both dates
        ' written as day-month-year.
        myString = "MONTH WISE " & UCase(myType) & " SUMMERY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        myFont.Dispose()
        myFont = New Font("Courier New", 14, FontStyle.Bold)
        mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
        myBrush.Color = Color.Black
        myLoc = New Point(50 + (1080 - mysize.Width) / 2, leftMargin)
        e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
        ' This single pen draws every horizontal rule on the page and is disposed at the end of
        ' the method.
        myPen = New Pen(Color.Black, 1)

        leftMargin += 20.0
        myLoc = New Point(50, leftMargin)
        myLoc1 = New Point(1120, leftMargin)
        e.Graphics.DrawLine(myPen, myLoc, myLoc1)

        leftMargin += 15.0
        myFont.Dispose()
        myFont = New Font("Courier New", 8, FontStyle.Bold)

        ' The headings use two stacked lines, 8 units above and 8 below leftMargin, so pairs such
        ' as NUMBER over FROM share a column. Text columns start at x = 50 (date), 110 (number)
        ' and 220 (name).
        myString = "DATE"
        mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
        myBrush.Color = Color.Black
        myLoc = New Point(50, leftMargin)
        e.Graphics.DrawString(myString, myFont, myBrush, myLoc)

        myString = "NUMBER"
        mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
        myBrush.Color = Color.Black
        myLoc = New Point(110, leftMargin - 8)
        e.Graphics.DrawString(myString, myFont, myBrush, myLoc)

        myString = "FROM"
        mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
        myBrush.Color = Color.Black
        myLoc = New Point(110, leftMargin + 8)
        e.Graphics.DrawString(myString, myFont, myBrush, myLoc)

        myString = "NUMBER"
        mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
        myBrush.Color = Color.Black
        myLoc = New Point(220, leftMargin - 8)
        e.Graphics.DrawString(myString, myFont, myBrush, myLoc)

        myString = "TO"
        mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
        myBrush.Color = Color.Black
        myLoc = New Point(220, leftMargin + 8)
        e.Graphics.DrawString(myString, myFont, myBrush, myLoc)


        ' taxtopline is the running x position for the numeric columns, starting at 350. Each
        ' heading is right-aligned inside its column with x = start + (columnWidth - textWidth).
        taxtopline = 350
        myString = "BILL VALUE"
        mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
        myBrush.Color = Color.Black
        myLoc = New Point(taxtopline + (80 - mysize.Width), leftMargin)
        e.Graphics.DrawString(myString, myFont, myBrush, myLoc)

        taxtopline += 80

        ' Each sdt row adds one 80-wide amount column, plus a 60-wide tax column when its tax is
        ' nonzero. For example, with rows A (taxed) and B (untaxed): bill value spans 350-430, A
        ' amount 430-510, A tax 510-570, B amount 570-650, OTHERS 650-730 and R.OFF 730-780.
        For Each r As DataRow In sdt.Rows
            If r("tax") <> 0 Then
                Try
                    ' Pads the name with dashes to about 12 characters; the fractional count is
                    ' rounded to an Integer. "GST" gives 6 - 1.5 = 4.5, which rounds to 4,
                    ' producing "[----GST----]". A name of 14 or more characters makes the count
                    ' negative, New String throws, and the catch falls back to plain brackets.
                    myString = "[" & New String("-", 6 - Len(r("parnam")) / 2) & r("parnam") & New String("-", 6 - Len(r("parnam")) / 2) & "]"
                Catch ex As Exception
                    myString = "[" & r("parnam") & "]"
                End Try

                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                ' A taxed group label spans 140 units (amount 80 plus tax 60), so it is
                ' right-aligned over both of its columns on the upper heading line.
                myLoc = New Point(taxtopline + (140 - mysize.Width), leftMargin - 8)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
            Else
                Try
                    ' Same padding to about 8 characters for untaxed groups; names of 10 or more
                    ' characters make the count negative and use the bracket-only fallback.
                    myString = "[" & New String("-", 4 - Len(r("parnam")) / 2) & r("parnam") & New String("-", 4 - Len(r("parnam")) / 2) & "]"
                Catch ex As Exception
                    myString = "[" & r("parnam") & "]"
                End Try

                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(taxtopline + (80 - mysize.Width), leftMargin - 8)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
            End If

            ' The lower heading line labels the amount column under every group label.
            myString = "Amount"
            mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
            myBrush.Color = Color.Black
            myLoc = New Point(taxtopline + (80 - mysize.Width), leftMargin + 8)
            e.Graphics.DrawString(myString, myFont, myBrush, myLoc)

            taxtopline += 80

            If r("tax") <> 0 Then
                myString = "Tax"
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(taxtopline + (60 - mysize.Width), leftMargin + 8)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
                taxtopline += 60
            End If
        Next

        ' OTHERS and R.OFF are single-line headings centred vertically between the two stacked
        ' lines.
        myString = "OTHERS"
        mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
        myBrush.Color = Color.Black
        myLoc = New Point(taxtopline + (80 - mysize.Width), leftMargin)
        e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
        taxtopline += 80

        myString = "R.OFF"
        mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
        myBrush.Color = Color.Black
        myLoc = New Point(taxtopline + (50 - mysize.Width), leftMargin)
        e.Graphics.DrawString(myString, myFont, myBrush, myLoc)

        ' A rule is drawn 30 below the headings. Stepping back 10 means the first data row, which
        ' adds 18, lands 8 below that rule.
        leftMargin += 30.0
        myLoc = New Point(50, leftMargin)
        myLoc1 = New Point(1120, leftMargin)
        e.Graphics.DrawLine(myPen, myLoc, myLoc1)
        leftMargin -= 10.0

        myFont.Dispose()
        myFont = New Font("Arial", 12, FontStyle.Bold)
        ' i counts only rows that matched one of the four types below; it is compared with
        ' RowPerPage to end the page.
        Dim i As Integer = 0
        ' n is 1-based to match curRow, so the row index is n - 1.
        For n As Integer = curRow To repDt.Rows.Count    'Print for maxRow
            repDr = repDt.Rows(n - 1)
            ' Appending String.Empty turns a DBNull type into an empty string, so such a row
            ' matches no branch, draws nothing and is not counted in i.
            If repDr("tp") & String.Empty = "head" Then
                myFont.Dispose()
                myFont = New Font("Arial", 10, FontStyle.Bold)
                i += 1
                leftMargin += 18.0
                ' A group heading row shows only the first 15 characters of its status, in bold at
                ' the left edge.
                myString = Mid(repDr("status"), 1, 15)
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(50, leftMargin)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
            ElseIf repDr("tp") & String.Empty = "line" Then
                myFont.Dispose()
                myFont = New Font("Arial", 8, FontStyle.Regular)
                i += 1
                leftMargin += 18.0
                myString = repDr("date")
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(50, leftMargin)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)

                myString = Mid(repDr("vcn"), 1, 15)
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(110, leftMargin)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)

                myString = Mid(repDr("lname"), 1, 20)
                myString = Mid(myString, 1, 30)
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(220, leftMargin)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)

                ' Resetting to 350 lines the data columns up with the headings drawn above.
                taxtopline = 350
                myString = repDr("total")
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(taxtopline + (80 - mysize.Width), leftMargin)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
                taxtopline += 80

                ' The per-group values in repDt start at column 6 and follow the order of the sdt
                ' rows, with a tax column only after taxed groups. With A taxed and B untaxed, A
                ' amount is column 6, A tax is column 7 and B amount is column 8.
                Dim colIndex As Integer = 6
                For Each r As DataRow In sdt.Rows
                    If Not IsDBNull(repDr(colIndex)) Then
                        ' Val returns 0 for zero or non-numeric text, which counts as False, so
                        ' "0.00" prints as "-". Nonzero values on line rows are printed as stored,
                        ' without reformatting.
                        If Val(repDr(colIndex)) Then myString = repDr(colIndex) Else myString = "-"
                    Else
                        myString = "-"
                    End If
                    mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                    myBrush.Color = Color.Black
                    myLoc = New Point(taxtopline + (80 - mysize.Width), leftMargin)
                    e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
                    taxtopline += 80
                    colIndex += 1

                    ' The tax cell is read and colIndex advanced only for taxed groups, which
                    ' keeps the index in step with the column layout.
                    If r("tax") <> 0 Then
                        If Not IsDBNull(repDr(colIndex)) Then
                            If Val(repDr(colIndex)) Then myString = repDr(colIndex) Else myString = "-"
                        Else
                            myString = "-"
                        End If
                        mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                        myBrush.Color = Color.Black
                        myLoc = New Point(taxtopline + (60 - mysize.Width), leftMargin)
                        e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
                        taxtopline += 60
                        colIndex += 1
                    End If
                Next

                ' Appending String.Empty makes a DBNull others or roff value print as blank rather
                ' than failing.
                myString = repDr("others") & String.Empty
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(taxtopline + (80 - mysize.Width), leftMargin)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
                taxtopline += 80

                myString = repDr("roff") & String.Empty
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(taxtopline + (50 - mysize.Width), leftMargin)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)

            ElseIf repDr("tp") & String.Empty = "headtotal" Then
                ' A group total row draws a rule from x = 250 (350 - 100) to 1120 and puts its
                ' label at x = 250, to the left of the bill value column.
                myFont.Dispose()
                myFont = New Font("Arial", 8, FontStyle.Bold)
                i += 1
                taxtopline = 350
                leftMargin += 15.0
                myLoc = New Point(taxtopline - 100, leftMargin)
                myLoc1 = New Point(1120, leftMargin)
                e.Graphics.DrawLine(myPen, myLoc, myLoc1)

                leftMargin += 10.0
                myString = "Totals : "
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(taxtopline - 100, leftMargin)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)

                ' Totals use Setting.Deci decimal places; for example, Deci = 2 gives the pattern
                ' "0.00", so 1234.5 prints as "1234.50".
                myString = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(taxtopline + (80 - mysize.Width), leftMargin)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
                taxtopline += 80

                Dim colIndex As Integer = 6
                For Each r As DataRow In sdt.Rows
                    If Not IsDBNull(repDr(colIndex)) Then
                        ' Unlike line rows, totals are reformatted to the fixed decimal pattern;
                        ' zero still prints as "-".
                        If Val(repDr(colIndex)) Then myString = Format(Val(repDr(colIndex)), "0." & New String("0", Setting.Deci)) Else myString = "-"
                    Else
                        myString = "-"
                    End If
                    mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                    myBrush.Color = Color.Black
                    myLoc = New Point(taxtopline + (80 - mysize.Width), leftMargin)
                    e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
                    taxtopline += 80
                    colIndex += 1

                    If r("tax") <> 0 Then
                        If Not IsDBNull(repDr(colIndex)) Then
                            If Val(repDr(colIndex)) Then myString = Format(Val(repDr(colIndex)), "0." & New String("0", Setting.Deci)) Else myString = "-"
                        Else
                            myString = "-"
                        End If
                        mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                        myBrush.Color = Color.Black
                        myLoc = New Point(taxtopline + (60 - mysize.Width), leftMargin)
                        e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
                        taxtopline += 60
                        colIndex += 1
                    End If
                Next

                ' Others and round-off totals apply the same DBNull and zero-to-dash rules as the
                ' group columns.
                If Not IsDBNull(repDr("others")) Then
                    If Val(repDr("others")) Then myString = Format(Val(repDr("others")), "0." & New String("0", Setting.Deci)) Else myString = "-"
                Else
                    myString = "-"
                End If
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(taxtopline + (80 - mysize.Width), leftMargin)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
                taxtopline += 80

                If Not IsDBNull(repDr("roff")) Then
                    If Val(repDr("roff")) Then myString = Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)) Else myString = "-"
                Else
                    myString = "-"
                End If
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(taxtopline + (50 - mysize.Width), leftMargin)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)

            ElseIf repDr("tp") & String.Empty = "total" Then
                ' A grand total row repeats the group total layout with a different label.
                myFont.Dispose()
                myFont = New Font("Arial", 8, FontStyle.Bold)
                i += 1
                taxtopline = 350
                leftMargin += 15.0
                myLoc = New Point(taxtopline - 100, leftMargin)
                myLoc1 = New Point(1120, leftMargin)
                e.Graphics.DrawLine(myPen, myLoc, myLoc1)

                leftMargin += 10.0
                myString = "Grand Totals : "
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(taxtopline - 100, leftMargin)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)

                myString = Format(Val(repDr("total")), "0." & New String("0", Setting.Deci))
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(taxtopline + (80 - mysize.Width), leftMargin)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
                taxtopline += 80

                Dim colIndex As Integer = 6
                For Each r As DataRow In sdt.Rows
                    If Not IsDBNull(repDr(colIndex)) Then
                        If Val(repDr(colIndex)) Then myString = Format(Val(repDr(colIndex)), "0." & New String("0", Setting.Deci)) Else myString = "-"
                    Else
                        myString = "-"
                    End If
                    mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                    myBrush.Color = Color.Black
                    myLoc = New Point(taxtopline + (80 - mysize.Width), leftMargin)
                    e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
                    taxtopline += 80
                    colIndex += 1

                    If r("tax") <> 0 Then
                        If Not IsDBNull(repDr(colIndex)) Then
                            If Val(repDr(colIndex)) Then myString = Format(Val(repDr(colIndex)), "0." & New String("0", Setting.Deci)) Else myString = "-"
                        Else
                            myString = "-"
                        End If
                        mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                        myBrush.Color = Color.Black
                        myLoc = New Point(taxtopline + (60 - mysize.Width), leftMargin)
                        e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
                        taxtopline += 60
                        colIndex += 1
                    End If
                Next

                If Not IsDBNull(repDr("others")) Then
                    If Val(repDr("others")) Then myString = Format(Val(repDr("others")), "0." & New String("0", Setting.Deci)) Else myString = "-"
                Else
                    myString = "-"
                End If
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(taxtopline + (80 - mysize.Width), leftMargin)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
                taxtopline += 80

                If Not IsDBNull(repDr("roff")) Then
                    If Val(repDr("roff")) Then myString = Format(Val(repDr("roff")), "0." & New String("0", Setting.Deci)) Else myString = "-"
                Else
                    myString = "-"
                End If
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(taxtopline + (50 - mysize.Width), leftMargin)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
            End If
            ' After RowPerPage counted rows, curRow is set to the next row index so the following
            ' PrintPage call resumes there. If the loop runs out first, curRow is left unchanged.
            If i >= RowPerPage Then curRow = n + 1 : Exit For
        Next

        ' A closing rule is drawn 25 below the last row drawn on every page.
        leftMargin += 25.0
        myLoc = New Point(50, leftMargin)
        myLoc1 = New Point(1120, leftMargin)
        e.Graphics.DrawLine(myPen, myLoc, myLoc1)

        ' Setting HasMorePages makes the print document raise PrintPage again. curPage is advanced
        ' here, so the next call shows the new number.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage += 1
            leftMargin += 10.0
            myFont.Dispose()
            myFont = New Font("Arial", 10, FontStyle.Regular)
            myString = "Continue on Page " & curPage
            mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
            myBrush.Color = Color.Black
            ' Right-aligned so the text ends at x = 1120 (50 + 1070).
            myLoc = New Point(50 + (1070 - mysize.Width), leftMargin)
            e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
        Else

            leftMargin += 4.0
            myFont.Dispose()
            myFont = New Font("Arial", 7, FontStyle.Regular)

            myString = "**** End of document ****"
            mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
            myBrush.Color = Color.Black
            myLoc = New Point(50 + (1070 - mysize.Width), leftMargin)
            e.Graphics.DrawString(myString, myFont, myBrush, myLoc)

            ' "N" suppresses the print stamp, "D" stamps the date and "T" stamps the date and
            ' time. The stamp shares the end-of-document line, drawn at the left edge.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    myString = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    myString = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                mysize = New SizeF(e.Graphics.MeasureString(myString, myFont))
                myBrush.Color = Color.Black
                myLoc = New Point(50, leftMargin)
                e.Graphics.DrawString(myString, myFont, myBrush, myLoc)
            End If
            ' Resetting the counters on the last page lets a later preview or print run start
            ' again from row 1, page 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
        ' The font, brush and pen are created on each call and released here, so no GDI objects
        ' carry over between pages.
        myFont.Dispose()
        myBrush.Dispose()
        myPen.Dispose()

    End Sub
End Class
