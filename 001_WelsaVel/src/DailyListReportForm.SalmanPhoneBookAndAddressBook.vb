' Prints two contact reports from a shared staging DataTable, repDt, and the paging fields curRow,
' curPage, totalPage and rowPerPage held by the form. Report_SALMAN_ADDRESSBOOK queries the ledger
' accounts of one group and expands each ledger into several typed rows in repDt. It then computes
' the page count, resets paging to page 1 and sends a PrintDocument to the preview form or the
' printer. The phonebook handler is a PrintPage callback. On each call it draws the header, then
' walks repDt from curRow, drawing only rows typed group, ledger or line until rowPerPage of them
' fill the page. It stores the next row in curRow and asks for more pages until curPage reaches
' totalPage, then resets curRow and curPage to 1 so that a repeated run starts over.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The PrintDocument calls this once per page. It expects curRow, curPage and totalPage to be
    ''' set before printing starts, and it reads the tp column of each repDt row to decide how to
    ''' draw that row.
    ''' </summary>
    Public Sub report_SALMAN_PHONEBOOK_Print(ByVal sender As Object, _
    ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim st As String = String.Empty
        Dim yPos As Double
        Dim lnPen As Pen
        Dim brush As SolidBrush
        Dim Ps, Pe As Point
        Dim fnt As Font
        Dim fntSize As SizeF
        Dim pgNo As String = String.Empty

        'Page No.
        pgNo = String.Empty
        ' The page number appears only on reports with more than one page. 50 + (750 - width) sets
        ' the left edge so that the text ends at x = 800.
        If totalPage > 1 Then
            pgNo = "Page : " & curPage & " of " & totalPage
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            fntSize = e.Graphics.MeasureString(pgNo, fnt)
            brush = New SolidBrush(Color.Black)
            Ps = New Point(50 + (750 - fntSize.Width), 10)
            e.Graphics.DrawString(pgNo, fnt, brush, Ps)
        End If
        '____________________________________

        yPos = 30

        'Company Name
        fnt = New Font("Times New Roman", 24, FontStyle.Bold)
        fntSize = e.Graphics.MeasureString(CompanyModule.compname, fnt)
        brush = New SolidBrush(Color.Blue)
        ' Centres the text in the band from x = 50 to x = 800. A name 300 pixels wide gives 50 +
        ' (750 - 300) / 2 = 275, so it spans 275 to 575.
        Ps = New Point(50 + ((750 - fntSize.Width) / 2), yPos)
        e.Graphics.DrawString(CompanyModule.compname, fnt, brush, Ps)
        '------------------------------------------------------------------

        'Company ADDRESS
        fnt = New Font("Arial", 10, FontStyle.Regular)
        yPos = yPos + 40
        fntSize = e.Graphics.MeasureString(CompanyModule.companyadd, fnt)
        brush = New SolidBrush(Color.Black)
        Ps = New Point(50 + ((750 - fntSize.Width) / 2), yPos)
        e.Graphics.DrawString(CompanyModule.companyadd, fnt, brush, Ps)
        yPos = yPos + 20

        fntSize = e.Graphics.MeasureString(CompanyModule.companyAdd1, fnt)
        brush = New SolidBrush(Color.Black)
        Ps = New Point(50 + ((750 - fntSize.Width) / 2), yPos)
        e.Graphics.DrawString(CompanyModule.companyAdd1, fnt, brush, Ps)
        '-------------------------------------------

        'COMPANY PHONE
        yPos = yPos + 20
        fntSize = e.Graphics.MeasureString(CompanyModule.compphon, fnt)
        brush = New SolidBrush(Color.Black)
        Ps = New Point(50 + ((750 - fntSize.Width) / 2), yPos)
        e.Graphics.DrawString(CompanyModule.compphon, fnt, brush, Ps)
        '--------------------------------------------------------

        'Report Title
        yPos = yPos + 30
        st = "PHONEBOOK OF SALES MAND"
        fnt = New Font("Courier New", 14, FontStyle.Bold)
        fntSize = e.Graphics.MeasureString(st, fnt)
        brush = New SolidBrush(Color.Black)
        Ps = New Point(50 + ((750 - fntSize.Width) / 2), yPos)
        e.Graphics.DrawString(st, fnt, brush, Ps)
        '-------------------------------------------

        lnPen = New Pen(Color.Black, 1.0F)
        yPos = yPos + 25
        Ps = New Point(50, yPos)
        Pe = New Point(800, yPos)
        e.Graphics.DrawLine(lnPen, Ps, Pe)
        yPos = yPos + 10
        fnt = New Font("Courier New", 12, FontStyle.Bold)
        'Category
        st = "S.NO."
        fntSize = e.Graphics.MeasureString(st, fnt)
        brush = New SolidBrush(Color.Black)
        ' The column x positions 50, 120, 420 and 550 set here line up with the positions the row
        ' drawing below uses.
        Ps = New Point(50, yPos)
        e.Graphics.DrawString(st, fnt, brush, Ps)

        st = "SALES MAN NAME"
        fntSize = e.Graphics.MeasureString(st, fnt)
        brush = New SolidBrush(Color.Black)
        Ps = New Point(120, yPos)
        e.Graphics.DrawString(st, fnt, brush, Ps)

        st = "MOBILE"
        fntSize = e.Graphics.MeasureString(st, fnt)
        brush = New SolidBrush(Color.Black)
        Ps = New Point(420, yPos)
        e.Graphics.DrawString(st, fnt, brush, Ps)

        st = "PHONE"
        fntSize = e.Graphics.MeasureString(st, fnt)
        brush = New SolidBrush(Color.Black)
        Ps = New Point(550, yPos)
        e.Graphics.DrawString(st, fnt, brush, Ps)

        yPos = yPos + 20
        Ps = New Point(50, yPos)
        Pe = New Point(800, yPos)
        e.Graphics.DrawLine(lnPen, Ps, Pe)

        ' Steps back up because each row advances 18 pixels before it is drawn, which puts the
        ' first row 3 pixels below the heading rule.
        yPos = yPos - 15
        Dim myFont As New Font("Arial", 12, FontStyle.Bold)
        Dim printCount As Integer = 0
        Dim groupFont As New Font("Arial", 11, FontStyle.Bold)
        Dim rowFont As New Font("Arial", 8, FontStyle.Regular)
        Dim rowBrush As New SolidBrush(Color.Black)
        ' curRow is 1-based, hence Rows(i - 1). Rows with any other tp value, such as the add,
        ' add1 and city rows made by the address-book builder, draw nothing and do not count
        ' toward the page.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)

            ' Group rows right-align the serial number in a 40-pixel slot that ends at x = 90, and
            ' cut the group name to 50 characters.
            If repDr("tp") = "group" Then
                fnt = groupFont
                printCount = printCount + 1
                yPos = yPos + 18
                st = repDr("sno")
                fntSize = e.Graphics.MeasureString(st, fnt)
                brush = rowBrush
                Ps = New Point(50 + (40 - fntSize.Width), yPos)
                e.Graphics.DrawString(st, fnt, brush, Ps)

                st = Mid(repDr("parnam") & "", 1, 50)
                fntSize = e.Graphics.MeasureString(st, fnt)
                brush = rowBrush
                Ps = New Point(120, yPos)
                e.Graphics.DrawString(st, fnt, brush, Ps)
            ElseIf repDr("tp") = "ledger" Then
                fnt = rowFont
                printCount = printCount + 1
                yPos = yPos + 18
                st = repDr("sno")
                fntSize = e.Graphics.MeasureString(st, fnt)
                brush = rowBrush
                ' Ledger serial numbers are right-aligned to end at x = 100, 10 pixels further
                ' right than group numbers.
                Ps = New Point(50 + (50 - fntSize.Width), yPos)
                e.Graphics.DrawString(st, fnt, brush, Ps)

                ' The name is cut to 25 characters, the city is added in brackets when it is
                ' present, and the result is cut to 40. For example, name "ABC" and city "XYZ"
                ' give "ABC (XYZ)".
                st = Mid(repDr("lname") & "", 1, 25)
                If Not IsDBNull(repDr("city")) AndAlso repDr("city").ToString.Length > 0 Then
                    st = Trim(st) & " (" & repDr("city") & ")"
                End If
                st = Mid(st, 1, 40)
                fntSize = e.Graphics.MeasureString(st, fnt)
                brush = rowBrush
                Ps = New Point(120, yPos)
                e.Graphics.DrawString(st, fnt, brush, Ps)


                ' Appending an empty string turns a DBNull mobile into an empty string for
                ' drawing.
                st = repDr("mobile") & ""
                fntSize = e.Graphics.MeasureString(st, fnt)
                brush = rowBrush
                Ps = New Point(420, yPos)
                e.Graphics.DrawString(st, fnt, brush, Ps)

                ' The non-empty fields are joined with ", ". For example, "123" and "456" with
                ' empty office1 and phone1 give "123, 456".
                st = JoinPhoneNumbers(repDr("office"), repDr("office1"), repDr("phone"), repDr("phone1"))
                fntSize = e.Graphics.MeasureString(st, fnt)
                brush = rowBrush
                Ps = New Point(550, yPos)
                e.Graphics.DrawString(st, fnt, brush, Ps)

            ElseIf repDr("tp") = "line" Then
                ' A separator counts as a printed row and takes a 19-pixel step. Its rule starts
                ' at x = 150, indented past the serial column.
                printCount = printCount + 1
                yPos = yPos + 19
                Ps = New Point(150, yPos)
                Pe = New Point(800, yPos)
                e.Graphics.DrawLine(lnPen, Ps, Pe)
            End If

            ' When the page is full, curRow is set to the row after the last one drawn, so the
            ' next call resumes there. If the table runs out first, curRow is not advanced.
            If printCount >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        ' fnt and brush still point at these objects, but both are given new objects before any
        ' later drawing.
        groupFont.Dispose()
        rowFont.Dispose()
        rowBrush.Dispose()

        'Line
        yPos = yPos + 25
        Ps = New Point(50, yPos)
        Pe = New Point(800, yPos)
        e.Graphics.DrawLine(lnPen, Ps, Pe)
        '----------------------------------




        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            'Continue on 
            yPos = yPos + 10
            fnt = New Font("Arial", 10, FontStyle.Regular)
            st = "Continue on Page " & curPage
            fntSize = e.Graphics.MeasureString(st, fnt)
            brush = New SolidBrush(Color.Black)
            Ps = New Point(50 + (750 - fntSize.Width), yPos)
            e.Graphics.DrawString(st, fnt, brush, Ps)
            '---------------------------
            Exit Sub
        End If


        yPos = yPos + 10
        fnt = New Font("Arial", 10, FontStyle.Bold)
        ' Group and ledger totals print only when the index choice is AC.GROUP. totalg and totall
        ' are set by whichever builder filled repDt.
        If (Me.txtIndexOn.Text = "AC.GROUP") Then
            st = "TOTAL GROUP : " & Me.totalg
            fntSize = e.Graphics.MeasureString(st, fnt)
            brush = New SolidBrush(Color.Black)
            Ps = New Point(50, yPos)
            e.Graphics.DrawString(st, fnt, brush, Ps)
            st = "TOTAL LEDGER : " & Me.totall
            fntSize = e.Graphics.MeasureString(st, fnt)
            brush = New SolidBrush(Color.Black)
            Ps = New Point(400, yPos)
            e.Graphics.DrawString(st, fnt, brush, Ps)

            yPos = yPos + 19
            Ps = New Point(50, yPos)
            Pe = New Point(800, yPos)
            e.Graphics.DrawLine(lnPen, Ps, Pe)
        End If
        yPos = yPos + 1
        fnt = New Font("Arial", 7, FontStyle.Regular)
        st = "**** End of document ****"
        fntSize = e.Graphics.MeasureString(st, fnt)
        brush = New SolidBrush(Color.Black)
        Ps = New Point(50 + (750 - fntSize.Width), yPos)
        e.Graphics.DrawString(st, fnt, brush, Ps)
        '_________________________________________________

        'Print Time
        If Not setupmodule.Setting.PrintReportDateTime = "N" Then
            If setupmodule.Setting.PrintReportDateTime = "D" Then
                st = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                st = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            fntSize = e.Graphics.MeasureString(st, fnt)
            brush = New SolidBrush(Color.Black)
            Ps = New Point(50, yPos)
            e.Graphics.DrawString(st, fnt, brush, Ps)
        End If
        '-----------------------------------------------------------------------
        curRow = 1
        curPage = 1
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' pp chooses the output: "view" opens the preview form and "print" prints directly. Any other
    ''' value builds the data but shows or prints nothing.
    ''' </summary>
    Public Sub Report_SALMAN_ADDRESSBOOK(pp As String)
        Dim repDoc As PrintDocument = New PrintDocument()
        Dim st As String = String.Empty

        ' Pages of this report are drawn by report_SALMAN_ADDRESSBOOK_Print. rowPerPage is also
        ' the divisor for totalPage below.
        AddHandler repDoc.PrintPage, AddressOf report_SALMAN_ADDRESSBOOK_Print
        rowPerPage = 45

        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("add")
        repDt.Columns.Add("add1")
        repDt.Columns.Add("add2")
        repDt.Columns.Add("state")
        repDt.Columns.Add("phone")
        repDt.Columns.Add("phone1")
        repDt.Columns.Add("mobile")
        repDt.Columns.Add("office")
        repDt.Columns.Add("office1")
        repDt.Columns.Add("parnam")
        ' Columns added by name only are String typed, so sno holds the counter as text, such as
        ' "1".
        repDt.Columns.Add("tp") 'tp = ledger,add,add1,city,line

        Dim cn As OleDbConnection = New OleDbConnection()
        cn.ConnectionString = connectionString
        cn.Open()

        Dim cmd As OleDbCommand = New OleDbCommand()
        cmd.Connection = cn
        ' Reads only ledgers whose ordno is D32, each joined to its acgroup row to pick up the
        ' group name as parnam.
        cmd.CommandText = "select l.*,a.parnam as parnam from ledgername l,acgroup a where a.ordno=l.ordno AND l.ordno='D32' "
        ' The date filter applies only when the masked box holds a valid date. The box is skipped
        ' when its trimmed text is "-  -". OleDb binds parameters by position to the ?, so the
        ' name @dt plays no part in matching.
        If Trim(txtDateFrom.Text) <> "-  -" AndAlso IsDate(txtDateFrom.Text) Then
            cmd.CommandText = cmd.CommandText + " and l.edt>=? "
            cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateFrom.Text))
        End If
        ' Without NAME there is no ORDER BY, so rows come back in whatever order the database
        ' returns.
        If txtIndexOn.Text = "NAME" Then
            cmd.CommandText = cmd.CommandText + " ORDER by l.lname"
        End If
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)

        Dim ds As DataSet = New DataSet
        ' The connection is closed even if Fill throws, and the exception still reaches the
        ' caller.
        Try
            da.Fill(ds, "ledger")
        Finally
            cn.Close()
        End Try

        Dim parnam As String = String.Empty
        Dim count As Double
        count = 0
        'Main Loop
        totalg = 0
        totall = 0
        ' Each ledger becomes five consecutive rows typed ledger, add, add1, city and line, all
        ' with the same serial number, so N ledgers give 5N rows. Only the city row carries state,
        ' copied from paradd, and the line row holds nothing but its type.
        For Each row As DataRow In ds.Tables("ledger").Rows
            ' totall counts ledgers. totalg is cleared above and stays 0 in this report.
            totall += 1
            count += 1
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = count
            repDt.Rows(repDt.Rows.Count - 1)("lname") = row("lname")
            repDt.Rows(repDt.Rows.Count - 1)("city") = row("city")
            repDt.Rows(repDt.Rows.Count - 1)("add") = row("add")
            repDt.Rows(repDt.Rows.Count - 1)("add1") = row("add1")
            repDt.Rows(repDt.Rows.Count - 1)("add2") = row("add2")
            repDt.Rows(repDt.Rows.Count - 1)("phone") = row("phone")
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = row("phone1")
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = row("mobile")
            repDt.Rows(repDt.Rows.Count - 1)("office") = row("office")
            repDt.Rows(repDt.Rows.Count - 1)("office1") = row("office1")
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = row("parnam")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = count
            repDt.Rows(repDt.Rows.Count - 1)("lname") = row("lname")
            repDt.Rows(repDt.Rows.Count - 1)("city") = row("city")
            repDt.Rows(repDt.Rows.Count - 1)("add") = row("add")
            repDt.Rows(repDt.Rows.Count - 1)("add1") = row("add1")
            repDt.Rows(repDt.Rows.Count - 1)("add2") = row("add2")
            repDt.Rows(repDt.Rows.Count - 1)("phone") = row("phone")
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = row("phone1")
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = row("mobile")
            repDt.Rows(repDt.Rows.Count - 1)("office") = row("office")
            repDt.Rows(repDt.Rows.Count - 1)("office1") = row("office1")
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = row("parnam")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "add"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = count
            repDt.Rows(repDt.Rows.Count - 1)("lname") = row("lname")
            repDt.Rows(repDt.Rows.Count - 1)("city") = row("city")
            repDt.Rows(repDt.Rows.Count - 1)("add") = row("add")
            repDt.Rows(repDt.Rows.Count - 1)("add1") = row("add1")
            repDt.Rows(repDt.Rows.Count - 1)("add2") = row("add2")
            repDt.Rows(repDt.Rows.Count - 1)("phone") = row("phone")
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = row("phone1")
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = row("mobile")
            repDt.Rows(repDt.Rows.Count - 1)("office") = row("office")
            repDt.Rows(repDt.Rows.Count - 1)("office1") = row("office1")
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = row("parnam")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "add1"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("sno") = count
            repDt.Rows(repDt.Rows.Count - 1)("lname") = row("lname")
            repDt.Rows(repDt.Rows.Count - 1)("city") = row("city")
            repDt.Rows(repDt.Rows.Count - 1)("state") = row("paradd")
            repDt.Rows(repDt.Rows.Count - 1)("add") = row("add")
            repDt.Rows(repDt.Rows.Count - 1)("add1") = row("add1")
            repDt.Rows(repDt.Rows.Count - 1)("add2") = row("add2")
            repDt.Rows(repDt.Rows.Count - 1)("phone") = row("phone")
            repDt.Rows(repDt.Rows.Count - 1)("phone1") = row("phone1")
            repDt.Rows(repDt.Rows.Count - 1)("mobile") = row("mobile")
            repDt.Rows(repDt.Rows.Count - 1)("office") = row("office")
            repDt.Rows(repDt.Rows.Count - 1)("office1") = row("office1")
            repDt.Rows(repDt.Rows.Count - 1)("parnam") = row("parnam")
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "city"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"

        Next


        'Total Page
        totalPage = CLng(repDt.Rows.Count / rowPerPage)
        If totalPage * rowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1
        '---------------------------------------------------------------------------

        totCash = 0
        totCr = 0
        ' Paging starts from the first row and the first page before the document asks for page 1.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            ' The form is disabled while the preview is open. The preview form receives the page
            ' count, a reference back to this form, the control to focus and the document to
            ' render.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = Me.txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = repDoc

            ElseIf pp = "print" Then
                repDoc.Print()
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            Me.txtDateFrom.Focus()
        End If


    End Sub
End Class
