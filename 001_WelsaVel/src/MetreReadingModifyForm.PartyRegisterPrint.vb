' Draws one page of a party register report in response to a PrintPage callback, reading prepared
' rows from repDt and placing them with GDI+ at fixed x positions. Each call prints the company
' header, the report title and the column headings. It then walks repDt from CurRow, drawing party
' ("job"), line-item ("item"), "total" and "itemTotal" rows until RowPerPage rows are on the page.
' Form-level state carries a run across calls: CurRow and CurPage mark where the next page starts,
' and totCash and totCr accumulate party amounts across pages. The last page prints grand totals,
' clears those sums and resets CurRow and CurPage to 1, so a later print starts again from the
' first row.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports CyvaVio

Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each row's kind comes from its tp column. Amounts are formatted with Setting.Deci decimals,
    ''' so Deci 2 builds the pattern "0.00". Numeric columns are right-aligned by subtracting the
    ''' measured text width from the column's right edge.
    ''' </summary>
    Sub report_PartyRegisterPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim ln As String = String.Empty
        ' Thin light gray pen for the separators under party rows, while myPen draws the black
        ' rules.
        Dim linefont As New System.Drawing.Pen(Color.LightGray, 0.01)

        Dim myFont As Font
        Dim myBrush As Brush
        Dim topM As Double
        Dim myPen As Pen
        Dim myPoint, myPoint1 As Point
        Dim subFont As Font, totalFont As Font, paraFont As Font
        Dim myRect As Rectangle
        Dim myBrushRectangle As SolidBrush
        Dim sizef As SizeF, szf As SizeF
        Dim sd As SolidBrush, spen As Pen
        Dim pagestr As String = String.Empty
        Dim pagef As Font
        Dim sztitle As SizeF
        ' W is the width after the left margin of 50. Rules run from x 50 to W + 50, which is 800
        ' by default, or 1130 when the remark column at x 800 is wanted.
        Dim W As Double = 750
        If txtRemarkCond.Text <> "Not Req." Then W = 1080
        ' The page number appears only on multi-page runs. x = 50 + (W - width) puts its right
        ' edge at W + 50, level with the end of the rules.
        If TotalPage > 1 Then
            pagestr = "Page : " & CurPage & " of " & TotalPage
            Dim pagesSize As SizeF
            pagef = New Font("Courier New", 10, FontStyle.Regular)
            pagesSize = e.Graphics.MeasureString(pagestr, pagef)
            sd = New SolidBrush(Color.Black)
            Dim pagel As New System.Drawing.Point(50 + (W - pagesSize.Width), 10)
            e.Graphics.DrawString(pagestr, pagef, sd, pagel)
        End If
        ' topM is the running y position, and each block advances it before drawing.
        topM = 30
        Dim strsz As SizeF
        'Print Title
        myFont = New Font("Times New Roman", 24, FontStyle.Bold)
        strsz = e.Graphics.MeasureString(CompName, myFont)
        myBrush = New SolidBrush(Color.Blue)
        ' The text's middle lands at 50 + (W + 50) / 2. With W = 750 and a 300-wide name, x = 50 +
        ' (800 - 300) / 2 = 300, centring it on 450.
        myPoint = New Point(50 + (W + 50 - strsz.Width) / 2, topM)
        e.Graphics.DrawString(CompName, myFont, myBrush, myPoint)
        'Print Address
        myFont = New Font("Arial", 10, FontStyle.Regular)
        topM += 40
        strsz = e.Graphics.MeasureString(companyadd, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (W + 50 - strsz.Width) / 2, topM)
        e.Graphics.DrawString(companyadd, myFont, myBrush, myPoint)

        topM += 20
        strsz = e.Graphics.MeasureString(companyAdd1, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (W + 50 - strsz.Width) / 2, topM)
        e.Graphics.DrawString(companyAdd1, myFont, myBrush, myPoint)

        topM += 20
        strsz = e.Graphics.MeasureString(compphon, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (W + 50 - strsz.Width) / 2, topM)
        e.Graphics.DrawString(compphon, myFont, myBrush, myPoint)
        'Print Heading ************************
        myFont = New Font("Courier New", 12, FontStyle.Regular)
        Dim myFontHead As Font
        Dim strHead As String

        topM += 30
        ' The title joins repFormat with the report date range, with both dates in dd-MM-yyyy.
        strHead = repFormat + " From " + Format(repDateFrom, "dd-MM-yyyy") + " To " + Format(repDateTo, "dd-MM-yyyy")
        myFontHead = New Font("Courier New", 14, FontStyle.Bold)
        Dim mySizeHead As SizeF = e.Graphics.MeasureString(strHead, myFontHead)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (W + 50 - mySizeHead.Width) / 2, topM)
        e.Graphics.DrawString(strHead, myFontHead, myBrush, myPoint)

        myPen = New Pen(Color.Black, 1)
        topM += 20
        myPoint = New Point(50, topM)
        myPoint1 = New Point(W + 50, topM)
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        topM += 10
        myFont = New Font("Courier New", 12, FontStyle.Bold)
        ' Party Name
        ln = "Party Name"
        strsz = e.Graphics.MeasureString(ln, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50, topM)
        e.Graphics.DrawString(ln, myFont, myBrush, myPoint)

        ln = "Station"
        strsz = e.Graphics.MeasureString(ln, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(330, topM)
        e.Graphics.DrawString(ln, myFont, myBrush, myPoint)


        'Cash
        ln = "Cash"
        strsz = e.Graphics.MeasureString(ln, myFont)
        myBrush = New SolidBrush(Color.Black)
        ' Right-aligned in a 90-wide cell ending at x 695, so a 40-wide heading starts at 605 + 50
        ' = 655.
        myPoint = New Point(605 + (90 - strsz.Width), topM)
        e.Graphics.DrawString(ln, myFont, myBrush, myPoint)

        'Credit
        ln = "Credit"
        strsz = e.Graphics.MeasureString(ln, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(705 + (90 - strsz.Width), topM)
        e.Graphics.DrawString(ln, myFont, myBrush, myPoint)

        ' This is the same test that widened W, so this heading appears only when the rules
        ' already reach past x 800.
        If txtRemarkCond.Text <> "Not Req." Then
            ' Remark
            ln = "Remark"
            strsz = e.Graphics.MeasureString(ln, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(800, topM)
            e.Graphics.DrawString(ln, myFont, myBrush, myPoint)
        End If

        topM += 20
        ' The second heading row, in italics, labels the columns used by item rows beneath each
        ' party row.
        myFont = New Font("Arial", 10, FontStyle.Italic)
        'ChallanNo
        ln = "Number"
        strsz = e.Graphics.MeasureString(ln, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50, topM)
        e.Graphics.DrawString(ln, myFont, myBrush, myPoint)
        'ChallanDate
        ln = "Date"
        strsz = e.Graphics.MeasureString(ln, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(130, topM)
        e.Graphics.DrawString(ln, myFont, myBrush, myPoint)
        'ItemName
        If Setting.Itmcode = "A" Then
            ln = "Code"
            strsz = e.Graphics.MeasureString(ln, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(200, topM)
            e.Graphics.DrawString(ln, myFont, myBrush, myPoint)

            ln = "Product Description"
            strsz = e.Graphics.MeasureString(ln, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(250, topM)
            e.Graphics.DrawString(ln, myFont, myBrush, myPoint)
        Else
            ln = "Product Description"
            strsz = e.Graphics.MeasureString(ln, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(200, topM)
            e.Graphics.DrawString(ln, myFont, myBrush, myPoint)
        End If
        ' The batch column is drawn only when repItem is "Batch". When CompType contains OPTICAL,
        ' the lens heading is used instead of Setting.BatchHeading, matching the sph/cyl/axis/addi
        ' values drawn in item rows.
        If repItem = "Batch" Then
            If InStr(CompType, "OPTICAL") > 0 Then
                ln = "Eye/Sph/Cyl/Axis/Add"
            Else
                ln = Setting.BatchHeading
            End If
            strsz = e.Graphics.MeasureString(ln, New Font("Arial Narrow", 6))
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(450, topM)
            e.Graphics.DrawString(ln, New Font("Arial Narrow", 6), myBrush, myPoint)
        End If
        'Qty
        ln = "Qty"
        strsz = e.Graphics.MeasureString(ln, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(540 + (60 - strsz.Width), topM)
        e.Graphics.DrawString(ln, myFont, myBrush, myPoint)
        'Rate
        ln = "Rate"
        strsz = e.Graphics.MeasureString(ln, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(595 + (100 - strsz.Width), topM)
        e.Graphics.DrawString(ln, myFont, myBrush, myPoint)

        'Amount
        ln = "Amount"
        strsz = e.Graphics.MeasureString(ln, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(695 + (100 - strsz.Width), topM)
        e.Graphics.DrawString(ln, myFont, myBrush, myPoint)

        'Draw Dotted Line
        topM += 15
        myPoint = New Point(50, topM)
        myPoint1 = New Point(W + 50, topM)
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)
        ' Pulls topM back because each row adds 18 before drawing, so the first row sits 8 below
        ' the rule rather than 18.
        topM -= 10

        Dim myFontBlodded As Font
        Dim myFontBl As Font
        Dim myFontItem As Font
        myFontBl = New Font("Arial", 12, FontStyle.Bold)
        Dim i As Integer
        ' i counts rows drawn on this page. Only branches that draw something increment it, so a
        ' total row skipped because repTotal isn't "Yes", or a row with an unmatched tp, takes no
        ' slot.
        i = 0
        ' rowCount is 1-based, hence the -1 index, and starting at CurRow continues where the
        ' previous page stopped. If CurRow exceeds the row count, no rows are drawn.
        For rowCount As Integer = CurRow To repDt.Rows.Count
            repDr = repDt.Rows(rowCount - 1)
            ' A party row draws name, station, cash and credit in bold 9pt, with a light gray rule
            ' 15 below it.
            If repDr("tp") = "job" Then
                myFontBlodded = New Font("Arial", 9, FontStyle.Bold)
                i = i + 1
                topM += 18
                ' The name is cut to its first 30 characters and the city to its first 12.
                ln = Mid(repDr("lname"), 1, 30)
                strsz = e.Graphics.MeasureString(ln, myFontBlodded)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, topM)
                e.Graphics.DrawString(ln, myFontBlodded, myBrush, myPoint)

                If IsDBNull(repDr("city")) = False Then
                    ln = Mid(repDr("city"), 1, 12)
                Else
                    ln = ""
                End If
                strsz = e.Graphics.MeasureString(ln, myFontBlodded)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(330, topM)
                e.Graphics.DrawString(ln, myFontBlodded, myBrush, myPoint)

                'Print Cash
                If Val(repDr("cash")) > 0 Then
                    ln = Format(Val(repDr("cash")), "0." + New String("0", Setting.Deci))
                Else
                    ln = "-"
                End If
                sizef = e.Graphics.MeasureString(ln, myFontBlodded)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(605 + (90 - sizef.Width), topM)
                e.Graphics.DrawString(ln, myFontBlodded, myBrush, myPoint)
                ' Adds to totCash, which survives across pages for the grand total, and to
                ' subCash, which this method neither prints nor clears.
                totCash += Val(repDr("cash"))
                subCash += Val(repDr("cash"))

                'Print Credit
                If repDr("final") = "** CANCEL **" Then
                    ln = repDr("FINAL")
                ElseIf Val(repDr("final")) > 0 Then
                    ln = Format(Val(repDr("final")), "0." + New String("0", Setting.Deci))
                Else
                    ln = "-"
                End If
                sizef = e.Graphics.MeasureString(ln, myFontBlodded)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(705 + (90 - sizef.Width), topM)
                e.Graphics.DrawString(ln, myFontBlodded, myBrush, myPoint)


                If txtRemarkCond.Text <> "Not Req." Then
                    ' Appending String.Empty makes a DBNull remark print as an empty string.
                    ln = repDr("remark") & String.Empty
                    strsz = e.Graphics.MeasureString(ln, myFontBlodded)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(800, topM)
                    e.Graphics.DrawString(ln, myFontBlodded, myBrush, myPoint)
                End If

                myPoint = New Point(50, topM + 15)
                myPoint1 = New Point(W + 50, topM + 15)
                e.Graphics.DrawLine(linefont, myPoint, myPoint1)

                totCr += Val(repDr("final"))
                SubCr += Val(repDr("final"))

            ElseIf repDr("tp") = "item" Then
                ' Item rows use 8pt italic and fill the columns labelled by the second heading
                ' row.
                myFontItem = New Font("Arial", 8, FontStyle.Italic)
                i = i + 1
                topM += 18
                ln = Mid(repDr("challan") & String.Empty, 1, 20)
                strsz = e.Graphics.MeasureString(ln, myFontItem)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, topM)
                e.Graphics.DrawString(ln, myFontItem, myBrush, myPoint)

                ln = Mid(repDr("date") & String.Empty, 1, 20)
                strsz = e.Graphics.MeasureString(ln, myFontItem)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(130, topM)
                e.Graphics.DrawString(ln, myFontItem, myBrush, myPoint)


                If Setting.Itmcode = "A" Then
                    ln = Mid(repDr("name"), 1, 20)
                    strsz = e.Graphics.MeasureString(ln, myFontItem)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(200, topM)
                    e.Graphics.DrawString(ln, myFontItem, myBrush, myPoint)

                    ln = Mid(repDr("billname"), 1, 30)
                    strsz = e.Graphics.MeasureString(ln, myFontItem)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(250, topM)
                    e.Graphics.DrawString(ln, myFontItem, myBrush, myPoint)
                Else
                    ln = Mid(repDr("billname"), 1, 20)
                    strsz = e.Graphics.MeasureString(ln, myFontItem)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(200, topM)
                    e.Graphics.DrawString(ln, myFontItem, myBrush, myPoint)
                End If
                ' The batch column follows repItem, as its heading does.
                If repItem = "Batch" Then
                    If InStr(CompType, "OPTICAL") > 0 Then
                        ' Lens values are joined with "/" in the same order as the
                        ' Eye/Sph/Cyl/Axis/Add heading.
                        ln = repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
                    Else
                        ln = repDr("batch") & String.Empty
                    End If

                    strsz = e.Graphics.MeasureString(ln, New Font("Arial Narrow", 6))
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(450, topM)
                    e.Graphics.DrawString(ln, New Font("Arial Narrow", 6), myBrush, myPoint)
                End If

                ' Multi-unit quantities are split into whole packs and leftover units. For
                ' example, qty 25 with pack 12 draws Int(25 / 12) = 2 right-aligned before x 560,
                ' and 25 - 2 * 12 = 1 in the Qty column.
                If Setting.MultiUnitBill = "Y" Then
                    ln = Int(Val(repDr("qty")) / repDr("pack"))
                    strsz = e.Graphics.MeasureString(ln, myFontItem)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(500 + (60 - strsz.Width), topM)
                    e.Graphics.DrawString(ln, myFontItem, myBrush, myPoint)
                End If
                If Setting.MultiUnitBill = "Y" Then
                    ln = repDr("qty") - Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack")
                Else
                    ln = Format(Val(repDr("qty")), "0." + New String("0", Setting.Deci))
                End If

                strsz = e.Graphics.MeasureString(ln, myFontItem)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(540 + (60 - strsz.Width), topM)
                e.Graphics.DrawString(ln, myFontItem, myBrush, myPoint)

                ln = Format(Val(repDr("rate")), "0." + New String("0", Setting.Deci))
                strsz = e.Graphics.MeasureString(ln, myFontItem)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(595 + (100 - strsz.Width), topM)
                e.Graphics.DrawString(ln, myFontItem, myBrush, myPoint)

                ln = Format(Val(repDr("amount")), "0." + New String("0", Setting.Deci))
                strsz = e.Graphics.MeasureString(ln, myFontItem)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(695 + (100 - strsz.Width), topM)
                e.Graphics.DrawString(ln, myFontItem, myBrush, myPoint)

            ElseIf repDr("tp") = "total" Then
                ' Total rows are drawn, and counted toward the page, only when repTotal is "Yes",
                ' under a short rule from 450 to 800. Cash and final are printed as stored,
                ' without Deci formatting.
                If repTotal = "Yes" Then
                    i = i + 1
                    topM += 19
                    myPoint = New Point(450, topM)
                    myPoint1 = New Point(800, topM)
                    e.Graphics.DrawLine(myPen, myPoint, myPoint1)
                    topM += 1

                    ln = repDr("billname")
                    strsz = e.Graphics.MeasureString(ln, myFontBl)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(450, topM)
                    e.Graphics.DrawString(ln, myFontBl, myBrush, myPoint)

                    ln = repDr("cash")
                    strsz = e.Graphics.MeasureString(ln, myFontBl)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(595 + (100 - strsz.Width), topM)
                    e.Graphics.DrawString(ln, myFontBl, myBrush, myPoint)

                    ln = repDr("final")
                    strsz = e.Graphics.MeasureString(ln, myFontBl)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(695 + (100 - strsz.Width), topM)
                    e.Graphics.DrawString(ln, myFontBl, myBrush, myPoint)
                End If

            ElseIf repDr("tp") = "itemTotal" Then
                ' Item totals repeat the item-row quantity layout in bold 12pt, including the pack
                ' split, with no rate or amount.
                i = i + 1
                topM += 19
                myPoint = New Point(450, topM)
                myPoint1 = New Point(800, topM)
                e.Graphics.DrawLine(myPen, myPoint, myPoint1)
                topM += 1
                If Setting.MultiUnitBill = "Y" Then
                    ln = Int(Val(repDr("qty")) / repDr("pack"))
                    strsz = e.Graphics.MeasureString(ln, myFontBl)
                    myBrush = New SolidBrush(Color.Black)
                    myPoint = New Point(500 + (60 - strsz.Width), topM)
                    e.Graphics.DrawString(ln, myFontBl, myBrush, myPoint)
                End If
                If Setting.MultiUnitBill = "Y" Then
                    ln = repDr("qty") - Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack")
                Else
                    ln = Format(Val(repDr("qty")), "0." + New String("0", Setting.Deci))
                End If

                strsz = e.Graphics.MeasureString(ln, myFontBl)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(540 + (60 - strsz.Width), topM)
                e.Graphics.DrawString(ln, myFontBl, myBrush, myPoint)
            End If
            ' Once RowPerPage rows are drawn, CurRow records the next unread row so the next call
            ' resumes there. If the loop runs out of rows instead, CurRow is left unchanged.
            If i >= RowPerPage Then
                CurRow = rowCount + 1
                Exit For
            End If
        Next

        topM += 25
        'Draw Dotted Line
        myPoint = New Point(50, topM)
        myPoint1 = New Point(W + 50, topM)
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        ' Whether another page follows depends only on CurPage compared with TotalPage, not on
        ' rows left in repDt. This branch draws a continuation note and returns, keeping totCash
        ' and totCr for the grand totals.
        If CurPage < TotalPage Then
            e.HasMorePages = True
            CurPage += 1

            topM += 10
            myFont = New Font("Arial", 10, FontStyle.Regular)
            ln = "Continue on Page " & CurPage
            strsz = e.Graphics.MeasureString(ln, myFont)
            sd = New SolidBrush(Color.Black)
            Dim l1 As New System.Drawing.Point(50 + (W - strsz.Width), topM)
            e.Graphics.DrawString(ln, myFont, sd, l1)
            Exit Sub
        Else
            ' The final page closes with grand totals, an end marker and an optional print stamp.
            topM += 10
            ln = "Grand Totals : "
            sizef = e.Graphics.MeasureString(ln, myFontBl)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(450, topM)
            e.Graphics.DrawString(ln, myFontBl, myBrush, myPoint)

            'Print Cash
            ln = Format(totCash, "0." + New String("0", Setting.Deci))
            sizef = e.Graphics.MeasureString(ln, myFontBl)
            myBrush = New SolidBrush(Color.Black)
            ' Grand totals are right-aligned in 100-wide cells ending at 700 and 800, five units
            ' right of the row cells that end at 695 and 795.
            myPoint = New Point(600 + (100 - sizef.Width), topM)
            e.Graphics.DrawString(ln, myFontBl, myBrush, myPoint)
            ' Cleared right after printing so the next run starts its sums from zero. totCr is
            ' cleared the same way below.
            totCash = 0
            'Print Credit
            ln = Format(totCr, "0." + New String("0", Setting.Deci))
            sizef = e.Graphics.MeasureString(ln, myFontBl)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(700 + (100 - sizef.Width), topM)
            e.Graphics.DrawString(ln, myFontBl, myBrush, myPoint)
            totCr = 0
            topM += 19
            'Draw Dotted Line
            myPoint = New Point(50, topM)
            myPoint1 = New Point(W + 50, topM)
            e.Graphics.DrawLine(myPen, myPoint, myPoint1)

            topM += 1
            myFont = New Font("Arial", 7, FontStyle.Regular)

            ln = "**** End of document ****"
            sizef = e.Graphics.MeasureString(ln, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(50 + (W - sizef.Width), topM)
            e.Graphics.DrawString(ln, myFont, myBrush, myPoint)

            'Print Report Paramameter
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    ln = "Print On : " + Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    ln = "Print On : " + Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sizef = e.Graphics.MeasureString(ln, myFont)
                myBrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, topM)
                e.Graphics.DrawString(ln, myFont, myBrush, myPoint)
            End If
            ' Resetting the paging state and clearing HasMorePages ends the print job and readies
            ' the next one to begin at row 1, page 1.
            CurRow = 1
            CurPage = 1
            e.HasMorePages = False
        End If
    End Sub
End Class
