' Prints a salesman list and a salesman phone book, on paper or in a preview, through the
' PrintDocument PrintPage cycle. Report_SALMAN_PHONEBOOK queries ledger rows joined to their
' account group and copies them into the shared repDt table, tagging each row with a type. It then
' works out totalPage from rowPerPage, resets curRow and curPage to 1, and hands a PrintDocument
' wired to report_SALMAN_PHONEBOOK_Print to the preview form or the printer.
' report_SALMAN_SIMPLELIST_Print draws one page per call from repDt, starting at curRow, and
' stores where the next page begins. On the final page it resets those counters so a new run
' starts again at row 1.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrintPage handler that reads and advances the form-level fields curRow, curPage, totalPage,
    ''' rowPerPage and repDt, so all of them must be set before printing starts. Each call draws the
    ''' header again, then rows until the page fills or the table ends.
    ''' </summary>
    Public Sub report_SALMAN_SIMPLELIST_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim strHead1 As String = String.Empty
        Dim startY As Double
        Dim RowOrder As Integer
        Dim pn As Pen
        Dim br As SolidBrush
        Dim linePoint1 As Point
        Dim linePoint2 As Point
        Dim fntP As Font
        Dim RecH As SizeF
        Dim PageNumber As String = String.Empty
        ' The page number appears only on multi-page output and is right-aligned. 50 + (750 -
        ' width) puts its right edge at x=800, the right end of the 50..800 band used throughout.
        If totalPage > 1 Then
            PageNumber = "Page : " & curPage & " of " & totalPage
            fntP = New Font("Courier New", 10, FontStyle.Regular)
            RecH = e.Graphics.MeasureString(PageNumber, fntP)
            br = New SolidBrush(Color.Black)
            Dim ctrPoint As New Point(50 + (750 - RecH.Width), 10)
            e.Graphics.DrawString(PageNumber, fntP, br, ctrPoint)
        End If
        Dim linespace As Double = 30

        'Print Name of the company
        startY = linespace
        fntP = New Font("Times New Roman", 24, FontStyle.Bold)
        RecH = e.Graphics.MeasureString(compname, fntP)
        br = New SolidBrush(Color.Blue)
        ' Centring uses 50 + (750 - width) / 2. A name 300 units wide starts at 50 + 225 = 275.
        Dim ctrPoint1 As New Point(50 + (750 - RecH.Width) / 2, startY)
        e.Graphics.DrawString(compname, fntP, br, ctrPoint1)

        'Print the address of the company
        fntP = New Font("Arial", 10, FontStyle.Regular)

        startY = startY + 40
        RecH = e.Graphics.MeasureString(companyadd, fntP)
        br = New SolidBrush(Color.Black)
        Dim ctrPoint2 As New Point(50 + (750 - RecH.Width) / 2, startY)
        e.Graphics.DrawString(companyadd, fntP, br, ctrPoint2)

        'Print the address of the company

        startY = startY + 20
        RecH = e.Graphics.MeasureString(companyAdd1, fntP)
        br = New SolidBrush(Color.Black)
        Dim ctrPoint3 As New Point(50 + (750 - RecH.Width) / 2, startY)
        e.Graphics.DrawString(companyAdd1, fntP, br, ctrPoint3)

        'Print the phone number 
        startY = startY + 20
        RecH = e.Graphics.MeasureString(compphon, fntP)
        br = New SolidBrush(Color.Black)
        Dim ctrPoint4 As New Point(50 + (750 - RecH.Width) / 2, startY)
        e.Graphics.DrawString(compphon, fntP, br, ctrPoint4)

        'Print Report Title
        startY = startY + 30
        strHead1 = "LIST OF SALES MAN"

        fntP = New Font("Courier New", 14, FontStyle.Bold)
        RecH = e.Graphics.MeasureString(strHead1, fntP)
        br = New SolidBrush(Color.Black)
        Dim ctrPoint5 As New Point(50 + (750 - RecH.Width) / 2, startY)
        e.Graphics.DrawString(strHead1, fntP, br, ctrPoint5)

        'Draw line after heading
        'Set the dimensions of the pen.
        pn = New Pen(Color.Black, 1)
        startY = startY + 25
        linePoint1 = New Point(50, startY)
        linePoint2 = New Point(800, startY)
        'Draw a line to screen.
        e.Graphics.DrawLine(pn, linePoint1, linePoint2)

        'Print Column's headings on next line
        startY = startY + 10
        fntP = New Font("Courier New", 12, FontStyle.Bold)
        strHead1 = String.Empty
        strHead1 = "S.NO."
        RecH = e.Graphics.MeasureString(strHead1, fntP)
        br = New SolidBrush(Color.Black)
        Dim ctrPoint6 As New Point(50, startY)
        e.Graphics.DrawString(strHead1, fntP, br, ctrPoint6)

        strHead1 = String.Empty
        strHead1 = "SALES MAN NAME"
        RecH = e.Graphics.MeasureString(strHead1, fntP)
        br = New SolidBrush(Color.Black)
        Dim ctrPoint7 As New Point(120, startY)
        e.Graphics.DrawString(strHead1, fntP, br, ctrPoint7)

        strHead1 = String.Empty
        strHead1 = "GROUP NAME"
        RecH = e.Graphics.MeasureString(strHead1, fntP)
        br = New SolidBrush(Color.Black)
        Dim ctrPoint8 As New Point(500, startY)
        e.Graphics.DrawString(strHead1, fntP, br, ctrPoint8)

        'draw line on next line
        startY = startY + 20
        linePoint1 = New Point(50, startY)
        linePoint2 = New Point(800, startY)
        e.Graphics.DrawLine(pn, linePoint1, linePoint2)
        'reduce the linespace
        startY = startY - 15
        fntP = New Font("Arial", 12, FontStyle.Bold)

        RowOrder = 0
        ' n is 1-based, with the row read at n - 1, so starting from curRow resumes where the
        ' previous page stopped. If curRow exceeds Rows.Count the body never runs.
        For n As Integer = curRow To repDt.Rows.Count

            repDr = repDt.Rows(n - 1)
            'This part will print repDt rows
            If repDr("tp") = "group" Then

                fntP = New Font("Arial", 11, FontStyle.Bold)
                RowOrder = RowOrder + 1
                startY = startY + 18

                strHead1 = repDr("sno")
                RecH = e.Graphics.MeasureString(strHead1, fntP)
                br = New SolidBrush(Color.Black)
                ' Right-aligns the serial number in a 40-unit box, so its right edge sits at x=90.
                ' Ledger rows use a 50-unit box ending at x=100.
                Dim ctrPoint9 As New Point(50 + (40 - RecH.Width), startY)
                e.Graphics.DrawString(strHead1, fntP, br, ctrPoint9)

                ' Appending "" turns a DBNull name into empty text before Mid. Mid(s, 1, 50) keeps
                ' at most the first 50 characters and returns shorter strings whole.
                strHead1 = repDr("parnam") & ""
                strHead1 = Mid(strHead1, 1, 50)
                RecH = e.Graphics.MeasureString(strHead1, fntP)
                br = New SolidBrush(Color.Black)
                Dim ctrPoint10 As New Point(120, startY)
                e.Graphics.DrawString(strHead1, fntP, br, ctrPoint10)

            ElseIf repDr("tp") = "ledger" Then

                fntP = New Font("Arial", 10, FontStyle.Regular)
                RowOrder = RowOrder + 1
                startY = startY + 18

                strHead1 = repDr("sno")
                RecH = e.Graphics.MeasureString(strHead1, fntP)
                br = New SolidBrush(Color.Black)
                Dim ctrPoint11 As New Point(50 + (50 - RecH.Width), startY)
                e.Graphics.DrawString(strHead1, fntP, br, ctrPoint11)

                strHead1 = repDr("lname") & ""
                strHead1 = Mid(strHead1, 1, 40)
                ' The city is added in brackets only when it is present and non-empty. The name is
                ' cut to 40 characters first and the result to 50, so a 40-character name leaves
                ' room for " (" plus 8 city characters, and a city of 8 or more letters loses its
                ' closing bracket.
                If Not IsDBNull(repDr("city")) AndAlso repDr("city").ToString.Length > 0 Then
                    strHead1 = Trim(strHead1) & " (" & repDr("city") & ")"
                End If
                strHead1 = Mid(strHead1, 1, 50)
                RecH = e.Graphics.MeasureString(strHead1, fntP)
                br = New SolidBrush(Color.Black)
                Dim ctrPoint12 As New Point(120, startY)
                e.Graphics.DrawString(strHead1, fntP, br, ctrPoint12)

                strHead1 = repDr("parnam") & ""
                strHead1 = Mid(strHead1, 1, 40)
                RecH = e.Graphics.MeasureString(strHead1, fntP)
                br = New SolidBrush(Color.Black)
                Dim ctrPoint13 As New Point(500, startY)
                e.Graphics.DrawString(strHead1, fntP, br, ctrPoint13)

            ElseIf repDr("tp") = "line" Then
                ' A "line" row draws an indented rule from x=150 and still uses one row of the
                ' page quota.
                RowOrder = RowOrder + 1
                startY = startY + 19
                linePoint1 = New Point(150, startY)
                linePoint2 = New Point(800, startY)
                'Draw a line to screen.
                e.Graphics.DrawLine(pn, linePoint1, linePoint2)
            End If

            ' When the page is full, n + 1 is saved as the first row for the next call. On the
            ' final page this value is later overwritten by the reset to 1.
            If RowOrder >= rowPerPage Then
                curRow = n + 1
                Exit For
            End If

        Next

        startY = startY + 25  'Extra line of gap after the printed rows
        linePoint1 = New Point(50, startY)
        linePoint2 = New Point(800, startY)
        'Draw a line to screen.
        e.Graphics.DrawLine(pn, linePoint1, linePoint2)

        ' Whether another page follows depends only on curPage against totalPage, not on rows left
        ' in repDt, so totalPage must match rowPerPage and the row count.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            startY = startY + 10
            fntP = New Font("Arial", 10, FontStyle.Regular)
            strHead1 = "Continue on Page " & curPage
            RecH = e.Graphics.MeasureString(strHead1, fntP)
            br = New SolidBrush(Color.Black)
            Dim ctrPoint14 As New Point(50 + (750 - RecH.Width), startY)
            e.Graphics.DrawString(strHead1, fntP, br, ctrPoint14)
        Else
            startY = startY + 10
            fntP = New Font("Arial", 10, FontStyle.Bold)
            ' Group and ledger totals print only for the AC.GROUP index, using totalg and totall
            ' as set by the report builder.
            If txtIndexOn.Text = "AC.GROUP" Then
                strHead1 = "TOTAL GROUP : " & totalg
                RecH = e.Graphics.MeasureString(strHead1, fntP)
                br = New SolidBrush(Color.Black)
                Dim ctrPoint15 As New Point(50, startY)
                e.Graphics.DrawString(strHead1, fntP, br, ctrPoint15)

                strHead1 = "TOTAL LEDGER : " & totall
                RecH = e.Graphics.MeasureString(strHead1, fntP)
                br = New SolidBrush(Color.Black)
                Dim ctrPoint16 As New Point(400, startY)
                e.Graphics.DrawString(strHead1, fntP, br, ctrPoint16)

                startY = startY + 19
                linePoint1 = New Point(50, startY)
                linePoint2 = New Point(800, startY)
                e.Graphics.DrawLine(pn, linePoint1, linePoint2)
            End If

            startY = startY + 1
            fntP = New Font("Arial", 7, FontStyle.Regular)
            strHead1 = "**** End of document ****"
            RecH = e.Graphics.MeasureString(strHead1, fntP)
            br = New SolidBrush(Color.Black)
            Dim ctrPoint17 As New Point(50 + (750 - RecH.Width), startY)
            e.Graphics.DrawString(strHead1, fntP, br, ctrPoint17)

            ' "N" suppresses the print stamp, "D" gives the date only and "T" adds the time. The
            ' stamp is drawn at the left margin on the same line as the end marker.
            If Setting.PrintReportDateTime <> "N" Then

                If Setting.PrintReportDateTime = "D" Then
                    strHead1 = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    strHead1 = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                RecH = e.Graphics.MeasureString(strHead1, fntP)
                br = New SolidBrush(Color.Black)
                Dim ctrPoint18 As New Point(50, startY)
                e.Graphics.DrawString(strHead1, fntP, br, ctrPoint18)

            End If

            ' Resetting here lets a second print or preview pass over the same document begin at
            ' row 1, page 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False

        End If

    End Sub
    ''' <summary>
    ''' Builds the phone book rows and then previews them when pp is "view" or prints them when pp
    ''' is "print". Any other value builds the data but shows nothing.
    ''' </summary>
    Public Sub Report_SALMAN_PHONEBOOK(ByVal pp As String)
        Dim PrintDocument1 As New PrintDocument

        AddHandler PrintDocument1.PrintPage, AddressOf report_SALMAN_PHONEBOOK_Print

        ' 45 rows per page drives both the totalPage calculation below and the page break test in
        ' the PrintPage handler.
        rowPerPage = 45

        ' A new table replaces any earlier report data. Every column is added untyped, so values
        ' are stored as strings.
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

        repDt.Columns.Add("tp")

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim SqlCmd As New OleDbCommand
        SqlCmd.Connection = cn


        ' Joins each ledger to its account group on ordno and keeps only ledgers whose ordno is
        ' D32.
        SqlCmd.CommandText = "select l.*,a.parnam as parnam from ledgername l,acgroup a where a.ordno=l.ordno AND l.ordno='D32' "

        ' The date filter is added only when the box holds a real date. OleDb binds ? placeholders
        ' by position, so the parameter name plays no part in matching.
        If Trim(txtDateFrom.Text) <> "-  -" AndAlso IsDate(txtDateFrom.Text) Then
            SqlCmd.CommandText = SqlCmd.CommandText & " and l.edt>=? "
            SqlCmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateFrom.Text))
        End If

        ' For any other index the query has no ORDER BY, so rows arrive in whatever order the
        ' provider returns.
        If txtIndexOn.Text = "NAME" Then
            SqlCmd.CommandText = SqlCmd.CommandText & " ORDER by l.lname"
        End If

        Dim Adpt As New OleDbDataAdapter(SqlCmd)
        Dim ds As New DataSet
        ' Finally closes the connection even when Fill throws; the exception still reaches the
        ' caller.
        Try
            Adpt.Fill(ds, "ledger")
        Finally
            cn.Close()
        End Try

        ' rowNo supplies serial numbers starting at 1. totall counts ledger rows, while totalg is
        ' reset here and never increased.
        Dim rowNo As Double = 0
        totalg = 0
        totall = 0

        For Each dr As DataRow In ds.Tables("ledger").Rows
            totall = totall + 1
            rowNo = rowNo + 1

            ' Adds an empty row, then fills the last row by index.
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = rowNo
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
            ' Every row is tagged "ledger"; this builder adds no "group" or "line" rows.
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"
        Next


        ' Rounds the page count up. With an Integer totalPage, 100 rows give 100 / 45 ≈ 2.22,
        ' stored as 2; since 2 * 45 = 90 < 100, it becomes 3. 70 rows round to 2 directly, and 90
        ' ≥ 70 leaves 2.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If

        ' Shared counters are reset before printing because the PrintPage handler starts from
        ' curRow and curPage.
        totCash = 0
        totCr = 0
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' Preview disables this form and passes totalPage, the calling form and the focus
            ' target to the preview form.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage

                PrintPriviewForm.Show()

                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                ' Assigning the document to the preview control makes it render the pages through
                ' the document's PrintPage handler.
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDocument1

            ElseIf pp = "print" Then
                PrintDocument1.Print()
            End If
        Else
            ' With no matching rows nothing is printed, and the form is re-enabled with focus
            ' returned to the date box.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If

    End Sub

End Class
