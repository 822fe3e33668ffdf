' Draws one page of a group summary report each time the print system raises its page event, and
' keeps the form's fields as state between pages. Each call draws a centered company header and a
' column header, then walks the rows of repDt starting at curRow and draws each ledger, main or
' total row until rowPerPage rows have been placed. If curPage is below TotalPage, the call
' advances curPage, asks for another page and stops. Otherwise it draws the grand totals from
' totCash, tq, tf and tqf and resets the paging and total fields, so the next print run starts
' from the first row.
Partial Public Class DoctorReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one printed page and leaves curRow, curPage and totCash ready for the next call.
    ''' Text is centered with X = 50 + (750 - width) / 2, so a 350-unit-wide name starts at 250.
    ''' Column text is right-aligned with X = left + (span - width), so every value in that column
    ''' ends on the same edge.
    ''' </summary>
    Sub report_GroupSummaryPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim s As String = String.Empty
        Dim pn As Double
        Dim gPen As Pen
        Dim sbrush As SolidBrush
        Dim sp1, sp2 As Point
        Dim f As Font
        Dim stringSize As New SizeF
        ' The page counter appears only when the report spans more than one page.
        If TotalPage > 1 Then
            s = "Page : " & curPage & " of " & TotalPage
            f = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
            stringSize = e.Graphics.MeasureString(s, f)
            sbrush = New SolidBrush(Color.Black)
            ' Right-aligns the counter so it ends at 800: a 150-unit-wide string starts at 650.
            sp1 = New Point(CInt(50.0F + (750.0F - stringSize.Width)), 10)
            e.Graphics.DrawString(s, f, sbrush, sp1)
        End If
        pn = 30
        f = New System.Drawing.Font("Times New Roman", 24, FontStyle.Bold)
        stringSize = e.Graphics.MeasureString(compname, f)
        sbrush = New SolidBrush(Color.Blue)
        sp1 = New Point(CInt(50.0F + (750.0F - stringSize.Width) / 2.0F), pn)
        e.Graphics.DrawString(compname, f, sbrush, sp1)

        f = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
        pn = pn + 40
        stringSize = e.Graphics.MeasureString(companyadd, f)
        sbrush = New SolidBrush(Color.Black)
        sp1 = New Point(CInt(50.0F + (750.0F - stringSize.Width) / 2.0F), pn)
        e.Graphics.DrawString(companyadd, f, sbrush, sp1)

        pn = pn + 20
        stringSize = e.Graphics.MeasureString(companyAdd1, f)
        sbrush = New SolidBrush(Color.Black)
        sp1 = New Point(CInt(50.0F + (750.0F - stringSize.Width) / 2.0F), pn)
        e.Graphics.DrawString(companyAdd1, f, sbrush, sp1)

        pn = pn + 20
        stringSize = e.Graphics.MeasureString(compphon, f)
        sbrush = New SolidBrush(Color.Black)
        sp1 = New Point(CInt(50.0F + (750.0F - stringSize.Width) / 2.0F), pn)
        e.Graphics.DrawString(compphon, f, sbrush, sp1)

        pn = pn + 30
        ' Any value other than "doctor" falls through to the patient heading.
        If myReportFor = "doctor" Then
            s = Setting.DoctorNameHed & " GROUP SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        Else
            s = Setting.PatientNameHed & " GROUP SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        End If

        f = New System.Drawing.Font("Courier New", 14, FontStyle.Bold)
        stringSize = e.Graphics.MeasureString(s, f)
        sbrush = New SolidBrush(Color.Black)
        sp1 = New Point(CInt(50.0F + (750.0F - stringSize.Width) / 2.0F), pn)
        e.Graphics.DrawString(s, f, sbrush, sp1)

        gPen = New Pen(Color.Black, 1)
        pn += 25
        sp1 = New Point(50, pn)
        sp2 = New Point(800, pn)
        e.Graphics.DrawLine(gPen, sp1, sp2)
        pn += 5
        f = New System.Drawing.Font("Courier New", 12, FontStyle.Bold)
        s = "S.NO."
        stringSize = e.Graphics.MeasureString(s, f)
        sbrush = New SolidBrush(Color.Black)
        sp1 = New Point(50, pn)
        e.Graphics.DrawString(s, f, sbrush, sp1)
        s = "GROUP NAME"
        stringSize = e.Graphics.MeasureString(s, f)
        sbrush = New SolidBrush(Color.Black)
        sp1 = New Point(120, pn)
        e.Graphics.DrawString(s, f, sbrush, sp1)
        ' The quantity column appears only for these two choices; any other text in txtItem leaves
        ' just the amount column.
        If txtItem.Text = "TOTAL QTY" Then
            s = "QUANTITY"
            stringSize = e.Graphics.MeasureString(s, f)
            sbrush = New SolidBrush(Color.Black)
            ' The quantity column ends at 600, so a 70-unit-wide heading starts at 530.
            sp1 = New Point(CInt(500.0F + (100.0F - stringSize.Width)), pn)
            e.Graphics.DrawString(s, f, sbrush, sp1)
        ElseIf txtItem.Text = "QTY+FREE" Then
            s = "QTY+FREE"
            stringSize = e.Graphics.MeasureString(s, f)
            sbrush = New SolidBrush(Color.Black)
            sp1 = New Point(CInt(500.0F + (100.0F - stringSize.Width)), pn)
            e.Graphics.DrawString(s, f, sbrush, sp1)
        End If
        s = "AMOUNT"
        stringSize = e.Graphics.MeasureString(s, f)
        sbrush = New SolidBrush(Color.Black)
        ' The amount column ends at 795, and every row below uses the same edge.
        sp1 = New Point(CInt(705.0F + (90.0F - stringSize.Width)), pn)
        e.Graphics.DrawString(s, f, sbrush, sp1)
        pn += 20
        sp1 = New Point(50, pn)
        sp2 = New Point(800, pn)
        e.Graphics.DrawLine(gPen, sp1, sp2)

        ' Each row adds 18 before it is drawn, so stepping back 10 puts the first row 8 units
        ' below the header rule.
        pn -= 10
        Dim p As Integer
        f = New System.Drawing.Font("Arial", 12, FontStyle.Bold)
        p = 0
        ' curRow is 1-based, so the loop goes up to Rows.Count and reads row crow - 1.
        For crow As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(crow - 1)
            ' The row's tp value picks the layout. Rows with any other tp are skipped, are not
            ' drawn and are not counted toward the page limit.
            If repDr("tp") = "ledger" Then
                f.Dispose()
                ' A ledger row is a bold heading with the name at 50 and the city at 450.
                f = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
                p = p + 1
                pn += 18

                ' Names are cut to 30 characters so they cannot run into the next column.
                s = Mid(CStr(repDr("lname")), 1, 30)
                stringSize = e.Graphics.MeasureString(s, f)
                sbrush = New SolidBrush(Color.Black)
                sp1 = New Point(CInt(50), pn)
                e.Graphics.DrawString(s, f, sbrush, sp1)
                sbrush.Dispose()

                s = Mid(CStr(repDr("city") & ""), 1, 20)
                stringSize = e.Graphics.MeasureString(s, f)
                sbrush = New SolidBrush(Color.Black)
                sp1 = New Point(CInt(450), pn)
                e.Graphics.DrawString(s, f, sbrush, sp1)
                sbrush.Dispose()

            ElseIf repDr("tp") = "main" Then
                f.Dispose()
                f = New System.Drawing.Font("Arial", 9, FontStyle.Regular)
                p = p + 1
                pn += 18
                ' The serial number is right-aligned to end at 100, just before the name column at
                ' 120.
                s = Mid(CStr(repDr("sno")), 1, 20)
                stringSize = e.Graphics.MeasureString(s, f)
                sbrush = New SolidBrush(Color.Black)
                sp1 = New Point(CInt(50.0F + (50.0F - stringSize.Width)), pn)
                e.Graphics.DrawString(s, f, sbrush, sp1)
                sbrush.Dispose()

                s = Mid(CStr(repDr("lname")), 1, 30)
                stringSize = e.Graphics.MeasureString(s, f)
                sbrush = New SolidBrush(Color.Black)
                sp1 = New Point(CInt(120), pn)
                e.Graphics.DrawString(s, f, sbrush, sp1)
                sbrush.Dispose()

                If txtItem.Text = "TOTAL QTY" Then
                    s = CStr(repDr("totqty"))
                    stringSize = e.Graphics.MeasureString(s, f)
                    sbrush = New SolidBrush(Color.Black)
                    sp1 = New Point(CInt(500.0F + (100.0F - stringSize.Width)), pn)
                    e.Graphics.DrawString(s, f, sbrush, sp1)
                    sbrush.Dispose()
                ElseIf txtItem.Text = "QTY+FREE" Then
                    ' Shows quantity and free together, so qty 10 with free 2 prints "10+2", and
                    ' free 0 prints only "10".
                    s = CStr(repDr("qty") & IIf(repDr("free") <> 0, "+" & repDr("free"), ""))
                    stringSize = e.Graphics.MeasureString(s, f)
                    sbrush = New SolidBrush(Color.Black)
                    sp1 = New Point(CInt(500.0F + (100.0F - stringSize.Width)), pn)
                    e.Graphics.DrawString(s, f, sbrush, sp1)
                    sbrush.Dispose()
                End If

                ' The pattern sets the decimal places: Setting.Deci = 2 gives "0.00", so 1234.5
                ' prints as "1234.50".
                s = Format(Val(repDr("total")), "0." & StrDup(Setting.Deci, "0"))
                stringSize = e.Graphics.MeasureString(s, f)
                sbrush = New SolidBrush(Color.Black)
                sp1 = New Point(CInt(705.0F + (90.0F - stringSize.Width)), pn)
                e.Graphics.DrawString(s, f, sbrush, sp1)
                sbrush.Dispose()
                ' Only main rows add to totCash. It is not reset between pages, so the final
                ' page's grand total covers every page.
                totCash = totCash + repDr("total")
            ElseIf repDr("tp") = "total" Then
                f.Dispose()
                f = New System.Drawing.Font("Arial", 9, FontStyle.Regular)
                p = p + 1
                pn += 19
                ' A party total row starts with a short rule from 150 to 800, which sets it apart
                ' from the main rows above it.
                sp1 = New Point(150, pn)
                sp2 = New Point(800, pn)
                e.Graphics.DrawLine(gPen, sp1, sp2)
                pn += 1

                s = "Party Total"
                stringSize = e.Graphics.MeasureString(s, f)
                sbrush = New SolidBrush(Color.Black)
                sp1 = New Point(CInt(150), pn)
                e.Graphics.DrawString(s, f, sbrush, sp1)
                sbrush.Dispose()

                If txtItem.Text = "TOTAL QTY" Then
                    s = CStr(repDr("totqty"))
                    stringSize = e.Graphics.MeasureString(s, f)
                    sbrush = New SolidBrush(Color.Black)
                    sp1 = New Point(CInt(500.0F + (100.0F - stringSize.Width)), pn)
                    e.Graphics.DrawString(s, f, sbrush, sp1)
                    sbrush.Dispose()
                ElseIf txtItem.Text = "QTY+FREE" Then
                    If repDr("free") <> 0 Then
                        s = CStr(repDr("totqty"))
                        stringSize = e.Graphics.MeasureString(s, f)
                        sbrush = New SolidBrush(Color.Black)
                        ' When free goes is not zero, totqty also prints, ending at 400, to the
                        ' left of the qty+free figure that ends at 600.
                        sp1 = New Point(CInt(300.0F + (100.0F - stringSize.Width)), pn)
                        e.Graphics.DrawString(s, f, sbrush, sp1)
                        sbrush.Dispose()
                    End If
                    s = CStr(repDr("qty") & IIf(repDr("free") <> 0, "+" & repDr("free"), ""))
                    stringSize = e.Graphics.MeasureString(s, f)
                    sbrush = New SolidBrush(Color.Black)
                    sp1 = New Point(CInt(500.0F + (100.0F - stringSize.Width)), pn)
                    e.Graphics.DrawString(s, f, sbrush, sp1)
                    sbrush.Dispose()
                End If
                s = Format(Val(repDr("total")), "0." & StrDup(Setting.Deci, "0"))
                stringSize = e.Graphics.MeasureString(s, f)
                sbrush = New SolidBrush(Color.Black)
                sp1 = New Point(CInt(705.0F + (90.0F - stringSize.Width)), pn)
                e.Graphics.DrawString(s, f, sbrush, sp1)
                sbrush.Dispose()
            End If
            ' Every drawn row counts toward the limit. With curRow 18 and rowPerPage 40, the page
            ' ends after row 57 and the next page starts at 58.
            If p >= rowPerPage Then
                curRow = crow + 1
                Exit For
            End If
        Next

        pn += 25
        sp1 = New Point(50, pn)
        sp2 = New Point(800, pn)
        e.Graphics.DrawLine(gPen, sp1, sp2)

        ' Whether another page follows depends on curPage against TotalPage, not on whether rows
        ' remain in repDt.
        If curPage < TotalPage Then
            ' Setting HasMorePages makes the print system raise this handler again for the next
            ' page.
            e.HasMorePages = True
            curPage = curPage + 1
            pn += 10
            f = New System.Drawing.Font("Arial", 10, FontStyle.Regular)
            s = "Continue on Page " & curPage
            stringSize = e.Graphics.MeasureString(s, f)
            sbrush = New SolidBrush(Color.Black)
            sp1 = New Point(CInt(50.0F + (750.0F - stringSize.Width)), pn)
            e.Graphics.DrawString(s, f, sbrush, sp1)

            ' The pen is released here because this branch returns before the cleanup at the end.
            gPen.Dispose()
            Exit Sub
        End If
        pn += 10
        f = New System.Drawing.Font("Arial", 10, FontStyle.Bold)
        s = "Totals : "
        stringSize = e.Graphics.MeasureString(s, f)
        sbrush = New SolidBrush(Color.Black)
        sp1 = New Point(CInt(150), pn)
        e.Graphics.DrawString(s, f, sbrush, sp1)
        If txtItem.Text = "TOTAL QTY" Then
            ' tqf, tq and tf are only read here and are not accumulated by this method. They must
            ' already hold the report totals when the last page is drawn.
            s = tqf
            stringSize = e.Graphics.MeasureString(s, f)
            sbrush = New SolidBrush(Color.Black)
            sp1 = New Point(CInt(500.0F + (100.0F - stringSize.Width)), pn)
            e.Graphics.DrawString(s, f, sbrush, sp1)
        ElseIf txtItem.Text = "QTY+FREE" Then
            If tf <> 0 Then
                s = tqf
                stringSize = e.Graphics.MeasureString(s, f)
                sbrush = New SolidBrush(Color.Black)
                sp1 = New Point(CInt(300.0F + (100.0F - stringSize.Width)), pn)
                e.Graphics.DrawString(s, f, sbrush, sp1)
            End If
            ' The grand totals use the same qty+free layout as the rows, for example tq 120 and tf
            ' 6 give "120+6".
            s = tq & IIf(tf <> 0, "+" & tf, "")
            stringSize = e.Graphics.MeasureString(s, f)
            sbrush = New SolidBrush(Color.Black)
            sp1 = New Point(CInt(500.0F + (100.0F - stringSize.Width)), pn)
            e.Graphics.DrawString(s, f, sbrush, sp1)
        End If
        ' Clears the quantity totals after the last page so a later run does not carry them over.
        tq = 0
        tf = 0
        tqf = 0
        s = Format(totCash, "0." & StrDup(Setting.Deci, "0"))
        stringSize = e.Graphics.MeasureString(s, f)
        sbrush = New SolidBrush(Color.Black)
        sp1 = New Point(CInt(705.0F + (90.0F - stringSize.Width)), pn)
        e.Graphics.DrawString(s, f, sbrush, sp1)

        totCash = 0
        totCr = 0
        pn = pn + 19
        sp1 = New Point(50, pn)
        sp2 = New Point(800, pn)
        e.Graphics.DrawLine(gPen, sp1, sp2)
        pn += 1
        f = New System.Drawing.Font("Arial", 7, FontStyle.Regular)
        s = "**** End of document ****"
        stringSize = e.Graphics.MeasureString(s, f)
        sbrush = New SolidBrush(Color.Black)
        sp1 = New Point(CInt(50.0F + (750.0F - stringSize.Width)), pn)
        e.Graphics.DrawString(s, f, sbrush, sp1)

        ' PrintReportDateTime selects the stamp: "N" prints nothing, "D" prints only the date and
        ' "T" prints the date and time, left-aligned on the same line as the end marker.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                s = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                s = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            stringSize = e.Graphics.MeasureString(s, f)
            sbrush = New SolidBrush(Color.Black)
            sp1 = New Point(50, pn)
            e.Graphics.DrawString(s, f, sbrush, sp1)
        End If

        ' Resets the paging state so the next print or preview of this report starts again at row
        ' 1, page 1.
        totCash = 0
        totCr = 0
        curRow = 1
        curPage = 1
        gPen.Dispose()
        ' Ends the job: the print system raises no more page events after this page.
        e.HasMorePages = False

    End Sub
End Class
