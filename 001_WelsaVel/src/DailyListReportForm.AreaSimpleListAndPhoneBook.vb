' Prints two ledger reports for the daily list form: a one-column area list, and an area-grouped
' phone book loaded from the ledgername table. The builder queries the database and flattens the
' result into repDt, tagging each row's kind in the tp column. It then sets rowPerPage, totalPage
' and the curRow/curPage cursor, and either hands a PrintDocument to the preview form or prints
' it. The page handler reads that shared state: it resumes at curRow, advances the cursor when a
' page fills, and resets it to 1 after the last page. The data must therefore be built before any
' page is drawn.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrintPage handler that draws one page of the area list: a header block, then the rows of
    ''' repDt whose tp is "area", starting at curRow. Rows of any other kind are passed over without
    ''' using a line. xPos is used as the vertical coordinate throughout.
    ''' </summary>
    Public Sub report_AREA_SIMPLELIST_Print(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim prnFont As Font
        Dim xPos As Double
        Dim yPos As Double
        Dim linePen As Pen
        Dim p1, p2 As Point
        Dim prnStr As String = String.Empty
        Dim prnBrush As SolidBrush
        Dim prnSize As SizeF
        Dim prnPoint As Point

        prnStr = String.Empty
        ' The page counter appears only on multi-page output. Subtracting the measured width from
        ' 50+750 right-aligns it at x=800; for example, a 120-wide string starts at 680.
        If totalPage > 1 Then
            prnStr = "Page : " & curPage & " of " & totalPage
            prnFont = New Font("Courier New", 10, FontStyle.Regular)
            prnSize = New SizeF(e.Graphics.MeasureString(prnStr, prnFont))
            prnBrush = New SolidBrush(Color.Black)
            prnPoint = New Point(50 + (750 - prnSize.Width), 10)
            e.Graphics.DrawString(prnStr, prnFont, prnBrush, prnPoint)
        End If

        xPos = 30
        prnFont = New Font("Times New Roman", 24, FontStyle.Bold)
        prnSize = New SizeF(e.Graphics.MeasureString(compname, prnFont))
        prnBrush = New SolidBrush(Color.Blue)
        ' Centring adds half the spare width to the 50 margin. A 300-wide name starts at
        ' 50+225=275 and ends at 575, so its centre sits at 425, midway between 50 and 800.
        prnPoint = New Point(50 + (750 - prnSize.Width) / 2, xPos)
        e.Graphics.DrawString(compname, prnFont, prnBrush, prnPoint)

        prnFont = New Font("Arial", 10, FontStyle.Regular)
        xPos += 40
        prnSize = New SizeF(e.Graphics.MeasureString(companyadd, prnFont))
        prnBrush = New SolidBrush(Color.Black)
        prnPoint = New Point(50 + (750 - prnSize.Width) / 2, xPos)
        e.Graphics.DrawString(companyadd, prnFont, prnBrush, prnPoint)

        xPos += 20
        prnSize = New SizeF(e.Graphics.MeasureString(companyAdd1, prnFont))
        prnBrush = New SolidBrush(Color.Black)
        prnPoint = New Point(50 + (750 - prnSize.Width) / 2, xPos)
        e.Graphics.DrawString(companyAdd1, prnFont, prnBrush, prnPoint)

        xPos += 20
        prnSize = New SizeF(e.Graphics.MeasureString(compphon, prnFont))
        prnBrush = New SolidBrush(Color.Black)
        prnPoint = New Point(50 + (750 - prnSize.Width) / 2, xPos)
        e.Graphics.DrawString(compphon, prnFont, prnBrush, prnPoint)


        xPos += 30
        prnStr = "LIST OF AREA"
        prnFont = New Font("Courier New", 14, FontStyle.Bold)
        prnSize = New SizeF(e.Graphics.MeasureString(prnStr, prnFont))
        prnBrush = New SolidBrush(Color.Black)
        prnPoint = New Point(50 + (750 - prnSize.Width) / 2, xPos)
        e.Graphics.DrawString(prnStr, prnFont, prnBrush, prnPoint)

        linePen = New Pen(Color.Black, 1)
        xPos += 25
        p1 = New Point(50, xPos)
        p2 = New Point(800, xPos)
        e.Graphics.DrawLine(linePen, p1, p2)

        xPos += 10
        prnFont = New Font("Courier New", 12, FontStyle.Bold)
        prnStr = "S.NO."
        prnSize = New SizeF(e.Graphics.MeasureString(prnStr, prnFont))
        prnBrush = New SolidBrush(Color.Black)
        prnPoint = New Point(50, xPos)
        e.Graphics.DrawString(prnStr, prnFont, prnBrush, prnPoint)

        prnStr = "AREA"
        prnSize = New SizeF(e.Graphics.MeasureString(prnStr, prnFont))
        prnBrush = New SolidBrush(Color.Black)
        prnPoint = New Point(120, xPos)
        e.Graphics.DrawString(prnStr, prnFont, prnBrush, prnPoint)

        xPos += 20
        p1 = New Point(50, xPos)
        p2 = New Point(800, xPos)
        e.Graphics.DrawLine(linePen, p1, p2)
        ' Pulled back 15 so that the 18 added before each row puts the first row 3 units below the
        ' heading rule.
        xPos -= 15
        prnFont = New Font("Arial", 12, FontStyle.Bold)

        ' i counts only the area rows actually drawn, so the page break depends on rows shown, not
        ' rows scanned.
        Dim i As Integer = 0
        ' curRow is 1-based, hence the i1 - 1 index. The loop runs to the last row unless the page
        ' fills first.
        For i1 As Integer = CInt(curRow) To repDt.Rows.Count
            repDr = repDt.Rows(i1 - 1)
            If repDr("tp") = "area" Then
                prnFont = New Font("Arial", 11, FontStyle.Bold)
                i = i + 1
                xPos += 18
                prnStr = repDr("sno")
                prnSize = New SizeF(e.Graphics.MeasureString(prnStr, prnFont))
                prnBrush = New SolidBrush(Color.Black)
                ' The serial number is right-aligned in a 40-wide column ending at x=90.
                prnPoint = New Point(50 + (40 - prnSize.Width), xPos)
                e.Graphics.DrawString(prnStr, prnFont, prnBrush, prnPoint)
                prnBrush.Dispose()

                ' Appending an empty string turns a DBNull name into text before Mid keeps at most
                ' its first 50 characters.
                prnStr = Mid(repDr("lname") & "", 1, 50)
                prnSize = New SizeF(e.Graphics.MeasureString(prnStr, prnFont))
                prnBrush = New SolidBrush(Color.Black)
                prnPoint = New Point(120, xPos)
                e.Graphics.DrawString(prnStr, prnFont, prnBrush, prnPoint)
                prnBrush.Dispose()
                prnFont.Dispose()

            End If
            ' Once rowPerPage area rows are drawn, curRow moves past the last scanned row so the
            ' next page resumes there. For example, with rowPerPage 45 and the 45th area row at
            ' index 60, the next page starts at 61.
            If i >= rowPerPage Then
                curRow = i1 + 1
                Exit For
            End If
        Next
        xPos += 25
        p1 = New Point(50, xPos)
        p2 = New Point(800, xPos)
        e.Graphics.DrawLine(linePen, p1, p2)

        ' Continuation is driven by totalPage from the report builder, not by whether rows remain.
        ' curPage is advanced here, before the next PrintPage call.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            xPos += 10
            prnFont = New Font("Arial", 10, FontStyle.Regular)
            prnStr = "Continue on Page " & curPage
            prnSize = New SizeF(e.Graphics.MeasureString(prnStr, prnFont))
            prnBrush = New SolidBrush(Color.Black)
            prnPoint = New Point(50 + (750 - prnSize.Width), xPos)
            e.Graphics.DrawString(prnStr, prnFont, prnBrush, prnPoint)
        Else
            xPos += 10
            prnFont = New Font("Arial", 10, FontStyle.Bold)
            ' totalg and totall are counted by the report builder. They print only for the
            ' AC.GROUP index choice.
            If txtIndexOn.Text = "AC.GROUP" Then
                prnStr = "TOTAL GROUP : " & totalg
                prnSize = New SizeF(e.Graphics.MeasureString(prnStr, prnFont))
                prnBrush = New SolidBrush(Color.Black)
                prnPoint = New Point(50, xPos)
                e.Graphics.DrawString(prnStr, prnFont, prnBrush, prnPoint)

                prnStr = "TOTAL LEDGER : " & totall
                prnSize = New SizeF(e.Graphics.MeasureString(prnStr, prnFont))
                prnBrush = New SolidBrush(Color.Black)
                prnPoint = New Point(400, xPos)
                e.Graphics.DrawString(prnStr, prnFont, prnBrush, prnPoint)

                xPos += 19
                p1 = New Point(50, xPos)
                p2 = New Point(800, xPos)
                e.Graphics.DrawLine(linePen, p1, p2)
            End If
            xPos += 1
            prnFont = New Font("Arial", 7, FontStyle.Regular)
            prnStr = "**** End of document ****"
            prnSize = New SizeF(e.Graphics.MeasureString(prnStr, prnFont))
            prnBrush = New SolidBrush(Color.Black)
            prnPoint = New Point(50 + (750 - prnSize.Width), xPos)
            e.Graphics.DrawString(prnStr, prnFont, prnBrush, prnPoint)
            ' PrintReportDateTime picks the footer stamp: N prints none, D the date, and T the
            ' date with time. The stamp shares the end-of-document line, at the left margin.
            If Not Setting.PrintReportDateTime = "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    prnStr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    prnStr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                prnSize = New SizeF(e.Graphics.MeasureString(prnStr, prnFont))
                prnBrush = New SolidBrush(Color.Black)
                prnPoint = New Point(50, xPos)
                e.Graphics.DrawString(prnStr, prnFont, prnBrush, prnPoint)
            End If
            ' Resetting the cursor lets the same document be rendered again from the first row,
            ' such as printing after a preview.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the area phone-book rows in repDt and sends them to preview or printer. pp selects
    ''' "view" or "print"; any other value builds the data but shows nothing.
    ''' </summary>
    Public Sub Report_AREA_PHONEBOOK(ByVal pp As String)
        Dim PrintDoc As New PrintDocument()
        Dim prnStr As String = String.Empty

        AddHandler PrintDoc.PrintPage, AddressOf report_AREA_PHONEBOOK_Print

        ' Separator and group header rows also use up this allowance, because totalPage is derived
        ' from the total row count of repDt.
        rowPerPage = 45

        ' Columns are created without a type, so they hold strings. tp tags each row as "group",
        ' "line" or "ledger" for the page handler.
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

        Dim sc As New OleDbConnection
        sc.ConnectionString = connectionString
        sc.Open()

        Dim cmd As New OleDbCommand
        cmd.Connection = sc
        ' The left join keeps ledgers with no matching AREA entry in supportall; their sname comes
        ' back null. Ledgers with an empty lname are excluded.
        cmd.CommandText = "select l.*,a.sname from ledgername l left join supportall a on (a.code=l.area and a.sgcode='AREA') where l.lname<>'' "
        ' A blank masked date box reads "-  -". The date filter is added only when the text parses
        ' as a date. OleDb binds parameters by position, so the single ? takes this value whatever
        ' its name.
        If Not Trim(txtDateFrom.Text) = "-  -" Then
            If IsDate(txtDateFrom.Text) Then
                cmd.CommandText = cmd.CommandText & " and l.edt>=? "
                cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateFrom.Text))
            End If
        End If

        ' Each code list is pasted into an IN clause as written, so it must already be a
        ' comma-separated list that is valid in SQL. A null or empty list adds no condition. The
        ' party, station and route lists all test l.id, so each one given narrows the same column
        ' further.
        If Not myPartyCodeList Is Nothing Then
            If myPartyCodeList.Length > 0 Then
                cmd.CommandText &= " and l.id in(" & myPartyCodeList & ") "
            End If
        End If
        If Not myAcGroupCodeList Is Nothing Then
            If myAcGroupCodeList.Length > 0 Then
                cmd.CommandText &= " and l.ordno in(" & myAcGroupCodeList & ") "
            End If
        End If
        If Not myStationCodeList Is Nothing Then
            If myStationCodeList.Length > 0 Then
                cmd.CommandText &= " and l.id in(" & myStationCodeList & ") "
            End If
        End If
        If Not myMrCodeList Is Nothing Then
            If myMrCodeList.Length > 0 Then
                cmd.CommandText &= " and l.mr in(" & myMrCodeList & ") "
            End If
        End If

        If Not myAreaCodeList Is Nothing Then
            If myAreaCodeList.Length > 0 Then
                cmd.CommandText &= " and l.area in(" & myAreaCodeList & ") "
            End If
        End If
        If Not myRoutCodeList Is Nothing Then
            If myRoutCodeList.Length > 0 Then
                cmd.CommandText &= " and l.id in(" & myRoutCodeList & ") "
            End If
        End If


        ' The AREA ordering keeps each area's ledgers together, which the grouping loop below
        ' relies on to emit one header per area.
        If txtIndexOn.Text = "AREA" Then
            cmd.CommandText = cmd.CommandText & " ORDER by a.sname,l.lname"

        ElseIf txtIndexOn.Text = "LEDGER" Then
            cmd.CommandText = cmd.CommandText & " ORDER by l.lname,a.sname"
        Else
            cmd.CommandText = cmd.CommandText & " ORDER by l.lname"
        End If

        Dim Adp As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        ' The connection is closed even if Fill throws; the exception still reaches the caller.
        Try
            Adp.Fill(ds, "ledger")
        Finally
            sc.Close()
        End Try

        Dim group As String
        group = String.Empty
        Dim sno As Double
        Dim gsno As Double
        sno = 0
        gsno = 0
        totalg = 0
        totall = 0
        ' Grouping runs only for the AREA index, and a change in the trimmed area name starts a
        ' new group. A blank "line" row precedes every group header except the first, since sno is
        ' still 0 then. Because group starts empty, leading ledgers with no area name get no
        ' header. gsno restarts in each group. For example, area A with 2 ledgers and area B with
        ' 1 give: group 1, 1, 2, line, group 2, 1.
        For Each ro As DataRow In ds.Tables("ledger").Rows
            If group <> Trim(ro("sname") & String.Empty) And txtIndexOn.Text = "AREA" Then
                If sno > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                End If
                sno = sno + 1
                totalg = totalg + 1
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("sno") = sno
                repDt.Rows(repDt.Rows.Count - 1)("parnam") = ro("sname")

                repDt.Rows(repDt.Rows.Count - 1)("tp") = "group"
                gsno = 0
            End If
            totall = totall + 1
            gsno = gsno + 1
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = gsno
            repDt.Rows(repDt.Rows.Count - 1)("lname") = ro("lname")
            repDt.Rows(repDt.Rows.Count - 1)("city") = ro("city")
            repDt.Rows(repDt.Rows.Count - 1)("add") = ro("add")
            repDt.Rows(repDt.Rows.Count - 1)("add1") = ro("add1")
            repDt.Rows(repDt.Rows.Count - 1)("add2") = ro("add2")
            repDt.Rows(repDt.Rows.Count - 1)("phone") = ro("phone")
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = ro("phone1")
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = ro("mobile")
            repDt.Rows(repDt.Rows.Count - 1)("office") = ro("office")
            repDt.Rows(repDt.Rows.Count - 1)("office1") = ro("office1")
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = ro("sname")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"

            group = Trim(ro("sname") & String.Empty)
        Next

        ' CLng rounds to the nearest value, so the quotient may round down or up, and the check
        ' below adds the missing page. With 100 rows, 100/45 = 2.22 gives 2, and since 90 < 100 it
        ' becomes 3. With 120 rows, 2.67 gives 3, and 135 >= 120 keeps it at 3. With 0 rows, the
        ' result is 0.
        totalPage = CLng(repDt.Rows.Count / rowPerPage)


        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If
        ' Setting the cursor to row 1, page 1 makes the first PrintPage call start at the top of
        ' repDt. The cash and credit totals are cleared as well.
        totCash = 0
        totCr = 0
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            ' The form is disabled while the preview form holds the document. The preview form is
            ' given this form and the date box, and the document is assigned after Show.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDoc
            ElseIf pp = "print" Then
                PrintDoc.Print()
            End If
        Else
            ' An empty result prints nothing and returns focus to the date box.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub

End Class
