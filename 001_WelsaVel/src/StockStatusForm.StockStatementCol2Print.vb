' Renders one page of a two-column stock statement in response to a print page event, drawing the
' company header, a doubled table heading and then rows of repDt until the page's row budget runs
' out. The form-level counters curRow and curPage carry the position from one page call to the
' next. Each call resumes at curRow, and both counters are reset to 1 after the last page, so
' TotalPage and RowPerPage must be set before printing starts. Each data row's "col" field picks
' the left or right half of the page, and its "indexon" field picks how the row is drawn.
Imports System.Drawing.Printing
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    'Stock Statement 

#Region "Stock Statement  Print"
    ''' <summary>
    ''' The header and heading are redrawn on every page, then rows are laid out starting at curRow.
    ''' Horizontal positions are fixed page units, with the printed band running from x=50 to x=800.
    ''' </summary>
    Sub Stock_Statement_Col2_Print(sender As System.Object, e As PrintPageEventArgs)
        Dim BName As String = String.Empty
        ' FHeight is the running vertical position. Each block adds its height before drawing, so
        ' the value points at the top of the element about to be placed.
        Dim FHeight As Double
        Dim F1, F2 As Font
        Dim brush As SolidBrush
        Dim pen As Pen
        Dim point As Point
        Dim Size As SizeF
        Dim BString As String = String.Empty

        'Print Page Info
        If TotalPage > 1 Then
            BString = "Page : " & curPage & " of " & TotalPage
            F1 = New Font("Courier New", 10, FontStyle.Regular)
            Size = e.Graphics.MeasureString(BString, F1)
            brush = New SolidBrush(Color.Black)
            point = New Point(50 + (750 - Size.Width), 10)
            e.Graphics.DrawString(BString, F1, brush, point)
        End If

        'Draw Company
        '---------------
        FHeight = 30

        F1 = New Font("Times New Roman", 24, FontStyle.Bold)
        Size = e.Graphics.MeasureString(compname, F1)
        brush = New SolidBrush(Color.Blue)
        ' Centres text within the 750-wide band: a 300-wide name starts at 50 + 450/2 = 275 and
        ' ends at 575. The Double result is converted implicitly to the Integer coordinates of
        ' Point.
        point = New Point(50 + (750 - Size.Width) / 2, FHeight)
        e.Graphics.DrawString(compname, F1, brush, point)

        F1 = New Font("Arial", 10, FontStyle.Regular)
        FHeight = FHeight + 40
        Size = e.Graphics.MeasureString(companyadd, F1)
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (750 - Size.Width) / 2, FHeight)
        e.Graphics.DrawString(companyadd, F1, brush, point)

        FHeight = FHeight + 20
        Size = e.Graphics.MeasureString(CompanyAdd1, F1)
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (750 - Size.Width) / 2, FHeight)
        e.Graphics.DrawString(CompanyAdd1, F1, brush, point)

        FHeight = FHeight + 20
        Size = e.Graphics.MeasureString(compphon, F1)
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (750 - Size.Width) / 2, FHeight)
        e.Graphics.DrawString(compphon, F1, brush, point)

        FHeight = FHeight + 20
        ' The title appends the form's period label, so the printout shows whatever period is
        ' currently displayed.
        BString = "Stock Statement " & Me.lblPeriod.Text
        F1 = New Font("Courier New", 14, FontStyle.Bold)
        Size = e.Graphics.MeasureString(BString, F1)
        brush = New SolidBrush(Color.Black)
        point = New Point(50 + (750 - Size.Width) / 2, FHeight)
        e.Graphics.DrawString(BString, F1, brush, point)
        pen = New Pen(Color.Black, 1)

        'Daw Heading
        FHeight = FHeight + 25
        point = New Point(50, FHeight)
        Dim point2 = New Point(800, FHeight)
        e.Graphics.DrawLine(pen, point, point2)
        ' The centre divider runs 33 units down, past the heading underline at +25 to +33. That is
        ' exactly where the first data row's own divider segment begins (see the FHeight - 10 step
        ' below).
        point = New Point(420, FHeight)
        point2 = New Point(420, FHeight + 33)
        e.Graphics.DrawLine(pen, point, point2)

        FHeight = FHeight + 5
        F1 = New Font("Arial", 9, FontStyle.Bold)
        BString = "S.No."
        Size = e.Graphics.MeasureString(BString, F1)
        brush = New SolidBrush(Color.Black)
        point = New Point(50, FHeight)
        e.Graphics.DrawString(BString, F1, brush, point)

        BString = "Description"
        Size = e.Graphics.MeasureString(BString, F1)
        brush = New SolidBrush(Color.Black)
        ' The Description heading is centred in an 80-wide slot starting at x=85. The right half
        ' repeats the same headings about 375 units further right.
        point = New Point(85 + (80 - Size.Width) / 2, FHeight)
        e.Graphics.DrawString(BString, F1, brush, point)


        BString = "Packing"
        Size = e.Graphics.MeasureString(BString, F1)
        brush = New SolidBrush(Color.Black)
        point = New Point(230, FHeight)
        e.Graphics.DrawString(BString, F1, brush, point)

        BString = "Stock"
        Size = e.Graphics.MeasureString(BString, F1)
        brush = New SolidBrush(Color.Black)
        ' The Stock heading is right-aligned to end at x=380, where the quantity values also end.
        point = New Point(290 + (90 - Size.Width), FHeight)
        e.Graphics.DrawString(BString, F1, brush, point)

        BString = "Unit"
        Size = e.Graphics.MeasureString(BString, F1)
        brush = New SolidBrush(Color.Black)
        point = New Point(380, FHeight)
        e.Graphics.DrawString(BString, F1, brush, point)

        BString = "S.No."
        Size = e.Graphics.MeasureString(BString, F1)
        brush = New SolidBrush(Color.Black)
        point = New Point(425, FHeight)
        e.Graphics.DrawString(BString, F1, brush, point)

        BString = "Description"
        Size = e.Graphics.MeasureString(BString, F1)
        brush = New SolidBrush(Color.Black)
        point = New Point(460 + (80 - Size.Width) / 2, FHeight)
        e.Graphics.DrawString(BString, F1, brush, point)


        BString = "Packing"
        Size = e.Graphics.MeasureString(BString, F1)
        brush = New SolidBrush(Color.Black)
        point = New Point(615, FHeight)
        e.Graphics.DrawString(BString, F1, brush, point)

        BString = "Stock"
        Size = e.Graphics.MeasureString(BString, F1)
        brush = New SolidBrush(Color.Black)
        point = New Point(665 + (90 - Size.Width), FHeight)
        e.Graphics.DrawString(BString, F1, brush, point)

        BString = "Unit"
        Size = e.Graphics.MeasureString(BString, F1)
        brush = New SolidBrush(Color.Black)
        point = New Point(755, FHeight)
        e.Graphics.DrawString(BString, F1, brush, point)

        FHeight = FHeight + 20
        point = New Point(50, FHeight)
        point2 = New Point(800, FHeight)
        e.Graphics.DrawLine(pen, point, point2)

        ' Backs up 10 so the first row's +18 step lands 8 below the underline. FHeader keeps this
        ' value as the top from which the right half restarts.
        FHeight = FHeight - 10
        '--------------------------------------------------
        'Print Report Data
        Dim F3 As Font
        F3 = New Font("Arial", 12, FontStyle.Bold)

        ' curLevel counts rows placed on this page; each group, item, line or total row adds one.
        ' gdiff is the horizontal shift for the current row's half, and maxHeight remembers where
        ' the left half ended.
        Dim curLevel As Integer
        Dim gdiff, maxHeight, FHeader As Integer
        curLevel = 0
        gdiff = 0
        Dim j As Integer
        FHeader = FHeight

        ' j is 1-based, hence Rows(j - 1). When curRow is past the row count, the loop body does
        ' not run.
        For j = curRow To repDt.Rows.Count
            repDr = repDt.Rows(j - 1)
            ' After 45 rows the vertical position returns to the data top, so later rows stack in
            ' the right half, and maxHeight saves the left half's bottom. The check runs before
            ' drawing, so row 46 is the first one placed from FHeader.
            If curLevel = 45 Then
                maxHeight = FHeight
                FHeight = FHeader
            End If
            ' Rows marked "first" go at gdiff 0 (the left half) and extend the centre divider over
            ' the band FHeight+18 to +36 that the row is about to occupy. Any other value shifts
            ' the row 375 units right.
            If repDr.Item("col") = "first" Then
                gdiff = 0
                point = New Point(420, FHeight + 18)
                point2 = New Point(420, FHeight + 18 + 18)
                e.Graphics.DrawLine(pen, point, point2)
            Else
                gdiff = 375
            End If

            ' A group heading replaces F1 with a larger bold font, and later total rows on the
            ' page also draw with that F1.
            If repDr.Item("indexon") = "group" Then
                F1.Dispose()
                F1 = New Font("Arial", 11, FontStyle.Bold)
                curLevel = curLevel + 1
                FHeight = FHeight + 18
                BString = repDr.Item("billname")
                Size = e.Graphics.MeasureString(BString, F1)
                brush = New SolidBrush(Color.Black)
                point = New Point(gdiff + 50, FHeight)
                e.Graphics.DrawString(BString, F1, brush, point)
                brush.Dispose()


            ElseIf repDr.Item("indexon") = "item" Then
                F2 = New Font("Arial Narrow", 9, FontStyle.Regular)
                curLevel = curLevel + 1
                FHeight = FHeight + 18
                ' Mid keeps at most the first 20 characters, so long text does not run into the
                ' next column.
                BString = Mid(repDr.Item("sno"), 1, 20)
                Size = e.Graphics.MeasureString(BString, F2)
                brush = New SolidBrush(Color.Black)
                ' The serial number is right-aligned to end at gdiff+80; in the left half, a
                ' 12-wide number starts at 68.
                point = New Point(gdiff + 50 + (30 - Size.Width), FHeight)
                e.Graphics.DrawString(BString, F2, brush, point)
                brush.Dispose()

                BString = Mid(repDr.Item("billname"), 1, 20)
                Size = e.Graphics.MeasureString(BString, F2)
                brush = New SolidBrush(Color.Black)
                point = New Point(gdiff + 85, FHeight)
                e.Graphics.DrawString(BString, F2, brush, point)
                brush.Dispose()

                ' A null packing or unit prints as empty text; packing is clipped to 5 characters
                ' and unit to 3.
                If Not IsDBNull(repDr.Item("packing")) Then BString = Mid(repDr.Item("packing"), 1, 5) Else BString = ""
                Size = e.Graphics.MeasureString(BString, F2)
                brush = New SolidBrush(Color.Black)
                point = New Point(gdiff + 230, FHeight)
                e.Graphics.DrawString(BString, F2, brush, point)
                brush.Dispose()

                ' Val turns the stored quantity into a number (0 when the text isn't numeric), and
                ' the pattern carries Setting.DeciStock zeros after the point. With 3 decimals the
                ' pattern is "0.000", so 12.5 prints as 12.500, right-aligned to end at gdiff+380.
                BString = Format(Val(repDr.Item("qty")), "0." & New String("0", Setting.DeciStock))
                Size = e.Graphics.MeasureString(BString, F2)
                brush = New SolidBrush(Color.Black)
                point = New Point(gdiff + 290 + (90 - Size.Width), FHeight)
                e.Graphics.DrawString(BString, F2, brush, point)
                brush.Dispose()


                BString = If(Not IsDBNull(repDr.Item("unit")), Mid(repDr.Item("unit"), 1, 3), "")
                Size = e.Graphics.MeasureString(BString, F2)
                brush = New SolidBrush(Color.Black)
                point = New Point(gdiff + 380, FHeight)
                e.Graphics.DrawString(BString, F2, brush, point)
                brush.Dispose()
                F2.Dispose()

            ElseIf repDr.Item("indexon") = "line" Then
                curLevel = curLevel + 1
                FHeight = FHeight + 18
                point = New Point(gdiff + 250, FHeight)
                point2 = New Point(gdiff + 415, FHeight)
                e.Graphics.DrawLine(pen, point, point2)

            ElseIf repDr.Item("indexon") = "total" Then
                curLevel = curLevel + 1
                ' A total row takes 5 + 13 = 18 units like the other rows, but its figure sits
                ' only 5 below the previous line. The amount comes from billname, is formatted
                ' with Setting.Deci decimals and is right-aligned to end at gdiff+370.
                FHeight = FHeight + 5
                BString = Format(Val(repDr.Item("billname")), "0." & New String("0", Setting.Deci))
                Size = e.Graphics.MeasureString(BString, F1)
                brush = New SolidBrush(Color.Black)
                point = New Point(gdiff + 280 + (90 - Size.Width), FHeight)
                e.Graphics.DrawString(BString, F1, brush, point)
                brush.Dispose()
                FHeight = FHeight + 13
            End If

            ' When the page's row budget is reached, curRow is set to the next row so the
            ' following page call resumes there.
            If curLevel >= RowPerPage Then
                curRow = j + 1
                Exit For
            End If
        Next
        ' Whether another page follows depends on curPage against TotalPage, not on rows left in
        ' repDt.
        If curPage < TotalPage Then
            FHeight = FHeight + 18
            point = New Point(50, FHeight)
            point2 = New Point(800, FHeight)
            e.Graphics.DrawLine(pen, point, point2)

            e.HasMorePages = True
            curPage = curPage + 1

            FHeight = FHeight + 10
            F1 = New Font("Arial", 10, FontStyle.Regular)
            BString = "Continue on Page " & curPage
            Size = e.Graphics.MeasureString(BString, F1)
            brush = New SolidBrush(Color.Black)
            point = New Point(50 + (750 - Size.Width), FHeight)
            e.Graphics.DrawString(BString, F1, brush, point)
        Else
            ' A curLevel above 45 means the right half was used, so the left half reaches lower.
            ' The closing rule and footer are therefore placed under maxHeight rather than the
            ' current FHeight.
            If curLevel > 45 Then
                maxHeight = maxHeight + 18
                point = New Point(50, maxHeight)
                point2 = New Point(800, maxHeight)
                e.Graphics.DrawLine(pen, point, point2)

                maxHeight = maxHeight + 1
                F1 = New Font("Arial", 7, FontStyle.Regular)
                BString = "**** End of document ****"
                Size = e.Graphics.MeasureString(BString, F1)
                brush = New SolidBrush(Color.Black)
                point = New Point(50 + (750 - Size.Width), maxHeight)
                e.Graphics.DrawString(BString, F1, brush, point)

                ' "N" suppresses the print stamp, "D" prints the date only and "T" prints date and
                ' time. The stamp is drawn at the left of the same line as the right-aligned end
                ' marker.
                If Setting.PrintReportDateTime <> "N" Then
                    If Setting.PrintReportDateTime = "D" Then
                        BString = "Print On : " & Format(Date.Today.Date, "dd-MMM-yyyy")
                    ElseIf Setting.PrintReportDateTime = "T" Then
                        BString = "Print On : " & Format(Date.Now, "dd-MMM-yyyy HH:mm:ss")
                    End If
                    Size = e.Graphics.MeasureString(BString, F1)
                    brush = New SolidBrush(Color.Black)
                    point = New Point(50, maxHeight)
                    e.Graphics.DrawString(BString, F1, brush, point)
                End If
            Else
                FHeight = FHeight + 18
                point = New Point(50, FHeight)
                point2 = New Point(800, FHeight)
                e.Graphics.DrawLine(pen, point, point2)

                FHeight = FHeight + 1

                F1 = New Font("Arial", 7, FontStyle.Regular)
                BString = "**** End of document ****"
                Size = e.Graphics.MeasureString(BString, F1)
                brush = New SolidBrush(Color.Black)
                point = New Point(50 + (750 - Size.Width), FHeight)
                e.Graphics.DrawString(BString, F1, brush, point)

                If Setting.PrintReportDateTime <> "N" Then
                    If Setting.PrintReportDateTime = "D" Then
                        BString = "Print On : " & Format(Date.Today.Date, "dd-MMM-yyyy")
                    ElseIf Setting.PrintReportDateTime = "T" Then
                        BString = "Print On : " & Format(Date.Now, "dd-MMM-yyyy HH:mm:ss")
                    End If
                    Size = e.Graphics.MeasureString(BString, F1)
                    brush = New SolidBrush(Color.Black)
                    point = New Point(50, FHeight)
                    e.Graphics.DrawString(BString, F1, brush, point)
                End If
            End If

            ' Resets the counters so a later print or preview of the same document starts again
            ' from the first row and page 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If

        pen.Dispose()
        F1.Dispose()
        F3.Dispose()
        brush.Dispose()
    End Sub

#End Region


End Class
