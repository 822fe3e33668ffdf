' Draws one page of a single item's stock register onto the print page graphics. Its signature
' matches a PrintPage handler. Each call prints a centred company and report header and the column
' headings, then up to RowPerPage rows of repDt starting at the form-level cursor curRow. It ends
' with either carried totals and a continuation note, or closing totals and an end marker. Paging
' state lives in curPage, TotalPage, curRow and the running totals recQtot, isuQtot, balVtot and
' balQtot, which persist between calls; setting e.HasMorePages to True makes the print system call
' it again for the next page. The txtPrintBatch and txtValue boxes switch on a batch column and a
' value column when they read "YES".
Partial Public Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

    Sub Stock_Summary_Print(ByVal sender As System.Object,
    ByVal e As System.Drawing.Printing.PrintPageEventArgs)


        Dim printFont As System.Drawing.Font
        Dim printFont1 As System.Drawing.Font
        Dim leftMargin As Double
        Dim topMargin As Double
        Dim myBrush As System.Drawing.SolidBrush
        Dim mypen As System.Drawing.Pen

        Dim Str As String
        Dim line As String
        line = ""
        Dim textSize As SizeF
        Dim textLocation As Point


        Dim ss As String
        ss = String.Empty
        Dim linesize As Double

        Dim mPoint1, mPoint2 As Point
        ' The normal layout spans x 50 to 800. With batch printing the width grows to 1070 (x 50
        ' to 1120), and printmargin pushes every column 80 units right, which leaves room for the
        ' batch column at 820 + 80 = 900.
        Dim printWidth As Double = 750
        Dim printmargin As Double = 0
        If txtPrintBatch.Text = "YES" Then
            printWidth = 1070
            printmargin = 80
        End If

        ' The page number is printed only when there is more than one page. It is right-aligned so
        ' its right edge sits at 50 + printWidth, where the rule lines end: for width 750 and text
        ' 120 wide, x = 50 + 630 = 680.
        If TotalPage > 1 Then
            ss = "Page : " & CStr(curPage) & " of " & CStr(TotalPage)

            printFont1 = New System.Drawing.Font("Courier New", 10, System.Drawing.FontStyle.Regular)
            textSize = e.Graphics.MeasureString(ss, printFont1)
            myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            textLocation = New System.Drawing.Point(50 + (printWidth - textSize.Width), 10)
            e.Graphics.DrawString(ss, printFont1, myBrush, textLocation)
        End If


        ' Despite its name, leftMargin is the running vertical position. The header starts at y 30
        ' and each block adds its spacing, so the headings land at y 160 and the first data row at
        ' y 193.
        leftMargin = 30
        printFont = New System.Drawing.Font("Times New Roman", 24, System.Drawing.FontStyle.Bold)

        textSize = e.Graphics.MeasureString(compname, printFont)

        myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Blue)
        ' Centres the text within the printable width: for a 300-wide name at printWidth 750, x =
        ' 50 + (750 - 300) / 2 = 275.
        textLocation = New System.Drawing.Point(50 + ((printWidth - textSize.Width) / 2), leftMargin)
        e.Graphics.DrawString(compname, printFont, myBrush, textLocation)

        printFont = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)

        leftMargin = leftMargin + 40
        textSize = e.Graphics.MeasureString(companyadd, printFont)
        myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        textLocation = New System.Drawing.Point(50 + ((printWidth - textSize.Width) / 2), leftMargin)
        e.Graphics.DrawString(companyadd, printFont, myBrush, textLocation)

        leftMargin = leftMargin + 20
        textSize = e.Graphics.MeasureString(companyAdd1 + " " + compcity + " " + compphon, printFont)
        myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        textLocation = New System.Drawing.Point(50 + ((printWidth - textSize.Width) / 2), leftMargin)
        e.Graphics.DrawString(companyAdd1 + " " + compcity + " " + compphon, printFont, myBrush, textLocation)

        leftMargin = leftMargin + 20
        ss = "Item Name: " & myItemName

        textSize = e.Graphics.MeasureString(ss, printFont)
        myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        textLocation = New System.Drawing.Point(50 + ((printWidth - textSize.Width) / 2), leftMargin)
        e.Graphics.DrawString(ss, printFont, myBrush, textLocation)

        leftMargin = leftMargin + 20

        ' The period comes from myFromDate and myToDate and is only displayed; nothing in this
        ' method filters rows by it.
        ss = "ITEM REGISTER From " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        printFont = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
        textSize = e.Graphics.MeasureString(ss, printFont)
        myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        textLocation = New System.Drawing.Point(50 + ((printWidth - textSize.Width) / 2), leftMargin)
        e.Graphics.DrawString(ss, printFont, myBrush, textLocation)

        mypen = New System.Drawing.Pen(Color.Black, 1)

        leftMargin = leftMargin + 25
        mPoint1 = New Point(50, leftMargin)
        mPoint2 = New Point(printWidth + 50, leftMargin)
        e.Graphics.DrawLine(mypen, mPoint1, mPoint2)
        leftMargin = leftMargin + 5
        printFont = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Bold)
        ss = "NUMBER"
        textSize = e.Graphics.MeasureString(ss, printFont)
        myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        ' NUMBER is right-aligned to x 110 + printmargin, the same expression used for the voucher
        ' numbers in the row loop, so the heading and its values share a right edge.
        textLocation = New System.Drawing.Point(50 + (60 + printmargin - textSize.Width), leftMargin)
        e.Graphics.DrawString(ss, printFont, myBrush, textLocation)

        ss = "DATE"

        textSize = e.Graphics.MeasureString(ss, printFont)
        myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        textLocation = New System.Drawing.Point(120 + printmargin, leftMargin)
        e.Graphics.DrawString(ss, printFont, myBrush, textLocation)

        ss = "PARTY/PRODUCT"
        textSize = e.Graphics.MeasureString(ss, printFont)
        myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        textLocation = New System.Drawing.Point(170 + printmargin, leftMargin)
        e.Graphics.DrawString(ss, printFont, myBrush, textLocation)

        ss = "TYPE"
        textSize = e.Graphics.MeasureString(ss, printFont)
        myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        textLocation = New System.Drawing.Point(430 + printmargin, leftMargin)
        e.Graphics.DrawString(ss, printFont, myBrush, textLocation)

        ss = "RECEIVE"
        textSize = e.Graphics.MeasureString(ss, printFont)
        myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        ' RECEIVE, ISSUE and CLOSING use 80-wide boxes and VALUE a 90-wide box, each right-aligned
        ' inside its box. RECEIVE ends at 530 + printmargin, exactly where ISSUE's box begins, so
        ' the numbers line up under their headings.
        textLocation = New System.Drawing.Point(450 + printmargin + (80 - textSize.Width), leftMargin)
        e.Graphics.DrawString(ss, printFont, myBrush, textLocation)

        ss = "ISSUE"
        textSize = e.Graphics.MeasureString(ss, printFont)
        myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        textLocation = New System.Drawing.Point(530 + printmargin + (80 - textSize.Width), leftMargin)
        e.Graphics.DrawString(ss, printFont, myBrush, textLocation)

        ' The VALUE heading and the per-row amount are gated on the same txtValue test, and the
        ' slot from 610 to 700 stays blank otherwise. The amount is still added to balVtot either
        ' way.
        If txtValue.Text = "YES" Then
            ss = "VALUE"
            textSize = e.Graphics.MeasureString(ss, printFont)
            myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            textLocation = New System.Drawing.Point(610 + printmargin + (90 - textSize.Width), leftMargin)
            e.Graphics.DrawString(ss, printFont, myBrush, textLocation)

        End If

        ss = "CLOSING"
        textSize = e.Graphics.MeasureString(ss, printFont)
        myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        textLocation = New System.Drawing.Point(700 + printmargin + (80 - textSize.Width), leftMargin)
        e.Graphics.DrawString(ss, printFont, myBrush, textLocation)

        ' The batch heading text comes from Setting.BatchHeading and is left-aligned at 900. It
        ' fits only because printWidth was widened to 1070 under the same condition.
        If txtPrintBatch.Text = "YES" Then
            ss = Setting.BatchHeading
            textSize = e.Graphics.MeasureString(ss, printFont)
            myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            textLocation = New System.Drawing.Point(820 + printmargin, leftMargin)
            e.Graphics.DrawString(ss, printFont, myBrush, textLocation)
        End If

        leftMargin = leftMargin + 25
        mPoint1 = New Point(50, leftMargin)
        mPoint2 = New Point(printWidth + 50, leftMargin)
        e.Graphics.DrawLine(mypen, mPoint1, mPoint2)

        ' Steps back 10 so that the first row, after its own +18, sits at y 193, which is 8 below
        ' the rule at 185.
        leftMargin = leftMargin - 10

        Dim itemhead As Font
        itemhead = New System.Drawing.Font("Arial", 12, System.Drawing.FontStyle.Bold)


        Dim MyRec As Integer = 0, I As Integer

        For I = curRow To repDt.Rows.Count
            Dim myRow As DataRow
            myRow = repDt.Rows(I - 1)


            printFont1 = New System.Drawing.Font("Arial", 8, System.Drawing.FontStyle.Regular)

            MyRec += 1

            ' Each row sits 18 below the previous one, so the last row lands at 175 + 18 ×
            ' RowPerPage. RowPerPage has to be small enough for that and the totals block below it
            ' to fit on the paper.
            leftMargin = leftMargin + 18

            ' Concatenating String.Empty turns a DBNull field into an empty string through VB
            ' string concatenation instead of failing on the conversion.
            ss = myRow.Item("vcn") & String.Empty

            textSize = e.Graphics.MeasureString(ss, printFont1)
            myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            textLocation = New System.Drawing.Point(50 + (60 + printmargin - textSize.Width), leftMargin)
            e.Graphics.DrawString(ss, printFont1, myBrush, textLocation)


            ss = myRow.Item("date") & String.Empty
            textSize = e.Graphics.MeasureString(ss, printFont1)
            myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            textLocation = New System.Drawing.Point(120 + printmargin, leftMargin)
            e.Graphics.DrawString(ss, printFont1, myBrush, textLocation)

            ' The party name and, when the city is non-blank, the city in brackets are joined,
            ' trimmed and cut to the first 40 characters. For example, name "ABC" with city "X"
            ' gives "ABC (X)", while a blank city gives just "ABC".
            ss = Mid(Trim(myRow.Item("lname") & " " & IIf(myRow.Item("city").ToString.Trim.Length > 0, "(" & myRow.Item("city") & ")", "")), 1, 40)

            textSize = e.Graphics.MeasureString(ss, printFont1)
            myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            textLocation = New System.Drawing.Point(170 + printmargin, leftMargin)
            ' The party column has about 250 units before TYPE at 430 + printmargin. Text measured
            ' wider than that is drawn in a 7-point font instead of being shortened further.
            If textSize.Width > 250 Then
                e.Graphics.DrawString(ss, New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Regular), myBrush, textLocation)
            Else
                e.Graphics.DrawString(ss, printFont1, myBrush, textLocation)
            End If

            ss = myRow.Item("type") & ""
            textSize = e.Graphics.MeasureString(ss, printFont1)
            myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            textLocation = New System.Drawing.Point(430 + printmargin, leftMargin)
            e.Graphics.DrawString(ss, printFont1, myBrush, textLocation)


            ' Blank debit, credit, balance and batch fields print as "- " so every column shows
            ' something on each row.
            If myRow.Item("debit").ToString.Trim.Length > 0 Then
                ss = myRow.Item("debit") & ""
            Else
                ss = "- "
            End If
            textSize = e.Graphics.MeasureString(ss, printFont1)
            myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            textLocation = New System.Drawing.Point(450 + printmargin + (80 - textSize.Width), leftMargin)
            e.Graphics.DrawString(ss, printFont1, myBrush, textLocation)

            If myRow.Item("credit").ToString.Trim.Length > 0 Then
                ss = myRow.Item("credit") & ""
            Else
                ss = "- "
            End If
            textSize = e.Graphics.MeasureString(ss, printFont1)
            myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            textLocation = New System.Drawing.Point(530 + printmargin + (80 - textSize.Width), leftMargin)
            e.Graphics.DrawString(ss, printFont1, myBrush, textLocation)

            If txtValue.Text = "YES" Then

                ' The amount is shown only when non-zero, formatted with Setting.DeciStock
                ' decimals: with DeciStock = 3 the pattern is "0.000" and 12.5 prints as "12.500".
                If Val(myRow.Item("amount") & "") <> 0 Then
                    ss = Format(Val(myRow.Item("amount") & ""), "0." & New String("0", Setting.DeciStock))
                Else
                    ss = "- "
                End If

                textSize = e.Graphics.MeasureString(ss, printFont1)
                myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                textLocation = New System.Drawing.Point(610 + printmargin + (90 - textSize.Width), leftMargin)
                e.Graphics.DrawString(ss, printFont1, myBrush, textLocation)

            End If

            If myRow.Item("bal").ToString.Trim.Length > 0 Then
                ss = myRow.Item("bal") & ""
            Else
                ss = "- "
            End If
            textSize = e.Graphics.MeasureString(ss, printFont1)
            myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            textLocation = New System.Drawing.Point(700 + printmargin + (80 - textSize.Width), leftMargin)
            e.Graphics.DrawString(ss, printFont1, myBrush, textLocation)

            If txtPrintBatch.Text = "YES" Then
                If myRow.Item("batch").ToString.Trim.Length > 0 Then
                    ss = myRow.Item("batch") & ""
                Else
                    ss = "- "
                End If
                textSize = e.Graphics.MeasureString(ss, printFont1)
                myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                textLocation = New System.Drawing.Point(820 + printmargin, leftMargin)
                e.Graphics.DrawString(ss, printFont1, myBrush, textLocation)
            End If

            ' The totals grow with each printed row and are not cleared between pages, so the
            ' totals under each page run from the first row through the last row printed so far.
            ' Val of a blank field is 0, so "- " cells add nothing.
            recQtot = recQtot + Val(myRow.Item("debit") & "")
            isuQtot = isuQtot + Val(myRow.Item("credit") & "")
            balVtot = balVtot + Val(myRow.Item("amount") & "")
            balQtot = balQtot + Val(myRow.Item("bal") & "")

            ' After RowPerPage rows, the cursor moves to the next unprinted row for the following
            ' call. When the loop instead runs out of rows, curRow keeps its old value.
            If MyRec >= RowPerPage Then
                curRow = I + 1
                Exit For
            End If
        Next

        ' Whether continuation or closing totals are printed depends on curPage against TotalPage,
        ' not on whether rows remain. TotalPage therefore has to match the page count that the row
        ' count and RowPerPage produce.
        If curPage < TotalPage Then

            printFont1 = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Regular)


            leftMargin = leftMargin + 20

            mPoint1 = New Point(50, leftMargin)
            mPoint2 = New Point(printWidth + 50, leftMargin)
            e.Graphics.DrawLine(mypen, mPoint1, mPoint2)
            leftMargin = leftMargin + 5

            ' Val(recQtot) is used as a Boolean: any non-zero total prints formatted, and zero
            ' prints "- ".
            If Val(recQtot) Then
                ss = Format(Val(recQtot), "0." & New String("0", Setting.DeciStock))
            Else
                ss = "- "
            End If
            textSize = e.Graphics.MeasureString(ss, printFont1)
            myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            textLocation = New System.Drawing.Point(450 + printmargin + (80 - textSize.Width), leftMargin)
            e.Graphics.DrawString(ss, printFont1, myBrush, textLocation)

            If Val(isuQtot) Then
                ss = Format(Val(isuQtot), "0." & New String("0", Setting.DeciStock))
            Else
                ss = "- "
            End If

            textSize = e.Graphics.MeasureString(ss, printFont1)
            myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            textLocation = New System.Drawing.Point(530 + printmargin + (80 - textSize.Width), leftMargin)
            e.Graphics.DrawString(ss, printFont1, myBrush, textLocation)

            ' HasMorePages makes the print system raise the page event again. curPage is advanced
            ' here so that the "Continue on Page" note and the next header show the new page
            ' number.
            e.HasMorePages = True
            curPage = curPage + 1

            leftMargin = leftMargin + 20

            mPoint1 = New Point(50, leftMargin)
            mPoint2 = New Point(printWidth + 50, leftMargin)
            e.Graphics.DrawLine(mypen, mPoint1, mPoint2)
            leftMargin = leftMargin + 2
            printFont = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
            ss = "Continue on Page " & curPage
            textSize = e.Graphics.MeasureString(ss, printFont)
            myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            textLocation = New System.Drawing.Point(50 + (printWidth - textSize.Width), leftMargin)
            e.Graphics.DrawString(ss, printFont, myBrush, textLocation)
        Else

            printFont1 = New System.Drawing.Font("Arial", 9, System.Drawing.FontStyle.Regular)


            leftMargin = leftMargin + 20

            mPoint1 = New Point(50, leftMargin)
            mPoint2 = New Point(printWidth + 50, leftMargin)
            e.Graphics.DrawLine(mypen, mPoint1, mPoint2)
            leftMargin = leftMargin + 5

            If Val(recQtot) Then
                ss = Format(Val(recQtot), "0." & New String("0", Setting.DeciStock))
            Else
                ss = "- "
            End If

            textSize = e.Graphics.MeasureString(ss, printFont1)
            myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            textLocation = New System.Drawing.Point(450 + printmargin + (80 - textSize.Width), leftMargin)
            e.Graphics.DrawString(ss, printFont1, myBrush, textLocation)

            If Val(isuQtot) Then
                ss = Format(Val(isuQtot), "0." & New String("0", Setting.DeciStock))
            Else
                ss = "- "
            End If
            textSize = e.Graphics.MeasureString(ss, printFont1)
            myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            textLocation = New System.Drawing.Point(530 + printmargin + (80 - textSize.Width), leftMargin)
            e.Graphics.DrawString(ss, printFont1, myBrush, textLocation)

            ' Clearing the totals on the last page lets a later print of the report start from
            ' zero. curPage and curRow are not reset here, so the code that starts a print has to
            ' set them.
            recQtot = 0
            isuQtot = 0
            balVtot = 0
            balQtot = 0


            leftMargin = leftMargin + 20

            mPoint1 = New Point(50, leftMargin)
            mPoint2 = New Point(printWidth + 50, leftMargin)
            e.Graphics.DrawLine(mypen, mPoint1, mPoint2)
            leftMargin = leftMargin + 2
            printFont = New System.Drawing.Font("Arial", 7, System.Drawing.FontStyle.Regular)
            ss = "**** End of document ****"
            textSize = e.Graphics.MeasureString(ss, printFont)
            myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
            textLocation = New System.Drawing.Point(50 + (printWidth - textSize.Width), leftMargin)
            e.Graphics.DrawString(ss, printFont, myBrush, textLocation)
            ' PrintReportDateTime "D" stamps today's date and "T" the date with time, at the left
            ' end of the last line, opposite the right-aligned end marker. "N" prints no stamp.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    ss = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    ss = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                textSize = e.Graphics.MeasureString(ss, printFont)
                myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
                textLocation = New System.Drawing.Point(50, leftMargin)
                e.Graphics.DrawString(ss, printFont, myBrush, textLocation)
            End If

            ' False ends the print job after this page.
            e.HasMorePages = False
        End If


    End Sub
End Class
