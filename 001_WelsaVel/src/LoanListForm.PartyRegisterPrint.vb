' Draws one page of a party register report onto a print page: a company header, a report title
' with its date range, two rows of column headings, then rows from repDt whose "tp" column picks a
' job, item, total or itemTotal layout. Pagination lives in the form's shared fields: curRow marks
' where the next page resumes, curPage and TotalPage decide whether another page is requested, and
' RowPerPage caps the rows drawn per page. totCash and totCr build up across every page and are
' printed only on the last page as grand totals. On that last page the totals are zeroed and
' curRow and curPage are reset to 1, ready for the next print run.
Imports WelsaVel.ClassModule
Imports System.Data.SqlClient
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports WelsaVel.ExportReportModule
Imports WelsaVel.CrystalReportsModule
Imports System.Data.OleDb

Partial Public Class LoanListForm
   Inherits System.Windows.Forms.Form


   ''' <summary>
   ''' PrintPage handler, called once per page. Each call resumes the row loop at curRow and moves x
   ''' and y positions by fixed pixel offsets, so the header, heading and row columns line up only
   ''' while their x values stay in step.
   ''' </summary>
   Public Sub report_PartyRegisterPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

      Dim FromDate, ToDate, rs As String

      Dim p1 As Font
      Dim p3 As Font
      Dim s1 As SizeF
      Dim b1, b3 As SolidBrush
      Dim l, p As PointF
      Dim p9 As Int32
      Dim leftMargin, rightMargin As Double
      Dim p4 As Pen

      Dim printFont As Font

      Dim p6 As Pen = New Pen(Color.LightGray, 0.01)
      Dim p7, p8 As Point


      Dim curX As Double
      Dim strTmp As String = String.Empty
      Dim pageTitle As String = String.Empty
      Dim subTitle As String = String.Empty

      ' Width of the printed band. Horizontal rules run from x=50 to leftMarginNew+50, so they end
      ' at 800 without the remark column and at 1130 when remarks are printed at x=800.
      Dim leftMarginNew As Double = 750
      If txtRemarkCond.Text <> "Not Req." Then
         leftMarginNew = 1080
      End If

      ' The page counter appears only for multi-page reports. It is right-aligned to end at
      ' 50+leftMarginNew: with a width of 750 and text 120 wide, it starts at x=680.
      If TotalPage > 1 Then
         strTmp = "Page : " & curPage & " of " & TotalPage
         p1 = New Font("Courier New", 10, FontStyle.Regular)
         s1 = New SizeF(e.Graphics.MeasureString(strTmp, p1))
         b1 = New SolidBrush(Color.Black)
         l = New Point(50 + (leftMarginNew - s1.Width), 10)
         e.Graphics.DrawString(strTmp, p1, b1, l)
      End If

      curX = 30

      p1 = New Font("Times New Roman", 24, FontStyle.Bold)
      s1 = New SizeF(e.Graphics.MeasureString(CompanyModule.compname, p1))
      b1 = New SolidBrush(Color.Blue)
      ' Header lines are placed at 50 + (leftMarginNew + 50 - width) / 2. For example, with a
      ' width of 750 and text 300 wide, x = 50 + (800 - 300) / 2 = 300.
      l = New Point(50 + ((leftMarginNew + 50 - s1.Width) / 2), curX)
      e.Graphics.DrawString(CompanyModule.compname, p1, b1, l)

      p1 = New Font("Arial", 10, FontStyle.Regular)
      curX += 40
      s1 = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, p1))
      b1 = New SolidBrush(Color.Black)
      l = New Point(50 + ((leftMarginNew + 50 - s1.Width) / 2), curX)
      e.Graphics.DrawString(CompanyModule.companyadd, p1, b1, l)

      curX += 20
      s1 = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, p1))
      b1 = New SolidBrush(Color.Black)
      l = New Point(50 + ((leftMarginNew + 50 - s1.Width) / 2), curX)
      e.Graphics.DrawString(CompanyModule.companyAdd1, p1, b1, l)

      curX += 20
      s1 = New SizeF(e.Graphics.MeasureString(CompanyModule.compphon, p1))
      b1 = New SolidBrush(Color.Black)
      l = New Point(50 + ((leftMarginNew + 50 - s1.Width) / 2), curX)
      e.Graphics.DrawString(CompanyModule.compphon, p1, b1, l)
      p1 = New Font("Courier New", 12, FontStyle.Regular)

      curX += 30
      ' The title joins repFormat and the report date range, both dates in day-month-year form.
      strTmp = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
      p1 = New Font("Courier New", 14, FontStyle.Bold)
      s1 = New SizeF(e.Graphics.MeasureString(strTmp, p1))
      b1 = New SolidBrush(Color.Black)
      l = New Point(50 + ((leftMarginNew + 50 - s1.Width) / 2), curX)
      e.Graphics.DrawString(strTmp, p1, b1, l)

      ' p4 is the black pen for every full-width rule. It is disposed on both exit paths, at the
      ' continuation exit and at the end.
      p4 = New Pen(Color.Black, 1)
      curX += 20
      p7 = New Point(50, curX)
      p8 = New Point(leftMarginNew + 50, curX)
      e.Graphics.DrawLine(p4, p7, p8)
      curX += 10

      ' The first heading row, in bold Courier, labels the party (job) rows. The italic row below
      ' labels the item rows. Each x position here matches the one used for that field in the row
      ' loop.
      p1 = New Font("Courier New", 12, FontStyle.Bold)
      pageTitle = "Party Name"
      s1 = New SizeF(e.Graphics.MeasureString(pageTitle, p1))
      b1 = New SolidBrush(Color.Black)


      p = New Point(50, curX)
      e.Graphics.DrawString(pageTitle, p1, b1, p)

      pageTitle = "Station"
      s1 = New SizeF(e.Graphics.MeasureString(pageTitle, p1))
      b1 = New SolidBrush(Color.Black)

      p = New Point(330, curX)
      e.Graphics.DrawString(pageTitle, p1, b1, p)

      pageTitle = "Cash"
      s1 = New SizeF(e.Graphics.MeasureString(pageTitle, p1))
      b1 = New SolidBrush(Color.Black)
      ' Numeric headings are right-aligned by subtracting their measured width. Cash ends at
      ' 605+90=695 and Credit at 705+90=795.
      p = New Point(605 + (90 - s1.Width), curX)
      e.Graphics.DrawString(pageTitle, p1, b1, p)

      pageTitle = "Credit"
      s1 = New SizeF(e.Graphics.MeasureString(pageTitle, p1))
      b1 = New SolidBrush(Color.Black)
      p = New Point(705 + (90 - s1.Width), curX)
      e.Graphics.DrawString(pageTitle, p1, b1, p)

      If txtRemarkCond.Text <> "Not Req." Then
         pageTitle = "Remark"
         s1 = New SizeF(e.Graphics.MeasureString(pageTitle, p1))
         b1 = New SolidBrush(Color.Black)
         p = New Point(800, curX)
         e.Graphics.DrawString(pageTitle, p1, b1, p)
      End If


      curX += 20
      p1 = New Font("Arial", 10, FontStyle.Italic)


      pageTitle = "Number"
      s1 = New SizeF(e.Graphics.MeasureString(pageTitle, p1))
      b1 = New SolidBrush(Color.Black)

      p = New Point(50, curX)
      e.Graphics.DrawString(pageTitle, p1, b1, p)


      pageTitle = "Date"
      s1 = New SizeF(e.Graphics.MeasureString(pageTitle, p1))
      b1 = New SolidBrush(Color.Black)

      p = New Point(130, curX)
      e.Graphics.DrawString(pageTitle, p1, b1, p)

      ' The same Setting.Itmcode test appears in the item branch. With "A", a Code column sits at
      ' 200 and the description moves to 250; otherwise the description starts at 200.
      If Setting.Itmcode = "A" Then
         pageTitle = "Code"
         s1 = New SizeF(e.Graphics.MeasureString(pageTitle, p1))
         b1 = New SolidBrush(Color.Black)

         p = New Point(200, curX)
         e.Graphics.DrawString(pageTitle, p1, b1, p)

         pageTitle = "Product Description"
         s1 = New SizeF(e.Graphics.MeasureString(pageTitle, p1))
         b1 = New SolidBrush(Color.Black)

         p = New Point(250, curX)
         e.Graphics.DrawString(pageTitle, p1, b1, p)
      Else
         pageTitle = "Product Description"
         s1 = New SizeF(e.Graphics.MeasureString(pageTitle, p1))
         b1 = New SolidBrush(Color.Black)

         p = New Point(200, curX)
         e.Graphics.DrawString(pageTitle, p1, b1, p)
      End If

      ' The batch heading uses a 6-point Arial Narrow font to fit the narrow gap at x=450 before
      ' the Qty column. Optical companies get a fixed spec heading instead of
      ' Setting.BatchHeading.
      If Setting.Askbatch = "Y" Then
         If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
            pageTitle = "Eye/Sph/Cyl/Axis/Add"
         Else
            pageTitle = Setting.BatchHeading
         End If


         s1 = New SizeF(e.Graphics.MeasureString(pageTitle, New Font("Arial Narrow", 6)))
         b1 = New SolidBrush(Color.Black)

         p = New Point(450, curX)
         e.Graphics.DrawString(pageTitle, New Font("Arial Narrow", 6), b1, p)
      End If

      pageTitle = "Qty"
      s1 = New SizeF(e.Graphics.MeasureString(pageTitle, p1))
      b1 = New SolidBrush(Color.Black)

      ' Qty ends at x=600, Rate at 695 and Amount at 795, the same right edges used by the item
      ' rows.
      p = New Point(540 + (60 - s1.Width), curX)
      e.Graphics.DrawString(pageTitle, p1, b1, p)

      pageTitle = "Rate"
      s1 = New SizeF(e.Graphics.MeasureString(pageTitle, p1))
      b1 = New SolidBrush(Color.Black)

      p = New Point(595 + (100 - s1.Width), curX)
      e.Graphics.DrawString(pageTitle, p1, b1, p)

      pageTitle = "Amount"
      s1 = New SizeF(e.Graphics.MeasureString(pageTitle, p1))
      b1 = New SolidBrush(Color.Black)


      p = New Point(695 + (100 - s1.Width), curX)
      e.Graphics.DrawString(pageTitle, p1, b1, p)

      curX += 15
      p7 = New Point(50, curX)
      p8 = New Point(leftMarginNew + 50, curX)
      e.Graphics.DrawLine(p4, p7, p8)

      ' Stepping back 10 means the first row's +18 places it 8 pixels below the heading rule.
      curX -= 10

      ' p9 counts the rows drawn on this page and is compared with RowPerPage. A "total" row
      ' skipped because repTotal is not "Yes" adds nothing to it.
      p9 = 0
      Dim printFontN As Font

      printFontN = New Font("Arial", 12, FontStyle.Bold)
      ' Fonts and the brush shared by all rows are created once per page and disposed after the
      ' loop.
      Dim rowBrush As New SolidBrush(Color.Black)
      Dim jobFont As New Font("Arial", 9, FontStyle.Bold)
      Dim itemFont As New Font("Arial", 8, FontStyle.Italic)
      Dim narrowFont As New Font("Arial Narrow", 6)

      ' curRow is 1-based, hence Rows(i - 1). On the first page it starts wherever the previous
      ' run left it, which is 1 after a completed report.
      For i As Int32 = curRow To repDt.Rows.Count
         repDr = repDt.Rows(i - 1)

         ' A row whose "tp" is none of job, item, total or itemTotal draws nothing and does not
         ' count toward the page limit.
         If repDr("tp") = "job" Then
            p1 = jobFont
            p9 += 1
            curX += 18
            ' Mid is 1-based, so this keeps at most the first 30 characters of the party name.
            strTmp = Mid(repDr("lname"), 1, 30)
            s1 = New SizeF(e.Graphics.MeasureString(strTmp, p1))
            b1 = rowBrush


            p = New Point(50, curX)
            e.Graphics.DrawString(strTmp, p1, b1, p)


            If Not IsDBNull(repDr("city")) Then
               strTmp = Mid(repDr("city"), 1, 12)
            Else
               strTmp = ""
            End If

            s1 = New SizeF(e.Graphics.MeasureString(strTmp, p1))
            b1 = rowBrush

            p = New Point(330, curX)
            e.Graphics.DrawString(strTmp, p1, b1, p)

            ' Amounts use Setting.Deci decimal places. With Deci=2 the format is "0.00", so 1234.5
            ' prints as "1234.50". A zero or negative cash value prints as "-".
            If Val(repDr("cash")) > 0 Then
               strTmp = Format(Val(repDr("cash")), "0." & New String("0", Setting.Deci))
            Else
               strTmp = "-"
            End If

            s1 = New SizeF(e.Graphics.MeasureString(strTmp, p1))
            b1 = rowBrush
            p = New Point(605 + (90 - s1.Width), curX)
            e.Graphics.DrawString(strTmp, p1, b1, p)


            ' Totals add Val of the raw field whether or not it was printed as "-". subCash is
            ' accumulated here but is not printed by this method.
            totCash += Val(repDr("cash"))
            subCash += Val(repDr("cash"))


            ' A cancelled entry prints its marker text unchanged. Val("** CANCEL **") is 0 because
            ' the text has no leading number, so cancelled rows add nothing to totCr or SubCr
            ' below.
            If repDr("final") = "** CANCEL **" Then
               strTmp = repDr("FINAL")
            ElseIf Val(repDr("final")) > 0 Then
               strTmp = Format(Val(repDr("final")), "0." & New String("0", Setting.Deci))
            Else
               strTmp = "-"
            End If

            s1 = New SizeF(e.Graphics.MeasureString(strTmp, p1))
            b1 = rowBrush
            p = New Point(705 + (90 - s1.Width), curX)
            e.Graphics.DrawString(strTmp, p1, b1, p)


            If txtRemarkCond.Text <> "Not Req." Then
               strTmp = repDr("remark")
               s1 = New SizeF(e.Graphics.MeasureString(strTmp, p1))
               b1 = rowBrush
               p = New Point(800, curX)
               e.Graphics.DrawString(strTmp, p1, b1, p)
            End If

            ' A light gray rule is drawn 15 pixels below each party row to separate parties.
            p7 = New Point(50, curX + 15)
            p8 = New Point(leftMarginNew + 50, curX + 15)
            e.Graphics.DrawLine(p6, p7, p8)

            totCr += Val(repDr("final"))
            SubCr += Val(repDr("final"))


         ElseIf repDr("tp") = "item" Then

            p3 = itemFont
            p9 += 1
            curX += 18

            ' Appending String.Empty makes the field a string before Mid cuts it to 20 characters.
            strTmp = Mid(repDr("challan") & String.Empty, 1, 20)
            s1 = New SizeF(e.Graphics.MeasureString(strTmp, p3))
            b1 = rowBrush

            p = New Point(50, curX)
            e.Graphics.DrawString(strTmp, p3, b1, p)

            strTmp = Mid(repDr("date") & String.Empty, 1, 20)
            s1 = New SizeF(e.Graphics.MeasureString(strTmp, p3))
            b1 = rowBrush

            p = New Point(130, curX)
            e.Graphics.DrawString(strTmp, p3, b1, p)

            ' With item codes shown, the code is cut to 20 characters and the description to 30.
            ' Without them, only the description is printed, cut to 20.
            If Setting.Itmcode = "A" Then
               strTmp = Mid(repDr("name"), 1, 20)
               s1 = New SizeF(e.Graphics.MeasureString(strTmp, p3))
               b1 = rowBrush
               p = New Point(200, curX)
               e.Graphics.DrawString(strTmp, p3, b1, p)

               strTmp = Mid(repDr("billname"), 1, 30)
               s1 = New SizeF(e.Graphics.MeasureString(strTmp, p3))
               b1 = rowBrush
               p = New Point(250, curX)
               e.Graphics.DrawString(strTmp, p3, b1, p)


            Else
               strTmp = Mid(repDr("billname"), 1, 20)
               s1 = New SizeF(e.Graphics.MeasureString(strTmp, p3))
               b1 = rowBrush
               p = New Point(200, curX)
               e.Graphics.DrawString(strTmp, p3, b1, p)
            End If

            ' This column follows repItem, while its heading above follows Setting.Askbatch.
            ' Optical companies get sph/cyl/axis/addi joined with slashes.
            If repItem = "Batch" Then
               If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                  strTmp = repDr("sph") & "/" & repDr("cyl") & "/" & repDr("axis") & "/" & repDr("addi")
               Else
                  strTmp = repDr("batch") & String.Empty
               End If


               s1 = New SizeF(e.Graphics.MeasureString(strTmp, narrowFont))
               b1 = rowBrush
               p = New Point(450, curX)
               e.Graphics.DrawString(strTmp, narrowFont, b1, p)
            End If

            ' Multi-unit quantities are split into whole packs and loose units. For qty 27 and
            ' pack 12, packs = Int(27/12) = 2, drawn ending at x=560. Loose = 27 - 2*12 = 3, drawn
            ' at the Qty column ending at 600.
            If Setting.MultiUnitBill = "Y" Then
               strTmp = Int((Val(repDr("qty")) / repDr("pack")))
               s1 = New SizeF(e.Graphics.MeasureString(strTmp, p3))
               b1 = rowBrush
               p = New Point(500 + (60 - s1.Width), curX)
               e.Graphics.DrawString(strTmp, p3, b1, p)

            End If

            If Setting.MultiUnitBill = "Y" Then
               strTmp = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
            Else
               strTmp = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
            End If

            s1 = New SizeF(e.Graphics.MeasureString(strTmp, p3))
            b1 = rowBrush

            p = New Point(540 + (60 - s1.Width), curX)
            e.Graphics.DrawString(strTmp, p3, b1, p)


            ' Rate and amount get the same Setting.Deci formatting, right-aligned to end at 695
            ' and 795.
            strTmp = Format(Val(repDr("rate")), "0." & New String("0", Setting.Deci))
            s1 = New SizeF(e.Graphics.MeasureString(strTmp, p3))
            b1 = rowBrush
            p = New Point(595 + (100 - s1.Width), curX)
            e.Graphics.DrawString(strTmp, p3, b1, p)

            strTmp = Format(Val(repDr("amount")), "0." & New String("0", Setting.Deci))
            s1 = New SizeF(e.Graphics.MeasureString(strTmp, p3))
            b1 = rowBrush


            p = New Point(695 + (100 - s1.Width), curX)
            e.Graphics.DrawString(strTmp, p3, b1, p)


         ElseIf repDr("tp") = "total" Then
            ' Subtotal rows print only when repTotal is "Yes". A short rule from 450 to 800 sits
            ' above them. The billname, cash and final values are printed as stored, without
            ' decimal formatting.
            If repTotal = "Yes" Then
               p9 += 1
               curX += 19

               p7 = New Point(450, curX)
               p8 = New Point(800, curX)
               e.Graphics.DrawLine(p4, p7, p8)
               curX += 1

               strTmp = repDr("billname")
               s1 = New SizeF(e.Graphics.MeasureString(strTmp, printFontN))
               b1 = rowBrush


               p = New Point(450, curX)
               e.Graphics.DrawString(strTmp, printFontN, b1, p)


               strTmp = repDr("cash")
               s1 = New SizeF(e.Graphics.MeasureString(strTmp, printFontN))
               b1 = rowBrush
               p = New Point(595 + (100 - s1.Width), curX)
               e.Graphics.DrawString(strTmp, printFontN, b1, p)


               strTmp = repDr("final")
               s1 = New SizeF(e.Graphics.MeasureString(strTmp, printFontN))
               b1 = rowBrush
               p = New Point(695 + (100 - s1.Width), curX)
               e.Graphics.DrawString(strTmp, printFontN, b1, p)

            End If
         ElseIf repDr("tp") = "itemTotal" Then
            ' Item total rows always print and count toward p9. They show only the quantity, split
            ' into packs and loose units when multi-unit billing is on.
            p9 += 1
            curX += 19

            p7 = New Point(450, curX)
            p8 = New Point(800, curX)
            e.Graphics.DrawLine(p4, p7, p8)
            curX += 1

            If Setting.MultiUnitBill = "Y" Then
               strTmp = Int(Val(repDr("qty")) / repDr("pack"))
               s1 = New SizeF(e.Graphics.MeasureString(strTmp, printFontN))
               b1 = rowBrush

               p = New Point(500 + (60 - s1.Width), curX)
               e.Graphics.DrawString(strTmp, printFontN, b1, p)

            End If

            If Setting.MultiUnitBill = "Y" Then
               strTmp = repDr("qty") - (Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack"))
            Else
               strTmp = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
            End If
            s1 = New SizeF(e.Graphics.MeasureString(strTmp, printFontN))
            b1 = rowBrush
            p = New Point(540 + (60 - s1.Width), curX)
            e.Graphics.DrawString(strTmp, printFontN, b1, p)

         End If

         ' Once RowPerPage rows are drawn, the next call resumes at the following row. If the loop
         ' runs out of rows instead, curRow is left unchanged.
         If p9 >= RowPerPage Then
            curRow = i + 1
            Exit For
         End If

      Next
      rowBrush.Dispose()
      jobFont.Dispose()
      itemFont.Dispose()
      narrowFont.Dispose()
      p6.Dispose()

      ' A closing rule is drawn 25 pixels below the last row on every page.
      curX += 25
      p7 = New Point(50, curX)
      p8 = New Point(leftMarginNew + 50, curX)
      e.Graphics.DrawLine(p4, p7, p8)


      ' Whether another page follows depends on curPage versus TotalPage, not on rows remaining.
      ' curPage is advanced before the "Continue on Page" text, so that text shows the next page's
      ' number. Returning here keeps the grand totals off every page except the last.
      If curPage < TotalPage Then
         e.HasMorePages = True
         curPage += 1
         curX += 10
         p1 = New Font("Arial", 10, FontStyle.Regular)
         strTmp = "Continue on Page " & curPage
         s1 = New SizeF(e.Graphics.MeasureString(strTmp, p1))
         b1 = New SolidBrush(Color.Black)
         p = New Point(50 + (leftMarginNew - s1.Width), curX)
         e.Graphics.DrawString(strTmp, p1, b1, p)
         p4.Dispose()
         Exit Sub
      End If

      ' Grand totals are right-aligned to 700 and 800, five pixels right of the column edges used
      ' for row amounts.
      curX += 10
      strTmp = "Grand Totals : "
      s1 = New SizeF(e.Graphics.MeasureString(strTmp, printFontN))
      b1 = New SolidBrush(Color.Black)
      p = New Point(450, curX)
      e.Graphics.DrawString(strTmp, printFontN, b1, p)

      strTmp = Format(totCash, "0." & New String("0", Setting.Deci))
      s1 = New SizeF(e.Graphics.MeasureString(strTmp, printFontN))
      b1 = New SolidBrush(Color.Black)

      p = New Point(600 + (100 - s1.Width), curX)
      e.Graphics.DrawString(strTmp, printFontN, b1, p)
      ' Zeroing after printing means the next print run starts its totals from zero.
      totCash = 0

      strTmp = Format(totCr, "0." & New String("0", Setting.Deci))
      s1 = New SizeF(e.Graphics.MeasureString(strTmp, printFontN))
      b1 = New SolidBrush(Color.Black)
      p = New Point(700 + (100 - s1.Width), curX)
      e.Graphics.DrawString(strTmp, printFontN, b1, p)
      totCr = 0
      curX += 19
      p7 = New Point(50, curX)
      p8 = New Point(leftMarginNew + 50, curX)
      e.Graphics.DrawLine(p4, p7, p8)
      curX += 1


      ' The end marker is right-aligned on the same line where the optional print timestamp starts
      ' at x=50.
      p3 = New Font("Arial", 7, FontStyle.Regular)
      strTmp = "**** End of document ****"
      s1 = New SizeF(e.Graphics.MeasureString(strTmp, p3))
      b1 = New SolidBrush(Color.Black)
      p = New Point(50 + (leftMarginNew - s1.Width), curX)
      e.Graphics.DrawString("**** End of document ****", p3, b1, p)


      ' "N" prints no timestamp, "D" prints the date only, and "T" prints the date and time.
      If Setting.PrintReportDateTime <> "N" Then
         If Setting.PrintReportDateTime = "D" Then
            strTmp = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
         Else
            If Setting.PrintReportDateTime = "T" Then
               strTmp = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
            End If
         End If

         s1 = New SizeF(e.Graphics.MeasureString(strTmp, p3))
         b1 = New SolidBrush(Color.Black)
         p = New Point(50, curX)
         e.Graphics.DrawString(strTmp, p3, b1, p)
      End If


      ' Resetting the page state and clearing HasMorePages ends the print job and prepares the
      ' fields for the next run.
      curRow = 1
      curPage = 1
      p4.Dispose()
      e.HasMorePages = False

   End Sub

End Class
