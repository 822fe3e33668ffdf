' Draws one printed page of a stock register on each call, using the PrintPage event signature: a
' company header, a title with the report date range, two rows of column headings, then rows of
' repDt laid out according to each row's "indexon" kind. Paging state lives in the form fields
' curRow, curPage, TotalPage and RowPerPage. Each call resumes at curRow, stops when the page is
' full or, in SEPARATE mode, after a total row, and saves where to continue. It then sets
' HasMorePages and advances curPage, or on the last page prints the end marker and resets curRow
' and curPage to 1. All content sits between x = 50 and x = 1120.
Imports WelsaVel.OpeningingModule
Imports WelsaVel.accountsClass
Imports WelsaVel.masterModule
Imports WelsaVel.voucherQueries
Imports WelsaVel.CompanyModule
Imports WelsaVel.customTextBox
Imports WelsaVel.InventoryModule
Imports WelsaVel.setupmodule
Imports WelsaVel.DBModule
Imports WelsaVel.voucherQueries.voucherStock
Imports WelsaVel.customComboBox

Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' curRow is 1-based and must point at the first row for this page before the call. repDt,
    ''' TotalPage and RowPerPage must already be filled in before printing starts, because this
    ''' method only reads them.
    ''' </summary>
    Public Sub Stock_Register_Print(sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' P1 is the vertical cursor in page units. Each heading or row advances it by a fixed step
        ' before drawing, so every position below depends on the steps above it.
        Dim P1 As Double = 30

        Dim myPen As Pen
        Dim mybrush As SolidBrush
        Dim myPoint, myPoint1 As Point
        Dim myFont, myFont1 As Font

        Dim objsize As SizeF

        Dim strPage As String = String.Empty

        ' The page counter prints only for multi-page reports and is right-aligned so its text
        ' ends at x = 1120 (50 + 1070). For example, a width of 150 gives x = 970.
        If Me.TotalPage > 1 Then
            strPage = "Page : " & curPage & " of " & TotalPage
            myFont = New Font("Courier New", 10, FontStyle.Regular)
            objsize = e.Graphics.MeasureString(strPage, myFont)
            mybrush = New SolidBrush(Color.Black)
            myPoint = New Point(50 + (1070 - objsize.Width), 10)
            e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)
        End If

        P1 = 30
        myFont = New Font("Times New Roman", 24, FontStyle.Bold)

        objsize = e.Graphics.MeasureString(compname, myFont)
        mybrush = New SolidBrush(Color.Blue)
        ' Centring uses x = 50 + (1070 - width) / 2, so the text's midpoint falls at 585, the
        ' middle of the 50 to 1120 rules. A width of 400 gives x = 385. The fractional result is
        ' rounded to an Integer when the Point is built.
        myPoint = New Point(50 + (1070 - objsize.Width) / 2, P1)
        e.Graphics.DrawString(compname, myFont, mybrush, myPoint)

        myFont = New Font("Arial", 10, FontStyle.Regular)

        ' The gap after the 24-point name is 40, and later 10-point lines step by 20.
        P1 += 40

        objsize = e.Graphics.MeasureString(companyadd, myFont)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (1070 - objsize.Width) / 2, P1)
        e.Graphics.DrawString(companyadd, myFont, mybrush, myPoint)

        P1 += 20


        objsize = e.Graphics.MeasureString(companyAdd1, myFont)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (1070 - objsize.Width) / 2, P1)
        e.Graphics.DrawString(companyAdd1, myFont, mybrush, myPoint)

        P1 += 20

        objsize = e.Graphics.MeasureString(compphon, myFont)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (1070 - objsize.Width) / 2, P1)
        e.Graphics.DrawString(compphon, myFont, mybrush, myPoint)
        P1 += 20

        ' The title shows repDateFrom and repDateTo as day-month-year.
        strPage = "STOCK REGISTER From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        myFont = New Font("Courier New", 14, FontStyle.Bold)
        objsize = e.Graphics.MeasureString(strPage, myFont)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (1070 - objsize.Width) / 2, P1)
        e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)

        myPen = New Pen(Color.Black, 1)

        ' Each horizontal rule spans the full width, from 50 to 1120.
        P1 += 25
        myPoint = New Point(50, P1)
        myPoint1 = New Point(1120, P1)
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        P1 += 5
        myFont = New Font("Arial", 10, FontStyle.Bold)

        ' Date is centred in an 80-wide cell starting at 50, and Bill No. in one starting at 140.
        ' Party Name is left-aligned at 240, numeric headings are right-aligned in 90-wide cells,
        ' and the batch column starts at 1010.
        strPage = "Date"
        objsize = e.Graphics.MeasureString(strPage, myFont)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (80 - objsize.Width) / 2, P1)
        e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)


        strPage = "Bill No."
        objsize = e.Graphics.MeasureString(strPage, myFont)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(140 + (80 - objsize.Width) / 2, P1)
        e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)

        strPage = "Party Name"
        objsize = e.Graphics.MeasureString(strPage, myFont)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(240, P1)
        e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)

        strPage = "Quantity"
        objsize = e.Graphics.MeasureString(strPage, myFont)
        mybrush = New SolidBrush(Color.Black)
        ' Right alignment uses x = left + 90 - width, so the text ends at left + 90, here 600.
        ' Entry and total figures use the same cells (510, 610, 710, 810, 910), so they line up
        ' under these headings.
        myPoint = New Point(510 + (90 - objsize.Width), P1)
        e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)

        strPage = "Value"
        objsize = e.Graphics.MeasureString(strPage, myFont)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(610 + (90 - objsize.Width), P1)
        e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)

        strPage = "Quantity"
        objsize = e.Graphics.MeasureString(strPage, myFont)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(710 + (90 - objsize.Width), P1)
        e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)

        strPage = "Value"
        objsize = e.Graphics.MeasureString(strPage, myFont)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(810 + (90 - objsize.Width), P1)
        e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)

        strPage = "Balance"
        objsize = e.Graphics.MeasureString(strPage, myFont)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(910 + (90 - objsize.Width), P1)
        e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)

        ' The batch heading appears only when the combo text is exactly "YES". The same test gates
        ' the batch value on each entry row, so the heading and the data appear together.
        If cmbBatch.Text = "YES" Then
            strPage = Setting.BatchHeading
            objsize = e.Graphics.MeasureString(strPage, myFont)
            mybrush = New SolidBrush(Color.Black)
            myPoint = New Point(1010, P1)
            e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)
        End If

        ' The second heading row labels the column pairs: Received over 510/610, Issued over
        ' 710/810, and Quantity under Balance at 910.
        P1 += 20

        strPage = "Received"
        objsize = e.Graphics.MeasureString(strPage, myFont)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(510 + (90 - objsize.Width), P1)
        e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)

        strPage = "Issued"
        objsize = e.Graphics.MeasureString(strPage, myFont)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(710 + (90 - objsize.Width), P1)
        e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)

        strPage = "Quantity"
        objsize = e.Graphics.MeasureString(strPage, myFont)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(910 + (90 - objsize.Width), P1)
        e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)

        P1 += 25
        myPoint = New Point(50, P1)
        myPoint1 = New Point(1120, P1)
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)

        ' P1 steps back by 10 because every data row first adds 18. The first row therefore lands
        ' 8 units below the rule.
        P1 = P1 - 10
        Dim pFnt1 As Font

        myFont1 = New Font("Arial", 12, FontStyle.Bold)

        ' R counts rows placed on this page, including item, opening, line and total rows, and is
        ' compared with RowPerPage after each row.
        Dim R As Integer = 0

        ' j is 1-based, so the DataTable index is j - 1. If curRow already exceeds the row count,
        ' the loop body never runs.
        For j As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(j - 1)

            ' Each recognised "indexon" value adds one to R and moves P1 down by 18. A row with
            ' any other value draws nothing and does not count toward the page.
            If repDr("indexon") = "item" Then
                myFont = New Font("Arial", 10, FontStyle.Bold)
                R += 1
                P1 += 18
                ' When Setting.Itmcode is "A", the item code is drawn at 50 and the name at 180.
                ' Otherwise the name alone starts at 50.
                If Setting.Itmcode = "A" Then
                    strPage = repDr("code")
                    objsize = e.Graphics.MeasureString(strPage, myFont)
                    mybrush = New SolidBrush(Color.Black)
                    myPoint = New Point(50, P1)
                    e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)
                    mybrush.Dispose()

                    strPage = repDr("billname")
                    objsize = e.Graphics.MeasureString(strPage, myFont)
                    mybrush = New SolidBrush(Color.Black)
                    myPoint = New Point(180, P1)
                    e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)
                    mybrush.Dispose()

                Else

                    strPage = repDr("billname")
                    objsize = e.Graphics.MeasureString(strPage, myFont)
                    mybrush = New SolidBrush(Color.Black)
                    myPoint = New Point(50, P1)
                    e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)
                    mybrush.Dispose()
                End If
                myFont.Dispose()

            ElseIf repDr("indexon") = "opening" Then
                ' An opening row shows its name at the left, its quantity in the Balance column
                ' and its unit at 1010, where the batch column sits.
                pFnt1 = New Font("Arial", 10, FontStyle.Bold)
                R += 1
                P1 += 18
                strPage = repDr("billname")
                objsize = e.Graphics.MeasureString(strPage, pFnt1)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, P1)
                e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                mybrush.Dispose()

                ' The format is "0." followed by DeciStock zeros. For example, DeciStock 3 gives
                ' "0.000", so a recQ text of "12.5" prints as "12.500". Val reads the leading
                ' numeric part of the text.
                strPage = Format(Val(repDr("recQ")), "0." & New String("0", Setting.DeciStock))
                objsize = e.Graphics.MeasureString(strPage, pFnt1)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(910 + (90 - objsize.Width), P1)
                e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                mybrush.Dispose()

                ' A DBNull unit prints as an empty string.
                strPage = IIf(IsDBNull(repDr("unit")) = False, repDr("unit"), "")
                objsize = e.Graphics.MeasureString(strPage, pFnt1)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(1010, P1)
                e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                mybrush.Dispose()
                pFnt1.Dispose()

            ElseIf repDr("indexon") = "entry" Then
                ' An entry row draws its date, bill, party name and city in a small narrow font,
                ' then switches to a second font for the figures.
                pFnt1 = New Font("Arial Narrow", 9, FontStyle.Regular)
                R += 1
                P1 += 18
                strPage = Format(Convert.ToDateTime(repDr("date")), "dd-MM-yyyy")
                objsize = e.Graphics.MeasureString(strPage, pFnt1)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(50 + (80 - objsize.Width) / 2, P1)
                e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                mybrush.Dispose()

                strPage = repDr("bill")
                objsize = e.Graphics.MeasureString(strPage, pFnt1)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(140, P1)
                e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                mybrush.Dispose()

                ' Mid keeps at most 30 characters of the name and 10 of the city, so the text
                ' stays left of the city column at 440 and the figures at 510.
                strPage = Mid(repDr("name"), 1, 30)
                objsize = e.Graphics.MeasureString(strPage, pFnt1)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(240, P1)
                e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                mybrush.Dispose()

                ' A DBNull city is replaced by an empty string before measuring and drawing.
                If IsDBNull(repDr("city")) = False Then
                    strPage = Mid(repDr("city"), 1, 10)
                Else
                    strPage = ""
                End If
                objsize = e.Graphics.MeasureString(strPage, pFnt1)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(440, P1)
                e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                mybrush.Dispose()
                pFnt1.Dispose()

                ' Courier New is monospaced, so right-aligned figures in this font line up digit
                ' by digit down each column.
                pFnt1 = New Font("Courier New", 9, FontStyle.Bold)


                ' A "-" placeholder is printed as it stands. Passing it through Val would give 0
                ' and print "0.000" (with three decimals) instead of a dash. The same rule applies
                ' to each figure column below.
                If repDr("recQ") = "-" Then
                    strPage = repDr("recQ")
                Else
                    strPage = Format(Val(repDr("recQ")), "0." & New String("0", Setting.DeciStock))
                End If
                objsize = e.Graphics.MeasureString(strPage, pFnt1)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(510 + (90 - objsize.Width), P1)
                e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                mybrush.Dispose()

                If repDr("recV") = "-" Then
                    strPage = repDr("recV")
                Else
                    strPage = Format(Val(repDr("recV")), "0." & New String("0", Setting.DeciStock))
                End If
                objsize = e.Graphics.MeasureString(strPage, pFnt1)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(610 + (90 - objsize.Width), P1)
                e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                mybrush.Dispose()

                If repDr("isuQ") = "-" Then
                    strPage = repDr("isuQ")
                Else
                    strPage = Format(Val(repDr("isuQ")), "0." & New String("0", Setting.DeciStock))
                End If
                objsize = e.Graphics.MeasureString(strPage, pFnt1)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(710 + (90 - objsize.Width), P1)
                e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                mybrush.Dispose()

                If repDr("isuV") = "-" Then
                    strPage = repDr("isuV")
                Else
                    strPage = Format(Val(repDr("isuV")), "0." & New String("0", Setting.DeciStock))
                End If
                objsize = e.Graphics.MeasureString(strPage, pFnt1)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(810 + (90 - objsize.Width), P1)
                e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                mybrush.Dispose()


                ' clsQ is the running balance after this entry and goes in the Balance column.
                If repDr("clsQ") = "-" Then
                    strPage = repDr("clsQ")
                Else
                    strPage = Format(Val(repDr("clsQ")), "0." & New String("0", Setting.DeciStock))
                End If
                objsize = e.Graphics.MeasureString(strPage, pFnt1)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(910 + (90 - objsize.Width), P1)
                e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                mybrush.Dispose()

                ' Concatenating an empty string lets a DBNull batch print as empty text.
                If cmbBatch.Text = "YES" Then
                    strPage = repDr("batch") & String.Empty
                    objsize = e.Graphics.MeasureString(strPage, pFnt1)
                    mybrush = New SolidBrush(Color.Black)
                    myPoint = New Point(1010, P1)
                    e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                    mybrush.Dispose()
                End If
                pFnt1.Dispose()

            ElseIf repDr("indexon") = "line" Then
                ' A "line" row draws a short rule across only the figure columns, from 510 to
                ' 1120, and counts as a row toward the page limit.
                R += 1
                P1 += 18
                myPoint = New Point(510, P1)
                myPoint1 = New Point(1120, P1)
                e.Graphics.DrawLine(myPen, myPoint, myPoint1)
            ElseIf repDr("indexon") = "total" Then
                ' A total row fills the Received and Issued pairs only and leaves the Balance
                ' column empty.
                R += 1
                P1 += 18
                pFnt1 = New Font("Courier New", 9, FontStyle.Bold)

                If repDr("recQ") = "-" Then
                    strPage = repDr("recQ")
                Else
                    strPage = Format(Val(repDr("recQ")), "0." & New String("0", Setting.DeciStock))
                End If
                objsize = e.Graphics.MeasureString(strPage, pFnt1)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(510 + (90 - objsize.Width), P1)
                e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                mybrush.Dispose()

                If repDr("recV") = "-" Then
                    strPage = repDr("recV")
                Else
                    strPage = Format(Val(repDr("recV")), "0." & New String("0", Setting.DeciStock))
                End If
                objsize = e.Graphics.MeasureString(strPage, pFnt1)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(610 + (90 - objsize.Width), P1)
                e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                mybrush.Dispose()


                If repDr("isuQ") = "-" Then
                    strPage = repDr("isuQ")
                Else
                    strPage = Format(Val(repDr("isuQ")), "0." & New String("0", Setting.DeciStock))
                End If
                objsize = e.Graphics.MeasureString(strPage, pFnt1)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(710 + (90 - objsize.Width), P1)
                e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                mybrush.Dispose()

                If repDr("isuV") = "-" Then
                    strPage = repDr("isuV")
                Else
                    strPage = Format(Val(repDr("isuV")), "0." & New String("0", Setting.DeciStock))
                End If
                objsize = e.Graphics.MeasureString(strPage, pFnt1)
                mybrush = New SolidBrush(Color.Black)
                myPoint = New Point(810 + (90 - objsize.Width), P1)
                e.Graphics.DrawString(strPage, pFnt1, mybrush, myPoint)
                mybrush.Dispose()
                pFnt1.Dispose()

                ' In SEPARATE mode, a total row ends the page at once, so the next group starts on
                ' a fresh page. curRow then points at the row after the total, and the page-full
                ' check below is skipped.
                If cmbPrint.Text = "SEPARATE" Then
                    curRow = j + 1
                    Exit For
                End If

            End If
            ' Because this check runs after each row, a full page holds exactly RowPerPage counted
            ' rows. The next call resumes at the following row.
            If R >= RowPerPage Then
                curRow = j + 1
                Exit For
            End If
        Next

        ' Whether another page follows is decided from curPage and TotalPage, not from rows
        ' remaining. TotalPage must match how the rows actually break into pages.
        If curPage < TotalPage Then
            P1 += 25
            myPoint = New Point(50, P1)
            myPoint1 = New Point(1120, P1)
            e.Graphics.DrawLine(myPen, myPoint, myPoint1)
            ' Setting HasMorePages makes the PrintDocument call this method again for the next
            ' page, which resumes from the saved curRow.
            e.HasMorePages = True
            curPage += 1
            P1 += 10
            myFont = New Font("Arial", 10, FontStyle.Regular)
            ' curPage has already been advanced here, so the footer names the next page's number.
            strPage = "Continue on Page " & curPage

            objsize = e.Graphics.MeasureString(strPage, myFont)
            mybrush = New SolidBrush(Color.Black)
            myPoint = New Point(50 + (1070 - objsize.Width), P1)
            e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)
            myPen.Dispose()
            myFont.Dispose()
            myFont1.Dispose()
            mybrush.Dispose()
            Exit Sub
        End If

        ' On the last page, a closing rule is drawn. The end marker is right-aligned, and the
        ' optional print stamp sits at the left on the same line.
        P1 += 25

        myPoint = New Point(50, P1)

        myPoint1 = New Point(1120, P1)
        e.Graphics.DrawLine(myPen, myPoint, myPoint1)
        P1 += 1

        myFont = New Font("Arial", 7, FontStyle.Regular)
        strPage = "**** End of document ****"
        objsize = e.Graphics.MeasureString(strPage, myFont)
        mybrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (1070 - objsize.Width), P1)
        e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)

        ' Setting.PrintReportDateTime set to "D" stamps only the date, and "T" stamps the date and
        ' time. "N" prints no stamp.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                strPage = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                strPage = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            objsize = e.Graphics.MeasureString(strPage, myFont)
            mybrush = New SolidBrush(Color.Black)
            myPoint = New Point(50, P1)
            e.Graphics.DrawString(strPage, myFont, mybrush, myPoint)
        End If

        myPen.Dispose()
        myFont.Dispose()
        myFont1.Dispose()
        mybrush.Dispose()

        ' The reset lets a later print or preview of the same document start again from the first
        ' row and page 1.
        curRow = 1
        curPage = 1

        e.HasMorePages = False
    End Sub

End Class
