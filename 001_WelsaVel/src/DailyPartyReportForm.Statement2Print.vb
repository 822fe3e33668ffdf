Imports System.Data.OleDb
Imports System.IO.File
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Drawing
Imports WavesControlsLib

Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per printed page. The layout works in a band from x=50 to x=800, so centred text
    ''' uses 50 + (750 - width) / 2. For example, a string 300 wide starts at 50 + 225 = 275.
    ''' </summary>
    Public Sub report_StatementPrint2(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim Astr As String = String.Empty
        Dim PrintText As String = String.Empty

        Dim I As Double
        Dim linefeed As Double = 5.5
        Dim clm1, clm2, clm3, clm4, clm5 As Double


        Dim totSaleQty, totSaleRet, totPurQty, totPurRet As Double
        Dim openBal, closeBal, saleVal, PurVal As Double


        Dim PrintFont As Font
        Dim FT As Font
        Dim FB As Font

        Dim stringSize As SizeF
        Dim PrintBrush As New SolidBrush(Color.Black)
        Dim PrintPosition As Point

        Dim PrintPen As System.Drawing.Pen
        Dim FP1, FP2 As Point
        Dim totRows, totCol As Double
        Dim curCol As Double


        Dim pstr As String = String.Empty
        ' The "Page n of m" marker appears only when the report spans more than one page. It is
        ' right-aligned so that it ends at x=800.
        If modBillFormating.totalPage > 1 Then
            pstr = "Page : " & curPage & " of " & totalPage
            PrintFont = New Font("Courier New", 10, FontStyle.Regular)
            stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
            PrintBrush.Dispose() : PrintBrush = New SolidBrush(System.Drawing.Color.Black)
            PrintPosition = New Point(50 + (750.0F - stringSize.Width), 10)
            e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)
            PrintFont.Dispose()

        End If
        I = 30

        ' The company name is drawn larger and in blue. The address and phone lines that follow
        ' reuse one 10-point Arial font and are each centred in the same way.
        PrintFont = New Font("Times New Roman", 24, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(compname, PrintFont))
        PrintBrush.Dispose() : PrintBrush = New SolidBrush(System.Drawing.Color.Blue)
        PrintPosition = New Point(50 + ((750.0F - stringSize.Width) / 2), I)
        e.Graphics.DrawString(compname, PrintFont, PrintBrush, PrintPosition)

        PrintFont.Dispose() : PrintFont = New Font("Arial", 10, FontStyle.Regular)
        I = I + 40
        stringSize = New SizeF(e.Graphics.MeasureString(companyadd, PrintFont))
        PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
        PrintPosition = New Point(50 + ((750.0F - stringSize.Width) / 2), I)
        e.Graphics.DrawString(companyadd, PrintFont, PrintBrush, PrintPosition)


        I = I + 20
        stringSize = New SizeF(e.Graphics.MeasureString(companyAdd1, PrintFont))
        PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
        PrintPosition = New Point(50 + ((750.0F - stringSize.Width) / 2), I)
        e.Graphics.DrawString(companyAdd1, PrintFont, PrintBrush, PrintPosition)

        I = I + 20
        stringSize = New SizeF(e.Graphics.MeasureString(compphon, PrintFont))
        PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
        PrintPosition = New Point(50 + ((750.0F - stringSize.Width) / 2), I)
        e.Graphics.DrawString(compphon, PrintFont, PrintBrush, PrintPosition)

        I = I + 30

        ' Both dates of the reporting period are printed in day-month-year order, for example
        ' 05-03-2024.
        pstr = "PARTY STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        PrintFont.Dispose() : PrintFont = New Font("Courier New", 14, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
        PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
        PrintPosition = New Point(50 + ((750.0F - stringSize.Width) / 2), I)
        e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)


        ' This single 1-pixel pen draws every horizontal rule on the page. It is disposed only at
        ' the two exits at the end.
        PrintPen = New Pen(Color.Black, 1)
        I = I + 25
        FP1 = New Point(50, I)
        FP2 = New Point(800, I)
        e.Graphics.DrawLine(PrintPen, FP1, FP2)
        I = I + 10

        ' Column headings share a 12-point bold font. Their x positions (50, 120, 200, 300, 400,
        ' 505, 620) are the same ones the "main" rows use below, so heading and data columns must
        ' be changed together.
        PrintFont.Dispose() : PrintFont = New Font("Courier New", 12, FontStyle.Bold)

        pstr = "S.NO."
        stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
        PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
        PrintPosition = New Point(50, I)
        e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

        pstr = "NUMBER"
        stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
        PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
        PrintPosition = New Point(120, I)
        e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

        pstr = "DATE"
        stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
        PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
        ' "DATE" is centred in a 100-wide column that starts at x=200, matching how the row dates
        ' are placed.
        PrintPosition = New Point(200 + ((100.0F - stringSize.Width) / 2), I)
        e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

        pstr = "VEHICLE"
        stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
        PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
        PrintPosition = New Point(300, I)
        e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

        pstr = "SLIP NO."
        stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
        PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
        PrintPosition = New Point(400, I)
        e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

        pstr = "AMOUNT"
        stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
        PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
        ' "AMOUNT" is right-aligned so that it ends at x=595, the same right edge used for row
        ' amounts, page totals and the net total.
        PrintPosition = New Point(505 + ((90.0F - stringSize.Width)), I)
        e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

        pstr = "DRIVER"
        stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
        PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
        PrintPosition = New Point(620, I)
        e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

        If txtItem.Text = "YES" Then
            I = I + 20
            PrintFont.Dispose() : PrintFont = New Font("Arial", 10, FontStyle.Italic)
            pstr = "Product Description"
            stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
            PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
            PrintPosition = New Point(130, I)
            e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

            ' Any company type containing "OPTICAL" gets a fixed eye-prescription heading. All
            ' other types use the batch heading taken from Setting.
            If InStr(comptype, "OPTICAL") > 0 Then
                pstr = "Eye/Sph/Cyl/Axis/Add"
            Else
                pstr = Setting.BatchHeading
            End If
            stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
            PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
            PrintPosition = New Point(380, I)
            e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

            pstr = "Qty"
            stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
            PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
            ' Qty, Rate and Amount are right-aligned to x=600, 695 and 795. These match the edges
            ' used by the item rows.
            PrintPosition = New Point(540 + ((60.0F - stringSize.Width)), I)
            e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

            pstr = "Rate"
            stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
            PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
            PrintPosition = New Point(595 + ((100.0F - stringSize.Width)), I)
            e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

            pstr = "Amount"
            stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
            PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
            PrintPosition = New Point(695 + ((100.0F - stringSize.Width)), I)
            e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)
        Else
            I = I + 20
        End If

        I = I + 15
        FP1 = New Point(50, I)
        FP2 = New Point(800, I)
        e.Graphics.DrawLine(PrintPen, FP1, FP2)
        I = I - 10
        FB = New Font("Arial", 12, FontStyle.Bold)
        Dim rowCount As Integer = 0
        ' curRow is 1-based, so the row at index rNo - 1 is read. The loop starts at the first row
        ' not yet printed on an earlier page.
        For rNo As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(rNo - 1)

            ' The "tp" column selects the row layout. A "ledger" row heads a party with its name
            ' (up to 30 characters) and its city (up to 20). Appending "" turns a null city into
            ' an empty string.
            If repDr("tp") = "ledger" Then
                PrintFont.Dispose() : PrintFont = New Font("Arial", 10, FontStyle.Bold)
                rowCount = rowCount + 1
                I = I + 18
                pstr = Mid(repDr("lname"), 1, 30)
                stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
                PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                PrintPosition = New Point(50, I)
                e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

                pstr = Mid(repDr("city") & "", 1, 20)
                stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
                PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                PrintPosition = New Point(450, I)
                e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

            ElseIf repDr("tp") = "main" Then
                PrintFont.Dispose() : PrintFont = New Font("Arial", 9, FontStyle.Bold)
                rowCount = rowCount + 1
                I = I + 18
                ' The serial number is right-aligned so that it ends at x=100.
                pstr = repDr("sno")
                stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
                PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                PrintPosition = New Point(50 + ((50.0F - stringSize.Width)), I)
                e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

                pstr = Mid(repDr("challan"), 1, 20)
                stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
                PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                PrintPosition = New Point(120, I)
                e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

                ' The date field must convert to a DateTime. It is then centred in the same
                ' 100-wide column as its heading.
                pstr = Format(Convert.ToDateTime(repDr("date")), "dd-MM-yyyy")
                stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
                PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                PrintPosition = New Point(200 + ((100.0F - stringSize.Width) / 2), I)
                e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

                pstr = Mid(repDr("vehi") & String.Empty, 1, 12)
                stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
                PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                PrintPosition = New Point(300, I)
                e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

                pstr = repDr("slipno") & String.Empty
                stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
                PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                PrintPosition = New Point(400, I)
                e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)


                ' A cancelled entry shows its marker text and is left out of both totals. A
                ' non-zero "final" value is formatted to Setting.Deci decimals and added to both
                ' the page sum (subCr) and the running sum (totCr); for example, with Deci=2 the
                ' mask is "0.00". A zero value prints as "-".
                If repDr("total") = "** CANCEL **" Then
                    pstr = "** CANCEL **"
                ElseIf Val(repDr("final")) <> 0 Then
                    pstr = Format(Val(repDr("final")), "0." & New String("0", Setting.Deci))
                    totCr = totCr + Val(repDr("final"))
                    subCr = subCr + Val(repDr("final"))
                Else
                    pstr = "-"
                End If
                stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
                PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                PrintPosition = New Point(505 + ((90.0F - stringSize.Width)), I)
                e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

                ' The "rem2" value is cut to 20 characters and printed under the DRIVER heading.
                pstr = Mid(repDr("rem2") & String.Empty, 1, 20)
                stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
                PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                PrintPosition = New Point(620, I)
                e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

            ElseIf repDr("tp") = "item" Then
                ' Item rows are drawn and counted toward rowCount only when details are switched
                ' on. With details off they take no space and do not bring the page break any
                ' closer.
                If txtItem.Text = "YES" Then
                    ' The 8-point font is created and disposed within this branch, so PrintFont
                    ' keeps whatever size the previous row set.
                    Dim PrintFont8 As Font = New Font("Arial", 8, FontStyle.Italic)
                    rowCount = rowCount + 1
                    I = I + 18
                    pstr = Mid(repDr("billname"), 1, 20)
                    stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont8))
                    PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                    PrintPosition = New Point(130, I)
                    e.Graphics.DrawString(pstr, PrintFont8, PrintBrush, PrintPosition)

                    pstr = repDr("batch")
                    stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont8))
                    PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                    PrintPosition = New Point(380, I)
                    e.Graphics.DrawString(pstr, PrintFont8, PrintBrush, PrintPosition)

                    ' In multi-unit mode the quantity is split into whole packs and a loose
                    ' remainder. For example, qty 25 with pack 12 prints 2, ending at x=560, and
                    ' 25 - 2*12 = 1, ending at x=600. Otherwise the quantity is shown with Deci
                    ' decimals.
                    If Setting.MultiUnitBill = "Y" Then
                        pstr = Int(Val(repDr("qty")) / repDr("pack"))
                        stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont8))
                        PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                        PrintPosition = New Point(500 + ((60.0F - stringSize.Width)), I)
                        e.Graphics.DrawString(pstr, PrintFont8, PrintBrush, PrintPosition)
                    End If
                    If Setting.MultiUnitBill = "Y" Then
                        pstr = repDr("qty") - Int(Val(repDr("qty")) / repDr("pack")) * repDr("pack")
                    Else
                        pstr = Format(Val(repDr("qty")), "0." & New String("0", Setting.Deci))
                    End If
                    stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont8))
                    PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                    PrintPosition = New Point(540 + ((60.0F - stringSize.Width)), I)
                    e.Graphics.DrawString(pstr, PrintFont8, PrintBrush, PrintPosition)

                    pstr = Format(Val(repDr("rate")), "0." & New String("0", Setting.Deci))
                    stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont8))
                    PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                    PrintPosition = New Point(595 + ((100.0F - stringSize.Width)), I)
                    e.Graphics.DrawString(pstr, PrintFont8, PrintBrush, PrintPosition)

                    pstr = Format(Val(repDr("amount")), "0." & New String("0", Setting.Deci))
                    stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont8))
                    PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                    PrintPosition = New Point(695 + ((100.0F - stringSize.Width)), I)
                    e.Graphics.DrawString(pstr, PrintFont8, PrintBrush, PrintPosition)
                    PrintFont8.Dispose()


                End If
            ElseIf repDr("tp") = "total" Then
                ' A party total row is preceded by a rule from x=150 to 800. It prints the count
                ' held in "qty" and the "total" field exactly as stored, without reformatting, and
                ' does not change subCr or totCr.
                FT = New Font("Arial", 10, FontStyle.Bold)
                rowCount = rowCount + 1
                I = I + 19
                FP1 = New Point(150, I)
                FP2 = New Point(800, I)
                e.Graphics.DrawLine(PrintPen, FP1, FP2)

                I = I + 1
                pstr = "Party Total      Count   " & repDr("qty")
                stringSize = New SizeF(e.Graphics.MeasureString(pstr, FT))
                PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                PrintPosition = New Point(150, I)
                e.Graphics.DrawString(pstr, FT, PrintBrush, PrintPosition)

                pstr = repDr("total")
                stringSize = New SizeF(e.Graphics.MeasureString(pstr, FT))
                PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                PrintPosition = New Point(505 + ((90.0F - stringSize.Width)), I)
                e.Graphics.DrawString(pstr, FT, PrintBrush, PrintPosition)
                FT.Dispose()


            End If

            ' Each drawn row adds one to rowCount. When it reaches rowPerPage, curRow is set to
            ' the following row so the next PrintPage call continues from there.
            If rowCount >= rowPerPage Then
                curRow = rNo + 1
                Exit For
            End If
        Next

        I = I + 25
        FP1 = New Point(50, I)
        FP2 = New Point(800, I)
        e.Graphics.DrawLine(PrintPen, FP1, FP2)

        ' Whether to continue is decided by comparing curPage with totalPage, not by whether rows
        ' remain. totalPage therefore has to agree with rowPerPage and the number of rows that are
        ' counted.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            I = I + 10
            PrintFont.Dispose() : PrintFont = New Font("Arial", 10, FontStyle.Regular)
            ' curPage has already been incremented by this point, so this label names the page
            ' about to print.
            pstr = "Continue on Page " & curPage
            stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
            PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
            PrintPosition = New Point(50, I)
            e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

            PrintFont.Dispose() : PrintFont = New Font("Arial", 12, FontStyle.Bold)
            pstr = "Page Total : "
            stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
            PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
            PrintPosition = New Point(250, I)
            e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

            ' subCr holds only the amounts added since the last page break, so each page shows its
            ' own subtotal.
            pstr = Format(subCr, "0." & New String("0", Setting.Deci))
            stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
            PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
            PrintPosition = New Point(505 + ((90.0F - stringSize.Width)), I)
            e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)
            ' Cleared after each page total, so each "Page Total" covers only its own page.
            subCr = 0

            ' Both exits dispose the fonts, brush and pen created during this call before
            ' returning.
            PrintFont.Dispose() : FB.Dispose() : PrintBrush.Dispose() : PrintPen.Dispose()
            Exit Sub
        Else
            I = I + 10
            PrintFont.Dispose() : PrintFont = New Font("Arial", 12, FontStyle.Bold)
            ' On the last page the net total is printed from totCr, which has accumulated across
            ' every page of the job.
            pstr = " Net Total : "
            stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
            PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
            PrintPosition = New Point(250, I)
            e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)

            pstr = Format(totCr, "0." & New String("0", Setting.Deci))
            stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
            PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
            PrintPosition = New Point(505 + ((90.0F - stringSize.Width)), I)
            e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)
            ' Both sums are cleared after the net total, so a later print run starts again from
            ' zero.
            subCr = 0
            totCr = 0
            I = I + 19
            FP1 = New Point(50, I)
            FP2 = New Point(800, I)
            e.Graphics.DrawLine(PrintPen, FP1, FP2)

            I = I + 1
            ' The end marker is right-aligned to x=800 on the line just below the final rule. The
            ' optional print stamp shares that line at x=50.
            PrintFont.Dispose() : PrintFont = New Font("Arial", 7, FontStyle.Regular)
            pstr = "**** End of document ****"
            stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
            PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
            PrintPosition = New Point(50 + ((750.0F - stringSize.Width)), I)
            e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)
            ' "D" stamps only the date and "T" stamps the date and time. "N" suppresses the stamp.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    pstr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    pstr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                stringSize = New SizeF(e.Graphics.MeasureString(pstr, PrintFont))
                PrintBrush.Dispose() : PrintBrush = New SolidBrush(Color.Black)
                PrintPosition = New Point(50, I)

                e.Graphics.DrawString(pstr, PrintFont, PrintBrush, PrintPosition)
            End If
            ' Resetting the row and page counters lets the same report be printed again from the
            ' beginning. HasMorePages=False ends the print job.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
            PrintFont.Dispose() : FB.Dispose() : PrintBrush.Dispose() : PrintPen.Dispose()
            Exit Sub
        End If


    End Sub
End Class
