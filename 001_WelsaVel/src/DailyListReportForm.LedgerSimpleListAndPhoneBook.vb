' Builds and prints ledger listings on this form. Report_LEDGER_PHONEBOOK queries ledgers joined
' with their account groups and flattens them into repDt as "group", "ledger" and "line" rows. It
' then works out totalPage and either previews or prints, with report_LEDGER_PHONEBOOK_Print
' attached as the page handler. report_LEDGER_SIMPLELIST_Print reads the same repDt columns and
' draws one page per PrintPage event. Both rely on shared form state: repDt, rowPerPage, curRow,
' curPage, totalPage, totalg and totall. The builder must fill repDt and set curRow and curPage to
' 1 before printing, because the handler advances them between pages and resets them after the
' last page.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports WelsaVel.AI
Imports WelsaVel.SetupModule

Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per printed page: draws the company header, the column heads, then repDt rows from
    ''' curRow until rowPerPage rows are used, and finally either a continuation note or the closing
    ''' totals and footer.
    ''' </summary>
    Public Sub report_LEDGER_SIMPLELIST_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim print_str As String = String.Empty
        Dim yPosFrom As Double
        Dim p1 As Pen
        Dim sb As SolidBrush
        Dim p1a, p1b As Point
        Dim f1 As System.Drawing.Font
        Dim sizf As New SizeF()
        Dim str As String = String.Empty
        ' The page marker appears only on multi-page reports and is right-aligned so its end sits
        ' at x=800, the right edge of the 50..800 print band.
        If totalPage > 1 Then
            str = "Page : " & curPage & " of " & totalPage
            f1 = New System.Drawing.Font("Courier New", 10, FontStyle.Regular)
            sizf = e.Graphics.MeasureString(str, f1)
            sb = New SolidBrush(Color.Black)
            p1a = New Point(50 + (750 - sizf.Width), 10)
            e.Graphics.DrawString(str, f1, sb, p1a)
        End If
        yPosFrom = 30
        f1 = New System.Drawing.Font("Times New Roman", 24, System.Drawing.FontStyle.Bold)

        sizf = e.Graphics.MeasureString(compname, f1)
        sb = New SolidBrush(Color.Blue)
        ' Centres text in the 50..800 band; for example a 300-wide name gives x = 50 + (750 - 300)
        ' / 2 = 275.
        p1a = New Point(50 + (750 - sizf.Width) / 2, yPosFrom)
        e.Graphics.DrawString(compname, f1, sb, p1a)

        f1 = New System.Drawing.Font("Arial", 10, FontStyle.Regular)

        yPosFrom = yPosFrom + 40

        sizf = e.Graphics.MeasureString(companyadd, f1)
        sb = New SolidBrush(Color.Black)
        p1a = New Point(50 + (750 - sizf.Width) / 2, yPosFrom)
        e.Graphics.DrawString(companyadd, f1, sb, p1a)

        yPosFrom = yPosFrom + 20

        sizf = e.Graphics.MeasureString(companyAdd1, f1)
        sb = New SolidBrush(Color.Black)
        p1a = New Point(50 + (750 - sizf.Width) / 2, yPosFrom)
        e.Graphics.DrawString(companyAdd1, f1, sb, p1a)

        yPosFrom = yPosFrom + 20

        sizf = e.Graphics.MeasureString(compphon, f1)
        sb = New SolidBrush(Color.Black)
        p1a = New Point(50 + (750 - sizf.Width) / 2, yPosFrom)
        e.Graphics.DrawString(compphon, f1, sb, p1a)

        yPosFrom = yPosFrom + 30

        str = "LIST OF LEDGER"
        f1 = New Font("Courier New", 14, System.Drawing.FontStyle.Bold)

        sizf = e.Graphics.MeasureString(str, f1)
        sb = New SolidBrush(Color.Black)
        p1a = New Point(50 + (750 - sizf.Width) / 2, yPosFrom)
        e.Graphics.DrawString(str, f1, sb, p1a)

        p1 = New Pen(Color.Black, 1)

        yPosFrom = yPosFrom + 25
        p1a = New Point(50, yPosFrom)
        p1b = New Point(800, yPosFrom)
        e.Graphics.DrawLine(p1, p1a, p1b)

        yPosFrom = yPosFrom + 10
        f1 = New System.Drawing.Font("Courier New", 12, System.Drawing.FontStyle.Bold)

        str = "S.NO."
        sizf = e.Graphics.MeasureString(str, f1)
        sb = New SolidBrush(Color.Black)
        p1a = New Point(50, yPosFrom)
        e.Graphics.DrawString(str, f1, sb, p1a)

        str = "LEDGER NAME"
        sizf = e.Graphics.MeasureString(str, f1)
        sb = New SolidBrush(Color.Black)
        p1a = New Point(120, yPosFrom)
        e.Graphics.DrawString(str, f1, sb, p1a)

        ' With "BOTH" or "TIN ONLY", TIN goes at x=500 and group at x=600. With "NO", the group
        ' column moves to x=500. Any other value, such as "WITHOUT TIN ONLY", draws neither
        ' heading.
        If txtTin.Text <> "NO" Then
            If txtTin.Text = "BOTH" Or txtTin.Text = "TIN ONLY" Then
                str = "TIN NO."
                sizf = e.Graphics.MeasureString(str, f1)
                sb = New SolidBrush(Color.Black)
                p1a = New Point(500, yPosFrom)
                e.Graphics.DrawString(str, f1, sb, p1a)

                str = "GROUP NAME"
                sizf = e.Graphics.MeasureString(str, f1)
                sb = New SolidBrush(Color.Black)
                p1a = New Point(600, yPosFrom)
                e.Graphics.DrawString(str, f1, sb, p1a)
            End If
        Else
            str = "GROUP NAME"
            sizf = e.Graphics.MeasureString(str, f1)
            sb = New SolidBrush(Color.Black)
            p1a = New Point(500, yPosFrom)
            e.Graphics.DrawString(str, f1, sb, p1a)
        End If


        yPosFrom = yPosFrom + 20
        p1a = New Point(50, yPosFrom)
        p1b = New Point(800, yPosFrom)
        e.Graphics.DrawLine(p1, p1a, p1b)

        ' Steps back 15 so that the first row's +18 advance lands 3 units below the header rule.
        yPosFrom = yPosFrom - 15
        Dim f1b As New Font("Arial", 12, FontStyle.Bold)

        ' sno counts only ledger rows on this page and drives the alternate shading, so the
        ' banding restarts on every page; tr counts every row kind against rowPerPage.
        Dim sno As Double = 0
        Dim tr As Integer = 0
        ' curRow is 1-based, so the row index is i - 1, and the loop runs up to Count inclusive.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' A row whose tp is not "group", "ledger" or "line" is skipped and does not count
            ' towards tr.
            If repDr("tp") = "group" Then
                f1 = New Font("Arial", 11, FontStyle.Bold)
                tr += 1

                yPosFrom = yPosFrom + 18

                str = repDr("sno")
                sizf = e.Graphics.MeasureString(str, f1)
                sb = New SolidBrush(Color.Black)
                ' Right-aligns the group number so it ends at x=90.
                p1a = New Point(50 + (40 - sizf.Width), yPosFrom)
                e.Graphics.DrawString(str, f1, sb, p1a)

                ' Appending "" turns a DBNull group name into an empty string before Mid cuts it
                ' to 50 characters.
                str = Mid(repDr("parnam") & "", 1, 50)
                sizf = e.Graphics.MeasureString(str, f1)
                sb = New SolidBrush(Color.Black)
                p1a = New Point(120, yPosFrom)
                e.Graphics.DrawString(str, f1, sb, p1a)
            ElseIf repDr("tp") = "ledger" Then
                f1 = New Font("Arial", 8, FontStyle.Regular)
                tr += 1

                yPosFrom = yPosFrom + 18
                sno += 1
                ' Shades every second ledger row on the page, for example the 2nd and 4th, with a
                ' 750-wide band starting 2 units above the text.
                If sno Mod 2 = 0 Then
                    Dim r1 As New RectangleF(50, yPosFrom - 2, 750, 15)
                    Dim b1 = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(b1, r1)
                End If
                str = repDr("sno")
                sizf = e.Graphics.MeasureString(str, f1)
                sb = New SolidBrush(Color.Black)
                ' Right-aligns the ledger serial so it ends at x=100.
                p1a = New Point(50 + (50 - sizf.Width), yPosFrom)
                e.Graphics.DrawString(str, f1, sb, p1a)

                str = Mid(repDr("lname") & "", 1, 35)
                ' The city is appended in brackets after trimming the name, and the whole text is
                ' then cut to 50 characters. For example, a 35-character name plus " (PUNE)" gives
                ' 42 characters, which fits.
                If Not IsDBNull(repDr("city")) AndAlso repDr("city").ToString.Length > 0 Then str = Trim(str) & " (" & repDr("city") & ")"
                str = Mid(str, 1, 50)
                sizf = e.Graphics.MeasureString(str, f1)
                sb = New SolidBrush(Color.Black)
                p1a = New Point(120, yPosFrom)
                e.Graphics.DrawString(str, f1, sb, p1a)

                If txtTin.Text <> "NO" Then
                    If txtTin.Text = "BOTH" Or txtTin.Text = "TIN ONLY" Then
                        str = Mid(repDr("tin") & "", 1, 15)
                        sizf = e.Graphics.MeasureString(str, f1)
                        sb = New SolidBrush(Color.Black)
                        p1a = New Point(500, yPosFrom)
                        e.Graphics.DrawString(str, f1, sb, p1a)

                        str = Mid(repDr("parnam") & "", 1, 40)
                        sizf = e.Graphics.MeasureString(str, f1)
                        sb = New SolidBrush(Color.Black)
                        p1a = New Point(600, yPosFrom)
                        e.Graphics.DrawString(str, f1, sb, p1a)
                    End If
                Else
                    str = Mid(repDr("parnam") & "", 1, 40)
                    sizf = e.Graphics.MeasureString(str, f1)
                    sb = New SolidBrush(Color.Black)
                    p1a = New Point(500, yPosFrom)
                    e.Graphics.DrawString(str, f1, sb, p1a)
                End If

            ElseIf repDr("tp") = "line" Then
                tr += 1
                yPosFrom = yPosFrom + 19

                p1a = New Point(150, yPosFrom)
                p1b = New Point(800, yPosFrom)
                e.Graphics.DrawLine(p1, p1a, p1b)
            End If

            ' When the page's row budget is used up, curRow moves to the next unprinted row for
            ' the following PrintPage call. If the loop ends first, curRow is left as it was.
            If tr >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        yPosFrom = yPosFrom + 25
        p1a = New Point(50, yPosFrom)
        p1b = New Point(800, yPosFrom)
        e.Graphics.DrawLine(p1, p1a, p1b)

        ' Whether more pages follow depends only on curPage against totalPage, not on rows
        ' remaining. curPage is advanced here, so the note already shows the next page number.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            yPosFrom = yPosFrom + 10
            f1 = New Font("Arial", 10, FontStyle.Regular)

            str = "Continue on Page " & curPage
            sizf = e.Graphics.MeasureString(str, f1)
            sb = New SolidBrush(Color.Black)
            p1a = New Point(50 + (750 - sizf.Width), yPosFrom)
            e.Graphics.DrawString(str, f1, sb, p1a)

        Else
            yPosFrom = yPosFrom + 10
            f1 = New Font("Arial", 10, FontStyle.Bold)

            ' The group and ledger totals print only in group order, since totalg is counted only
            ' in that mode.
            If txtIndexOn.Text = "AC.GROUP" Then

                str = "TOTAL GROUP : " & totalg
                sizf = e.Graphics.MeasureString(str, f1)
                sb = New SolidBrush(Color.Black)
                p1a = New Point(50, yPosFrom)
                e.Graphics.DrawString(str, f1, sb, p1a)

                str = "TOTAL LEDGER : " & totall
                sizf = e.Graphics.MeasureString(str, f1)
                sb = New SolidBrush(Color.Black)
                p1a = New Point(400, yPosFrom)
                e.Graphics.DrawString(str, f1, sb, p1a)

                yPosFrom = yPosFrom + 19

                p1a = New Point(50, yPosFrom)
                p1b = New Point(800, yPosFrom)
                e.Graphics.DrawLine(p1, p1a, p1b)

            End If

            ' The end marker is right-aligned and the optional print date is left-aligned on the
            ' same line.
            yPosFrom = yPosFrom + 1

            f1 = New Font("Arial", 7, FontStyle.Regular)

            str = "**** End of document ****"
            sizf = e.Graphics.MeasureString(str, f1)

            sb = New SolidBrush(Color.Black)
            p1a = New Point(50 + (750 - sizf.Width), yPosFrom)
            e.Graphics.DrawString(str, f1, sb, p1a)

            ' "N" hides the print date, "D" shows the date only and "T" adds the time.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    str = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    str = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                sizf = e.Graphics.MeasureString(str, f1)
                sb = New SolidBrush(Color.Black)
                p1a = New Point(50, yPosFrom)
                e.Graphics.DrawString(str, f1, sb, p1a)
            End If

            ' Resetting the cursors lets the same PrintDocument be printed again from the first
            ' row, for example after previewing.
            curRow = 1
            curPage = 1

            e.HasMorePages = False
        End If
    End Sub
    ''' <summary>
    ''' Builds the report rows from the database using the form's filters. pp "view" opens the
    ''' preview, "print" prints directly, and any other value does nothing after the query.
    ''' </summary>
    Public Sub Report_LEDGER_PHONEBOOK(ByVal pp As String)

        Dim pd1 As New PrintDocument()
        Dim printerName As String = String.Empty
        ' The attached handler reads repDt and the paging fields set below, so all of them must be
        ' ready before the document is printed or previewed.
        AddHandler pd1.PrintPage, AddressOf Me.report_LEDGER_PHONEBOOK_Print

        ' Every repDt row counts against this limit: group headings, ledgers and separator lines
        ' alike.
        rowPerPage = 45

        ' The columns are added without a type, so all values, including sno, are stored as text.
        repDt = New DataTable()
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
        repDt.Columns.Add("tp")

        Dim con1 As New OleDbConnection
        con1.ConnectionString = connectionString
        con1.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = con1


        ' The join on ordno pairs each ledger with its account group, so a ledger whose ordno has
        ' no matching group is left out.
        cmd.CommandText = "select l.*,a.parnam as parnam from ledgername l,acgroup a where a.ordno=l.ordno "

        ' "-  -" is the date box's unfilled mask text, and the filter applies only to a parseable
        ' date. OleDb binds "?" placeholders by position, so the parameter name has no effect.
        If Trim(txtDateFrom.Text) <> "-  -" AndAlso IsDate(txtDateFrom.Text) Then
            cmd.CommandText = cmd.CommandText & " and l.edt>=? "
            cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateFrom.Text))
        End If


        ' Each code list is spliced as-is into an IN clause. The party, station and route lists
        ' all filter l.id, so when several are set a ledger must appear in every one of them.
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

        ' "TIN ONLY" keeps ledgers with a non-empty stno and "WITHOUT TIN ONLY" keeps empty ones,
        ' while "BOTH" adds no filter. In SQL, a NULL stno satisfies neither comparison.
        If txtTin.Text <> "NO" Then
            If txtTin.Text = "TIN ONLY" Then
                cmd.CommandText = cmd.CommandText & " and l.stno<>'' "
            ElseIf txtTin.Text = "WITHOUT TIN ONLY" Then
                cmd.CommandText = cmd.CommandText & " and l.stno='' "
            End If

        End If

        ' Sorting by group name first keeps each group's ledgers together, which the grouping loop
        ' below needs in order to emit each group heading only once.
        If txtIndexOn.Text = "NAME" Then
            cmd.CommandText = cmd.CommandText & " ORDER by l.lname"
        ElseIf txtIndexOn.Text = "AC.GROUP" Then
            cmd.CommandText = cmd.CommandText & " ORDER by a.parnam,l.lname"
        Else
            cmd.CommandText = cmd.CommandText & " ORDER by lname"
        End If

        Dim da As New OleDbDataAdapter(cmd)
        Dim ds0 As New DataSet
        ' Finally closes the connection even if Fill throws, and the exception still reaches the
        ' caller.
        Try
            da.Fill(ds0, "ledger")
        Finally
            con1.Close()
        End Try

        Dim prev_parnam As String = ""
        Dim sno As Double = 0, sno1 As Double = 0

        totalg = 0 : totall = 0
        For Each dr As DataRow In ds0.Tables("ledger").Rows
            ' In group mode, each change of group name opens a new group. A line row is added
            ' before every group except the first, then a group row with a running number, and
            ' ledger numbering restarts. For example, group A with 2 ledgers and group B with 1
            ' gives: group 1, ledger 1, ledger 2, line, group 2, ledger 1, which is 6 rows.
            If prev_parnam <> dr("parnam") And txtIndexOn.Text = "AC.GROUP" Then
                If sno > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                End If

                sno += 1
                totalg += 1
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("sno") = sno
                repDt.Rows(repDt.Rows.Count - 1)("parnam") = dr("parnam")
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "group"
                sno1 = 0
            End If
            ' Outside group mode sno1 is never reset, so ledgers are numbered 1..N across the
            ' whole list.
            totall += 1
            sno1 += 1

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = sno1
            repDt.Rows(repDt.Rows.Count - 1)("lname") = dr("lname")
            repDt.Rows(repDt.Rows.Count - 1)("city") = dr("city")
            repDt.Rows(repDt.Rows.Count - 1)("add") = dr("add")
            repDt.Rows(repDt.Rows.Count - 1)("add1") = dr("add1")
            repDt.Rows(repDt.Rows.Count - 1)("add2") = dr("add2")
            repDt.Rows(repDt.Rows.Count - 1)("phone") = dr("phone")
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = dr("phone1")
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = dr("mobile")
            repDt.Rows(repDt.Rows.Count - 1)("office") = dr("office")
            repDt.Rows(repDt.Rows.Count - 1)("office1") = dr("office1")
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = dr("parnam")
            repDt.Rows(repDt.Rows.Count - 1)("tin") = dr("stno")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"

            prev_parnam = dr("parnam")
        Next

        ' This rounds up to whole pages. If totalPage holds whole numbers, 100 rows give 100 / 45
        ' ≈ 2.22, stored as 2; since 2 × 45 = 90 is less than 100, totalPage becomes 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If

        totCash = 0
        totCr = 0
        ' The print handler starts at row 1 and page 1 and advances from here.
        curRow = 1
        curPage = 1

        ' When nothing matches, the user is told, the form is re-enabled and focus returns to the
        ' from-date box.
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open. The preview is given this
                ' form, its date box and page count, and it renders pages through the attached
                ' handler once its Document is set.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()

                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = Me.txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = pd1

            ElseIf pp = "print" Then
                ' Prints directly with pd1's default printer settings, with no preview.
                pd1.Print()
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            Me.txtDateFrom.Focus()
        End If
    End Sub

End Class
