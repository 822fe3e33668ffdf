' Prints a paged report of consumers' outstanding balances from the rows of repDt, one page per
' PrintPage event. Each call draws a header block (an optional page count, the company name, a
' financial-year title and the column heads). It then prints rows from curRow until RowPerPage
' data rows fit, and leaves curRow at the next row to print. Paging is driven by curPage and
' totalPage, which are kept outside this method, so they and curRow must be set before printing
' begins. On the last page it adds the grand total, an end marker and an optional print date, then
' resets curRow and curPage to 1.
Imports System.Drawing.Printing
Imports WelsaVel.modBillFormating
Partial Public Class WaterWorksBillGeneratorForm
    Inherits System.Windows.Forms.Form

#Region "PRINTING"

    ''' <summary>
    ''' As a PrintPage handler it draws one page, and it is called again for the next page while
    ''' e.HasMorePages is left True. Right-aligned columns use x = left + (width - textWidth), so
    ''' the text ends at left + width: a 30-wide COMP value is drawn at 50 + (50 - 30) = 70 and ends
    ''' at 100.
    ''' </summary>
    Public Sub report_MonthWisePrint(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)


        Dim columnhead As String = String.Empty
        Dim pagetxt As String = String.Empty

        ' The page count is shown only on reports with more than one page, right-aligned so its
        ' text ends at x = 800.
        If totalPage > 1 Then

            pagetxt = "Page : " & curPage & " of " & totalPage
            Dim fontpage As New Font("Courier New", 10, FontStyle.Regular)
            Dim mesuremt As SizeF = New SizeF(e.Graphics.MeasureString(pagetxt, fontpage))
            Dim pagetxtBrush As New SolidBrush(Color.Black)
            Dim pagetxtpoint As New Point(CInt(50.0F + (750.0F - mesuremt.Width)), 10)

            e.Graphics.DrawString(pagetxt, fontpage, pagetxtBrush, pagetxtpoint)
        End If

        ' TopPDF is the running vertical position, and each block moves it down by a fixed step
        ' rather than by a measured height.
        Dim TopPDF As Double = 30
        Dim myfont As Font
        Dim TextSize As SizeF
        Dim TextBrush As SolidBrush
        Dim textpoint As Point
        Dim seccndtextpoint As New Point

        myfont = New Font("Times New Roman", 24, FontStyle.Bold)
        TextSize = New SizeF(e.Graphics.MeasureString(compname, myfont))
        TextBrush = New SolidBrush(Color.Blue)
        ' Places the text at 50 + (800 - width) / 2, so a 400-wide company name starts at 250.
        textpoint = New Point(CInt(50.0F + ((800.0F - TextSize.Width) / 2)), CInt(TopPDF))

        e.Graphics.DrawString(compname, myfont, TextBrush, textpoint)



        myfont = New Font("Arial", 10, FontStyle.Regular)
        TopPDF = TopPDF + 30

        ' The title shows the financial-year bounds from Module1 as a month-year range.
        pagetxt = "OUTSTANDING LIST OF MONTH " + Format(Module1.financialyearfrom, "MMM-yy") & " To " & Format(Module1.financialyearto, "MMM-yy")
        myfont = New Font("Courier New", 14, FontStyle.Bold)
        TextSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))
        TextBrush = New SolidBrush(Color.Black)
        textpoint = New Point(CInt(50.0F + ((800.0F - TextSize.Width) / 2)), CInt(TopPDF))
        e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)

        Dim pen = New Pen(Color.Black, 1)
        TopPDF = TopPDF + 20
        textpoint = New Point(50, TopPDF)
        seccndtextpoint = New Point(800, TopPDF)
        e.Graphics.DrawLine(pen, textpoint, seccndtextpoint)

        TopPDF = TopPDF + 10
        myfont = New Font("Arial", 10, FontStyle.Bold)
        pagetxt = "COMP"
        TextSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))
        TextBrush = New SolidBrush(Color.Black)
        ' Each column header takes two lines, the second 15 units lower, and is right-aligned to
        ' the same edge as the data under it.
        textpoint = New Point(CInt(50.0F + ((50.0F - TextSize.Width))), CInt(TopPDF))
        e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)

        pagetxt = "No."
        TextSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))
        TextBrush = New SolidBrush(Color.Black)
        textpoint = New Point(CInt(50.0F + ((50.0F - TextSize.Width))), CInt(TopPDF + 15))
        e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)


        pagetxt = "A/C"
        TextSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))
        TextBrush = New SolidBrush(Color.Black)
        textpoint = New Point(CInt(100.0F + ((50.0F - TextSize.Width))), CInt(TopPDF))
        e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)

        pagetxt = "No."
        TextSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))
        TextBrush = New SolidBrush(Color.Black)
        textpoint = New Point(CInt(100.0F + ((50.0F - TextSize.Width))), CInt(TopPDF + 15))
        e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)


        pagetxt = "ZONE"
        TextSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))
        TextBrush = New SolidBrush(Color.Black)
        textpoint = New Point(170, CInt(TopPDF))
        e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)

        pagetxt = "NAME OF CONSUMER"
        TextSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))
        TextBrush = New SolidBrush(Color.Black)
        textpoint = New Point(230, CInt(TopPDF))
        e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)

        pagetxt = "OUTSTANDING"
        TextSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))
        TextBrush = New SolidBrush(Color.Black)
        ' The OUTSTANDING header and every amount below it end at x = 790.
        textpoint = New Point(CInt(720.0F + ((70.0F - TextSize.Width))), CInt(TopPDF))
        e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)


        TopPDF = TopPDF + 35
        textpoint = New Point(50, TopPDF)
        seccndtextpoint = New Point(800, TopPDF)
        e.Graphics.DrawLine(pen, textpoint, seccndtextpoint)

        ' Stepping back 10 means the first row, placed 18 lower, sits 8 below the header rule.
        TopPDF = TopPDF - 10


        Dim myfont1 As Font = New Font("Arial", 12, FontStyle.Bold)
        Dim NoOfItemFitInThisPage As Double = 0
        Dim tSize As SizeF
        ' j is 1-based over the table, so row j - 1 is read. Rows whose tp is not "row" are
        ' neither drawn nor counted toward the page limit.
        For j = curRow To repDt.Rows.Count
            Dim dr As DataRow = repDt.Rows(j - 1)
            If dr.Item("tp") = "row" Then
                myfont = New Font("Arial", 10, FontStyle.Regular)
                NoOfItemFitInThisPage = NoOfItemFitInThisPage + 1
                TopPDF = TopPDF + 18
                ' Stripes follow the table position j rather than the printed count, so skipped
                ' rows can shift the shading. The fill starts 3 above the text and is one row step
                ' (18) tall.
                If j Mod 2 = 0 Then
                    Dim brush As Brush
                    Dim rectF1 = New System.Drawing.RectangleF(50, TopPDF - 3, 750, 18)
                    ' RGB packs the three components into an OLE colour value, which FromOle turns
                    ' back into a Color.
                    brush = New System.Drawing.SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(brush, rectF1)
                End If


                pagetxt = dr.Item("CNO")

                tSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))

                TextBrush = New SolidBrush(Color.Black)

                textpoint = New Point(CInt(50.0F + ((50.0F - tSize.Width))), TopPDF)

                e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)

                pagetxt = dr.Item("acno")

                tSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))

                TextBrush = New SolidBrush(Color.Black)

                textpoint = New Point(CInt(100.0F + ((50.0F - tSize.Width))), TopPDF)

                e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)

                pagetxt = dr.Item("type")

                tSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))

                TextBrush = New SolidBrush(Color.Black)

                textpoint = New Point(170, TopPDF)

                e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)

                ' The last name at x = 230 and the first name at x = 450 together fill the single
                ' NAME OF CONSUMER column.
                pagetxt = dr.Item("lname")

                tSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))

                TextBrush = New SolidBrush(Color.Black)

                textpoint = New Point(230, TopPDF)

                e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)

                ' Appending String.Empty turns a DBNull first name into empty text.
                pagetxt = dr.Item("fname") & String.Empty

                tSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))

                TextBrush = New SolidBrush(Color.Black)

                textpoint = New Point(450, TopPDF)

                e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)

                ' Val reads the leading number of the text, so a blank or null outstanding value
                ' prints as 0.
                pagetxt = Val(dr.Item("out") & String.Empty)

                tSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))

                TextBrush = New SolidBrush(Color.Black)

                textpoint = New Point(CInt(720.0F + ((70.0F - tSize.Width))), TopPDF)

                e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)

            End If
            ' The limit is checked after every table row, but only data rows raise the count. With
            ' RowPerPage at 40, curRow at 1 and only data rows, the loop stops at j = 40 and the
            ' next page starts at 41. If the table runs out first, curRow stays unchanged.
            If NoOfItemFitInThisPage >= RowPerPage Then
                curRow = j + 1
                Exit For
            End If
        Next

        TopPDF = TopPDF + 25
        textpoint = New Point(50, TopPDF)
        seccndtextpoint = New Point(800, TopPDF)
        e.Graphics.DrawLine(pen, textpoint, seccndtextpoint)

        ' Whether another page follows depends only on curPage against totalPage, not on the rows
        ' left, so totalPage has to agree with the row count for all rows and the totals to print.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            TopPDF = TopPDF + 10

            myfont = New Font("Arial", 10, FontStyle.Regular)
            pagetxt = "Continue on Page " & curPage
            TextSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))
            TextBrush = New SolidBrush(Color.Black)
            textpoint = New Point(CInt(50.0F + (((750.0F) - TextSize.Width))), CInt(TopPDF))
            e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)
            Exit Sub
        End If

        TopPDF = TopPDF + 10
        ' This point is reached only on the last page.
        pagetxt = "Grand Totals : "
        TextSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont1))
        TextBrush = New SolidBrush(Color.Black)
        textpoint = New Point(50, CInt(TopPDF))
        e.Graphics.DrawString(pagetxt, myfont1, TextBrush, textpoint)

        ' out holds a total computed outside this method. The font here is the last one set: Arial
        ' 10 regular if any data row printed on this page, otherwise the bold Arial 10 header
        ' font.
        pagetxt = out
        TextSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))
        TextBrush = New SolidBrush(Color.Black)
        textpoint = New Point(CInt(720.0F + ((70.0F - TextSize.Width))), CInt(TopPDF))
        e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)
        TopPDF = TopPDF + 19

        textpoint = New Point(50, TopPDF)
        seccndtextpoint = New Point(800, TopPDF)
        e.Graphics.DrawLine(pen, textpoint, seccndtextpoint)
        TopPDF = TopPDF + 1
        ' The end marker, right-aligned to x = 800, and the print date at x = 50 share the same
        ' line.
        myfont = New Font("Arial", 7, FontStyle.Regular)
        pagetxt = "**** End of document ****"
        TextSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))
        TextBrush = New SolidBrush(Color.Black)
        textpoint = New Point(CInt(50.0F + ((750.0F - TextSize.Width))), CInt(TopPDF))
        e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)

        ' N prints no date, D prints the date, and T prints the date and time. Any other value
        ' leaves pagetxt holding the end marker, which is then drawn again at the left.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                pagetxt = "Print On : " + Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                pagetxt = "Print On : " + Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If

            TextSize = New SizeF(e.Graphics.MeasureString(pagetxt, myfont))
            TextBrush = New SolidBrush(Color.Black)
            textpoint = New Point(50, CInt(TopPDF))
            e.Graphics.DrawString(pagetxt, myfont, TextBrush, textpoint)
        End If
        ' Resetting the shared counters lets the next print or preview start again at page 1, row
        ' 1.
        curRow = 1
        curPage = 1
        e.HasMorePages = False
    End Sub

#End Region

End Class
