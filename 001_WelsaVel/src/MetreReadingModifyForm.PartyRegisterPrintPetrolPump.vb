' Draws one page of a party register report as a PrintPage handler, with a heading block, two
' column-header rows and then report rows taken from the shared repDt table. Drawing starts at
' curRow, and the "tp" column picks the layout of each row: party rows ("job"), their item lines
' ("item"), party totals ("total") and item totals ("itemTotal"). The paging state (curRow,
' curPage, TotalPage, RowPerPage) and the running sums (totCash, totCr, subCash, SubCr) live
' outside the method and carry over between its calls. Each call sets HasMorePages so the print
' job calls it again until the last page, which prints the grand totals and then resets the
' counters and sums.
Imports WelsaVel.POSModule

Imports System.Math
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports WelsaVel.CompanyModule
Imports WelsaVel.SetupModule
Imports ZXing
Imports ZXing.Common
Imports System.Drawing.Drawing2D

Imports System.Web.Script.Serialization

Partial Public Class MetreReadingModifyForm
    Inherits Form

    ''' <summary>
    ''' Must be attached to a PrintDocument's PrintPage event. repDt, TotalPage and RowPerPage need
    ''' to be set, and curRow and curPage be 1, before the first page is requested.
    ''' </summary>
    Public Sub report_PartyRegisterPrint_PetrolPump(sender As Object, e As PrintPageEventArgs)

        Dim BilltextFileName As String = String.Empty
        Dim ypos As Double
        Dim pn, p2, p3 As Pen
        Dim pnDotted As New Pen(Color.LightGray, 0.01)
        Dim br As SolidBrush
        Dim pt1, pt2 As Point
        Dim f1, f2, f3 As Font
        Dim sizef As SizeF
        Dim leftText As String = String.Empty
        ' pnWidth is the width of the printed area starting at x=50. Full-width rules run from 50
        ' to pnWidth+50, which is 800 normally or 1130 when the Remark column is shown.
        Dim pnWidth As Double = 750
        If txtRemarkCond.Text <> "Not Req." Then pnWidth = 1080

        ' The page counter appears only for multi-page reports and is right-aligned so it ends at
        ' x=50+pnWidth. For example, with width 750 and a text width of 150 it starts at x=650.
        If TotalPage > 1 Then
            leftText = "Page : " & curPage & " of " & TotalPage
            f1 = New Font("Courier New", 10, FontStyle.Regular)
            sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (pnWidth - sizef.Width), 10)
            e.Graphics.DrawString(leftText, f1, br, pt1)
        End If


        ypos = 30
        f1 = New Font("Times New Roman", 24, FontStyle.Bold)
        sizef = New SizeF(e.Graphics.MeasureString(compname, f1))
        br = New SolidBrush(Color.Blue)
        ' Centring formula: left = 50 + ((pnWidth+50) - textWidth)/2. With pnWidth 750 and a
        ' 300-wide name this gives 50 + 250 = 300. The heading, both address lines, the phone line
        ' and the title all use it.
        pt1 = New Point(50 + ((pnWidth + 50) - sizef.Width) / 2, ypos)
        e.Graphics.DrawString(compname, f1, br, pt1)

        f1 = New Font("Arial", 10, FontStyle.Regular)
        ypos += 40
        sizef = New SizeF(e.Graphics.MeasureString(companyadd, f1))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(50 + ((pnWidth + 50) - sizef.Width) / 2, ypos)
        e.Graphics.DrawString(companyadd, f1, br, pt1)

        ypos += 20
        sizef = New SizeF(e.Graphics.MeasureString(companyAdd1, f1))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(50 + ((pnWidth + 50) - sizef.Width) / 2, ypos)
        e.Graphics.DrawString(companyAdd1, f1, br, pt1)

        ypos += 20
        sizef = New SizeF(e.Graphics.MeasureString(compphon, f1))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(50 + ((pnWidth + 50) - sizef.Width) / 2, ypos)
        e.Graphics.DrawString(compphon, f1, br, pt1)

        f1 = New Font("Courier New", 12, FontStyle.Regular)
        ypos += 30
        ' The title joins repFormat with the report date range, formatted day-month-year.
        leftText = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        f1 = New Font("Courier New", 14, FontStyle.Bold)
        sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(50 + ((pnWidth + 50) - sizef.Width) / 2, ypos)
        e.Graphics.DrawString(leftText, f1, br, pt1)

        ' p2 is the 1-unit black pen reused for every solid rule on the page.
        p2 = New Pen(Color.Black, 1)
        ypos += 20
        pt1 = New Point(50, ypos)
        pt2 = New Point((pnWidth + 50), ypos)
        e.Graphics.DrawLine(p2, pt1, pt2)

        ' This first header row labels the columns of "job" rows. The row at 119 labels the
        ' columns of "item" rows, so each header row must stay in line with the row type it
        ' describes.
        ypos += 10
        f1 = New Font("Courier New", 12, FontStyle.Bold)
        leftText = "Party Name"
        sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(50, ypos)
        e.Graphics.DrawString(leftText, f1, br, pt1)

        leftText = "Station"
        sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(330, ypos)
        e.Graphics.DrawString(leftText, f1, br, pt1)

        leftText = "Cash"
        sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
        br = New SolidBrush(Color.Black)
        ' Amount headers are right-aligned inside a 90-wide box: x = start + (90 - width). A
        ' 40-wide "Cash" starts at 655 and ends at 695, matching the job-row cash figures.
        pt1 = New Point(605 + (90 - sizef.Width), ypos)
        e.Graphics.DrawString(leftText, f1, br, pt1)

        leftText = "Credit"
        sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(705 + (90 - sizef.Width), ypos)
        e.Graphics.DrawString(leftText, f1, br, pt1)


        ' Uses the same test as the width switch at 30, so the Remark column at x=800 only appears
        ' when the rules have been widened to reach it.
        If txtRemarkCond.Text <> "Not Req." Then
            leftText = "Remark"
            sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(800, ypos)
            e.Graphics.DrawString(leftText, f1, br, pt1)

        End If

        ypos += 20
        f1 = New Font("Arial", 10, FontStyle.Italic)
        leftText = "Number"
        sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(50, ypos)
        e.Graphics.DrawString(leftText, f1, br, pt1)

        leftText = "Date"
        sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(110, ypos)
        e.Graphics.DrawString(leftText, f1, br, pt1)

        leftText = "Vehicle No."
        sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(200, ypos)
        e.Graphics.DrawString(leftText, f1, br, pt1)

        ' When Itmcode is "A", the item columns split into Code at 300 and Description at 350;
        ' otherwise one Product Description column starts at 300. Item rows at 279 use the same
        ' switch.
        If setupmodule.Setting.Itmcode = "A" Then
            leftText = "Code"
            sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(300, ypos)
            e.Graphics.DrawString(leftText, f1, br, pt1)

            leftText = "Description"
            sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(350, ypos)
            e.Graphics.DrawString(leftText, f1, br, pt1)
        Else
            leftText = "Product Description"
            sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(300, ypos)
            e.Graphics.DrawString(leftText, f1, br, pt1)
        End If

        leftText = "Qty"
        sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(450 + (60 - sizef.Width), ypos)
        e.Graphics.DrawString(leftText, f1, br, pt1)

        leftText = "Rate"
        sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(510 + (90 - sizef.Width), ypos)
        e.Graphics.DrawString(leftText, f1, br, pt1)

        leftText = "Amount"
        sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(610 + (90 - sizef.Width), ypos)
        e.Graphics.DrawString(leftText, f1, br, pt1)

        leftText = "Cash"
        sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
        br = New SolidBrush(Color.Black)
        pt1 = New Point(700 + (90 - sizef.Width), ypos)
        e.Graphics.DrawString(leftText, f1, br, pt1)


        ypos += 15
        pt1 = New Point(50, ypos)
        pt2 = New Point((pnWidth + 50), ypos)
        e.Graphics.DrawLine(p2, pt1, pt2)


        ' Backs up 10 because every row adds its height before drawing. The first row therefore
        ' lands 8 units below the header rule (−10 + 18).
        ypos -= 10
        ' f3 is the bold 12pt font shared by party totals, item totals and the grand totals.
        f3 = New Font("Arial", 12, FontStyle.Bold)
        ' cnt counts the rows drawn on this page and is compared with RowPerPage to break the
        ' page. Rows with an unknown tp, and "total" rows suppressed when repTotal is not "Yes",
        ' are not counted.
        Dim cnt As Integer = 0
        For I As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(I - 1)
            If repDr("tp") = "job" Then
                f1 = New Font("Arial", 9, FontStyle.Bold)
                cnt += 1
                ypos += 18

                ' Mid caps the party name at 30 characters so it stays clear of the Station column
                ' at 330; shorter names print whole.
                leftText = Mid(repDr("lname"), 1, 30)
                sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(50, ypos)
                e.Graphics.DrawString(leftText, f1, br, pt1)

                ' city is checked for DBNull before Mid and is capped at 12 characters.
                If Not IsDBNull(repDr("city")) Then
                    leftText = Mid(repDr("city"), 1, 12)
                Else
                    leftText = ""
                End If
                sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(330, ypos)
                e.Graphics.DrawString(leftText, f1, br, pt1)

                ' Cash prints only when positive, otherwise "-". The full Val is still added to
                ' the totals below. With Deci = 2 the format is "0.00", so 1234.5 prints as
                ' "1234.50".
                If Val(repDr("cash")) > 0 Then
                    leftText = Format(Val(repDr("cash")), "0." + New String("0", setupmodule.Setting.Deci))
                Else
                    leftText = "-"
                End If
                sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(605 + (90 - sizef.Width), ypos)
                e.Graphics.DrawString(leftText, f1, br, pt1)
                totCash += Val(repDr("cash"))
                subCash += Val(repDr("cash"))

                ' A cancelled entry prints its marker text as stored. Val of text starting with
                ' "*" is 0, so the entry adds nothing to totCr or SubCr at 253.
                If repDr("final") = "** CANCEL **" Then
                    leftText = repDr("FINAL")
                Else
                    If Val(repDr("final")) > 0 Then
                        leftText = Format(Val(repDr("final")), "0." + New String("0", setupmodule.Setting.Deci))
                    Else
                        leftText = "-"
                    End If
                End If
                sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(705 + (90 - sizef.Width), ypos)
                e.Graphics.DrawString(leftText, f1, br, pt1)

                If txtRemarkCond.Text <> "Not Req." Then
                    ' Appending String.Empty makes a DBNull remark print as empty text, because
                    ' VB's & treats DBNull as "".
                    leftText = repDr("remark") & String.Empty
                    sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
                    br = New SolidBrush(Color.Black)
                    pt1 = New Point(800, ypos)
                    e.Graphics.DrawString(leftText, f1, br, pt1)
                End If

                ' A light-grey dotted rule is drawn 15 units below each party row, under that
                ' row's text.
                pt1 = New Point(50, ypos + 15)
                pt2 = New Point((pnWidth + 50), ypos + 15)
                e.Graphics.DrawLine(pnDotted, pt1, pt2)
                totCr += Val(repDr("final"))
                SubCr += Val(repDr("final"))
            ElseIf repDr("tp") = "item" Then
                ' Item lines use a smaller italic font. Challan, date and gene1 are each capped at
                ' 20 characters, and & String.Empty guards them against DBNull.
                f2 = New Font("Arial", 8, FontStyle.Italic)
                cnt += 1
                ypos += 18

                leftText = Mid(repDr("challan") & String.Empty, 1, 20)
                sizef = New SizeF(e.Graphics.MeasureString(leftText, f2))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(50, ypos)
                e.Graphics.DrawString(leftText, f2, br, pt1)

                leftText = Mid(repDr("date") & String.Empty, 1, 20)
                sizef = New SizeF(e.Graphics.MeasureString(leftText, f2))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(110, ypos)
                e.Graphics.DrawString(leftText, f2, br, pt1)

                leftText = Mid(repDr("gene1") & String.Empty, 1, 20)
                sizef = New SizeF(e.Graphics.MeasureString(leftText, f2))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(200, ypos)
                e.Graphics.DrawString(leftText, f2, br, pt1)


                If setupmodule.Setting.Itmcode = "A" Then
                    leftText = Mid(repDr("name"), 1, 20)
                    sizef = New SizeF(e.Graphics.MeasureString(leftText, f2))
                    br = New SolidBrush(Color.Black)
                    pt1 = New Point(300, ypos)
                    e.Graphics.DrawString(leftText, f2, br, pt1)

                    leftText = Mid(repDr("billname"), 1, 30)
                    sizef = New SizeF(e.Graphics.MeasureString(leftText, f2))
                    br = New SolidBrush(Color.Black)
                    pt1 = New Point(350, ypos)
                    e.Graphics.DrawString(leftText, f2, br, pt1)
                Else
                    leftText = Mid(repDr("billname"), 1, 20)
                    sizef = New SizeF(e.Graphics.MeasureString(leftText, f2))
                    br = New SolidBrush(Color.Black)
                    pt1 = New Point(300, ypos)
                    e.Graphics.DrawString(leftText, f2, br, pt1)

                End If
                ' With MultiUnitBill "Y", qty is split into whole packs and loose units. For qty
                ' 25 and pack 12: Int(25/12) = 2 packs, right-aligned to end at 560, and 25 - 2*12
                ' = 1 loose unit, drawn by 308 to end at 510.
                If setupmodule.Setting.MultiUnitBill = "Y" Then
                    leftText = Int(Val(repDr("qty")) / repDr("pack"))
                    sizef = New SizeF(e.Graphics.MeasureString(leftText, f2))
                    br = New SolidBrush(Color.Black)
                    pt1 = New Point(500 + (60 - sizef.Width), ypos)
                    e.Graphics.DrawString(leftText, f2, br, pt1)

                End If
                If setupmodule.Setting.MultiUnitBill = "Y" Then
                    ' The result is numeric and is turned into text implicitly, so it gets no Deci
                    ' formatting, unlike the single-unit branch.
                    leftText = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                Else
                    leftText = Format(Val(repDr("qty")), "0." + New String("0", setupmodule.Setting.Deci))
                End If

                sizef = New SizeF(e.Graphics.MeasureString(leftText, f2))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(450 + (60 - sizef.Width), ypos)
                e.Graphics.DrawString(leftText, f2, br, pt1)

                ' Rate and amount are right-aligned to end at 600 and 700, under their headers,
                ' using the shared Deci format.
                leftText = Format(Val(repDr("rate")), "0." + New String("0", setupmodule.Setting.Deci))
                sizef = New SizeF(e.Graphics.MeasureString(leftText, f2))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(510 + (90 - sizef.Width), ypos)
                e.Graphics.DrawString(leftText, f2, br, pt1)

                leftText = Format(Val(repDr("amount")), "0." + New String("0", setupmodule.Setting.Deci))
                sizef = New SizeF(e.Graphics.MeasureString(leftText, f2))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(610 + (90 - sizef.Width), ypos)
                e.Graphics.DrawString(leftText, f2, br, pt1)

                ' othCash is left blank when zero or null, since a DBNull turned into "" gives Val
                ' 0. Otherwise it prints under the item-row Cash header, ending at 790.
                If Val(repDr("othCash") & String.Empty) = 0 Then
                    leftText = String.Empty
                Else
                    leftText = Format(Val(repDr("othCash") & String.Empty), "0." + New String("0", setupmodule.Setting.Deci))
                End If

                ' Only this cell is bold. The next item row recreates the italic font at 256.
                f2 = New Font("Arial", 8, FontStyle.Bold)
                sizef = New SizeF(e.Graphics.MeasureString(leftText, f2))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(700 + (90 - sizef.Width), ypos)
                e.Graphics.DrawString(leftText, f2, br, pt1)

            ElseIf repDr("tp") = "total" Then
                ' Party totals depend on repTotal being exactly "Yes". When suppressed they take
                ' no space and do not count toward RowPerPage. Their cash and final values are
                ' drawn as stored, without Deci formatting, right-aligned in 100-wide boxes ending
                ' at 695 and 795.
                If repTotal = "Yes" Then
                    cnt += 1

                    ypos += 19
                    pt1 = New Point(450, ypos)
                    pt2 = New Point(800, ypos)
                    e.Graphics.DrawLine(p2, pt1, pt2)

                    ypos += 1
                    ' The total row's label comes from its billname column and is drawn at x=450.
                    leftText = repDr("billname")
                    sizef = New SizeF(e.Graphics.MeasureString(leftText, f3))
                    br = New SolidBrush(Color.Black)
                    pt1 = New Point(450, ypos)
                    e.Graphics.DrawString(leftText, f3, br, pt1)

                    leftText = repDr("cash")
                    sizef = New SizeF(e.Graphics.MeasureString(leftText, f3))
                    br = New SolidBrush(Color.Black)
                    pt1 = New Point(595 + (100 - sizef.Width), ypos)
                    e.Graphics.DrawString(leftText, f3, br, pt1)

                    leftText = repDr("final")
                    sizef = New SizeF(e.Graphics.MeasureString(leftText, f3))
                    br = New SolidBrush(Color.Black)
                    pt1 = New Point(695 + (100 - sizef.Width), ypos)
                    e.Graphics.DrawString(leftText, f3, br, pt1)
                End If
            ElseIf repDr("tp") = "itemTotal" Then
                ' Item totals are always drawn and counted. Their quantity is split the same way
                ' as in item rows, but the pack count ends at 460 instead of 560.
                cnt += 1
                ypos += 19
                pt1 = New Point(350, ypos)
                pt2 = New Point(800, ypos)
                e.Graphics.DrawLine(p2, pt1, pt2)

                ypos += 1
                If setupmodule.Setting.MultiUnitBill = "Y" Then
                    leftText = Int(Val(repDr("qty")) / repDr("pack"))
                    sizef = New SizeF(e.Graphics.MeasureString(leftText, f3))
                    br = New SolidBrush(Color.Black)
                    pt1 = New Point(400 + (60 - sizef.Width), ypos)
                    e.Graphics.DrawString(leftText, f3, br, pt1)

                End If
                If setupmodule.Setting.MultiUnitBill = "Y" Then
                    leftText = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
                Else
                    leftText = Format(Val(repDr("qty")), "0." + New String("0", setupmodule.Setting.Deci))
                End If

                sizef = New SizeF(e.Graphics.MeasureString(leftText, f3))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(450 + (60 - sizef.Width), ypos)
                e.Graphics.DrawString(leftText, f3, br, pt1)
            End If

            ' Once the page holds RowPerPage counted rows, the next call resumes at the row after
            ' I. If the loop runs out first, curRow is left unchanged.
            If cnt >= RowPerPage Then
                curRow = I + 1
                Exit For
            End If
        Next

        ' The closing rule sits 25 units below the last row drawn.
        ypos += 25
        pt1 = New Point(50, ypos)
        pt2 = New Point((pnWidth + 50), ypos)
        e.Graphics.DrawLine(p2, pt1, pt2)

        ' Printing only ends when curPage reaches TotalPage, so TotalPage must agree with how many
        ' rows fit at RowPerPage per page. curPage is incremented before the label, so page 1 of 3
        ' reads "Continue on Page 2".
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage += 1
            ypos += 10
            f1 = New Font("Arial", 10, FontStyle.Regular)
            leftText = "Continue on Page " & curPage
            sizef = New SizeF(e.Graphics.MeasureString(leftText, f1))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (pnWidth - sizef.Width), ypos)
            e.Graphics.DrawString(leftText, f1, br, pt1)

        Else


            ' Last page only: totCash and totCr hold sums from every page of this run. Each is
            ' printed with the Deci format and then reset to 0 so the next print run starts from
            ' zero.
            ypos += 10
            leftText = "Grand Totals : "
            sizef = New SizeF(e.Graphics.MeasureString(leftText, f3))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(450, ypos)
            e.Graphics.DrawString(leftText, f3, br, pt1)

            leftText = Format(totCash, "0." + New String("0", setupmodule.Setting.Deci))
            sizef = New SizeF(e.Graphics.MeasureString(leftText, f3))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(600 + (100 - sizef.Width), ypos)
            e.Graphics.DrawString(leftText, f3, br, pt1)
            totCash = 0

            leftText = Format(totCr, "0." + New String("0", setupmodule.Setting.Deci))
            sizef = New SizeF(e.Graphics.MeasureString(leftText, f3))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(700 + (100 - sizef.Width), ypos)
            e.Graphics.DrawString(leftText, f3, br, pt1)
            totCr = 0

            ypos += 19
            pt1 = New Point(50, ypos)
            pt2 = New Point((pnWidth + 50), ypos)
            e.Graphics.DrawLine(p2, pt1, pt2)

            ypos += 1
            ' The footer uses a 7pt font: the end marker is right-aligned to 50+pnWidth and the
            ' optional print stamp sits at x=50 on the same line.
            f2 = New Font("Arial", 7, FontStyle.Regular)
            leftText = "**** End of document ****"
            sizef = New SizeF(e.Graphics.MeasureString(leftText, f2))
            br = New SolidBrush(Color.Black)
            pt1 = New Point(50 + (pnWidth - sizef.Width), ypos)
            e.Graphics.DrawString(leftText, f2, br, pt1)

            If setupmodule.Setting.PrintReportDateTime <> "N" Then

                ' "D" stamps the date only and "T" adds the time; "N" skips the stamp altogether.
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    leftText = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    leftText = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sizef = New SizeF(e.Graphics.MeasureString(leftText, f2))
                br = New SolidBrush(Color.Black)
                pt1 = New Point(50, ypos)
                e.Graphics.DrawString(leftText, f2, br, pt1)

            End If

            ' Resetting curRow and curPage to 1 lets a later print or preview of the same data
            ' start from the first row. HasMorePages = False ends the print job.
            curRow = 1
            curPage = 1
            e.HasMorePages = False

        End If
    End Sub

End Class
