' Draws one page of the job summary report each time a PrintPage event fires, picking up from the
' row and page counters kept on the form. Each call prints the company header, the title with its
' date range and the column headings. It then walks repDt from curRow, drawing job, item and total
' rows by their tp value, until RowPerPage lines have been counted. The cash and credit totals
' accumulate on the form across pages. On the last page they are printed as grand totals and
' cleared, and curRow and curPage go back to 1. TotalPage, RowPerPage and repDt must be set before
' printing starts.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports MaterialSkin
Imports MaterialSkin.Controls
Partial Public Class OpticalJobListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The print framework calls this again while e.HasMorePages is True, so all progress between
    ''' pages is kept in curRow, curPage and the form's total fields, not in locals.
    ''' </summary>
    Sub report_Summery(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim job As String = ""
        Dim ypos As Double
        Dim sx, i As Integer
        Dim myPen As Pen
        Dim myBrush As SolidBrush
        Dim Pt1, Pt2 As Point
        Dim myfont As Font
        Dim tsize As SizeF
        Dim msg As String = String.Empty

        ' The page counter appears only on multi-page reports. It is right-aligned so its text
        ' ends at x = 800 (50 + 750 minus the text width).
        If TotalPage > 1 Then
            msg = "Page : " & curPage & " of " & TotalPage
            myfont = New Font("Courier New", 10, FontStyle.Regular)
            tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
            myBrush = New SolidBrush(Drawing.Color.Black)
            Pt1 = New Point(50 + (750 - tsize.Width), 10)
            e.Graphics.DrawString(msg, myfont, myBrush, Pt1)
        End If

        ' ypos is the running vertical position. Each Point built from it, or from the Single
        ' results of the centring maths, is narrowed to whole numbers.
        ypos = 30
        ' HEADER PART
        myfont = New Font("Times New Roman", 24, FontStyle.Bold)
        tsize = New SizeF(e.Graphics.MeasureString(CompanyModule.compname, myfont))
        myBrush = New SolidBrush(System.Drawing.Color.Blue)
        ' This centres text in the 800-wide band that starts at x = 50: a name 300 wide lands at
        ' 50 + (800 - 300) / 2 = 300.
        Pt1 = New Point(50 + (800 - tsize.Width) / 2, ypos)
        e.Graphics.DrawString(CompanyModule.compname, myfont, myBrush, Pt1)
        myfont = New Font("Courier New", 14, FontStyle.Regular)
        ypos = ypos + 40

        tsize = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, myfont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        Pt1 = New Point(50 + (800 - tsize.Width) / 2, ypos)
        e.Graphics.DrawString(CompanyModule.companyadd, myfont, myBrush, Pt1)

        ypos = ypos + 20
        tsize = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, myfont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        Pt1 = New Point(50 + (800 - tsize.Width) / 2, ypos)
        e.Graphics.DrawString(CompanyModule.companyAdd1, myfont, myBrush, Pt1)


        ypos = ypos + 20
        tsize = New SizeF(e.Graphics.MeasureString(CompanyModule.compphon, myfont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        Pt1 = New Point(50 + (800 - tsize.Width) / 2, ypos)
        e.Graphics.DrawString(CompanyModule.compphon, myfont, myBrush, Pt1)
        ypos = ypos + 30
        ' The title combines the report format name with the from and to dates, both written as
        ' day-month-year.
        msg = repFormat & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        myfont = New Font("Courier New", 14, FontStyle.Bold)
        tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        Pt1 = New Point(50 + (800 - tsize.Width) / 2, ypos)
        e.Graphics.DrawString(msg, myfont, myBrush, Pt1)

        ' This one-pixel pen is reused for every rule on the page, including the footer lines.
        myPen = New Pen(Drawing.Color.Black, 1)
        ypos = ypos + 20
        Pt1 = New Point(50, ypos)
        Pt2 = New Point(800, ypos)
        e.Graphics.DrawLine(myPen, Pt1, Pt2)
        ypos = ypos + 10
        myfont = New Font("Courier New", 12, FontStyle.Bold)
        msg = "Number"
        tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        Pt1 = New Point(50, ypos)
        e.Graphics.DrawString(msg, myfont, myBrush, Pt1)

        msg = "Date"
        tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        ' The Date heading is centred over an 80-wide column starting at 125, but the row dates
        ' below it start at 125 without centring.
        Pt1 = New Point(125 + (80 - tsize.Width) / 2, ypos)
        e.Graphics.DrawString(msg, myfont, myBrush, Pt1)

        msg = "Party Name"
        tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        Pt1 = New Point(210, ypos)
        e.Graphics.DrawString(msg, myfont, myBrush, Pt1)

        msg = "Station"
        tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        Pt1 = New Point(490, ypos)
        e.Graphics.DrawString(msg, myfont, myBrush, Pt1)

        msg = "Cash"
        tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        ' The Cash and Credit headings are right-aligned to end at 695 and 795, the same right
        ' edges used for the amounts on job rows.
        Pt1 = New Point(605 + (90 - tsize.Width), ypos)
        e.Graphics.DrawString(msg, myfont, myBrush, Pt1)

        msg = "Credit"
        tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
        myBrush = New SolidBrush(Drawing.Color.Black)
        Pt1 = New Point(705 + (90 - tsize.Width), ypos)
        e.Graphics.DrawString(msg, myfont, myBrush, Pt1)

        ' The second heading row appears only when item lines are printed. The Else branch
        ' advances the same 20 units, so the rule below sits at the same depth either way.
        If repItem = "Yes" Then
            ypos = ypos + 20
            myfont = New Font("Arial", 10, FontStyle.Italic)
            msg = "Product Description"
            tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
            myBrush = New SolidBrush(Drawing.Color.Black)
            Pt1 = New Point(80, ypos)
            e.Graphics.DrawString(msg, myfont, myBrush, Pt1)

            ' Companies whose type contains OPTICAL get the lens-parameter heading. Others get the
            ' configurable batch heading from Setting.
            If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                msg = "Eye/Sph/Cyl/Axis/Add"
            Else
                msg = Setting.BatchHeading
            End If
            tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
            myBrush = New SolidBrush(Drawing.Color.Black)
            Pt1 = New Point(380, ypos)
            e.Graphics.DrawString(msg, myfont, myBrush, Pt1)

            msg = "Qty"
            tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
            myBrush = New SolidBrush(Drawing.Color.Black)
            Pt1 = New Point(540 + (60 - tsize.Width), ypos)
            e.Graphics.DrawString(msg, myfont, myBrush, Pt1)

            msg = "Rate"
            tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
            myBrush = New SolidBrush(Drawing.Color.Black)
            Pt1 = New Point(595 + (100 - tsize.Width), ypos)
            e.Graphics.DrawString(msg, myfont, myBrush, Pt1)

            msg = "Amount"
            tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
            myBrush = New SolidBrush(Drawing.Color.Black)
            Pt1 = New Point(695 + (100 - tsize.Width), ypos)
            e.Graphics.DrawString(msg, myfont, myBrush, Pt1)
        Else
            ypos = ypos + 20
        End If

        ypos = ypos + 15
        Pt1 = New Point(50, ypos)
        Pt2 = New Point(800, ypos)
        e.Graphics.DrawLine(myPen, Pt1, Pt2)
        ' Stepping back 10 after the rule means the first row, which adds 18 before drawing,
        ' starts 8 units below the line.
        ypos = ypos - 10

        ' These fonts and this brush are shared by every row on the page and disposed after the
        ' loop. headBoldFont is kept until the end because the grand totals also use it.
        Dim headBoldFont As New Font("Arial", 12, FontStyle.Bold)
        Dim rowBrush As New SolidBrush(Drawing.Color.Black)
        Dim jobFont As New Font("Arial", 10, FontStyle.Regular)
        Dim itemFont As New Font("Arial", 10, FontStyle.Italic)
        ' sx counts only lines actually drawn on this page. Item and total rows count only when
        ' they are shown, so hidden rows never use up page space.
        sx = 0
        ' curRow is 1-based, which is why the row index is i - 1. For example, with curRow = 1 and
        ' 50 rows, i runs from 1 to 50 and reads rows 0 to 49.
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            If repDr.Item("tp") = "job" Then
                myfont = jobFont
                sx = sx + 1
                ypos = ypos + 18
                ' Any account value other than N marks the number with a trailing asterisk. The
                ' number itself is cut to 20 characters by Mid.
                If repDr.Item("account") <> "N" Then
                    msg = Mid(repDr.Item("challan"), 1, 20) & " *"
                Else
                    msg = Mid(repDr.Item("challan"), 1, 20)
                End If
                tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
                myBrush = rowBrush
                Pt1 = New Point(50, ypos)
                e.Graphics.DrawString(msg, myfont, myBrush, Pt1)

                msg = repDr.Item("date")
                tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
                myBrush = rowBrush
                Pt1 = New Point(125, ypos)
                e.Graphics.DrawString(msg, myfont, myBrush, Pt1)

                msg = Mid(repDr.Item("lname"), 1, 30)
                tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
                myBrush = rowBrush
                Pt1 = New Point(210, ypos)
                e.Graphics.DrawString(msg, myfont, myBrush, Pt1)

                ' A null city prints as blank instead of being passed to Mid.
                If Not IsDBNull(repDr.Item("city")) Then
                    msg = Mid(repDr.Item("city"), 1, 12)
                Else
                    msg = ""
                End If
                tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
                myBrush = rowBrush
                Pt1 = New Point(490, ypos)
                e.Graphics.DrawString(msg, myfont, myBrush, Pt1)

                ' Zero or negative amounts print as a dash. Positive ones use Setting.Deci
                ' decimals: with Deci = 2 the pattern is 0.00, so 1234.5 prints as 1234.50,
                ' right-aligned to end at 695.
                If Val(repDr.Item("cash")) > 0 Then
                    msg = Format(Val(repDr.Item("cash")), "0." & New String("0", Setting.Deci))
                Else
                    msg = "-"
                End If
                tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
                myBrush = rowBrush
                Pt1 = New Point(605 + (90 - tsize.Width), ypos)
                e.Graphics.DrawString(msg, myfont, myBrush, Pt1)
                ' Totals are added even when a dash was printed, so a negative value still lowers
                ' them. totCash feeds the grand total in the footer; subCash is only accumulated
                ' here.
                totCash = totCash + Val(repDr.Item("cash"))
                subCash = subCash + Val(repDr.Item("cash"))

                If Val(repDr.Item("final")) > 0 Then
                    msg = Format(Val(repDr.Item("final")), "0." & New String("0", Setting.Deci))
                Else
                    msg = "-"
                End If
                tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
                myBrush = rowBrush
                Pt1 = New Point(705 + (90 - tsize.Width), ypos)
                e.Graphics.DrawString(msg, myfont, myBrush, Pt1)

                totCr = totCr + Val(repDr.Item("final"))
                SubCr = SubCr + Val(repDr.Item("final"))
            ElseIf repDr.Item("tp") = "item" Then
                If repItem = "Yes" Then
                    myfont = itemFont
                    sx = sx + 1
                    ypos = ypos + 18
                    msg = Mid(repDr.Item("billname"), 1, 20)
                    tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
                    myBrush = rowBrush
                    Pt1 = New Point(80, ypos)
                    e.Graphics.DrawString(msg, myfont, myBrush, Pt1)


                    ' Lens details are joined with slashes in the fixed order batch, sph, cyl,
                    ' axis, addi, under the heading chosen earlier.
                    msg = (repDr.Item("batch") & " / " & repDr.Item("sph") & "/" & repDr.Item("cyl") & "/" & repDr.Item("axis") & "/" & repDr.Item("addi"))
                    tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
                    myBrush = rowBrush
                    Pt1 = New Point(380, ypos)
                    e.Graphics.DrawString(msg, myfont, myBrush, Pt1)


                    ' Quantity uses the separate stock decimal setting, read through Val, while
                    ' rate and amount use Setting.Deci.
                    msg = Format(Val(repDr.Item("qty")), "0." & New String("0", Val(Setting.DeciStock)))
                    tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
                    myBrush = rowBrush
                    Pt1 = New Point(540 + (60 - tsize.Width), ypos)
                    e.Graphics.DrawString(msg, myfont, myBrush, Pt1)


                    msg = Format(Val(repDr.Item("rate")), "0." & New String("0", Setting.Deci))
                    tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
                    myBrush = rowBrush
                    Pt1 = New Point(595 + (100 - tsize.Width), ypos)
                    e.Graphics.DrawString(msg, myfont, myBrush, Pt1)


                    msg = Format(Val(repDr.Item("amount")), "0." & New String("0", Setting.Deci))
                    tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
                    myBrush = rowBrush
                    Pt1 = New Point(695 + (100 - tsize.Width), ypos)
                    e.Graphics.DrawString(msg, myfont, myBrush, Pt1)
                End If
            ElseIf repDr.Item("tp") = "total" Then
                ' Each total row gets a short rule from x = 450 to 800 above it. Its cash and
                ' final values are printed exactly as stored, without the decimal formatting
                ' applied to job rows.
                If repTotal = "Yes" Then
                    sx = sx + 1
                    ypos = ypos + 19
                    Pt1 = New Point(450, ypos)
                    Pt2 = New Point(800, ypos)
                    e.Graphics.DrawLine(myPen, Pt1, Pt2)
                    ypos += 1
                    msg = repDr.Item("billname")
                    tsize = New SizeF(e.Graphics.MeasureString(msg, headBoldFont))
                    myBrush = rowBrush
                    Pt1 = New Point(450, ypos)
                    e.Graphics.DrawString(msg, headBoldFont, myBrush, Pt1)

                    msg = repDr.Item("cash")
                    tsize = New SizeF(e.Graphics.MeasureString(msg, headBoldFont))
                    myBrush = rowBrush
                    Pt1 = New Point(595 + (100 - tsize.Width), ypos)
                    e.Graphics.DrawString(msg, headBoldFont, myBrush, Pt1)

                    msg = repDr.Item("final")
                    tsize = New SizeF(e.Graphics.MeasureString(msg, headBoldFont))
                    myBrush = rowBrush
                    Pt1 = New Point(695 + (100 - tsize.Width), ypos)
                    e.Graphics.DrawString(msg, headBoldFont, myBrush, Pt1)

                End If
            End If

            ' When the page is full, curRow is set to the next unprinted row so the following call
            ' resumes there.
            If sx >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        rowBrush.Dispose()
        jobFont.Dispose()
        itemFont.Dispose()

        ' FOOTER PART
        ypos += 25
        ' The closing rule sits 25 units below the last drawn row, so its depth depends on how
        ' many rows this page held.
        Pt1 = New Point(50, ypos)
        Pt2 = New Point(800, ypos)
        e.Graphics.DrawLine(myPen, Pt1, Pt2)
        ' Whether another page follows depends on curPage against TotalPage, not on whether rows
        ' remain in repDt. TotalPage therefore has to agree with how RowPerPage splits the rows.
        If curPage < TotalPage Then
            e.HasMorePages = True
            ' curPage is advanced before the continuation note is built, so the note names the
            ' page about to be printed.
            curPage = curPage + 1
            ypos += 10
            myfont = New Font("Arial", 10, FontStyle.Regular)
            msg = "Continue on Page " & curPage
            tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
            myBrush = New SolidBrush(Drawing.Color.Black)

            Pt1 = New Point(50 + (750 - tsize.Width), ypos)
            e.Graphics.DrawString(msg, myfont, myBrush, Pt1)
        Else

            ypos += 10
            ' On the last page the totals accumulated over every page are printed, right-aligned
            ' to end at 700 and 800.
            msg = "Grand Totals : "
            tsize = New SizeF(e.Graphics.MeasureString(msg, headBoldFont))
            myBrush = New SolidBrush(Drawing.Color.Black)
            Pt1 = New Point(450, ypos)
            e.Graphics.DrawString(msg, headBoldFont, myBrush, Pt1)

            msg = Format(totCash, "0." & New String("0", Setting.Deci))
            tsize = New SizeF(e.Graphics.MeasureString(msg, headBoldFont))
            myBrush = New SolidBrush(Drawing.Color.Black)
            Pt1 = New Point(600 + (100 - tsize.Width), ypos)
            e.Graphics.DrawString(msg, headBoldFont, myBrush, Pt1)
            totCash = 0


            msg = Format(totCr, "0." & New String("0", Setting.Deci))
            tsize = New SizeF(e.Graphics.MeasureString(msg, headBoldFont))
            myBrush = New SolidBrush(Drawing.Color.Black)
            Pt1 = New Point(700 + (100 - tsize.Width), ypos)
            e.Graphics.DrawString(msg, headBoldFont, myBrush, Pt1)
            totCr = 0


            ypos += 19
            Pt1 = New Point(50, ypos)
            Pt2 = New Point(800, ypos)
            e.Graphics.DrawLine(myPen, Pt1, Pt2)
            ypos = ypos + 1
            myfont = New Font("Arial", 7, FontStyle.Regular)
            msg = "**** End of document ****"
            tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
            myBrush = New SolidBrush(Drawing.Color.Black)
            Pt1 = New Point(50 + (750 - tsize.Width), ypos)
            e.Graphics.DrawString(msg, myfont, myBrush, Pt1)


            ' Setting.PrintReportDateTime chooses the stamp under the end marker: D prints the
            ' date only, T the date with time, and N skips it.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    msg = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    msg = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                tsize = New SizeF(e.Graphics.MeasureString(msg, myfont))
                myBrush = New SolidBrush(Drawing.Color.Black)
                Pt1 = New Point(50, ypos)
                e.Graphics.DrawString(msg, myfont, myBrush, Pt1)
            End If
            ' The totals are cleared again here along with the row and page counters, so printing
            ' the document again starts from row 1 with zero totals.
            totCash = 0
            totCr = 0


            ' set the initial page number
            curRow = 1
            curPage = 1
            ' Setting HasMorePages to False makes this the final page of the print job.
            e.HasMorePages = False

        End If
        headBoldFont.Dispose()

    End Sub


End Class
