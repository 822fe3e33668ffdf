' Builds and prints ledger reports from a shared DataTable, repDt, whose rows are tagged by "tp"
' as "group", "ledger" or "line". Report_LEDGER_CREDITLIMIT queries ledgers joined to their
' account groups and flattens them into repDt, inserting a group header and a separator line at
' each group change. It then sets the shared paging fields (rowPerPage, totalPage, curRow,
' curPage) and the totals totalg and totall. Finally it either hands a PrintDocument to the
' preview form or prints it. The phonebook PrintPage handler draws one page per call from those
' same fields, resuming at curRow, and resets curRow and curPage to 1 after the last page.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports WelsaVel.modBillFormating
Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' PrintPage handler: each call draws the company header and column titles, then walks repDt
    ''' from curRow. It stops once rowPerPage rows have been drawn, leaving curRow at the next
    ''' undrawn row for the following call.
    ''' </summary>
    Sub report_LEDGER_PHONEBOOK_Print(sender As Object, e As PrintPageEventArgs)
        Dim Y, leftPos, pc As Double
        Dim str As String = String.Empty
        Dim alert As Boolean
        Dim myBrush As Brush
        Dim myPen As Pen
        Dim point1, point2 As Point
        Dim textFont As Font
        Dim stringSize As SizeF
        Dim myBrush1 As SolidBrush
        Dim pt As Point
        Dim str1 As String = String.Empty
        ' The page counter appears only on multi-page reports. It is right-aligned so its right
        ' edge sits at x = 800, the 50 left margin plus the 750 printable width used throughout.
        If totalPage > 1 Then
            str1 = "Page : " & curPage & " of " & totalPage
            textFont = New Font("Courier New", 10, FontStyle.Regular)
            stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
            myBrush1 = New SolidBrush(Color.Black)
            pt = New Point(50 + 750 - stringSize.Width, 10)
            e.Graphics.DrawString(str1, textFont, myBrush1, pt)
        End If

        Y = 30
        textFont = New Font("Times New Roman", 24, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(compname, textFont))
        myBrush1 = New SolidBrush(Color.Blue)
        ' Centering within the 750-wide band: a 300-wide company name starts at 50 + (750 - 300) /
        ' 2 = 275.
        pt = New Point(50 + (750 - stringSize.Width) / 2, Y)
        e.Graphics.DrawString(compname, textFont, myBrush1, pt)

        textFont = New Font("Arial", 10, FontStyle.Regular)
        Y = Y + 40
        stringSize = New SizeF(e.Graphics.MeasureString(companyadd, textFont))
        myBrush1 = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - stringSize.Width) / 2, Y)
        e.Graphics.DrawString(companyadd, textFont, myBrush1, pt)

        Y = Y + 20
        stringSize = New SizeF(e.Graphics.MeasureString(companyAdd1, textFont))
        myBrush1 = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - stringSize.Width) / 2, Y)
        e.Graphics.DrawString(companyAdd1, textFont, myBrush1, pt)

        Y = Y + 20
        stringSize = New SizeF(e.Graphics.MeasureString(compphon, textFont))
        myBrush1 = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - stringSize.Width) / 2, Y)
        e.Graphics.DrawString(compphon, textFont, myBrush1, pt)

        Y = Y + 30
        str1 = "PHONEBOOK OF LEDGER"
        textFont = New Font("Courier New", 14, FontStyle.Bold)
        stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
        myBrush1 = New SolidBrush(Color.Black)
        pt = New Point(50 + (750 - stringSize.Width) / 2, Y)
        e.Graphics.DrawString(str1, textFont, myBrush1, pt)

        myPen = New Pen(Color.Black, 1)
        Y = Y + 25
        point1 = New Point(50, Y)
        point2 = New Point(800, Y)
        e.Graphics.DrawLine(myPen, point1, point2)

        Y = Y + 10
        textFont = New Font("Courier New", 12, FontStyle.Bold)
        str1 = "S.NO."
        stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
        myBrush1 = New SolidBrush(Color.Black)
        pt = New Point(50, Y)
        e.Graphics.DrawString(str1, textFont, myBrush1, pt)

        str1 = "LEDGER NAME"
        stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
        myBrush1 = New SolidBrush(Color.Black)
        pt = New Point(120, Y)
        e.Graphics.DrawString(str1, textFont, myBrush1, pt)

        leftPos = 420
        ' The TIN column appears only for "BOTH" or "TIN ONLY". When it is shown, MOBILE and PHONE
        ' each move 100 to the right (TIN 420, MOBILE 520, PHONE 620 instead of MOBILE 420, PHONE
        ' 520).
        If txtTin.Text <> "NO" AndAlso (txtTin.Text = "BOTH" Or txtTin.Text = "TIN ONLY") Then

            str1 = "TIN No."
            stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
            myBrush1 = New SolidBrush(Color.Black)
            pt = New Point(leftPos, Y)
            e.Graphics.DrawString(str1, textFont, myBrush1, pt)
            leftPos = leftPos + 100
        End If

        str1 = "MOBILE"
        stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
        myBrush1 = New SolidBrush(Color.Black)
        pt = New Point(leftPos, Y)
        e.Graphics.DrawString(str1, textFont, myBrush1, pt)
        leftPos = leftPos + 100

        str1 = "PHONE"
        stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
        myBrush1 = New SolidBrush(Color.Black)
        pt = New Point(leftPos, Y)
        e.Graphics.DrawString(str1, textFont, myBrush1, pt)

        Y = Y + 20
        point1 = New Point(50, Y)
        point2 = New Point(800, Y)
        e.Graphics.DrawLine(myPen, point1, point2)

        ' Y is pulled back 15 so that the first row's +18 step lands 3 below the header rule.
        Y = Y - 15
        Dim lnFont As New Font("Arial", 12, FontStyle.Bold)
        Dim i As Double
        Dim pcnt, lcnt As Integer
        i = 0
        lcnt = 0
        ' j is 1-based, hence the j - 1 index. The loop runs to the last row unless the per-page
        ' row cap below ends it early.
        For j As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(j - 1)
            If repDr("tp") = "group" Then

                textFont = New Font("Arial", 11, FontStyle.Bold)
                lcnt = lcnt + 1
                Y = Y + 18
                str1 = repDr("sno")
                stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
                myBrush1 = New SolidBrush(Color.Black)
                ' Group serial numbers are right-aligned to end at x = 90. A 12-wide "3" starts at
                ' 50 + (40 - 12) = 78.
                pt = New Point(50 + (40 - stringSize.Width), Y)
                e.Graphics.DrawString(str1, textFont, myBrush1, pt)
                myBrush1.Dispose()

                ' Appending "" turns a DBNull group name into an empty string before Mid keeps at
                ' most 50 characters.
                str1 = Mid(repDr("parnam") & "", 1, 50)
                stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
                myBrush1 = New SolidBrush(Color.Black)
                pt = New Point(120, Y)
                e.Graphics.DrawString(str1, textFont, myBrush1, pt)
                myBrush1.Dispose()
                textFont.Dispose()

            ElseIf repDr("tp") = "ledger" Then

                textFont = New Font("Arial", 8, FontStyle.Regular)
                lcnt = lcnt + 1
                Y = Y + 18
                i = i + 1
                ' i counts only ledger rows and restarts at 0 on each page, so shading alternates
                ' among ledgers and restarts with each page. Group and line rows do not shift the
                ' pattern.
                If i Mod 2 = 0 Then
                    Dim myBrush11 As Brush
                    ' The band starts 2 above the text baseline position and is 15 high, within
                    ' the 18-unit row step, so adjacent shaded bands do not touch.
                    Dim alterArea As New RectangleF(50, Y - 2, 750, 15)
                    myBrush11 = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(myBrush11, alterArea)
                    myBrush11.Dispose()
                End If

                str1 = repDr("sno")
                stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
                myBrush1 = New SolidBrush(Color.Black)
                ' Ledger serial numbers are right-aligned to end at x = 100, ten further right
                ' than group numbers.
                pt = New Point(50 + (50 - stringSize.Width), Y)
                e.Graphics.DrawString(str1, textFont, myBrush1, pt)
                myBrush1.Dispose()

                ' The name is cut to 25 characters, trimmed, and the city is added in parentheses,
                ' then the whole is cut to 40. A 30-character name with city "PUNE" becomes its
                ' first 25 characters plus " (PUNE)".
                str1 = Mid(repDr("lname") & "", 1, 25)
                If IsDBNull(repDr("city")) = False Then
                    If repDr("city").ToString.Length > 0 Then
                        str1 = Trim(str1) & " (" & repDr("city") & ")"
                    End If
                End If
                str1 = Mid(str1, 1, 40)
                stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
                myBrush1 = New SolidBrush(Color.Black)
                pt = New Point(120, Y)
                e.Graphics.DrawString(str1, textFont, myBrush1, pt)
                myBrush1.Dispose()

                leftPos = 420
                ' Same test as the header so data cells fall under their titles.
                If txtTin.Text <> "NO" AndAlso (txtTin.Text = "BOTH" Or txtTin.Text = "TIN ONLY") Then

                    str1 = repDr("tin") & ""
                    stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
                    myBrush1 = New SolidBrush(Color.Black)
                    pt = New Point(leftPos, Y)
                    e.Graphics.DrawString(str1, textFont, myBrush1, pt)
                    myBrush1.Dispose()
                    leftPos = leftPos + 100
                End If

                str1 = repDr("mobile") & ""
                stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
                myBrush1 = New SolidBrush(Color.Black)
                pt = New Point(leftPos, Y)
                e.Graphics.DrawString(str1, textFont, myBrush1, pt)
                myBrush1.Dispose()
                leftPos = leftPos + 100

                ' The non-empty numbers among the four are joined with ", ". Office "A", office1
                ' empty and phone "B" gives "A, B".
                str1 = JoinPhoneNumbers(repDr("office"), repDr("office1"), repDr("phone"), repDr("phone1"))
                stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
                myBrush1 = New SolidBrush(Color.Black)
                pt = New Point(leftPos, Y)
                e.Graphics.DrawString(str1, textFont, myBrush1, pt)
                myBrush1.Dispose()
                textFont.Dispose()

            ElseIf repDr("tp") = "line" Then
                ' Separator rows count toward the page cap like text rows. They are drawn from x =
                ' 150, slightly indented from the full rules.
                lcnt = lcnt + 1
                Y = Y + 19
                point1 = New Point(150, Y)
                point2 = New Point(800, Y)
                e.Graphics.DrawLine(myPen, point1, point2)
            End If

            ' lcnt counts every group, ledger and line row on this page. Reaching rowPerPage
            ' records the next row in curRow and ends the page. If the loop ends without reaching
            ' the cap, curRow is left as it was.
            If lcnt >= rowPerPage Then
                curRow = j + 1
                Exit For
            End If
        Next
        Y = Y + 25
        point1 = New Point(50, Y)
        point2 = New Point(800, Y)
        e.Graphics.DrawLine(myPen, point1, point2)
        ' More pages are signalled by comparing curPage with the precomputed totalPage, not by
        ' whether rows remain in repDt.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            Y = Y + 10
            textFont = New Font("Arial", 10, FontStyle.Regular)
            str1 = "Continue on Page " & curPage
            stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
            myBrush1 = New SolidBrush(Color.Black)
            pt = New Point(50 + 750 - stringSize.Width, Y)
            e.Graphics.DrawString(str1, textFont, myBrush1, pt)
        Else
            Y = Y + 10
            textFont = New Font("Arial", 10, FontStyle.Bold)

            ' Group and ledger totals are shown only in AC.GROUP order, where the builder counted
            ' groups.
            If txtIndexOn.Text = "AC.GROUP" Then
                str1 = "TOTAL GROUP : " & totalg
                stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
                myBrush1 = New SolidBrush(Color.Black)
                pt = New Point(50, Y)
                e.Graphics.DrawString(str1, textFont, myBrush1, pt)

                str1 = "TOTAL LEDGER : " & totall
                stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
                myBrush1 = New SolidBrush(Color.Black)
                pt = New Point(400, Y)
                e.Graphics.DrawString(str1, textFont, myBrush1, pt)

                Y = Y + 19
                point1 = New Point(50, Y)
                point2 = New Point(800, Y)
                e.Graphics.DrawLine(myPen, point1, point2)
            End If

            Y = Y + 1
            textFont = New Font("Arial", 7, FontStyle.Regular)
            str1 = "**** End of document ****"
            stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
            myBrush1 = New SolidBrush(Color.Black)
            pt = New Point(50 + 750 - stringSize.Width, Y)
            e.Graphics.DrawString(str1, textFont, myBrush1, pt)

            ' "D" prints only the date and "T" prints the date and time, both at the left of the
            ' end-of-document line.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    str1 = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    str1 = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                stringSize = New SizeF(e.Graphics.MeasureString(str1, textFont))
                myBrush1 = New SolidBrush(Color.Black)
                pt = New Point(50, Y)
                e.Graphics.DrawString(str1, textFont, myBrush1, pt)
            End If
            ' Resetting the cursors lets a later preview or print of the same document start again
            ' from page 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub

    ''' <summary>
    ''' Fills repDt for the credit-limit report and starts output. pp = "view" opens the preview
    ''' form and pp = "print" prints directly. Any other value builds the data without producing
    ''' output.
    ''' </summary>
    Sub Report_LEDGER_CREDITLIMIT(ByVal pp As String)
        Dim pd As New PrintDocument
        Dim str As String = String.Empty
        AddHandler pd.PrintPage, AddressOf report_LEDGER_CREDITLIMIT_Print
        ' 45 counted rows per page, matching the lcnt cap the page handler checks.
        rowPerPage = 45
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("add")
        repDt.Columns.Add("add1")
        repDt.Columns.Add("add2")
        repDt.Columns.Add("phone")
        repDt.Columns.Add("phone1")
        repDt.Columns.Add("mobile")
        repDt.Columns.Add("office")
        repDt.Columns.Add("office1")
        repDt.Columns.Add("parnam")
        repDt.Columns.Add("tin")
        repDt.Columns.Add("limit")
        repDt.Columns.Add("no1")
        repDt.Columns.Add("no2")
        ' "tp" decides how each row is drawn: "group", "ledger" or "line".
        repDt.Columns.Add("tp")

        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        cmd = New OleDbCommand
        cmd.Connection = con
        ' Each ledger is paired with its account group through the shared ordno value.
        cmd.CommandText = "select l.*,a.parnam as parnam from ledgername l,acgroup a where a.ordno=l.ordno "
        ' The date filter is added only when the trimmed box text differs from "-  -" and also
        ' parses as a date.
        If Trim(txtDateFrom.Text) <> "-  -" Then
            If IsDate(txtDateFrom.Text) Then
                cmd.CommandText = cmd.CommandText & " and l.edt>=? "
                ' OleDb binds "?" placeholders by position, so the order of parameters must follow
                ' the order of "?" in the SQL.
                cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateFrom.Text))
            End If
        End If
        ' Each non-empty code list adds an IN filter. The party, station and route lists all test
        ' l.id, so when several are set a ledger must appear in every one of them.
        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
            cmd.CommandText = cmd.CommandText & " and l.id in(" & myPartyCodeList & ") "
        End If
        If myAcGroupCodeList IsNot Nothing AndAlso myAcGroupCodeList.Length > 0 Then
            cmd.CommandText = cmd.CommandText & " and l.ordno in(" & myAcGroupCodeList & ") "
        End If
        If myStationCodeList IsNot Nothing AndAlso myStationCodeList.Length > 0 Then
            cmd.CommandText = cmd.CommandText & " and l.id in(" & myStationCodeList & ") "
        End If
        If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
            cmd.CommandText = cmd.CommandText & " and l.mr in(" & myMrCodeList & ") "
        End If
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
            cmd.CommandText = cmd.CommandText & " and l.area in(" & myAreaCodeList & ") "
        End If
        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
            cmd.CommandText = cmd.CommandText & " and l.id in(" & myRoutCodeList & ") "
        End If

        ' "TIN ONLY" keeps ledgers with a non-empty stno and "WITHOUT TIN ONLY" keeps those with
        ' an empty one. "NO" and "BOTH" add no filter.
        If txtTin.Text <> "NO" Then
            If txtTin.Text = "TIN ONLY" Then
                cmd.CommandText = cmd.CommandText & " and l.stno<>'' "
            ElseIf txtTin.Text = "WITHOUT TIN ONLY" Then
                cmd.CommandText = cmd.CommandText & " and l.stno='' "
            End If
        End If
        If txtIndexOn.Text = "NAME" Then
            cmd.CommandText = cmd.CommandText & " ORDER by l.lname"
        ElseIf txtIndexOn.Text = "AC.GROUP" Then
            cmd.CommandText = cmd.CommandText & " ORDER by a.parnam,l.lname"
        Else
            cmd.CommandText = cmd.CommandText & " ORDER by lname"
        End If
        da = New OleDbDataAdapter(cmd)
        ds = New DataSet
        ' The connection is closed even if Fill throws, and the exception still reaches the
        ' caller.
        Try
            da.Fill(ds, "ledger")
        Finally
            con.Close()
        End Try
        Dim ac As String = String.Empty
        Dim cnt, scnt As Double
        cnt = 0
        scnt = 0
        totalg = 0
        totall = 0
        For Each dtr As DataRow In ds.Tables("ledger").Rows
            ' In AC.GROUP order the query sorts by parnam, so each group change emits one header.
            ' A "line" row goes before every header except the first, and scnt restarts so ledgers
            ' are numbered from 1 within each group. Groups A (2 ledgers) and B (1) give: group 1
            ' A, 1, 2, line, group 2 B, 1. In other orders no headers are emitted and scnt numbers
            ' all ledgers 1..n.
            If ac <> dtr("parnam") And txtIndexOn.Text = "AC.GROUP" Then
                If cnt > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                End If
                cnt = cnt + 1
                totalg = totalg + 1
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("sno") = cnt
                repDt.Rows(repDt.Rows.Count - 1)("parnam") = dtr("parnam")
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "group"
                scnt = 0
            End If
            totall = totall + 1
            scnt = scnt + 1
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = scnt
            repDt.Rows(repDt.Rows.Count - 1)("lname") = dtr("lname")
            repDt.Rows(repDt.Rows.Count - 1)("city") = dtr("city")
            repDt.Rows(repDt.Rows.Count - 1)("add") = dtr("add")
            repDt.Rows(repDt.Rows.Count - 1)("add1") = dtr("add1")
            repDt.Rows(repDt.Rows.Count - 1)("add2") = dtr("add2")
            repDt.Rows(repDt.Rows.Count - 1)("phone") = dtr("phone")
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = dtr("phone1")
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = dtr("mobile")
            repDt.Rows(repDt.Rows.Count - 1)("office") = dtr("office")
            repDt.Rows(repDt.Rows.Count - 1)("office1") = dtr("office1")
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = dtr("parnam")
            repDt.Rows(repDt.Rows.Count - 1)("tin") = dtr("stno")
            repDt.Rows(repDt.Rows.Count - 1)("limit") = dtr("limit")
            repDt.Rows(repDt.Rows.Count - 1)("no1") = dtr("no1")
            repDt.Rows(repDt.Rows.Count - 1)("no2") = dtr("no2")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"
            ' ac holds the previous row's group for the change test above.
            ac = dtr("parnam")
        Next

        ' If totalPage is an integer type, the quotient is rounded on assignment, and the check
        ' adds a page when rounding went down. For 100 rows, 100 / 45 = 2.22 is stored as 2, and 2
        ' * 45 = 90 < 100 gives 3 pages. For 70 rows, 1.56 rounds to 2 and 90 >= 70 keeps 2.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If
        totCash = 0
        totCr = 0
        ' Printing always begins at row 1 of page 1.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' For preview, this form is disabled while the preview form shows the document. The
            ' preview form is given this form and the date box, so it has a form and a control to
            ' return to when it closes.
            If pp = "view" Then
                Me.Enabled = False
                My.Forms.PrintPriviewForm.totalPage = totalPage
                My.Forms.PrintPriviewForm.Show()
                My.Forms.PrintPriviewForm.FromForm = Me
                My.Forms.PrintPriviewForm.FromFormFocus = txtDateFrom
                My.Forms.PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                pd.Print()
            End If
        Else
            ' With no matching rows nothing is printed, and the form is re-enabled with focus on
            ' the date box.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub
End Class
