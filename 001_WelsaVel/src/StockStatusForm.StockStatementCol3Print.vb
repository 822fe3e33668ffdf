' Draws one printed page of the stock statement as a PrintPage handler, laying the report rows out
' in three side-by-side blocks 250 units apart. Each call prints the page counter, company heading
' and column titles, then walks the form's report table from curRow, placing group, item, line and
' total rows by their col and indexon fields. The form fields curRow, curPage, TotalPage and
' RowPerPage carry the position from one call to the next. The printing framework keeps calling
' while HasMorePages is True, and the last page sets it False after the end-of-document footer.
' Number formats and the print-date stamp come from setupmodule.Setting.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

#Region "Print"
    ''' <summary>
    ''' Coordinates are in the page units of e.Graphics, and the usable band runs from x 50 to 800.
    ''' Centred text is therefore placed at 50 + (750 - width) / 2 and right-aligned text at 50 +
    ''' (750 - width). For a title 200 wide that gives x 325, so its right edge falls at 525,
    ''' equally far from both margins.
    ''' </summary>
    Public Sub Stock_Statement_Col3_Print(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim Head As String = String.Empty
        ' Running vertical position on the page. Every block below adds its own height to it
        ' before drawing, and being Double it is converted to Integer each time a Point is built.
        Dim strleft As Double
        Dim sizeis As SizeF
        Dim fontnow As Font
        Dim brushnow As SolidBrush
        Dim pointnow As Point
        Dim startpoint As Point
        Dim endpoint As Point
        Dim pennow As Pen

        ' The page counter is printed only for reports of more than one page, right-aligned so its
        ' right edge sits at x 800.
        If TotalPage > 1 Then
            Head = "Page : " + curPage.ToString + " of " + TotalPage.ToString
            fontnow = New Font("Courier New", 10, FontStyle.Regular)
            sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
            brushnow = New SolidBrush(Color.Black)
            pointnow = New Point((50) + ((750 - sizeis.Width)), 10)
            e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)
        End If

        ' The heading steps down by fixed amounts: the name at y 30, the address lines at 70 and
        ' 90, the phone at 110 and the title at 130.
        strleft = 30
        fontnow = New Font("Arial", 10, FontStyle.Regular)
        sizeis = New SizeF(e.Graphics.MeasureString(CompanyModule.compname, fontnow))
        brushnow = New SolidBrush(Color.Blue)
        pointnow = New Point(((50) + ((750 - sizeis.Width) / 2)), strleft)
        e.Graphics.DrawString(CompanyModule.compname, fontnow, brushnow, pointnow)

        fontnow = New Font("Courier New", 14, FontStyle.Regular)
        strleft = strleft + 40
        sizeis = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(((50) + ((750 - sizeis.Width) / 2)), strleft)
        e.Graphics.DrawString(CompanyModule.companyadd, fontnow, brushnow, pointnow)


        strleft = strleft + 20
        sizeis = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(((50) + ((750 - sizeis.Width) / 2)), strleft)
        e.Graphics.DrawString(CompanyModule.companyAdd1, fontnow, brushnow, pointnow)


        strleft = strleft + 20
        sizeis = New SizeF(e.Graphics.MeasureString(CompanyModule.compphon, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(((50) + ((750 - sizeis.Width) / 2)), strleft)
        e.Graphics.DrawString(CompanyModule.compphon, fontnow, brushnow, pointnow)

        strleft = strleft + 20
        Head = "Stock Statement " + lblPeriod.Text
        fontnow = New Font("Courier New", 14, FontStyle.Bold)
        sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(((50) + ((750 - sizeis.Width) / 2)), strleft)
        e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

        ' Draws the top rule of the column titles at y 155, plus separators at x 295 and 545 that
        ' split the 50 to 800 band into three 250-wide blocks. The separators run 33 down,
        ' reaching y 188, where the first body row is drawn.
        pennow = New Pen(Color.Black, 1)
        strleft = strleft + 25
        startpoint = New Point(50, strleft)
        endpoint = New Point(800, strleft)
        e.Graphics.DrawLine(pennow, startpoint, endpoint)
        startpoint = New Point(295, strleft)
        endpoint = New Point(295, strleft + 33)
        e.Graphics.DrawLine(pennow, startpoint, endpoint)
        startpoint = New Point(545, strleft)
        endpoint = New Point(545, strleft + 33)
        e.Graphics.DrawLine(pennow, startpoint, endpoint)

        strleft = strleft + 5
        ' The three title sets repeat the same positions at offsets 0, 250 and 500 from x 50,
        ' matching the colnextX values used for body rows.
        fontnow = New Font("Arial Narrow", 8, FontStyle.Bold)
        Head = "S.N."
        sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(50, strleft)
        e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

        Head = "Description"
        sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(70, strleft)
        e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

        Head = "Packing"
        sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(180, strleft)
        e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

        Head = "Stock"
        sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
        brushnow = New SolidBrush(Color.Black)
        ' Right-aligns the title so its right edge meets x 270, where Unit starts; item quantities
        ' use the same 200 + (70 - width) rule.
        pointnow = New Point(200 + (70 - sizeis.Width), strleft)
        e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

        Head = "Unit"
        sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(270, strleft)
        e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

        Head = "S.N."
        sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(300, strleft)
        e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

        Head = "Description"
        sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(320, strleft)
        e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

        Head = "Packing"
        sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(430, strleft)
        e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

        Head = "Stock"
        sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(450 + (70 - sizeis.Width), strleft)
        e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

        Head = "Unit"
        sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(520, strleft)
        e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

        Head = "S.N."
        sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(550, strleft)
        e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

        Head = "Description"
        sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(570, strleft)
        e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

        Head = "Packing"
        sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(680, strleft)
        e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

        Head = "Stock"
        sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(700 + (70 - sizeis.Width), strleft)
        e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

        Head = "Unit"
        sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
        brushnow = New SolidBrush(Color.Black)
        pointnow = New Point(770, strleft)
        e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

        ' Bottom rule under the titles, always at y 180 because every step above is fixed.
        strleft = strleft + 20
        startpoint = New Point(50, strleft)
        endpoint = New Point(800, strleft)
        e.Graphics.DrawLine(pennow, startpoint, endpoint)

        ' Backs up 10 so that the first body row, which adds 18 before drawing, lands at 188.
        ' startf keeps this 170 as the top that every block returns to.
        strleft = strleft - 10

        Dim fontb As New Font("Arial", 12, FontStyle.Bold)
        Dim fontcomp As Font
        ' i counts the rows drawn on this page and drives both the block switch at 45 and 90 and
        ' the page break at RowPerPage. startf1 receives the y reached when a block was left.
        Dim i As Integer = 0
        Dim colnextX As Integer = 0
        Dim startf As Integer = strleft
        Dim startf1 As Integer = 0
        ' curRow is 1-based, hence the a - 1 index. On the first page it must hold 1; on later
        ' pages it holds the row after the previous page's last one.
        For a As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(a - 1)

            ' After 45 and again after 90 counted rows, the y position returns to the top of the
            ' body, while the x offset comes from the row's own col field. The y being left is
            ' saved in startf1 for the footer.
            If (i = 45 Or i = 90) Then
                startf1 = strleft
                strleft = startf
            End If

            ' col picks the block: first gives offset 0, second 250 and any other value 500. For
            ' the first two blocks, the separator at 295 or 545 is also extended through the
            ' 18-unit band this row is about to use.
            If repDr("col") = "first" Then
                colnextX = 0
                startpoint = New Point(295, strleft + 18)
                endpoint = New Point(295, strleft + 18 + 18)
                e.Graphics.DrawLine(pennow, startpoint, endpoint)
            ElseIf repDr("col") = "second" Then
                colnextX = 250
                startpoint = New Point(545, strleft + 18)
                endpoint = New Point(545, strleft + 18 + 18)
                e.Graphics.DrawLine(pennow, startpoint, endpoint)
            Else

                colnextX = 500
            End If

            ' group rows print the name in Arial 9 bold. The previous fontnow is disposed first
            ' and the new font stays current, so a later total row on the page is drawn in it.
            If repDr("indexon") = "group" Then
                fontnow.Dispose()
                fontnow = New Font("Arial", 9, FontStyle.Bold)
                i = i + 1
                strleft = strleft + 18
                Head = repDr("billname")
                sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
                brushnow = New SolidBrush(Color.Black)
                pointnow = New Point(colnextX + 50, strleft)
                e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)
                brushnow.Dispose()

            ElseIf repDr("indexon") = "item" Then

                ' item rows use a font created and disposed within this branch. Mid cuts the text
                ' fields to 20, 5 and 3 characters so they fit between the fixed stops at offsets
                ' 50, 70, 180, 200 and 270 within the block.
                fontcomp = New Font("Arial Narrow", 8, FontStyle.Regular)
                i = i + 1
                strleft = strleft + 18

                Head = Mid(repDr("sno"), 1, 20)
                sizeis = New SizeF(e.Graphics.MeasureString(Head, fontcomp))
                brushnow = New SolidBrush(Color.Black)
                ' Right-aligns the serial number in a 17-wide slot that ends at offset 67, just
                ' before the description at 70.
                pointnow = New Point(colnextX + 50 + (17 - sizeis.Width), strleft)
                e.Graphics.DrawString(Head, fontcomp, brushnow, pointnow)
                brushnow.Dispose()

                Head = Mid(repDr("billname"), 1, 20)
                sizeis = New SizeF(e.Graphics.MeasureString(Head, fontcomp))
                brushnow = New SolidBrush(Color.Black)
                pointnow = New Point((colnextX + 70), strleft)
                e.Graphics.DrawString(Head, fontcomp, brushnow, pointnow)
                brushnow.Dispose()

                ' A DBNull packing or unit value prints as an empty string.
                If Not IsDBNull(repDr("packing")) Then
                    Head = Mid(repDr("packing"), 1, 5)
                Else
                    Head = ""
                End If
                sizeis = New SizeF(e.Graphics.MeasureString(Head, fontcomp))
                brushnow = New SolidBrush(Color.Black)
                pointnow = New Point(colnextX + 180, strleft)
                e.Graphics.DrawString(Head, fontcomp, brushnow, pointnow)
                brushnow.Dispose()

                ' The quantity is read with Val and formatted with DeciStock decimal places. With
                ' DeciStock 3 the pattern is 0.000, so 12.5 prints as 12.500.
                Head = Format(Val(repDr("qty")), "0." & New String("0"c, setupmodule.Setting.DeciStock))
                sizeis = New SizeF(e.Graphics.MeasureString(Head, fontcomp))
                brushnow = New SolidBrush(Color.Black)
                pointnow = New Point(colnextX + 200 + (70 - sizeis.Width), strleft)
                e.Graphics.DrawString(Head, fontcomp, brushnow, pointnow)
                brushnow.Dispose()

                If Not IsDBNull(repDr("unit")) Then
                    Head = Mid(repDr("unit"), 1, 3)
                Else
                    Head = ""
                End If
                sizeis = New SizeF(e.Graphics.MeasureString(Head, fontcomp))
                brushnow = New SolidBrush(Color.Black)
                pointnow = New Point(colnextX + 270, strleft)
                e.Graphics.DrawString(Head, fontcomp, brushnow, pointnow)
                brushnow.Dispose()
                fontcomp.Dispose()


            ElseIf repDr("indexon") = "line" Then
                ' line rows draw a 112-long rule under the packing and stock columns, from offset
                ' 180 to 292, ending just before the block's separator.
                i = i + 1
                strleft = strleft + 18

                startpoint = New Point(colnextX + 180, strleft)
                endpoint = New Point(colnextX + 180 + 112, strleft)
                e.Graphics.DrawLine(pennow, startpoint, endpoint)
            ElseIf repDr("indexon") = "total" Then
                ' total rows take only 18 units in all (5 before drawing, 13 after) but still
                ' count as one row. The value is held in billname and uses Deci decimal places,
                ' right-aligned to offset 270 like quantities. It is drawn in whatever font
                ' fontnow holds at that moment.
                i = i + 1
                strleft = strleft + 5
                Head = Format(Val(repDr("billname")), "0." & New String("0"c, setupmodule.Setting.Deci))
                sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
                brushnow = New SolidBrush(Color.Black)
                pointnow = New Point(colnextX + 200 + (70 - sizeis.Width), strleft)
                e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

                strleft = strleft + 13
            End If

            ' Once RowPerPage rows have been counted, the next page resumes at the following row.
            If i >= RowPerPage Then
                curRow = a + 1
                Exit For
            End If
        Next
        ' Whether more pages follow is decided by comparing curPage with TotalPage, not by the
        ' rows left in the table.
        If curPage < TotalPage Then
            strleft = strleft + 18
            startpoint = New Point(50, strleft)
            endpoint = New Point(800, strleft)
            e.Graphics.DrawLine(pennow, startpoint, endpoint)

            ' Setting HasMorePages makes the print framework raise this handler again for the next
            ' page. curPage is advanced here so the note below shows the new page number.
            e.HasMorePages = True
            curPage = curPage + 1
            strleft = strleft + 10
            fontnow = New Font("Arial", 10, FontStyle.Regular)
            Head = "Continue on Page " & curPage
            sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
            brushnow = New SolidBrush(Color.Black)
            pointnow = New Point((50) + ((750 - sizeis.Width)), strleft)
            e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)
        Else
            ' When the last page went past 45 rows, the body continued in another block. The
            ' footer is then placed 18 below startf1, the y saved at the latest block switch,
            ' rather than below the final row.
            If i > 45 Then
                Dim h As Integer

                h = startf1 + 18
                startpoint = New Point(50, h)
                endpoint = New Point(800, h)
                e.Graphics.DrawLine(pennow, startpoint, endpoint)

                h = h + 1
                fontnow = New Font("Arial", 7, FontStyle.Regular)
                Head = "**** End of document ****"
                sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
                brushnow = New SolidBrush(Color.Black)
                pointnow = New Point((50) + ((750 - sizeis.Width)), h)
                e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

                ' N turns the print stamp off. D prints the date and T the date and time,
                ' left-aligned on the same line as the end marker.
                If setupmodule.Setting.PrintReportDateTime <> "N" Then

                    If setupmodule.Setting.PrintReportDateTime = "D" Then
                        Head = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                    ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                        Head = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                    End If

                    sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
                    brushnow = New SolidBrush(Color.Black)
                    pointnow = New Point(50, h)
                    e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

                End If
            Else
                strleft = strleft + 18
                startpoint = New Point(50, strleft)
                endpoint = New Point(800, strleft)
                e.Graphics.DrawLine(pennow, startpoint, endpoint)

                strleft = strleft + 1
                fontnow = New Font("Arial", 7, FontStyle.Regular)
                Head = "**** End of document ****"
                sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
                brushnow = New SolidBrush(Color.Black)
                pointnow = New Point((50) + ((750 - sizeis.Width)), strleft)
                e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

                If setupmodule.Setting.PrintReportDateTime <> "N" Then

                    If setupmodule.Setting.PrintReportDateTime = "D" Then
                        Head = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                    ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                        Head = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                    End If

                    sizeis = New SizeF(e.Graphics.MeasureString(Head, fontnow))
                    brushnow = New SolidBrush(Color.Black)
                    pointnow = New Point(50, strleft)
                    e.Graphics.DrawString(Head, fontnow, brushnow, pointnow)

                End If
                ' Resets paging to the first row and page so that a later print or preview of the
                ' report starts over.
                curRow = 1
                curPage = 1
            End If

            ' Ends the print job after this page.
            e.HasMorePages = False
        End If

    End Sub

#End Region

End Class
