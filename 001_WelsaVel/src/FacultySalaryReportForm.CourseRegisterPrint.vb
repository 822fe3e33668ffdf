' Prints one page of a course salary register each time the print system raises its page event,
' drawing a company header, a column heading, a run of data rows and then either a continuation
' note or the totals. Paging works through state kept on the form between calls: curRow is the
' 1-based row of repDt to start from, curPage and totalPage drive the page label and whether
' another page is requested, and rowPerPage caps the rows drawn. Rows tagged "main" and "sub" in
' the tp column get different fonts and columns. The last page resets curRow and curPage to 1.
Imports System.Drawing.Printing

Partial Public Class FacultySalaryReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a single page per call. The header block is redrawn on every page, so the vertical
    ''' cursor p always restarts at the top; only the rows loop depends on where the previous call
    ''' stopped.
    ''' </summary>
    Sub report_CourseRegisterPrint(sender As Object, e As Printing.PrintPageEventArgs)
        Dim repTitl As String = String.Empty
        Dim p As Double
        Dim myPen As System.Drawing.Pen
        Dim mybrush As System.Drawing.SolidBrush
        Dim mypoint, mypointx1 As System.Drawing.Point
        Dim myfont As Font
        Dim Sizef As SizeF
        repTitl = String.Empty


        ' The page label appears only when the report spans more than one page. It is
        ' right-aligned to x = 800: with a measured width of 150 it starts at 50 + (750 - 150) =
        ' 650.
        If totalPage > 1 Then
            repTitl = "Page : " & curPage & " of " & totalPage
            myfont = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
            Sizef = e.Graphics.MeasureString(repTitl, myfont)
            mybrush = New SolidBrush(Color.Black)
            mypoint = New System.Drawing.Point(CInt(50 + (750 - Sizef.Width)), 10)
            e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)
        End If


        ' p is the running vertical position in page units and is only ever moved by fixed steps,
        ' so each block's height is set by these increments rather than by the measured text
        ' height.
        p = 30
        myfont = New Font("Times New Roman", 24, FontStyle.Bold)
        Sizef = e.Graphics.MeasureString(compname, myfont)
        mybrush = New SolidBrush(Color.Blue)
        ' Centres the text in the 50 to 800 band: a width of 300 gives 50 + (750 - 300) / 2 = 275,
        ' so it spans 275 to 575 around the midpoint 425. The same formula centres each address,
        ' phone and email line below.
        mypoint = New System.Drawing.Point(CInt(50 + (750 - Sizef.Width) / 2), CInt(p))
        e.Graphics.DrawString(compname, myfont, mybrush, mypoint)

        myfont = New Font("Arial", 10, FontStyle.Regular)
        p += 40
        Sizef = e.Graphics.MeasureString(companyadd, myfont)
        mybrush = New SolidBrush(Color.Black)
        mypoint = New System.Drawing.Point(CInt(50 + (750 - Sizef.Width) / 2), CInt(p))
        e.Graphics.DrawString(companyadd, myfont, mybrush, mypoint)

        p += 20
        Sizef = e.Graphics.MeasureString(companyAdd1, myfont)
        mybrush = New SolidBrush(Color.Black)
        mypoint = New System.Drawing.Point(CInt(50 + (750 - Sizef.Width) / 2), CInt(p))
        e.Graphics.DrawString(companyAdd1, myfont, mybrush, mypoint)

        p += 20
        Sizef = e.Graphics.MeasureString(compphon, myfont)
        mybrush = New SolidBrush(Color.Black)
        mypoint = New System.Drawing.Point(CInt(50 + (750 - Sizef.Width) / 2), CInt(p))
        e.Graphics.DrawString(compphon, myfont, mybrush, mypoint)

        p += 20
        Sizef = e.Graphics.MeasureString(compemail, myfont)
        mybrush = New SolidBrush(Color.Black)
        mypoint = New System.Drawing.Point(CInt(50 + (750 - Sizef.Width) / 2), CInt(p))
        e.Graphics.DrawString(compemail, myfont, mybrush, mypoint)

        p += 30
        ' The period dates come from form fields and are shown day-first; repDateFrom and
        ' repDateTo must be set before printing starts.
        repTitl = "COURSE SALARY REGISTER From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        myfont = New System.Drawing.Font("Courier New", 14, FontStyle.Bold)
        Sizef = e.Graphics.MeasureString(repTitl, myfont)
        mybrush = New SolidBrush(Color.Black)
        mypoint = New System.Drawing.Point(CInt(50 + (750 - Sizef.Width) / 2), CInt(p))
        e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)

        myPen = New Pen(Color.Black, 1)
        p += 20
        mypoint = New System.Drawing.Point(50, CInt(p))
        mypointx1 = New System.Drawing.Point(800, CInt(p))
        e.Graphics.DrawLine(myPen, mypoint, mypointx1)

        p += 5
        myfont = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)

        ' Heading captions for S.NO., COURSE NAME and SECTION are left-aligned at fixed x
        ' positions. UNIT, RATE and AMOUNT are right-aligned inside 90-wide cells, matching how
        ' the row values are placed.
        repTitl = "S.NO."
        Sizef = e.Graphics.MeasureString(repTitl, myfont)
        mybrush = New SolidBrush(Color.Black)
        mypoint = New System.Drawing.Point(50, CInt(p))
        e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)

        repTitl = "COURSE NAME"
        Sizef = e.Graphics.MeasureString(repTitl, myfont)
        mybrush = New SolidBrush(Color.Black)
        mypoint = New System.Drawing.Point(120, CInt(p))
        e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)

        repTitl = "SECTION"
        Sizef = e.Graphics.MeasureString(repTitl, myfont)
        mybrush = New SolidBrush(Color.Black)
        mypoint = New System.Drawing.Point(400, CInt(p))
        e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)

        repTitl = "UNIT"
        Sizef = e.Graphics.MeasureString(repTitl, myfont)
        mybrush = New SolidBrush(Color.Black)
        ' Right-aligns within the cell 505 to 595: a caption 40 wide starts at 505 + (90 - 40) =
        ' 555.
        mypoint = New System.Drawing.Point(CInt(505 + (90 - Sizef.Width)), CInt(p))
        e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)

        repTitl = "RATE"
        Sizef = e.Graphics.MeasureString(repTitl, myfont)
        mybrush = New SolidBrush(Color.Black)
        mypoint = New System.Drawing.Point(CInt(605 + (90 - Sizef.Width)), CInt(p))
        e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)

        repTitl = "AMOUNT"
        Sizef = e.Graphics.MeasureString(repTitl, myfont)
        mybrush = New SolidBrush(Color.Black)
        mypoint = New System.Drawing.Point(CInt(705 + (90 - Sizef.Width)), CInt(p))
        e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)

        p += 20
        mypoint = New System.Drawing.Point(50, CInt(p))
        mypointx1 = New System.Drawing.Point(800, CInt(p))
        e.Graphics.DrawLine(myPen, mypoint, mypointx1)

        ' Stepping back 10 here and then adding 18 before each row puts the first row 8 units
        ' below the heading rule.
        p -= 10
        myfont = New Font("Arial", 12, FontStyle.Bold)

        Dim lineCount As Integer = 0
        Dim i As Integer
        ' i is 1-based to match curRow, hence the i - 1 index. repDr is a form-level field, so it
        ' still holds the last row read after this method returns.
        For i = CInt(curRow) To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' Rows whose tp is neither "main" nor "sub" draw nothing and do not add to lineCount,
            ' though the page-break test below still runs for them.
            If repDr("tp") = "main" Then
                myfont = New Font("Arial", 9, FontStyle.Bold)
                lineCount += 1
                p += 18
                repTitl = repDr("sno")
                Sizef = e.Graphics.MeasureString(repTitl, myfont)
                mybrush = New SolidBrush(Color.Black)
                ' Serial numbers are right-aligned to x = 100 (50 + 50 - width).
                mypoint = New System.Drawing.Point(CInt(50 + (50 - Sizef.Width)), CInt(p))
                e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)
                mybrush.Dispose()

                ' Names are cut to 30 characters and the city to 12, so long values stay inside
                ' their columns and do not run into the next one.
                repTitl = Mid(repDr("lname"), 1, 30)
                Sizef = e.Graphics.MeasureString(repTitl, myfont)
                mybrush = New SolidBrush(Color.Black)
                mypoint = New System.Drawing.Point(120, CInt(p))
                e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)
                mybrush.Dispose()

                If IsDBNull(repDr("city")) = False Then
                    repTitl = Mid(repDr("city"), 1, 12)
                Else
                    repTitl = ""
                End If
                Sizef = e.Graphics.MeasureString(repTitl, myfont)
                mybrush = New SolidBrush(Color.Black)
                mypoint = New System.Drawing.Point(400, CInt(p))
                e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)
                mybrush.Dispose()


                ' Val gives 0 for zero, empty or non-numeric text, so any of these prints as "-"
                ' in the UNIT column.
                If Val(repDr("qty")) <> 0 Then
                    repTitl = repDr("qty")
                Else
                    repTitl = "-"
                End If

                Sizef = e.Graphics.MeasureString(repTitl, myfont)
                mybrush = New SolidBrush(Color.Black)
                mypoint = New System.Drawing.Point(CInt(505 + (90 - Sizef.Width)), CInt(p))
                e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)
                mybrush.Dispose()

                ' On main rows the rate falls back to "-" only when it is DBNull; a stored zero
                ' still prints as its own text.
                If IsDBNull(repDr("rate")) = False Then
                    repTitl = repDr("rate")
                Else
                    repTitl = "-"
                End If
                Sizef = e.Graphics.MeasureString(repTitl, myfont)
                mybrush = New SolidBrush(Color.Black)
                mypoint = New System.Drawing.Point(CInt(605 + (90 - Sizef.Width)), CInt(p))
                e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)
                mybrush.Dispose()


                ' Amount is drawn with no null check, so this column must hold a value on every
                ' main row.
                repTitl = repDr("amount")
                Sizef = e.Graphics.MeasureString(repTitl, myfont)
                mybrush = New SolidBrush(Color.Black)
                mypoint = New System.Drawing.Point(CInt(705 + (90 - Sizef.Width)), CInt(p))
                e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)
                mybrush.Dispose()
                ' The row font and brushes are disposed after each row because a fresh Font and
                ' SolidBrush are created for every cell and every row.
                myfont.Dispose()

            ElseIf repDr("tp") = "sub" Then
                ' Sub rows use a smaller italic font and are shifted right by 10 (serial ends at
                ' 110, name starts at 130) so they read as detail lines under the preceding main
                ' row.
                myfont = New Font("Arial", 8, FontStyle.Italic)
                lineCount += 1
                p += 18
                repTitl = repDr("sno")
                Sizef = e.Graphics.MeasureString(repTitl, myfont)
                mybrush = New SolidBrush(Color.Black)
                mypoint = New System.Drawing.Point(CInt(60 + (50 - Sizef.Width)), CInt(p))
                e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)
                mybrush.Dispose()

                ' City is appended in parentheses after the truncated name rather than placed in
                ' its own column. The date and the in and out quantities follow at fixed x
                ' positions 350, 420 and 480.
                repTitl = Mid(repDr("lname"), 1, 30) & " (" & repDr("city") & ")"
                Sizef = e.Graphics.MeasureString(repTitl, myfont)
                mybrush = New SolidBrush(Color.Black)
                mypoint = New System.Drawing.Point(130, CInt(p))
                e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)
                mybrush.Dispose()

                repTitl = repDr("edate")
                Sizef = e.Graphics.MeasureString(repTitl, myfont)
                mybrush = New SolidBrush(Color.Black)
                mypoint = New System.Drawing.Point(350, CInt(p))
                e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)
                mybrush.Dispose()

                repTitl = repDr("qtyIn")
                Sizef = e.Graphics.MeasureString(repTitl, myfont)
                mybrush = New SolidBrush(Color.Black)
                mypoint = New System.Drawing.Point(420, CInt(p))
                e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)
                mybrush.Dispose()

                repTitl = repDr("qtyOut")
                Sizef = e.Graphics.MeasureString(repTitl, myfont)
                mybrush = New SolidBrush(Color.Black)
                mypoint = New System.Drawing.Point(480, CInt(p))
                e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)
                mybrush.Dispose()

                If Val(repDr("qty")) <> 0 Then
                    repTitl = repDr("qty")
                Else
                    repTitl = "-"
                End If
                Sizef = e.Graphics.MeasureString(repTitl, myfont)
                mybrush = New SolidBrush(Color.Black)
                mypoint = New System.Drawing.Point(CInt(505 + (90 - Sizef.Width)), CInt(p))
                e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)
                mybrush.Dispose()

                ' Unlike main rows, a sub row shows "-" for rate whenever Val of the rate is 0,
                ' which includes DBNull, empty or zero values.
                If Val(repDr("rate")) <> 0 Then
                    repTitl = repDr("rate")
                Else
                    repTitl = "-"
                End If
                Sizef = e.Graphics.MeasureString(repTitl, myfont)
                mybrush = New SolidBrush(Color.Black)
                mypoint = New System.Drawing.Point(CInt(605 + (90 - Sizef.Width)), CInt(p))
                e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)
                mybrush.Dispose()

                repTitl = repDr("amount")
                Sizef = e.Graphics.MeasureString(repTitl, myfont)
                mybrush = New SolidBrush(Color.Black)
                mypoint = New System.Drawing.Point(CInt(705 + (90 - Sizef.Width)), CInt(p))
                e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)
                mybrush.Dispose()
                myfont.Dispose()

            End If
            ' Once rowPerPage drawn rows are reached, the next call resumes from the following
            ' row. If the loop instead runs to the end of the table, curRow is left unchanged.
            If lineCount >= rowPerPage Then
                curRow = i + 1 : Exit For
            End If
        Next

        ' Closing rule under the rows, 25 below the last row's top edge.
        p += 25
        mypoint = New System.Drawing.Point(50, CInt(p))
        mypointx1 = New System.Drawing.Point(800, CInt(p))
        e.Graphics.DrawLine(myPen, mypoint, mypointx1)

        ' Whether another page follows depends only on curPage and totalPage, not on how many rows
        ' remain. Setting HasMorePages makes the print system raise this event again for the next
        ' page.
        If curPage < totalPage Then
            e.HasMorePages = True
            ' curPage is advanced before the note is drawn, so "Continue on Page" shows the number
            ' of the page about to be printed.
            curPage += 1

            p += 10

            myfont = New Font("Arial", 10, FontStyle.Regular)
            repTitl = "Continue on Page " & curPage
            Sizef = e.Graphics.MeasureString(repTitl, myfont)
            mybrush = New SolidBrush(Color.Black)
            mypoint = New System.Drawing.Point(CInt(50 + (750 - Sizef.Width)), CInt(p))
            e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)

        Else
            p += 10

            myfont = New Font("Arial", 10, FontStyle.Bold)
            repTitl = "Totals : "
            Sizef = e.Graphics.MeasureString(repTitl, myfont)
            mybrush = New SolidBrush(Color.Black)
            mypoint = New System.Drawing.Point(400, CInt(p))
            e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)

            ' Setting.Deci sets the number of decimal places: with Deci = 2 the format is "0.00",
            ' and totQty of 12.5 prints as "12.50". The totals are right-aligned to x = 600 and x
            ' = 800.
            repTitl = Format(totQty, "0." & New String("0"c, CInt(Setting.Deci)))
            Sizef = e.Graphics.MeasureString(repTitl, myfont)
            mybrush = New SolidBrush(Color.Black)
            mypoint = New System.Drawing.Point(CInt(500 + (100 - Sizef.Width)), CInt(p))
            e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)

            repTitl = Format(totAmo, "0." & New String("0"c, CInt(Setting.Deci)))
            Sizef = e.Graphics.MeasureString(repTitl, myfont)
            mybrush = New SolidBrush(Color.Black)
            mypoint = New System.Drawing.Point(CInt(700 + (100 - Sizef.Width)), CInt(p))
            e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)

            p += 19
            mypoint = New System.Drawing.Point(50, CInt(p))
            mypointx1 = New System.Drawing.Point(800, CInt(p))
            e.Graphics.DrawLine(myPen, mypoint, mypointx1)
            p += 1

            ' The end marker is drawn right-aligned on the same line where the optional print
            ' stamp is drawn at the left edge.
            myfont = New Font("Arial", 7, FontStyle.Regular)
            repTitl = "**** End of document ****"
            Sizef = e.Graphics.MeasureString(repTitl, myfont)
            mybrush = New SolidBrush(Color.Black)
            mypoint = New System.Drawing.Point(CInt(50 + (750 - Sizef.Width)), CInt(p))
            e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)

            ' PrintReportDateTime "N" suppresses the stamp, "D" prints only today's date and "T"
            ' adds the time of day.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    repTitl = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    repTitl = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                Sizef = e.Graphics.MeasureString(repTitl, myfont)
                mybrush = New SolidBrush(Color.Black)
                mypoint = New System.Drawing.Point(50, CInt(p))
                e.Graphics.DrawString(repTitl, myfont, mybrush, mypoint)
            End If

            e.HasMorePages = False 'Set the HasMorePages to false to stop the loop
            ' Resetting the paging state here means a later print run of the same document starts
            ' again from row 1 and page 1 instead of continuing past the end.
            curRow = 1
            curPage = 1 'Set the page number
        End If

    End Sub

End Class
