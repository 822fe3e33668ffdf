' Builds and prints a collection statement. The form takes a date range and optional salesman and
' operator selections, and Do_Report turns them into report dates. Report_Collection then reads
' matching mdis records through OleDb, keeps those that have credit vouchers in the range, and
' flattens them into the in-memory repDt table of main, sub and line rows. The PrintDocument calls
' report_CollectionPrint once per page, either from the preview form or from a direct print, and
' each call draws rows from repDt starting at curRow. The page cursor (curRow, curPage), the page
' count and the running total amt are form-level state shared by the builder and the print
' handler, so Report_Collection must reset them before any page is drawn.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Globalization

Public Class HospitalCollectionRegisterForm
    ''' <summary>
    ''' Set by the caller before the form loads; the Load handler maps a fixed set of these strings
    ''' to the title label, and any other value leaves the title as designed.
    ''' </summary>
    Public myReportType As String
    Public mySeries As String
    ''' <summary>
    ''' Spliced verbatim into an SQL IN (...) clause by Report_Collection, so it must already be a
    ''' comma-separated list of values in SQL literal form; Nothing or an empty string means no
    ''' salesman filter. Do_Report clears it after every run.
    ''' </summary>
    Public myMrCodeList As String
    Public myMrName As String
    Public myMrCity As String
    Public myAreaCodeList As String
    Public myRoutCodeList As String
    Public myPartyId As String
    Public myPartyName As String
    Public myPartyCity As String
    ''' <summary>
    ''' Same rules as myMrCodeList, applied to the mdis ceby column.
    ''' </summary>
    Public myOperatorList As String

#Region "Report Global Decleration"
    Dim repDateFrom As Date
    Dim repDateTo As Date
    Dim repArea As String
    Dim repRout As String
    Dim repOperator As String
    Dim repDt As DataTable
    Dim repDr As DataRow
    ''' <summary>
    ''' Number of repDt rows per page; main, sub and line rows each count as one, which keeps the
    ''' page count computed in Report_Collection in step with the breaks taken in
    ''' report_CollectionPrint.
    ''' </summary>
    Dim rowPerPage As Integer
    Dim curPage As Integer
    ''' <summary>
    ''' 1-based index into repDt of the next row to draw; the print handler advances it at each page
    ''' break so the next PrintPage call resumes there.
    ''' </summary>
    Dim curRow As Double
    Dim totCash As Double
    Dim totCr As Double
    Dim subCash As Double
    Dim subCr As Double
    Dim repTotal As Double
    Dim totRecord As Double
    Dim mePrint As String
    ''' <summary>
    ''' Running sum of the voucher amounts drawn so far; it carries across pages and is printed and
    ''' reset on the last page.
    ''' </summary>
    Dim amt As Double = 0
    Dim sqt As Double = 0
    Dim adv As Double = 0
    Dim due As Double = 0
#End Region

    Private Sub CollectionRegisterForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        unloadframe()
        Width = 460
        Height = 320
        ' Centres the form horizontally against the main window width held in mainwidth.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = 50

        ''enteries
        txtDateFrom.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")
        txtDateTo.Text = Format(myLastTransactionDateAccounts, "dd-MM-yyyy")

        ' Only the title label depends on the report type; the query and the printed heading are
        ' the same for every type.
        If myReportType = "Collection Report" Then
            lblTitle.Text = "COLLECTION STATEMENT"
        ElseIf myReportType = "Payment Report" Then
            lblTitle.Text = "PAYMENT STATEMENT"
        ElseIf myReportType = "Booking Report" Then
            lblTitle.Text = "BOOKING STATEMENT"
        ElseIf myReportType = "Delevery Report" Then
            lblTitle.Text = "DELVERY STATEMENT"
        ElseIf myReportType = "Receive Report" Then
            lblTitle.Text = "RECEIVE STATEMENT"
        ElseIf myReportType = "Item Wise Delevery" Then
            lblTitle.Text = "ITEM SUMMERY FOR DELEVERY"
        ElseIf myReportType = "Item Wise Receive" Then
            lblTitle.Text = "ITEM SUMMERY FOR RECEIVE"
        End If
    End Sub

    ''Movement between Controls
    Private Sub txtReport_Enter(sender As Object, e As EventArgs) Handles txtOperator.Enter, txtMr.Enter
        ' sender is typed Object, so these property names resolve late at run time; {Home} moves
        ' the caret to the start of the text on entry.
        sender.backColor = Color.DarkGreen
        sender.forecolor = Color.White
        SendKeys.Send("{Home}")
    End Sub
    Private Sub txtReport_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave, txtOperator.Leave, txtMr.Leave
        sender.backColor = Color.PaleTurquoise
        sender.forecolor = Color.Navy
    End Sub
    Private Sub txtREPORT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown, txtDateTo.KeyDown, txtOperator.KeyDown, txtMr.KeyDown
        ' Escape backs out to the report menu: this form and its report shadow close, and
        ' ShadowForm is closed and reshown aligned to RentReportMenuForm before focus returns to
        ' its grid.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ReportShadowForm.Close()
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(RentReportMenuForm)
            RentReportMenuForm.DGV.Focus()
        End If

        ''Handel Hot Keys
        If e.KeyCode = Keys.Next Then
            ' Page Down in any of these boxes runs the preview as if the button had been clicked.
            btnPreviewReport_Click(btnPreviewReport, New System.EventArgs)
        End If
    End Sub
    Private Sub txtDateFrom_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDateFrom.Validating
        Dim dDDMMMYYYY As Date
        ' The text must match dd-MM-yyyy exactly, so a day or month typed without its leading zero
        ' fails the parse.
        Dim isValidDate As Boolean = Date.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, DateTimeStyles.AdjustToUniversal, dDDMMMYYYY)

        If Not isValidDate Then
            MsgBox("PLEASE FEED A VALID DATE")
            ' Cancelling the Validating event keeps focus in the box, so an unparseable date
            ' cannot be left behind.
            e.Cancel = True
            txtDateFrom.Focus()
            Exit Sub
        End If
        ' The parsed date passes through Check_DateFromValidated and the returned value is written
        ' back in the same pattern, so whatever it returns is what Do_Report later parses.
        dDDMMMYYYY = Check_DateFromValidated(dDDMMMYYYY)
        txtDateFrom.Text = Format(dDDMMMYYYY, "dd-MM-yyyy")
    End Sub
    Private Sub txtDateTo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDateTo.Validating
        Dim dDDMMMYYYY As Date
        Dim isValidDate As Boolean = Date.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, DateTimeStyles.AdjustToUniversal, dDDMMMYYYY)

        If Not isValidDate Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateTo.Focus()
            Exit Sub
        End If
        ' Check_DateToValidated gets the parsed date in both arguments; its result becomes the
        ' displayed text.
        dDDMMMYYYY = Check_DateToValidated(dDDMMMYYYY, dDDMMMYYYY)
        txtDateTo.Text = Format(dDDMMMYYYY, "dd-MM-yyyy")
    End Sub
    ''' <summary>
    ''' Enter walks the fields in order: from date, to date, salesman, operator, then the preview
    ''' button; Up arrow steps back one field.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDateTo.Focus()
        End If
    End Sub
    Private Sub txtDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtMr.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtDateFrom.Focus()
        End If
    End Sub
    Private Sub txtMr_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMr.KeyDown
        ' ChangeTextForAll gets the key and the allowed values ALL and SELECTED for this box; the
        ' Enter test below reads whatever text it leaves.
        ChangeTextForAll(Me, e.KeyCode, txtMr, "ALL,SELECTED")
        ''to call sales man multiselect form
        If e.KeyCode = Keys.Enter Then
            ' SELECTED opens SalesManForm in multiselect mode above ShadowForm3, passing this
            ' form's name in meLoadFrom; ALL skips the picker and moves on to the operator field.
            If txtMr.Text = "SELECTED" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                SalesManForm.meLoadAs = "multiselect"
                SalesManForm.meLoadFrom = Me.Name.ToString
                ShadowForm3.ShadoAlign(SalesManForm)
                SalesManForm.DGV.Focus()
            Else 'if user press <enter> with value ALL
                txtOperator.Focus()
            End If

        End If
        If e.KeyCode = Keys.Up Then
            txtDateTo.Focus()
        End If
    End Sub
    Private Sub txtOperator_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOperator.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtOperator, "ALL,SELECTED")
        ''to call users multiselect form
        If e.KeyCode = Keys.Enter Then
            If txtOperator.Text = "SELECTED" Then
                ShadowForm1.Close()
                ShadowForm1.Show()
                userlistform.meLoadAs = "multiselect"
                userlistform.meLoadFrom = Me.Name.ToString
                ShadowForm1.ShadoAlign(userlistform)
                userlistform.DGV.Focus() ''puting the focus on input User
                ' Unlike the salesman branch, this form is disabled while the user list is open.
                Me.Enabled = False
            Else ''if user press <enter> with value ALL
                btnPreviewReport.Focus()
            End If
        End If

        If e.KeyCode = Keys.Up Then
            txtMr.Focus()
        End If
    End Sub
    Private Sub btnPreviewReport_Enter(sender As Object, e As EventArgs) Handles btnPreviewReport.Enter, btnPrintReport.Enter, btnCancelReort.Enter, btnEMail.Enter, btnExport.Enter
        ' Buttons are highlighted on focus and restored on leave, mirroring the text box
        ' colouring.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnPreviewReport_Leave(sender As Object, e As EventArgs) Handles btnPreviewReport.Leave, btnPrintReport.Leave, btnCancelReort.Leave, btnEMail.Leave, btnExport.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        ' mePrint tells Report_Collection whether to open the preview window or send the document
        ' straight to the printer.
        mePrint = "view"
        Do_Report()
    End Sub
    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        mePrint = "print"
        Do_Report()
    End Sub
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        ' Cancel returns to the main window: it closes this form and its shadow, calls loadframe,
        ' and re-enables and focuses mainform's first button.
        Close()
        ReportShadowForm.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub


    Sub Do_Report()
        ' The form is disabled and the wait form is repainted with explicit Refresh calls, because
        ' the report runs on the UI thread and no paint messages are handled until it returns.
        Me.Enabled = False
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh() 'update pleasewaitform
        Me.Refresh()

        ' InvariantCulture with the exact pattern keeps the parse independent of the machine's
        ' regional date format; the Validating handlers have already checked the pattern.
        repDateFrom = Date.ParseExact(txtDateFrom.Text, "dd-MM-yyyy", CultureInfo.InvariantCulture)
        repDateTo = Date.ParseExact(txtDateTo.Text, "dd-MM-yyyy", CultureInfo.InvariantCulture)
        If txtOperator.Text = "ALL" Then repRout = ""

        ' When printing, this call finishes only after all pages are sent; in view mode it returns
        ' once the preview form has the document, and that form draws the pages.
        Report_Collection(mePrint)

        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True

        ''for reset purpose
        txtMr.Text = "ALL"
        ' After every run the salesman and operator choices revert to ALL and the code lists are
        ' cleared, so the next report starts unfiltered.
        myMrCodeList = ""
        mySeries = ""

        txtOperator.Text = "ALL"
        myOperatorList = ""
    End Sub
    Sub Report_Collection(pp As String)

        ' A new PrintDocument per run, with report_CollectionPrint handling each page; the handler
        ' reads the form-level repDt and cursor fields, not anything stored on the document.
        Dim repPrintDocument As New Printing.PrintDocument
        Dim SqlStr As String = String.Empty

        AddHandler repPrintDocument.PrintPage, AddressOf report_CollectionPrint
        rowPerPage = 45
        ''define reporttable their columns and rows

        repDt = New DataTable
        ' Columns added by name only are string columns, and only some are filled. tp marks the
        ' row kind that drives the print layout: main for an entry, sub for each voucher under it,
        ' line for the separator after its group.
        repDt.Columns.Add("sno")
        repDt.Columns.Add("challan")
        repDt.Columns.Add("chdate")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("mobile")
        repDt.Columns.Add("amountp")
        repDt.Columns.Add("othamt1")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("tp")
        repDt.Columns.Add("barcode")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("deldate")
        repDt.Columns.Add("recdate")

        'read records from dbase
        Dim Oledbcon As OleDbConnection
        Dim Oledbcmd As OleDbCommand
        Dim Oledbda As OleDbDataAdapter
        Dim lstRcd As Double
        Dim BillRcd As Double
        Dim newRow As DataRow


        ' Base query: every mdis row of type M that is not cancelled, with customer name and
        ' numbers when val(m.ccode) matches a customer id; the left join keeps entries without a
        ' customer, which later fall back to gene1 and gene2.
        SqlStr = "select m.*,c.cname,c.mobile as mb,c.phone as phn from mdis as m left join customer as c on c.cid=val(m.ccode) where m.type='M' and M.Canc<>'CANCEL' "
        ' The code lists are inserted as raw text inside IN (...), so they must already be
        ' SQL-ready; an empty list adds no condition.
        If Not myMrCodeList Is Nothing AndAlso myMrCodeList.Length > 0 Then
            SqlStr = SqlStr & " and m.mr in (" + myMrCodeList + ") "
        End If
        If Not myOperatorList Is Nothing AndAlso myOperatorList.Length > 0 Then
            SqlStr = SqlStr & " and m.ceby IN (" & myOperatorList & ")"
        End If
        ' Ordering by challan fixes the serial numbers given below, since lstRcd counts entries in
        ' this order.
        SqlStr = SqlStr & " order by challan"

        Oledbcon = New OleDbConnection
        Oledbcon.ConnectionString = connectionString
        ' One connection serves the outer query and every per-entry voucher query; the Finally
        ' block closes it even when a query throws.
        Oledbcon.Open()
        Try

        Oledbcmd = New OleDbCommand
        Oledbcmd.Connection = Oledbcon
        Oledbcmd.CommandText = SqlStr
        Oledbda = New OleDbDataAdapter(Oledbcmd)

        Dim dts As New DataSet

        Oledbda.Fill(dts, "mdis")
        lstRcd = 0
        BillRcd = 0
        For Each sRow As DataRow In dts.Tables("mdis").Rows
            ' One query per entry: credit vouchers for this entry's voucher number under pcode 172
            ' with e_date inside the chosen range. The voucher number is concatenated into the
            ' SQL, while the dates go through ? placeholders.
            SqlStr = "select v.* from vouchers as v where v.voucher=" & sRow("voucher") & " and v.pcode='172' and v.cd='Cr' and v.e_date>=? and v.e_date<=? "
            Oledbcmd = New OleDbCommand
            Oledbcmd.Connection = Oledbcon
            Oledbcmd.CommandText = SqlStr
            ' OleDb binds ? placeholders by position, not by name, so these two must be added in
            ' placeholder order: from date, then to date.
            Oledbcmd.Parameters.AddWithValue("@df", repDateFrom)
            Oledbcmd.Parameters.AddWithValue("@dt", repDateTo)
            Oledbda = New OleDbDataAdapter(Oledbcmd)
            Dim tdsVoucher As New DataTable
            Oledbda.Fill(tdsVoucher)
            ' Entries with no qualifying voucher are left out entirely, so the date range selects
            ' entries by their voucher dates, not by chdate.
            If tdsVoucher.Rows.Count > 0 Then
                ' lstRcd counts only the entries that are kept, so serial numbers have no gaps.
                lstRcd += 1
                repDt.Rows.Add()
                newRow = repDt.Rows(repDt.Rows.Count - 1)
                newRow("sno") = lstRcd
                newRow("challan") = sRow("challan")
                newRow("chdate") = sRow("chdate")
                ' With a matched customer, mobile and phone are joined with three spaces, trimmed,
                ' and the three spaces become a comma: mobile M and phone P give M,P, while a
                ' blank phone leaves just M with no trailing comma.
                If Not IsDBNull(sRow("cname")) Then
                    newRow("lname") = sRow("cname")
                    newRow("mobile") = sRow("mb") & "   " & sRow("phn")
                    newRow("mobile") = Replace(Trim(newRow("mobile")), "   ", ",")
                Else
                    ' With no matching customer, the entry's own gene1 and gene2 fields stand in
                    ' for name and contact.
                    newRow("lname") = sRow("gene1")
                    newRow("mobile") = sRow("gene2")
                End If
                newRow("amountp") = sRow("amountp")
                newRow("othamt1") = sRow("othamt1")
                newRow("cash") = sRow("cash")
                newRow("final") = sRow("final")
                newRow("tp") = "main"
                newRow = Nothing

                ' Voucher rows are numbered from 1 within each entry; each sub row reuses amountp,
                ' chdate and lname for the credit, its date and remark1.
                BillRcd = 0
                For Each vRow As DataRow In tdsVoucher.Rows
                    BillRcd += 1
                    repDt.Rows.Add()
                    newRow = repDt.Rows(repDt.Rows.Count - 1)
                    newRow("sno") = BillRcd
                    newRow("amountp") = vRow("credit")
                    newRow("chdate") = vRow("e_date")
                    newRow("lname") = vRow("remark1")
                    newRow("tp") = "sub"
                Next

                ' A line row closes each group and counts as a row for pagination like the others.
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
            End If
        Next
        Finally
            Oledbcon.Close()
        End Try

        ' Pages needed at rowPerPage rows each; the next line adds one page when totalPage times
        ' rowPerPage is still less than the row count.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then totalPage += 1

        ' The print handler adds to amt across pages, so the total starts from zero for this run
        ' before any page is drawn.
        amt = 0
        sqt = 0
        adv = 0
        due = 0

        ' Both cursors start at the first row and page; report_CollectionPrint moves them forward
        ' as pages are produced.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' In view mode the preview form receives the page count and the control to refocus,
            ' and its preview control renders the pages through the same handler; in print mode
            ' Print raises PrintPage until HasMorePages is False.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = repPrintDocument
            ElseIf pp = "print" Then
                repPrintDocument.Print()
            End If
        Else
            ' When nothing matched, the user is told and returned to the from-date field; no
            ' document is shown or printed.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Draws one page per call: header block, column titles, then rows from repDt starting at
    ''' curRow until rowPerPage rows are counted or the table ends. It then draws either a
    ''' continuation note with HasMorePages set, or the grand total and footer. All layout uses
    ''' fixed page units spanning x 50 to 800.
    ''' </summary>
    Public Sub report_CollectionPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim reportHead As String = String.Empty
        Dim fnt As Font
        Dim ft As SizeF
        Dim pn As Pen
        Dim br As SolidBrush
        Dim pt As Point
        Dim pt1 As Point
        Dim desc As String = String.Empty
        Dim rowCount As Integer

        ' The page counter is right-aligned to end at x 800: x = 50 + (750 - text width).
        If totalPage > 1 Then
            desc = "Page : " & curPage & " of " & totalPage
            fnt = New Font("Courier New", 10, FontStyle.Regular)
            ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
            br = New SolidBrush(Color.Black)
            pt = New Point(50 + (750 - ft.Width), 10)
            e.Graphics.DrawString(desc, fnt, br, pt)
        End If

        Dim Top As Double = 30
        fnt = New Font("Times New Roman", 24, FontStyle.Bold)
        ft = New SizeF(e.Graphics.MeasureString(compname, fnt))
        br = New SolidBrush(Color.Blue)
        ' Centred within 50 to 800: x = 50 + (750 - width) / 2, so a 300-wide name starts at 275.
        pt = New Point(CInt(50 + (750 - ft.Width) / 2), CInt(Top))
        e.Graphics.DrawString(compname, fnt, br, pt)

        fnt = New Font("Arial", 10, FontStyle.Regular)
        Top += 40
        ft = New SizeF(e.Graphics.MeasureString(companyadd, fnt))
        br = New SolidBrush(Color.Black)
        pt = New Point(CInt(50 + (750 - ft.Width) / 2), CInt(Top))
        e.Graphics.DrawString(companyadd, fnt, br, pt)

        Top += 20
        ft = New SizeF(e.Graphics.MeasureString(companyAdd1, fnt))
        br = New SolidBrush(Color.Black)
        pt = New Point(CInt(50 + (750 - ft.Width) / 2), CInt(Top))
        e.Graphics.DrawString(companyAdd1, fnt, br, pt)

        Top += 20
        ft = New SizeF(e.Graphics.MeasureString(compphon, fnt))
        br = New SolidBrush(Color.Black)
        pt = New Point(CInt(50 + (750 - ft.Width) / 2), CInt(Top))
        e.Graphics.DrawString(compphon, fnt, br, pt)


        ''Report Heading
        Top += 30
        ' The printed heading is always COLLECTION STATEMENT with the run's date range, whatever
        ' title the form showed.
        desc = "COLLECTION STATEMENT" & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        fnt = New Font("Courier New", 14, FontStyle.Bold)
        ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
        br = New SolidBrush(Color.Black)
        pt = New Point(CInt(50 + (750 - ft.Width) / 2), CInt(Top))
        e.Graphics.DrawString(desc, fnt, br, pt)

        pn = New Pen(System.Drawing.Color.Black, 1)
        Top += 25
        pt = New Point(50, Top)
        pt1 = New Point(800, Top)
        e.Graphics.DrawLine(pn, pt, pt1)
        Top += 5
        fnt = New Font("Arial", 10, FontStyle.Regular)

        desc = "S.NO."
        ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
        br = New SolidBrush(Color.Black)
        pt = New Point(50, Top)
        e.Graphics.DrawString(desc, fnt, br, pt)

        desc = "ENTRY NO."
        ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
        br = New SolidBrush(Color.Black)
        pt = New Point(120, Top)
        e.Graphics.DrawString(desc, fnt, br, pt)

        desc = "DATE"
        ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
        br = New SolidBrush(Color.Black)
        pt = New Point(250, Top)
        e.Graphics.DrawString(desc, fnt, br, pt)

        Top += 20
        pt = New Point(50, Top)
        pt1 = New Point(800, Top)
        e.Graphics.DrawLine(pn, pt, pt1)

        ' Top steps back 10 so that the first row, after its +18 step, sits 8 units below the
        ' header rule.
        Top -= 10
        Dim fntLine As New Font("Arial", 12, FontStyle.Bold)
        Dim fntMain As New Font("Arial", 11, FontStyle.Bold)
        Dim fntSub As New Font("Arial", 10, FontStyle.Italic)
        Dim brRow As New SolidBrush(Color.Black)
        rowCount = 0
        ' curRow is 1-based while Rows is 0-based, hence i - 1 below; the loop starts where the
        ' previous page stopped.
        For i As Integer = curRow To repDt.Rows.Count

            repDr = repDt.Rows(i - 1)
            If repDr("tp") = "main" Then
                fnt = fntMain
                rowCount += 1
                Top += 18
                desc = repDr("sno")
                ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
                br = brRow
                ' The entry serial is right-aligned to end at x 80, so a 10-wide number is drawn
                ' at 70.
                pt = New Point(CInt(50 + (30 - ft.Width)), Top)
                e.Graphics.DrawString(desc, fnt, br, pt)

                desc = repDr("challan")
                ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
                br = brRow
                pt = New Point(120, Top)
                e.Graphics.DrawString(desc, fnt, br, pt)

                ' Main rows show chdate with a two-digit year; the voucher rows below use four
                ' digits.
                desc = Format(Convert.ToDateTime(repDr("chdate")), "dd-MM-yy")
                ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
                br = brRow
                pt = New Point(250, Top)
                e.Graphics.DrawString(desc, fnt, br, pt)

                desc = repDr("lname") & "  (" & repDr("mobile") & ")"
                ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
                br = brRow
                pt = New Point(400, Top)
                e.Graphics.DrawString(desc, fnt, br, pt)


            ElseIf repDr("tp") = "sub" Then
                fnt = fntSub
                rowCount += 1
                Top += 18
                desc = repDr("sno")
                ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
                br = brRow
                ' Voucher serials right-align to x 100, indenting them past the entry serials that
                ' end at 80.
                pt = New Point(CInt(50 + (50 - ft.Width)), Top)
                e.Graphics.DrawString(desc, fnt, br, pt)

                desc = Format(Convert.ToDateTime(repDr("chdate")), "dd-MM-yyyy")
                ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
                br = brRow
                pt = New Point(150, Top)
                e.Graphics.DrawString(desc, fnt, br, pt)

                ' Amounts get Setting.Deci zeros after the point: with 2 the pattern is 0.00 and
                ' 1234.5 prints as 1234.50, right-aligned to x 400.
                desc = Format(Val(repDr("amountp")), "0." & New String("0"c, Setting.Deci))
                ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
                br = brRow
                pt = New Point(CInt(300 + (100 - ft.Width)), Top)
                e.Graphics.DrawString(desc, fnt, br, pt)

                desc = repDr("lname")
                ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
                br = brRow
                ' The remark is right-aligned to the right edge at 800.
                pt = New Point(CInt(700 + (100 - ft.Width)), Top)
                e.Graphics.DrawString(desc, fnt, br, pt)
                ' amt grows only from voucher rows, so the final total is the sum of all credits
                ' listed on every page.
                amt += Val(repDr("amountp"))

            ElseIf repDr("tp") = "line" Then
                ' A line row uses one row of pagination but only 18 units of height: 15 before the
                ' rule and 3 after.
                rowCount += 1
                Top += 15
                pt = New Point(50, Top)
                pt1 = New Point(800, Top)
                e.Graphics.DrawLine(pn, pt, pt1)
                Top += 3
            End If

            ' Page break: once rowPerPage rows are counted, curRow points past the last row drawn
            ' so the next call resumes there; if the table ends first, curRow is left unchanged.
            If rowCount >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        ' The row font and brush are shared by every row on the page, so they are disposed only
        ' after the loop.
        brRow.Dispose()
        fntMain.Dispose()
        fntSub.Dispose()

        Top += 25
        pt = New Point(50, Top)
        pt1 = New Point(800, Top)
        e.Graphics.DrawLine(pn, pt, pt1)

        ' Whether more pages follow is decided by curPage against totalPage, not by whether rows
        ' remain, so both must agree with the rowPerPage break above.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage += 1
            Top += 10
            fnt = New Font("Arial", 10, FontStyle.Regular)
            desc = "Continue on Page " & curPage
            ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
            br = New SolidBrush(Color.Black)
            pt = New Point(CInt(50 + (750 - ft.Width)), Top)
            e.Graphics.DrawString(desc, fnt, br, pt)
        Else
            Top += 5
            fnt = New Font("Arial", 10, FontStyle.Bold)
            desc = "Totals : "
            ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
            br = New SolidBrush(Color.Black)
            pt = New Point(250, Top)
            e.Graphics.DrawString(desc, fnt, br, pt)

            desc = Format(amt, "0." & New String("0"c, Setting.Deci))
            ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
            br = New SolidBrush(Color.Black)
            pt = New Point(CInt(300 + (100 - ft.Width)), Top)
            e.Graphics.DrawString(desc, fnt, br, pt)

            ' Accumulators are cleared after the total is drawn, so a later run starts from zero.
            amt = 0
            sqt = 0
            adv = 0
            due = 0

            Top += 19
            pt = New Point(50, Top)
            pt1 = New Point(800, Top)
            e.Graphics.DrawLine(pn, pt, pt1)

            Top += 1
            fnt = New Font("Arial", 7, FontStyle.Regular)
            desc = "**** End of document ****"
            ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
            br = New SolidBrush(Color.Black)
            pt = New Point(CInt(50 + (750 - ft.Width)), Top)
            e.Graphics.DrawString(desc, fnt, br, pt)

            ' Setting.PrintReportDateTime controls the print stamp at the bottom left: N for none,
            ' D for the date only, T for date and time.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    desc = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    desc = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                ft = New SizeF(e.Graphics.MeasureString(desc, fnt))
                br = New SolidBrush(Color.Black)
                pt = New Point(50, Top)
                e.Graphics.DrawString(desc, fnt, br, pt)
            End If
            e.HasMorePages = False
        End If
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click


    End Sub
End Class
