' Renders one page of a tax-wise stock statement from the rows of the DGV grid, and is meant to be
' called repeatedly by a print document's PrintPage event. Progress between calls is kept in
' form-level state: curRow is the next 1-based grid row, curPage is the page being drawn, and balQ
' and balV are the running quantity and amount totals. Each call draws the header and up to
' RowPerPage rows. It then draws either running totals with a continuation note and HasMorePages
' set, or grand totals and an end marker, after which that state is reset for the next run.
Imports MaterialSkin.Controls
Imports WavesControlsLib

Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Positions are in page units, with the body spanning x 50 to 800. When myLoadList starts with
    ''' "value", the method uses a quantity-and-amount layout here and in the totals; otherwise it
    ''' uses a quantity-only layout.
    ''' </summary>
    Public Sub Stock_StatementTaxWise_Print(sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim mystr As String
        mystr = String.Empty
        Dim yPos As Double
        Dim myPen As Pen
        Dim mybrush As SolidBrush
        Dim pPoint As Point
        Dim pPoint1 As Point
        Dim pFont, pFont1 As Font
        Dim size As SizeF

        Dim sStr As String = String.Empty

        ' The page counter appears only for multi-page output, and its right edge is held at x
        ' 800. For example, a 120-wide string starts at 50 + 630 = 680.
        If TotalPage > 1 Then
            sStr = "Page : " & curPage & " of " & TotalPage
            pFont = New Font("Courier New", 10, FontStyle.Regular)
            size = e.Graphics.MeasureString(sStr, pFont)
            mybrush = New SolidBrush(Color.Black)
            pPoint = New Point(50 + (750 - size.Width), 10)
            e.Graphics.DrawString(sStr, pFont, mybrush, pPoint)
        End If

        yPos = 30
        pFont = New Font("Times New Roman", 24, FontStyle.Bold)
        size = e.Graphics.MeasureString(compname, pFont)
        mybrush = New SolidBrush(Color.Blue)
        ' The name is centred on the 800-unit band from x 50, so a 300-wide name starts at 50 +
        ' 250 = 300. Point takes integers, so the fractional positions are converted on the way
        ' in.
        pPoint = New Point(50 + (800 - size.Width) / 2, yPos)
        e.Graphics.DrawString(compname, pFont, mybrush, pPoint)

        pFont = New Font("Arial", 10, FontStyle.Regular)
        yPos = yPos + 40
        size = e.Graphics.MeasureString(companyadd, pFont)
        mybrush = New SolidBrush(Color.Black)
        pPoint = New Point(50 + (800 - size.Width) / 2, yPos)
        e.Graphics.DrawString(companyadd, pFont, mybrush, pPoint)

        yPos = yPos + 20
        size = e.Graphics.MeasureString(companyAdd1, pFont)
        mybrush = New SolidBrush(Color.Black)
        pPoint = New Point(50 + (800 - size.Width) / 2, yPos)
        e.Graphics.DrawString(companyAdd1, pFont, mybrush, pPoint)

        yPos = yPos + 20
        size = e.Graphics.MeasureString(compphon, pFont)
        mybrush = New SolidBrush(Color.Black)
        pPoint = New Point(50 + (800 - size.Width) / 2, yPos)
        e.Graphics.DrawString(compphon, pFont, mybrush, pPoint)


        yPos = yPos + 20
        sStr = "STOCK STATEMENT TAX WISE"
        pFont = New Font("Courier New", 14, FontStyle.Bold)
        size = e.Graphics.MeasureString(sStr, pFont)
        mybrush = New SolidBrush(Color.Black)
        pPoint = New Point(50 + ((800 - size.Width) / 2), yPos)
        e.Graphics.DrawString(sStr, pFont, mybrush, pPoint)


        ' When no store name is set, the store line and its 20-unit step are skipped, so
        ' everything below moves up.
        If Not myStoreName Is Nothing AndAlso myStoreName.Length > 0 Then
            yPos = yPos + 20
            sStr = "Store : " & myStoreName
            pFont = New Font("Courier New", 12, FontStyle.Bold)
            size = e.Graphics.MeasureString(sStr, pFont)
            mybrush = New SolidBrush(Color.Black)
            pPoint = New Point(50 + ((800 - size.Width) / 2), yPos)
            e.Graphics.DrawString(sStr, pFont, mybrush, pPoint)
        End If


        myPen = New Pen(Color.Black, 1)
        yPos = yPos + 25
        pPoint = New Point(50, yPos)
        pPoint1 = New Point(800, yPos)
        e.Graphics.DrawLine(myPen, pPoint, pPoint1)

        yPos = yPos + 5

        ' The column headers use the same x positions as the row values below. Description sits at
        ' 50 and Total Items at 370, and the numeric columns are right-aligned to end at 560 and
        ' 795.
        pFont = New Font("Courier New", 12, FontStyle.Bold)
        sStr = "Description"
        size = e.Graphics.MeasureString(sStr, pFont)
        mybrush = New SolidBrush(Color.Black)
        pPoint = New Point(50, yPos)
        e.Graphics.DrawString(sStr, pFont, mybrush, pPoint)

        sStr = "Total Items"
        size = e.Graphics.MeasureString(sStr, pFont)
        mybrush = New SolidBrush(Color.Black)
        pPoint = New Point(370, yPos)
        e.Graphics.DrawString(sStr, pFont, mybrush, pPoint)

        If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
            sStr = "Stock"
            size = e.Graphics.MeasureString(sStr, pFont)
            mybrush = New SolidBrush(Color.Black)
            ' Text is right-aligned by subtracting its width from a 90-wide slot, so a 40-wide
            ' "Stock" starts at 470 + 50 = 520 and ends at 560.
            pPoint = New Point(470 + (90 - size.Width), yPos)
            e.Graphics.DrawString(sStr, pFont, mybrush, pPoint)

            sStr = "Amount"
            size = e.Graphics.MeasureString(sStr, pFont)
            mybrush = New SolidBrush(Color.Black)
            pPoint = New Point(705 + (90 - size.Width), yPos)
            e.Graphics.DrawString(sStr, pFont, mybrush, pPoint)

        Else
            ' In the quantity-only layout, the stock column moves to the far-right slot that
            ' Amount uses in the value layout.
            sStr = "Stock"
            size = e.Graphics.MeasureString(sStr, pFont)
            mybrush = New SolidBrush(Color.Black)
            pPoint = New Point(705 + (90 - size.Width), yPos)
            e.Graphics.DrawString(sStr, pFont, mybrush, pPoint)
        End If


        yPos = yPos + 20
        pPoint = New Point(50, yPos)
        pPoint1 = New Point(800, yPos)
        e.Graphics.DrawLine(myPen, pPoint, pPoint1)
        ' Stepping back 10 before the loop means the first row, after its 18-unit step, lands 8
        ' below the header rule.
        yPos = yPos - 10
        Dim pFontD As Font
        pFontD = New Font("Arial", 11, FontStyle.Bold)
        Dim cntRow As Integer
        cntRow = 0
        ' Rows are walked 1-based from curRow so that curRow can serve as the resume point, and
        ' each row is read from the grid at index r - 1. On the last page, the loop ends at the
        ' final grid row.
        For r As Integer = curRow To DGV.Rows.Count
            Dim dr As DataGridViewRow
            dr = DGV.Rows(r - 1)

            pFont = New Font("Arial", 9, FontStyle.Regular)
            cntRow += 1
            ' Every row advances 18 units and counts toward RowPerPage. This includes rows with a
            ' blank billname, which draw nothing but their shading.
            yPos = yPos + 18

            '//// Add alternate color ''
            If r Mod 2 = 0 Then
                ' Shading follows the grid row number rather than the row's position on the page,
                ' so the banding stays unbroken across pages. Each band starts 3 above the row's
                ' text position and covers one 18-unit step.
                Dim eRect As New System.Drawing.RectangleF(50, yPos - 3, 750, 18)
                Dim backBrush As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                e.Graphics.FillRectangle(backBrush, eRect)
                backBrush.Dispose()
            End If

            ' Concatenating with "" turns a Nothing cell value into empty text, so rows with a
            ' blank name skip their text instead of failing.
            If Trim("" & dr.Cells("billname").Value & " ").Length > 0 Then

                Dim mycolor As Color
                mycolor = New Color
                mycolor = Color.Black

                ' Tax rows are set apart in bold red at size 10. The font created for the row is
                ' disposed first because it is being replaced.
                If Trim("" & dr.Cells("rowtype").Value & " ") = "tax" Then
                    pFont.Dispose()
                    pFont = New Font("Arial", 10, FontStyle.Bold)
                    mycolor = Color.Red
                End If


                ' Names and packing text are cut to 20 characters so they stay within their
                ' columns.
                mystr = Mid(dr.Cells("billname").Value & "", 1, 20)
                size = e.Graphics.MeasureString(mystr, pFont)
                mybrush = New SolidBrush(mycolor)
                pPoint = New Point(50, yPos)
                e.Graphics.DrawString(mystr, pFont, mybrush, pPoint)

                ' The packing value is printed under Total Items for every row type except "item".
                If Trim("" & dr.Cells("rowtype").Value & " ") <> "item" Then
                    mystr = Mid(dr.Cells("packing").Value & "", 1, 20)
                    size = e.Graphics.MeasureString(mystr, pFont)
                    pPoint = New Point(370, yPos)
                    e.Graphics.DrawString(mystr, pFont, mybrush, pPoint)
                End If

                If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                    mystr = "" & (dr.Cells("balance1").Value) & ""
                    size = e.Graphics.MeasureString(mystr, pFont)
                    pPoint = New Point(470 + (90 - size.Width), yPos)
                    e.Graphics.DrawString(mystr, pFont, mybrush, pPoint)
                    ' balQ adds each printed balance1, with Val turning empty or non-numeric text
                    ' into 0. The sum carries across pages because balQ is cleared only on the
                    ' last page.
                    balQ = balQ + Val("" & (dr.Cells("balance1").Value) & "")


                    ' A zero or empty amount is shown as "-". Otherwise it gets setting.Deci
                    ' decimals: Deci 2 builds the pattern "0.00", so 3.456 prints as 3.46.
                    If Val("" & (dr.Cells("amount").Value) & "") <> 0 Then
                        mystr = Format(Val(dr.Cells("amount").Value), "0." & New String("0"c, CInt(setting.Deci)))
                    Else
                        mystr = "-"
                    End If
                    size = e.Graphics.MeasureString(mystr, pFont)
                    pPoint = New Point(705 + (90 - size.Width), yPos)
                    e.Graphics.DrawString(mystr, pFont, mybrush, pPoint)

                    ' Amounts are summed as parsed values, not as the rounded text printed above.
                    balV = balV + Val("" & (dr.Cells("amount").Value) & "")

                Else
                    mystr = "" & (dr.Cells("balance1").Value) & ""
                    size = e.Graphics.MeasureString(mystr, pFont)
                    pPoint = New Point(705 + (90 - size.Width), yPos)
                    e.Graphics.DrawString(mystr, pFont, mybrush, pPoint)
                    balQ = balQ + Val("" & (dr.Cells("balance1").Value) & "")

                End If
                mybrush.Dispose()
            End If
            ' The row font is disposed on every pass and recreated at the top of the next, which
            ' also drops a tax row's larger bold font.
            pFont.Dispose()

            ' When the page is full, the next grid row number is saved so the following call
            ' resumes there instead of repeating row r.
            If cntRow >= RowPerPage Then
                curRow = r + 1
                Exit For
            End If

        Next

        ' Whether another page follows depends on comparing curPage with TotalPage, not on whether
        ' rows remain. TotalPage therefore has to match the number of RowPerPage-sized pages the
        ' grid fills.
        If curPage < TotalPage Then
            yPos = yPos + 25
            pPoint = New Point(50, yPos)
            pPoint1 = New Point(800, yPos)
            e.Graphics.DrawLine(myPen, pPoint, pPoint1)

            yPos = yPos + 10

            pFont = New Font("Arial", 10, FontStyle.Regular)
            ' The running totals so far are printed unformatted through CStr, in the same column
            ' slots as the row values.
            If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                mystr = CStr(balQ)
                size = e.Graphics.MeasureString(mystr, pFont)
                mybrush = New SolidBrush(Color.Black)
                pPoint = New Point(470 + (90 - size.Width), yPos)
                e.Graphics.DrawString(mystr, pFont, mybrush, pPoint)

                mystr = CStr(balV)
                size = e.Graphics.MeasureString(mystr, pFont)
                mybrush = New SolidBrush(Color.Black)
                pPoint = New Point(705 + (90 - size.Width), yPos)
                e.Graphics.DrawString(mystr, pFont, mybrush, pPoint)

            Else
                mystr = CStr(balQ)
                size = e.Graphics.MeasureString(mystr, pFont)
                mybrush = New SolidBrush(Color.Black)
                pPoint = New Point(705 + (90 - size.Width), yPos)
                e.Graphics.DrawString(mystr, pFont, mybrush, pPoint)

            End If

            yPos = yPos + 25
            pPoint = New Point(50, yPos)
            pPoint1 = New Point(800, yPos)
            e.Graphics.DrawLine(myPen, pPoint, pPoint1)

            ' Setting HasMorePages makes the print document raise this handler again, and the next
            ' call picks up the updated curRow and curPage.
            e.HasMorePages = True


            ' Print the page number
            curPage = curPage + 1

            yPos = yPos + 10
            pFont = New Font("Arial", 10, FontStyle.Regular)
            ' curPage has already been advanced, so this names the page about to be printed.
            sStr = "Continue on Page " & curPage
            size = e.Graphics.MeasureString(sStr, pFont)
            mybrush = New SolidBrush(Color.Black)
            pPoint = New Point(50 + (750 - size.Width), yPos)
            e.Graphics.DrawString(sStr, pFont, mybrush, pPoint)

        Else
            ' On the final page, the grand totals are drawn in bold and both accumulators are then
            ' cleared.
            yPos = yPos + 25
            pPoint = New Point(50, yPos)
            pPoint1 = New Point(800, yPos)
            e.Graphics.DrawLine(myPen, pPoint, pPoint1)

            yPos = yPos + 10

            pFont = New Font("Arial", 10, FontStyle.Bold)
            If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                mystr = CStr(balQ)
                size = e.Graphics.MeasureString(mystr, pFont)
                mybrush = New SolidBrush(Color.Black)
                pPoint = New Point(470 + (90 - size.Width), yPos)
                e.Graphics.DrawString(mystr, pFont, mybrush, pPoint)

                mystr = CStr(balV)
                size = e.Graphics.MeasureString(mystr, pFont)
                mybrush = New SolidBrush(Color.Black)
                pPoint = New Point(705 + (90 - size.Width), yPos)
                e.Graphics.DrawString(mystr, pFont, mybrush, pPoint)
                balQ = 0
                balV = 0
            Else
                mystr = CStr(balQ)
                size = e.Graphics.MeasureString(mystr, pFont)
                mybrush = New SolidBrush(Color.Black)
                pPoint = New Point(705 + (90 - size.Width), yPos)
                e.Graphics.DrawString(mystr, pFont, mybrush, pPoint)
                balV = 0
                balQ = 0
            End If

            yPos = yPos + 25
            pPoint = New Point(50, yPos)
            pPoint1 = New Point(800, yPos)
            e.Graphics.DrawLine(myPen, pPoint, pPoint1)

            ' The end marker is right-aligned to x 800, while the optional print stamp shares its
            ' line at the left edge.
            yPos = yPos + 1
            pFont = New Font("Arial", 7, FontStyle.Regular)
            sStr = "**** End of document ****"
            size = e.Graphics.MeasureString(sStr, pFont)
            mybrush = New SolidBrush(Color.Black)
            pPoint = New Point(50 + (750 - size.Width), yPos)
            e.Graphics.DrawString(sStr, pFont, mybrush, pPoint)

            ' A setting.PrintReportDateTime of "N" suppresses the stamp, "D" prints the date only,
            ' and "T" prints the date and time.
            If setting.PrintReportDateTime <> "N" Then
                If setting.PrintReportDateTime = "D" Then
                    sStr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setting.PrintReportDateTime = "T" Then
                    sStr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                size = e.Graphics.MeasureString(sStr, pFont)
                mybrush = New SolidBrush(Color.Black)
                pPoint = New Point(50, yPos)
                e.Graphics.DrawString(sStr, pFont, mybrush, pPoint)
            End If

            ' Resetting the paging state and totals lets the next print or preview from this form
            ' start again at row 1 on page 1.
            curRow = 1
            curPage = 1
            balQ = 0
            balV = 0
            e.HasMorePages = False
        End If
        myPen.Dispose()
        pFont.Dispose()
        pFontD.Dispose()
        mybrush.Dispose()

    End Sub


End Class
