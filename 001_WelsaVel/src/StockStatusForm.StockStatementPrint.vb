' Draws one page of a stock statement each time the print document raises its PrintPage event,
' reading the form's report table repDt and its form-level paging state. Each page gets the
' company header, the report title with its period and an optional store line, and a column
' header. The column layout depends on whether myLoadList selects value mode and whether it adds a
' batch column. Rows are then drawn from curRow onward, by their indexon kind, until RowPerPage
' rows are used or a SEPARATE break occurs. curRow, curPage and the running totalValue carry over
' to the next call. The final page adds the net total and footer, then resets that state for the
' next print run.
Imports WelsaVel.CompanyModule
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports OfficeOpenXml

Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Matches the PrintPageEventHandler signature. Before printing starts, curPage, TotalPage,
    ''' RowPerPage and repDt must be set, and curRow must be a 1-based row number.
    ''' </summary>
    Public Sub Stock_Statement_Print(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim newfont As Font
        Dim newbrush As SolidBrush
        Dim newPoint As Point
        Dim newPen As Pen
        Dim y_Axis As Double
        Const indent As Single = 50
        Dim prnstr As String
        Dim user As String = String.Empty
        Dim printwith, striwith As SizeF
        Dim fact As String = String.Empty
        ' The page number is printed only when there is more than one page. Its right edge sits at
        ' 800, since x = 50 + (750 - width). For example, a 120-wide string starts at x = 680.
        If TotalPage > 1 Then
            fact = "Page : " & curPage & " of " & TotalPage
            newfont = New Font("Courier New", 10, FontStyle.Regular)
            Dim pagebrush = New SizeF(e.Graphics.MeasureString(fact, newfont))
            newbrush = New SolidBrush(Color.Black)
            newPoint = New Point(indent + (750 - pagebrush.Width), 10)
            e.Graphics.DrawString(fact, newfont, newbrush, newPoint)
        End If
        y_Axis = 30
        newfont = New Font("Times New Roman", 24, FontStyle.Bold)
        striwith = New SizeF(e.Graphics.MeasureString(compname, newfont))
        newbrush = New SolidBrush(Color.Blue)
        ' Centres the text on x = 450 using 50 + (800 - width) / 2. For example, a 300-wide name
        ' starts at 50 + 250 = 300. The address, phone, title and store lines below use the same
        ' formula.
        newPoint = New Point(indent + (800 - striwith.Width) / 2, y_Axis)
        e.Graphics.DrawString(compname, newfont, newbrush, newPoint)
        newfont = New Font("Arial", 10, FontStyle.Regular)
        y_Axis = y_Axis + 40
        striwith = New SizeF(e.Graphics.MeasureString(companyadd, newfont))
        newbrush = New SolidBrush(Color.Black)
        newPoint = New Point(indent + (800 - striwith.Width) / 2, y_Axis)
        e.Graphics.DrawString(companyadd, newfont, newbrush, newPoint)
        y_Axis = y_Axis + 20
        striwith = New SizeF(e.Graphics.MeasureString(companyAdd1, newfont))
        newbrush = New SolidBrush(Color.Black)
        newPoint = New Point(indent + (800 - striwith.Width) / 2, y_Axis)
        e.Graphics.DrawString(companyAdd1, newfont, newbrush, newPoint)
        y_Axis = y_Axis + 20
        striwith = New SizeF(e.Graphics.MeasureString(compphon, newfont))
        newbrush = New SolidBrush(Color.Black)
        newPoint = New Point(indent + (800 - striwith.Width) / 2, y_Axis)
        e.Graphics.DrawString(compphon, newfont, newbrush, newPoint)
        y_Axis = y_Axis + 20
        prnstr = "STOCK STATEMENT " & lblPeriod.Text
        newfont = New Font("Arial", 14, FontStyle.Bold)
        striwith = New SizeF(e.Graphics.MeasureString(prnstr, newfont))
        newbrush = New SolidBrush(Color.Black)
        newPoint = New Point(indent + (800 - striwith.Width) / 2, y_Axis)
        e.Graphics.DrawString(prnstr, newfont, newbrush, newPoint)
        ' The store line appears only for a non-empty store name. Without it, the header rule and
        ' everything below sit 20 units higher.
        If myStoreName IsNot Nothing AndAlso myStoreName.Length > 0 Then
            y_Axis += 20
            prnstr = "Store : " & myStoreName
            newfont = New Font("Arial", 12, FontStyle.Bold)
            striwith = New SizeF(e.Graphics.MeasureString(prnstr, newfont))
            newbrush = New SolidBrush(Color.Black)
            newPoint = New Point(indent + (800 - striwith.Width) / 2, y_Axis)
            e.Graphics.DrawString(prnstr, newfont, newbrush, newPoint)
        End If
        ' This pen is reused for every rule on the page, including the short lines drawn for
        ' "line" rows.
        newPen = New Pen(Color.Black, 1)
        y_Axis += 25
        Dim x1 As Point = New Point(50, y_Axis)
        Dim x2 As Point = New Point(800, y_Axis)
        e.Graphics.DrawLine(newPen, x1, x2)
        y_Axis += 5
        newfont = New Font("Arial", 10, FontStyle.Bold)
        Dim sno As String = "S.No."
        printwith = New SizeF(e.Graphics.MeasureString(sno, newfont))
        newbrush = New SolidBrush(Color.Black)
        newPoint = New Point(50, y_Axis)
        e.Graphics.DrawString(sno, newfont, newbrush, newPoint)
        Dim desc As String = "Description"
        printwith = New SizeF(e.Graphics.MeasureString(desc, newfont))
        newbrush = New SolidBrush(Color.Black)
        newPoint = New Point(125, y_Axis)
        e.Graphics.DrawString(desc, newfont, newbrush, newPoint)
        ' A myLoadList starting with "value" selects the wide layout with Rate and Amount columns.
        ' Any other value gives the quantity-only layout in the Else branch. The item and total
        ' rows below repeat this same test, so their x positions must stay in step with these
        ' headings.
        If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
            desc = "Packing"
            printwith = New SizeF(e.Graphics.MeasureString(desc, newfont))
            newbrush = New SolidBrush(Color.Black)
            newPoint = New Point(370, y_Axis)
            e.Graphics.DrawString(desc, newfont, newbrush, newPoint)
            ' A myLoadList ending in "batch" adds a batch column. Its heading text comes from
            ' Setting.BatchHeading, not a fixed label.
            If Microsoft.VisualBasic.Right(myLoadList, 5) = "batch" Then
                desc = Setting.BatchHeading
                printwith = New SizeF(e.Graphics.MeasureString(desc, newfont))
                newbrush = New SolidBrush(Color.Black)
                newPoint = New Point(430, y_Axis)
                e.Graphics.DrawString(desc, newfont, newbrush, newPoint)
            End If
            desc = "Stock"
            printwith = New SizeF(e.Graphics.MeasureString(desc, newfont))
            newbrush = New SolidBrush(Color.Black)
            ' Right-aligns "Stock" in a 90-wide box ending at 560. Item quantities below are
            ' right-aligned to 550 (460 + 90).
            newPoint = New Point(470 + (90 - printwith.Width), y_Axis)
            e.Graphics.DrawString(desc, newfont, newbrush, newPoint)
            desc = "Unit"
            printwith = New SizeF(e.Graphics.MeasureString(desc, newfont))
            newbrush = New SolidBrush(Color.Black)
            newPoint = New Point(565, y_Axis)
            e.Graphics.DrawString(desc, newfont, newbrush, newPoint)
            desc = "Rate"
            printwith = New SizeF(e.Graphics.MeasureString(desc, newfont))
            newbrush = New SolidBrush(Color.Black)
            newPoint = New Point(620 + (80 - printwith.Width), y_Axis)
            e.Graphics.DrawString(desc, newfont, newbrush, newPoint)
            desc = "Amount"
            printwith = New SizeF(e.Graphics.MeasureString(desc, newfont))
            newbrush = New SolidBrush(Color.Black)
            newPoint = New Point(705 + (90 - printwith.Width), y_Axis)
            e.Graphics.DrawString(desc, newfont, newbrush, newPoint)
        Else
            ' In quantity-only mode there are no rate or amount columns. Packing, batch, stock and
            ' unit spread further right, and Unit is right-aligned to end at 795.
            desc = "Packing"
            printwith = New SizeF(e.Graphics.MeasureString(desc, newfont))
            newbrush = New SolidBrush(Color.Black)
            newPoint = New Point(400, y_Axis)
            e.Graphics.DrawString(desc, newfont, newbrush, newPoint)
            If Microsoft.VisualBasic.Right(myLoadList, 5) = "batch" Then
                desc = Setting.BatchHeading
                printwith = New SizeF(e.Graphics.MeasureString(desc, newfont))
                newbrush = New SolidBrush(Color.Black)
                newPoint = New Point(530, y_Axis)
                e.Graphics.DrawString(desc, newfont, newbrush, newPoint)
            End If
            desc = "Stock"
            printwith = New SizeF(e.Graphics.MeasureString(desc, newfont))
            newbrush = New SolidBrush(Color.Black)
            newPoint = New Point(655 + (90 - printwith.Width), y_Axis)
            e.Graphics.DrawString(desc, newfont, newbrush, newPoint)
            desc = "Unit"
            printwith = New SizeF(e.Graphics.MeasureString(desc, newfont))
            newbrush = New SolidBrush(Color.Black)
            newPoint = New Point(755 + (40 - printwith.Width), y_Axis)
            e.Graphics.DrawString(desc, newfont, newbrush, newPoint)
        End If
        y_Axis += 20
        x1 = New Point(50, y_Axis)
        x2 = New Point(800, y_Axis)
        e.Graphics.DrawLine(newPen, x1, x2)
        ' Steps back 10 because every row adds 18 before drawing. The first row therefore lands 8
        ' below the header rule.
        y_Axis -= 10
        Dim rowFont As New Font("Arial", 10, FontStyle.Regular)
        Dim row As Integer = 0
        Dim sr As Integer
        ' curRow is 1-based, so row i is read from index i - 1. On a later page, the loop resumes
        ' where the previous page stopped.
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            sr = i
            If repDr("indexon") = "group" Then
                newfont = New Font("Arial", 11, FontStyle.Bold)
                row += 1
                y_Axis = y_Axis + 18
                ' Shading uses the absolute row number, not the row count on this page, so the
                ' banding continues unbroken across pages. For example, rows 2, 4 and 6 get the
                ' light fill.
                If sr Mod 2 = 0 Then
                    Dim rec As New RectangleF(50, y_Axis - 3, 750, 18)
                    Dim brh As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(brh, rec)
                End If
                prnstr = repDr("billname")
                printwith = New SizeF(e.Graphics.MeasureString(prnstr, newfont))
                newbrush = New SolidBrush(Color.Black)
                newPoint = New Point(50, y_Axis)
                e.Graphics.DrawString(prnstr, newfont, newbrush, newPoint)
            ElseIf repDr("indexon") = "item" Then
                Dim itmfont As Font
                itmfont = New Font("Arial", 9, FontStyle.Regular)
                row += 1
                y_Axis = y_Axis + 18
                If sr Mod 2 = 0 Then
                    Dim rec As New RectangleF(50, y_Axis - 3, 750, 18)
                    Dim brh As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(brh, rec)
                End If
                ' The serial number is cut to 20 characters and right-aligned to end at x = 100
                ' (40 + 60).
                prnstr = Mid$(repDr("sno"), 1, 20)
                printwith = New SizeF(e.Graphics.MeasureString(prnstr, itmfont))
                newbrush = New SolidBrush(Color.Black)
                newPoint = New Point(40 + (60 - printwith.Width), y_Axis)
                e.Graphics.DrawString(prnstr, itmfont, newbrush, newPoint)
                ' When Setting.Itmcode is "A", a code column of up to 15 characters is shown. The
                ' name then moves to x = 215 and is cut to 30 characters. Otherwise the name
                ' starts at x = 110 and may run to 45 characters.
                If Setting.Itmcode = "A" Then
                    prnstr = Mid$(repDr("code"), 1, 15)
                    printwith = New SizeF(e.Graphics.MeasureString(prnstr, itmfont))
                    newbrush = New SolidBrush(Color.Black)
                    newPoint = New Point(110, y_Axis)
                    e.Graphics.DrawString(prnstr, itmfont, newbrush, newPoint)
                    prnstr = Mid$(repDr("billname"), 1, 30)
                    printwith = New SizeF(e.Graphics.MeasureString(prnstr, New Font("Arial Narrow", 9, FontStyle.Regular)))
                    newbrush = New SolidBrush(Color.Black)
                    newPoint = New Point(215, y_Axis)
                    e.Graphics.DrawString(prnstr, New Font("Arial Narrow", 9, FontStyle.Regular), newbrush, newPoint)
                Else
                    prnstr = Mid$(repDr("billname"), 1, 45)
                    printwith = New SizeF(e.Graphics.MeasureString(prnstr, New Font("Arial Narrow", 9, FontStyle.Regular)))
                    newbrush = New SolidBrush(Color.Black)
                    newPoint = New Point(110, y_Axis)
                    e.Graphics.DrawString(prnstr, New Font("Arial Narrow", 9, FontStyle.Regular), newbrush, newPoint)
                End If
                ' A DBNull packing prints as an empty string.
                If Not IsDBNull(repDr("packing")) Then
                    prnstr = Mid$(repDr("packing"), 1, 20)
                Else
                    prnstr = ""
                End If
                printwith = New SizeF(e.Graphics.MeasureString(prnstr, itmfont))
                newbrush = New SolidBrush(Color.Black)
                newPoint = New Point(400, y_Axis)
                e.Graphics.DrawString(prnstr, itmfont, newbrush, newPoint)
                If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                    If Microsoft.VisualBasic.Right(myLoadList, 5) = "batch" Then
                        ' In value mode the batch text is cut to 10 characters to fit before the
                        ' stock column at 460. The quantity-only branch allows 20.
                        If Not IsDBNull(repDr("batch")) Then
                            prnstr = Mid$(repDr("batch"), 1, 10)
                        Else
                            prnstr = ""
                        End If
                        printwith = New SizeF(e.Graphics.MeasureString(prnstr, itmfont))
                        newbrush = New SolidBrush(Color.Black)
                        newPoint = New Point(430, y_Axis)
                        e.Graphics.DrawString(prnstr, itmfont, newbrush, newPoint)
                    End If
                    prnstr = repDr("qty")
                    printwith = New SizeF(e.Graphics.MeasureString(prnstr, itmfont))
                    newbrush = New SolidBrush(Color.Black)
                    newPoint = New Point(460 + (90 - printwith.Width), y_Axis)
                    e.Graphics.DrawString(prnstr, itmfont, newbrush, newPoint)
                    ' A missing unit prints as an empty string. Both IIf arguments are evaluated,
                    ' but the row value is only chosen when it is not DBNull.
                    prnstr = IIf(Not IsDBNull(repDr("unit")), repDr("unit"), "")
                    printwith = New SizeF(e.Graphics.MeasureString(prnstr, itmfont))
                    newbrush = New SolidBrush(Color.Black)
                    newPoint = New Point(555, y_Axis)
                    e.Graphics.DrawString(prnstr, itmfont, newbrush, newPoint)
                    ' The decimal places come from Setting.Deci. For example, Deci = 2 builds the
                    ' format "0.00", so a rate of 12.5 prints as "12.50".
                    prnstr = Format(Val(repDr("rate") & String.Empty), "0." & StrDup(Setting.Deci, "0"))
                    printwith = New SizeF(e.Graphics.MeasureString(prnstr, itmfont))
                    newbrush = New SolidBrush(Color.Black)
                    newPoint = New Point(620 + (80 - printwith.Width), y_Axis)
                    e.Graphics.DrawString(prnstr, itmfont, newbrush, newPoint)
                    ' A zero amount prints as "-" instead of a formatted zero. It is still added
                    ' to the total below.
                    If Val(repDr("amount")) <> 0 Then
                        prnstr = Format(Val(repDr("amount")), "0." & StrDup(Setting.Deci, "0"))
                    Else
                        prnstr = "-"
                    End If
                    printwith = New SizeF(e.Graphics.MeasureString(prnstr, itmfont))
                    newbrush = New SolidBrush(Color.Black)
                    newPoint = New Point(705 + (90 - printwith.Width), y_Axis)
                    e.Graphics.DrawString(prnstr, itmfont, newbrush, newPoint)
                    ' totalValue is not reset between pages. The Net Total on the final page is
                    ' therefore the sum of every item row across all pages.
                    totalValue += repDr("amount")
                Else
                    If Microsoft.VisualBasic.Right(myLoadList, 5) = "batch" Then
                        If Not IsDBNull(repDr("batch")) Then
                            prnstr = Mid$(repDr("batch"), 1, 20)
                        Else
                            prnstr = ""
                        End If
                        printwith = New SizeF(e.Graphics.MeasureString(prnstr, itmfont))
                        newbrush = New SolidBrush(Color.Black)
                        newPoint = New Point(530, y_Axis)
                        e.Graphics.DrawString(prnstr, itmfont, newbrush, newPoint)
                    End If
                    prnstr = repDr("qty")
                    printwith = New SizeF(e.Graphics.MeasureString(prnstr, itmfont))
                    newbrush = New SolidBrush(Color.Black)
                    newPoint = New Point(655 + (90 - printwith.Width), y_Axis)
                    e.Graphics.DrawString(prnstr, itmfont, newbrush, newPoint)
                    prnstr = IIf(Not IsDBNull(repDr("unit")), repDr("unit"), "")
                    printwith = New SizeF(e.Graphics.MeasureString(prnstr, itmfont))
                    newbrush = New SolidBrush(Color.Black)
                    newPoint = New Point(755, y_Axis)
                    e.Graphics.DrawString(prnstr, itmfont, newbrush, newPoint)
                    ' In quantity-only mode the running total adds the totqty column instead of
                    ' amount.
                    totalValue += repDr("totqty")
                End If
            ElseIf repDr("indexon") = "line" Then
                ' A "line" row draws a rule across the right-hand numeric columns (x 500 to 800).
                ' It still counts toward RowPerPage.
                row += 1
                y_Axis = y_Axis + 20
                x1.X = 500
                x1.Y = y_Axis
                x2.X = 800
                x2.Y = y_Axis
                e.Graphics.DrawLine(newPen, x1, x2)
            ElseIf repDr("indexon") = "total" Then
                row += 1
                y_Axis += 10
                ' newfont still holds the last font assigned on this page. That is Arial 11 bold
                ' if a group row came earlier, otherwise the Arial 10 bold header font. The label
                ' is right-aligned to 595 in value mode or 645 otherwise.
                prnstr = repDr("billname") & String.Empty
                printwith = New SizeF(e.Graphics.MeasureString(prnstr, newfont))
                newbrush = New SolidBrush(Color.Black)
                If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                    newPoint = New Point(505 + (90 - printwith.Width), y_Axis)
                Else
                    newPoint = New Point(555 + (90 - printwith.Width), y_Axis)
                End If
                e.Graphics.DrawString(prnstr, newfont, newbrush, newPoint)
                ' The total row's amount lines up under the Amount column (ends at 795) in value
                ' mode. In quantity-only mode it lines up under the Stock column (ends at 745).
                prnstr = Format(Val(repDr("amount") & String.Empty), "0." & StrDup(Setting.Deci, "0"))
                printwith = New SizeF(e.Graphics.MeasureString(prnstr, newfont))
                newbrush = New SolidBrush(Color.Black)
                If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                    newPoint = New Point(705 + (90 - printwith.Width), y_Axis)
                Else
                    newPoint = New Point(655 + (90 - printwith.Width), y_Axis)
                End If
                e.Graphics.DrawString(prnstr, newfont, newbrush, newPoint)
                ' With SEPARATE chosen in cmbPrint, each total row ends the page. curRow points at
                ' the following row so the next page starts there.
                If cmbPrint.Text = "SEPARATE" Then
                    curRow = i + 1
                    Exit For
                End If
            End If
            ' Every drawn row kind counts toward RowPerPage. For example, with RowPerPage = 40 and
            ' curRow = 1, the page stops after row 40 and the next call starts at row 41.
            If row >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        ' Whether another page follows is decided by comparing curPage with TotalPage, not by
        ' whether rows remain. TotalPage must therefore match the number of pages the loop will
        ' actually produce.
        If Not curPage >= TotalPage Then
            y_Axis = y_Axis + 25
            x1.X = 50
            x1.Y = y_Axis
            x2.X = 800
            x2.Y = y_Axis
            e.Graphics.DrawLine(newPen, x1, x2)
            ' Setting HasMorePages to True makes the print document raise PrintPage again for the
            ' next page.
            e.HasMorePages = True

            ' curPage is advanced before the continuation text, so "Continue on Page" shows the
            ' number of the page about to be printed.
            curPage += 1
            y_Axis = y_Axis + 10
            newfont = New Font("Arial", 10, FontStyle.Regular)
            prnstr = "Continue on Page " & curPage
            printwith = New SizeF(e.Graphics.MeasureString(prnstr, newfont))
            newbrush = New SolidBrush(Color.Black)
            newPoint = New Point(50 + (750 - printwith.Width), y_Axis)
            e.Graphics.DrawString(prnstr, newfont, newbrush, newPoint)
        Else
            y_Axis += 25
            x1.X = 50
            x1.Y = y_Axis
            x2.X = 800
            x2.Y = y_Axis
            e.Graphics.DrawLine(newPen, x1, x2)
            y_Axis = y_Axis + 10
            newfont = New Font("Arial", 10, FontStyle.Regular)
            prnstr = "Net Total"
            printwith = New SizeF(e.Graphics.MeasureString(prnstr, newfont))
            newbrush = New SolidBrush(Color.Black)
            ' The Net Total label uses the value-mode position (right edge 595) in both layouts.
            newPoint = New Point(505 + (90 - printwith.Width), y_Axis)
            e.Graphics.DrawString(prnstr, newfont, newbrush, newPoint)

            newfont = New Font("Arial", 10, FontStyle.Regular)
            ' The net total always uses two decimals, regardless of Setting.Deci.
            prnstr = Format(totalValue, "0.00")
            printwith = New SizeF(e.Graphics.MeasureString(prnstr, newfont))
            newbrush = New SolidBrush(Color.Black)
            newPoint = New Point(50 + (750 - printwith.Width), y_Axis)
            e.Graphics.DrawString(prnstr, newfont, newbrush, newPoint)

            y_Axis += 25
            x1.X = 50
            x1.Y = y_Axis
            x2.X = 800
            x2.Y = y_Axis
            e.Graphics.DrawLine(newPen, x1, x2)

            y_Axis = y_Axis + 1
            newfont = New Font("Arial", 7, FontStyle.Regular)
            prnstr = "**** End of document ****"
            printwith = New SizeF(e.Graphics.MeasureString(prnstr, newfont))
            newbrush = New SolidBrush(Color.Black)
            newPoint = New Point(50 + (750 - printwith.Width), y_Axis)
            e.Graphics.DrawString(prnstr, newfont, newbrush, newPoint)
            ' PrintReportDateTime "N" omits the print stamp, "D" prints the date only, and "T"
            ' prints date and time. The stamp goes at the left edge, on the same line as the end
            ' marker.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    prnstr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    prnstr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                printwith = New SizeF(e.Graphics.MeasureString(prnstr, newfont))
                newbrush = New SolidBrush(Color.Black)
                newPoint = New Point(50, y_Axis)
                e.Graphics.DrawString(prnstr, newfont, newbrush, newPoint)
            End If
            ' Resets the paging state and the running total so a later print or preview starts
            ' again at row 1, page 1, with a zero total.
            curRow = 1
            curPage = 1
            totalValue = 0.0
            e.HasMorePages = False
        End If
    End Sub
End Class
