' Lays out and prints ledger lists as paged GDI+ reports from a shared row table. `repDt` holds
' one row per printed line, tagged in its `tp` column with the kind of line. The page handler
' walks that table from `curRow` and draws at most `rowPerPage` counted lines per page. The
' route-list method fills `repDt`, sets `totall`, `totalPage`, `curRow` and `curPage`, then sends
' a `PrintDocument` to preview or printer. The spool must finish before the document raises its
' first `PrintPage` event, because the handlers read only these form-level fields.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles one `PrintPage` event and so runs once for each page. Every page repeats the company
    ''' header and column titles. It then resumes the body at `curRow` and ends with either a
    ''' "continue" note or the closing totals. Whether another page follows is decided from
    ''' `curPage` against `totalPage`.
    ''' </summary>
    Public Sub report_AREA_ADDRESSBOOK_Print(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim line As String = String.Empty
        Dim yPos As Double
        Dim p1 As Point
        Dim newFont As Font
        Dim stringSize As SizeF
        Dim mystr As String
        Dim stringLeftMargin As Double
        Dim brush1 As SolidBrush
        Dim textPoint As Point
        Dim p2 As Point


        'PAGE NO. PRINT
        mystr = String.Empty
        ' The page number appears only on multi-page reports. It is right-aligned so its right
        ' edge sits at x = 800, since x = 50 + 750 - width.
        If totalPage > 1 Then
            mystr = "Page : " & curPage & " of " & totalPage
            ' Create the font. 
            newFont = New Font("Courier New", 10, FontStyle.Regular)
            stringSize = e.Graphics.MeasureString(mystr, newFont)
            brush1 = New SolidBrush(Color.Black)
            ' Create the point for upper-left corner of drawing. 
            textPoint = New Point(50 + (750 - stringSize.Width), 10)
            ' Draw the text. 
            e.Graphics.DrawString(mystr, newFont, brush1, textPoint)
        End If
        ' Despite its name, `stringLeftMargin` is the running vertical position. Each block below
        ' adds its step before drawing, so the order of the blocks fixes the layout.
        stringLeftMargin = 30


        'Company  Name 
        newFont = New Font("Times New Roman", 24, FontStyle.Bold)
        stringSize = e.Graphics.MeasureString(CompanyModule.compname, newFont)
        brush1 = New SolidBrush(Color.Blue)
        ' The text is centred in the 50–800 band. For example, a width of 300 gives x = 50 + (750
        ' - 300) / 2 = 275, so the text spans 275 to 575. Fractional values are rounded to whole
        ' units by the `Point` conversion.
        textPoint = New Point(50 + (750 - stringSize.Width) / 2, stringLeftMargin)
        e.Graphics.DrawString(CompanyModule.compname, newFont, brush1, textPoint)


        'Company  Address 
        newFont = New Font("Arial", 10, FontStyle.Regular)
        stringLeftMargin += 40
        stringSize = e.Graphics.MeasureString(CompanyModule.companyadd, newFont)
        brush1 = New SolidBrush(Color.Black)
        textPoint = New Point(50 + (750 - stringSize.Width) / 2, stringLeftMargin)
        e.Graphics.DrawString(CompanyModule.companyadd, newFont, brush1, textPoint)

        stringLeftMargin += 20
        stringSize = e.Graphics.MeasureString(CompanyModule.companyAdd1, newFont)
        brush1 = New SolidBrush(Color.Black)
        textPoint = New Point(50 + (750 - stringSize.Width) / 2, stringLeftMargin)
        e.Graphics.DrawString(CompanyModule.companyAdd1, newFont, brush1, textPoint)

        stringLeftMargin += 20
        'Company  Phone
        stringSize = e.Graphics.MeasureString(CompanyModule.compphon, newFont)
        brush1 = New SolidBrush(Color.Black)
        textPoint = New Point(50 + (750 - stringSize.Width) / 2, stringLeftMargin)
        e.Graphics.DrawString(CompanyModule.compphon, newFont, brush1, textPoint)

        'Report Heading
        stringLeftMargin += 30
        mystr = "ADDRESS BOOK OF LEDGER"
        newFont = New Font("Courier New", 14, FontStyle.Bold)
        stringSize = e.Graphics.MeasureString(mystr, newFont)
        brush1 = New SolidBrush(Color.Black)
        textPoint = New Point(50 + (750 - stringSize.Width) / 2, stringLeftMargin)
        e.Graphics.DrawString(mystr, newFont, brush1, textPoint)

        ' This one-unit black pen draws every rule on the page, including the row separators and
        ' the closing line.
        Dim pn As New Pen(Color.Black, 1)
        stringLeftMargin += 25
        p1 = New Point(50, stringLeftMargin)
        p2 = New Point(800, stringLeftMargin)
        e.Graphics.DrawLine(pn, p1, p2)

        stringLeftMargin += 10
        newFont = New Font("Courier New", 12, FontStyle.Bold)
        mystr = "S.NO."
        stringSize = e.Graphics.MeasureString(mystr, newFont)
        brush1 = New SolidBrush(Color.Black)
        textPoint = New Point(50, stringLeftMargin)
        e.Graphics.DrawString(mystr, newFont, brush1, textPoint)

        mystr = "LEDGER NAME"
        stringSize = e.Graphics.MeasureString(mystr, newFont)
        brush1 = New SolidBrush(Color.Black)
        textPoint = New Point(120, stringLeftMargin)
        e.Graphics.DrawString(mystr, newFont, brush1, textPoint)

        mystr = "MOBILE"
        stringSize = e.Graphics.MeasureString(mystr, newFont)
        brush1 = New SolidBrush(Color.Black)
        textPoint = New Point(500, stringLeftMargin)
        e.Graphics.DrawString(mystr, newFont, brush1, textPoint)


        mystr = "PHONE"
        stringSize = e.Graphics.MeasureString(mystr, newFont)
        brush1 = New SolidBrush(Color.Black)
        textPoint = New Point(600, stringLeftMargin)
        e.Graphics.DrawString(mystr, newFont, brush1, textPoint)


        stringLeftMargin += 20
        p1 = New Point(50, stringLeftMargin)
        p2 = New Point(800, stringLeftMargin)
        e.Graphics.DrawLine(pn, p1, p2)

        ' Tracing the header gives a rule at y = 195. Stepping back 15 to 180 means the first body
        ' row, which adds 18 before drawing, lands at 198, just below that rule.
        stringLeftMargin -= 15

        Dim myFont As New Font("Arial", 12, FontStyle.Bold)

        Dim pk As Integer = 0
        Dim groupFont As New Font("Arial", 11, FontStyle.Bold)
        Dim rowFont As New Font("Arial", 8, FontStyle.Regular)
        Dim labelFont As New Font("Courier New", 8, FontStyle.Regular)
        Dim rowBrush As New SolidBrush(Color.Black)
        ' `i` is a 1-based position, so row `i - 1` is read. Starting at `curRow` continues from
        ' where the previous page stopped. If the table runs out before the page fills, `curRow`
        ' is left unchanged.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)

            ' Each recognised `tp` value draws one line and adds one to `pk`. A `tp` value not
            ' handled here draws nothing and does not count toward the page limit.
            If repDr("tp") = "group" Then
                newFont = groupFont
                pk += 1
                stringLeftMargin += 18
                mystr = repDr("sno")
                stringSize = e.Graphics.MeasureString(mystr, newFont)
                brush1 = rowBrush
                ' The serial number is right-aligned to x = 90 for groups. Ledger rows use x = 100
                ' instead. For example, a width of 12 on a group row gives x = 78.
                textPoint = New Point(50 + (40 - stringSize.Width), stringLeftMargin)
                e.Graphics.DrawString(mystr, newFont, brush1, textPoint)

                ' Appending "" turns a null field into an empty string before `Mid` keeps at most
                ' the first 50 characters.
                mystr = Mid(repDr("parnam") & "", 1, 50)
                stringSize = e.Graphics.MeasureString(mystr, newFont)
                brush1 = rowBrush
                textPoint = New Point(120, stringLeftMargin)
                e.Graphics.DrawString(mystr, newFont, brush1, textPoint)

            ElseIf repDr("tp") = "ledger" Then
                newFont = rowFont
                pk += 1
                stringLeftMargin += 18
                mystr = repDr("sno")
                stringSize = e.Graphics.MeasureString(mystr, newFont)
                brush1 = rowBrush
                textPoint = New Point(50 + (50 - stringSize.Width), stringLeftMargin)
                e.Graphics.DrawString(mystr, newFont, brush1, textPoint)

                mystr = Mid(repDr("lname") & "", 1, 50)
                stringSize = e.Graphics.MeasureString(mystr, newFont)
                brush1 = rowBrush
                textPoint = New Point(120, stringLeftMargin)
                e.Graphics.DrawString(mystr, newFont, brush1, textPoint)

                ' Only the first 11 characters of the mobile number are printed, keeping it inside
                ' the column that starts at x = 500 and before the phone column at x = 600.
                mystr = Mid(repDr("mobile") & "", 1, 11)
                stringSize = e.Graphics.MeasureString(mystr, newFont)
                brush1 = rowBrush
                textPoint = New Point(500, stringLeftMargin)
                e.Graphics.DrawString(mystr, newFont, brush1, textPoint)


                ' The non-empty fields are joined with ", ". Four filled fields 11, 22, 33, 44 print
                ' as "11, 22, 33, 44".
                mystr = JoinPhoneNumbers(repDr("office"), repDr("office1"), repDr("phone"), repDr("phone1"))
                stringSize = e.Graphics.MeasureString(mystr, newFont)
                brush1 = rowBrush
                textPoint = New Point(600, stringLeftMargin)
                e.Graphics.DrawString(mystr, newFont, brush1, textPoint)

            ElseIf repDr("tp") = "add" Then
                newFont = rowFont
                pk += 1
                stringLeftMargin += 18
                mystr = "Address : "
                ' Labels use the fixed-width Courier New font, so "Address : ", "        : " and
                ' "City    : " all occupy the same width. That keeps every value starting at x =
                ' 200.
                stringSize = e.Graphics.MeasureString(mystr, labelFont)
                brush1 = rowBrush
                textPoint = New Point(120, stringLeftMargin)
                e.Graphics.DrawString(mystr, labelFont, brush1, textPoint)

                mystr = repDr("add") & ""
                stringSize = e.Graphics.MeasureString(mystr, newFont)
                brush1 = rowBrush
                textPoint = New Point(200, stringLeftMargin)
                e.Graphics.DrawString(mystr, newFont, brush1, textPoint)

            ElseIf repDr("tp") = "add1" Then
                newFont = rowFont
                pk += 1
                stringLeftMargin += 18
                ' The blank label continues the address on a second line, with the colon aligned
                ' under the one in "Address : ".
                mystr = "        : "
                stringSize = e.Graphics.MeasureString(mystr, labelFont)
                brush1 = rowBrush
                textPoint = New Point(120, stringLeftMargin)
                e.Graphics.DrawString(mystr, labelFont, brush1, textPoint)

                mystr = repDr("add1") & ""
                stringSize = e.Graphics.MeasureString(mystr, newFont)
                brush1 = rowBrush
                textPoint = New Point(200, stringLeftMargin)
                e.Graphics.DrawString(mystr, newFont, brush1, textPoint)

            ElseIf repDr("tp") = "city" Then
                newFont = rowFont
                pk += 1
                stringLeftMargin += 18
                mystr = "City    : "
                stringSize = e.Graphics.MeasureString(mystr, labelFont)
                brush1 = rowBrush
                textPoint = New Point(120, stringLeftMargin)
                e.Graphics.DrawString(mystr, labelFont, brush1, textPoint)

                mystr = repDr("city") & ""
                ' The state is added only when it is present and non-empty. For example, city
                ' "Indore " with state "MP" prints "Indore (MP)", trimmed first so no space
                ' precedes the bracket.
                If Not IsDBNull(repDr("state")) AndAlso repDr("state").ToString.Length > 0 Then
                    mystr = Trim(mystr) & " (" & repDr("state") & ")"
                End If

                stringSize = e.Graphics.MeasureString(mystr, newFont)
                brush1 = rowBrush
                textPoint = New Point(200, stringLeftMargin)
                e.Graphics.DrawString(mystr, newFont, brush1, textPoint)

            ElseIf repDr("tp") = "line" Then
                pk += 1
                ' A separator row steps 19 instead of 18 and starts at x = 150, so it sits
                ' indented beneath the ledger-name column.
                stringLeftMargin += 19
                p1 = New Point(150, stringLeftMargin)
                p2 = New Point(800, stringLeftMargin)
                e.Graphics.DrawLine(pn, p1, p2)
            End If
            ' This is the page break. With `rowPerPage` = 45 and `curRow` = 1, counted row 45 sets
            ' `curRow` to 46, and the next `PrintPage` call begins there.
            If pk >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        ' These fonts and the brush are shared by every row on the page, so they are disposed
        ' once, after the loop.
        groupFont.Dispose()
        rowFont.Dispose()
        labelFont.Dispose()
        rowBrush.Dispose()

        stringLeftMargin += 25
        p1 = New Point(50, stringLeftMargin)
        p2 = New Point(800, stringLeftMargin)
        e.Graphics.DrawLine(pn, p1, p2)
        ' More pages are requested from the page counters, not from the rows left. `totalPage`
        ' must therefore agree with the row count the spool produced.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            stringLeftMargin += 10
            newFont = New Font("Arial", 10, FontStyle.Regular)
            mystr = "Continue on Page " & curPage
            stringSize = e.Graphics.MeasureString(mystr, newFont)
            brush1 = New SolidBrush(Color.Black)
            textPoint = New Point(50 + (750 - stringSize.Width), stringLeftMargin)
            e.Graphics.DrawString(mystr, newFont, brush1, textPoint)

        Else
            'PAGE TOTAL
            stringLeftMargin += 10
            newFont = New Font("Arial", 10, FontStyle.Bold)
            ' Group and ledger totals print only when the report is indexed by "AC.GROUP".
            ' `totalg` and `totall` are whatever the spool last counted.
            If txtIndexOn.Text = "AC.GROUP" Then
                mystr = "TOTAL GROUP : " & totalg
                stringSize = e.Graphics.MeasureString(mystr, newFont)
                brush1 = New SolidBrush(Color.Black)
                textPoint = New Point(50, stringLeftMargin)
                e.Graphics.DrawString(mystr, newFont, brush1, textPoint)
                mystr = "TOTAL LEDGER : " & totall
                stringSize = e.Graphics.MeasureString(mystr, newFont)
                brush1 = New SolidBrush(Color.Black)
                textPoint = New Point(400, stringLeftMargin)
                e.Graphics.DrawString(mystr, newFont, brush1, textPoint)

                stringLeftMargin += 19
                p1 = New Point(50, stringLeftMargin)
                p2 = New Point(800, stringLeftMargin)
                e.Graphics.DrawLine(pn, p1, p2)
            End If
            stringLeftMargin += 1
            newFont = New Font("Arial", 7, FontStyle.Regular)
            mystr = "**** End of document ****"
            stringSize = e.Graphics.MeasureString(mystr, newFont)
            brush1 = New SolidBrush(Color.Black)
            textPoint = New Point(50 + (750 - stringSize.Width), stringLeftMargin)
            e.Graphics.DrawString(mystr, newFont, brush1, textPoint)

            ' Setting "N" prints no stamp, "D" prints the date and "T" prints the date with time.
            ' The stamp is left-aligned on the same line as the right-aligned end marker.
            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    mystr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    mystr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                stringSize = e.Graphics.MeasureString(mystr, newFont)
                brush1 = New SolidBrush(Color.Black)
                textPoint = New Point(50, stringLeftMargin)
                e.Graphics.DrawString(mystr, newFont, brush1, textPoint)
            End If
            ' Resetting here lets the next rendering of the document start again at page 1, row 1.
            ' That rendering may be another preview pass or a real print.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the route list as one printed row per distinct route name. `pp` chooses "view" for
    ''' the preview form or "print" for the default printer.
    ''' </summary>
    Sub Report_ROUT_SIMPLELIST(ByVal pp As String)
        Dim doc As New System.Drawing.Printing.PrintDocument()
        Dim msg As String = String.Empty
        ' Pages of this list are drawn by `report_ROUT_SIMPLELIST_Print`, not by the address-book
        ' handler above.
        AddHandler doc.PrintPage, AddressOf report_ROUT_SIMPLELIST_Print
        rowPerPage = 45


        ' The table carries the full column set used by the list reports, but this spool fills
        ' only `sno`, `lname` and `tp`.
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
        repDt.Columns.Add("tp")

        Dim cn As New OleDbConnection
        cn.ConnectionString = CompanyModule.connectionString

        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        ' The query joins ledgers to `supportall` entries whose `sgcode` is "ROUTE". Grouping
        ' later reduces the result to one row per route that some matching ledger refers to.
        cmd.CommandText = "select l.rout,a.sname from ledgername l,supportall a where a.code=l.rout and a.sgcode='ROUTE' "
        ' "-  -" is the text of the date box when nothing is typed. The date filter is added only
        ' when the text differs from that and parses as a date.
        If Trim(txtDateFrom.Text) <> "-  -" AndAlso IsDate(txtDateFrom.Text) Then
            cmd.CommandText += " and l.edt>=? "
            ' OleDb binds `?` placeholders by position, so the name "@dt" is not matched. Any
            ' parameter added later must follow the order of the `?` marks.
            cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateFrom.Text))
        End If
        ' Each code list is pasted into an IN clause as-is, so it must already be a
        ' comma-separated SQL value list. A list that is `Nothing` or empty skips that filter.
        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then cmd.CommandText += " and l.id in(" + myPartyCodeList + ") "
        If myAcGroupCodeList IsNot Nothing AndAlso myAcGroupCodeList.Length > 0 Then cmd.CommandText += " and l.ordno in(" + myAcGroupCodeList + ") "
        If myStationCodeList IsNot Nothing AndAlso myStationCodeList.Length > 0 Then cmd.CommandText += " and l.id in(" + myStationCodeList + ") "
        If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then cmd.CommandText += " and l.mr in(" + myMrCodeList + ") "
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then cmd.CommandText += " and l.area in(" + myAreaCodeList + ") "
        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then cmd.CommandText += " and l.id in(" + myRoutCodeList + ") "
        ' The GROUP BY and ORDER BY clauses are appended only after every optional filter, because
        ' SQL requires them after the WHERE conditions.
        cmd.CommandText += " group by l.rout,a.sname  ORDER by a.sname"
        Dim DT As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet()
        ' The `Finally` block closes the connection even when `Fill` throws. The exception still
        ' leaves this method, and no report is shown.
        Try
            DT.Fill(ds, "ledger")
        Finally
            cn.Close()
        End Try

        Dim dr As DataRow
        Dim mastname As String = String.Empty
        'Report spool
        Dim sno As Double
        sno = 0
        totalg = 0
        totall = 0


        ' Each route adds one row tagged "rout" and bumps both the serial number and `totall`.
        ' `totalg` stays 0 for this list.
        For Each MainDr As DataRow In ds.Tables("ledger").Rows
            totall += 1
            sno += 1
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = sno
            repDt.Rows(repDt.Rows.Count - 1)("lname") = MainDr("sname")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "rout"


        Next

        'TotalPage
        totalPage = repDt.Rows.Count / rowPerPage
        ' Whenever `totalPage * rowPerPage` falls short of the row count, a page is added. With
        ' whole-number pages, 50 rows at 45 per page give 1, then 45 < 50 makes it 2.
        If (totalPage * rowPerPage) < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If
        totCash = 0
        totCr = 0

        ' Both counters restart so the page handler begins at the first row on page 1.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            ' "view" disables this form and hands the document to the preview form together with
            ' this form and the date box. Any other `pp` value besides "print" does nothing when
            ' rows exist.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = doc
            ElseIf pp = "print" Then
                doc.Print()
            End If
        Else
            ' With no rows, nothing is printed, and the form is re-enabled with focus returned to
            ' the date box.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub

End Class
