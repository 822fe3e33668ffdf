' Builds a register of sales lines for Schedule H1, Schedule H or narcotic items over a date
' range, and shows it as a print preview, sends it to the printer or writes it to an Excel
' workbook. The keyboard handlers walk the user through the two date boxes, the report-type box
' and the doctor box. The view, print and excel buttons store the chosen output in mePrint, then
' either open the series picker or call Do_Report directly. Do_Report reads the dates and type,
' and Report_Summary loads the rows into repDt, resets the paging counters and hands off.
' Report_Print then draws one page per PrintPage event, advancing curRow and curPage, while
' Report_Export writes every row in one pass.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Public Class NarcoticsReportForm
    ''' <summary>
    ''' Set by the caller. Load compares it with lowercase keys to pick the title, and Do_Report
    ''' later overwrites it with the report-type box text, which then drives the SQL filter and the
    ''' headings.
    ''' </summary>
    Public myReportType As String
    ''' <summary>
    ''' Voucher-number prefix for the series filter. When it is non-empty, Report_Summary adds a
    ''' prefix match on d.vcn and a third query parameter. Do_Report clears it after every run.
    ''' </summary>
    Public mySeries As String
    Public myMrCodeList As String
    Public myMrName As String
    Public myMrCity As String
    Public myAreaCodeList As String
    Public myRoutCodeList As String
    Public myPartyId As String
    Public myPartyName As String
    Public myPartyCity As String
    Public myGroupCode As String
    Public myGroupName As String
    Public myProductCode As String
    Public myProductName As String
    ''' <summary>
    ''' Day-only bounds taken from the text boxes by Do_Report; they feed the query parameters and
    ''' the printed heading.
    ''' </summary>
    Dim repDateFrom As Date
    Dim repDateTo As Date
    Dim repArea As String
    Dim repRout As String
    Dim repOperator As String
    ''' <summary>
    ''' Rows of the current report, filled by Report_Summary and read by Report_Print and
    ''' Report_Export; repDr holds the row being drawn or written.
    ''' </summary>
    Dim repDt As DataTable
    Dim repDr As DataRow
    ''' <summary>
    ''' Rows per printed page, set to 30 by Report_Summary before the page count is worked out.
    ''' </summary>
    Dim rowPerPage As Integer
    ''' <summary>
    ''' Page being drawn. Report_Summary sets it to 1, and Report_Print increments it whenever
    ''' another page follows.
    ''' </summary>
    Dim curPage As Integer
    ''' <summary>
    ''' One-based index of the first repDt row for the next page. Report_Print moves it past the
    ''' rows it has drawn.
    ''' </summary>
    Dim curRow As Double
    Dim totCash As Double
    Dim totCr As Double
    Dim subCash As Double
    Dim subCr As Double
    Dim repTotal As Double
    Dim totQt As Double
    Dim totFr As Double
    Dim totRecord As Double
    ''' <summary>
    ''' Chosen output: view, print or excel. Set by the button handlers and passed to Report_Summary
    ''' by Do_Report.
    ''' </summary>
    Dim mePrint As String

    Public Sub New()
        InitializeComponent()
        ' The form opens inside the main MDI container.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub NarcoticsReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Width = 530
        Me.Height = 230
        ' Centres the form horizontally in the main window width; for example, mainwidth 1330
        ' gives Left = (1330 - 530) / 2 = 400.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = 50
        ' Both date boxes default to the later of the last bill date and the last challan date, so
        ' the first report covers that single day.
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtDateFrom.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If
        ' The title keys are lowercase values set by the caller, not the uppercase choices of the
        ' report-type box. An unmatched value leaves the title as designed.
        If myReportType = "summary" Then
            lblTitle.Text = "GROUP SUMMARY"
        ElseIf myReportType = "salmanwise" Then
            lblTitle.Text = "GROUP /SAL.MAN SUMMARY"
        ElseIf myReportType = "partywise" Then
            lblTitle.Text = "GROUP / PARTY WISE SUMMARY"
        ElseIf myReportType = "productwise" Then
            lblTitle.Text = "GROUP / PRODUCT WISE SUMMARY"
        End If
    End Sub

    Private Sub txtReport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportType.Enter, txtDoctor.Enter, txtDateFrom.Enter, txtDateTo.Enter
        sender.backColor = Color.DarkGreen
        sender.forecolor = Color.White
        ' Moves the caret to the start of the box on entry.
        SendKeys.Send("{Home}")
    End Sub

    ''' <summary>
    ''' The date boxes restore these same colours in their own Leave handlers, after validating.
    ''' </summary>
    Private Sub txtReport_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportType.Leave, txtDoctor.Leave
        sender.backColor = Color.SeaShell
        sender.forecolor = Color.Navy
    End Sub

    ''' <summary>
    ''' An unparsable date is reported and focus is sent back. A date outside the financial year
    ''' keeps its "dd-MM" part, and only the year is swapped. A date before the start takes the end
    ''' year, and a date after the end takes the start year. A date still outside is refused.
    ''' </summary>
    Private Sub txtDateFrom_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave
        If Not IsDate(txtDateFrom.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
        Else
            If Convert.ToDateTime(txtDateFrom.Text) < financialyearfrom Or Convert.ToDateTime(txtDateFrom.Text) > financialyearto Then
                SwapDateIntoFinancialYear(txtDateFrom)
            End If
        End If
        sender.backColor = Color.SeaShell
        sender.forecolor = Color.Navy
    End Sub

    Private Sub txtDateTo_Leave(sender As Object, e As EventArgs) Handles txtDateTo.Leave
        ' Applies the same check as the start date to the end date. The two dates are not compared
        ' with each other here.
        If Not IsDate(txtDateTo.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateTo.Focus()
        Else
            If Convert.ToDateTime(txtDateTo.Text) < financialyearfrom Or Convert.ToDateTime(txtDateTo.Text) > financialyearto Then
                SwapDateIntoFinancialYear(txtDateTo)
            End If
        End If
        sender.backColor = Color.SeaShell
        sender.forecolor = Color.Navy
    End Sub

    ''' <summary>
    ''' Shared by all four input boxes. Escape closes this form and its shadow and returns control
    ''' to the main form's first button. PageDown runs the preview as if View were clicked.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown, txtDateTo.KeyDown, txtReportType.KeyDown, txtDoctor.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ReportShadowForm.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
        If e.KeyCode = Keys.PageDown Then
            btnPreviewReport_Click(btnView, New System.EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' txtDateFrom.KeyDown is also handled by txtREPORT_KeyDown, so Escape and PageDown still work
    ''' here; this handler only adds Enter to move to the end date.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDateTo.Focus()
        End If
    End Sub
    Private Sub txtDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtReportType.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtDateFrom.Focus()
        End If
    End Sub

    Private Sub txtReportType_KeyDown(sender As Object, e As KeyEventArgs) Handles txtReportType.KeyDown
        Dim keycode As Integer = e.KeyCode
        ' Passes the key and the comma-separated choices for this box to the shared helper. The
        ' box text must equal one of these exactly for Report_Summary to add a schedule filter.
        ChangeTextForAll(Me, keycode, txtReportType, "SCHEDULE H1,SCHEDULE H,NARCOTICS")

        ' 13 is the Enter key code.
        If keycode = 13 Then
            txtDoctor.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtDateTo.Focus()
        End If
    End Sub

    Private Sub txtDoctor_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDoctor.KeyDown
        Dim keycode As Integer = e.KeyCode
        ' The YES/NO choice is kept in the box only; neither the query nor the print and export
        ' columns read txtDoctor.
        ChangeTextForAll(Me, keycode, txtDoctor, "YES,NO")

        If keycode = 13 Then
            btnView.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtReportType.Focus()
        End If
    End Sub

    Private Sub btnPreviewReport_Enter(sender As Object, e As EventArgs) Handles btnView.Enter, btnExcel.Enter, btnPrint.Enter, btnCancel.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnPreviewReport_Leave(sender As Object, e As EventArgs) Handles btnView.Leave, btnExcel.Leave, btnPrint.Leave, btnCancel.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' When series selection is on, the form is disabled and the series picker opens over a shadow
    ''' form. This form is its callback target and txtDateFrom the focus to return to, and Do_Report
    ''' is not called here. Otherwise the report runs at once.
    ''' </summary>
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnView.Click
        mePrint = "view"
        If Setting.Series_Sale = "Y" Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = Me.Name
            MultiSeriesForm.meLoadFrom = Me.Name
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom

            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
        Else
            Do_Report()
        End If
    End Sub
    ''' <summary>
    ''' Same flow as the preview button, with the output set to print.
    ''' </summary>
    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        mePrint = "print"
        If Setting.Series_Sale = "Y" Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = Me.Name
            MultiSeriesForm.meLoadFrom = Me.Name
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom

            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
        Else
            Do_Report()
        End If
    End Sub
    ''' <summary>
    ''' Same flow as the preview button, with the output set to excel, which makes Report_Summary
    ''' call Report_Export.
    ''' </summary>
    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        mePrint = "excel"
        If Setting.Series_Sale = "Y" Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = Me.Name
            MultiSeriesForm.meLoadFrom = Me.Name
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom

            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
        Else
            Do_Report()
        End If
    End Sub
    ''' <summary>
    ''' Same close sequence as the Escape key.
    ''' </summary>
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
        ReportShadowForm.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    ''' <summary>
    ''' Wraps report generation in the wait overlay, keeps this form disabled while the query runs,
    ''' and restores it afterwards.
    ''' </summary>
    Sub Do_Report()
        Me.Enabled = False
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Me.Refresh()
        ' The box text goes through Convert.ToDateTime, then Format, then an implicit conversion
        ' back to Date, so each bound carries only the day.
        repDateFrom = Format(Convert.ToDateTime(txtDateFrom.Text), "dd-MM-yyyy")
        repDateTo = Format(Convert.ToDateTime(txtDateTo.Text), "dd-MM-yyyy")

        ' The report type becomes the box text, for example NARCOTICS. This selects the item flag
        ' in the query and starts the printed and exported titles.
        myReportType = txtReportType.Text
        Report_Summary(mePrint)
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        ' The series and code lists are cleared, so a later run does not reuse a series chosen for
        ' this one.
        myMrCodeList = ""
        mySeries = ""
        myAreaCodeList = ""
        myRoutCodeList = ""
        ' For a preview, focus is left to the preview form, which was given txtDateFrom as
        ' FromFormFocus.
        If mePrint = "print" Or mePrint = "excel" Then
            txtDateFrom.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Queries the register rows, computes the page count and resets the print counters. It then
    ''' sends the result to preview, printer or Excel according to pp.
    ''' </summary>
    Sub Report_Summary(ByVal pp As String)
        Dim p As New Printing.PrintDocument
        Dim sql As String = String.Empty
        ' Each page of p is drawn by Report_Print, which reads repDt and the shared counters.
        AddHandler p.PrintPage, AddressOf Report_Print
        rowPerPage = 30
        ' Joins sale lines with their voucher header and item master. It skips lines marked DELETE
        ' or CANCEL and vouchers whose account is 'C'.
        sql = "select m.gene1,m.gene4,m.gene6,d.qty,d.free,d.batch,d.code,d.flag,d.voucher,d.vcn,d.date,i.billname,i.unit " &
            "from dis d,mdis m,items i where d.date>=? AND d.Date<=? and d.mfritem<>'DELETE' and d.mfritem<>'CANCEL' " &
            "and i.code=d.code and m.voucher=d.voucher AND m.account<>'C'"
        ' Only these three exact texts add an item flag. Any other report-type text lists every
        ' item that passes the remaining filters.
        If myReportType = "SCHEDULE H1" Then
            sql = sql & " AND i.schh1='Yes' "
        ElseIf myReportType = "SCHEDULE H" Then
            sql = sql & " AND i.schh='Yes' "
        ElseIf myReportType = "NARCOTICS" Then
            sql = sql & " AND i.narco='Yes' "
        End If
        sql = sql & " and d.flg='G'"

        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            ' SUBSTRING is used for the server database and MID for the local one, because the two
            ' SQL dialects name the function differently. Both compare the first Len(mySeries)
            ' characters of the voucher number; for example, series AB matches AB1025.
            If DataFrom = "server" Then
                sql = sql & " AND substring(d.vcn,1," & Len(mySeries) & ")=? "
            Else
                sql = sql & " AND mid(d.vcn,1," & Len(mySeries) & ")=? "
            End If
        End If
        ' Ordering by voucher number keeps each bill's lines together in the register.
        sql = sql & " order by d.vcn "
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = sql
        ' OleDb binds ? placeholders by position, not by name. The values must be added in the
        ' order the placeholders appear: from date, to date, then series.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            cmd.Parameters.AddWithValue("@sr", mySeries)
        End If

        Dim adapter As New OleDbDataAdapter(cmd)
        repDt = New DataTable
        adapter.Fill(repDt)
        con.Close()
        ' Adds one page when the stored quotient falls short of the rows. For example, if 65 rows
        ' store as 2 pages, 2 × 30 = 60 < 65, so a third page is counted.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage += 1
        End If

        ' The counters must be reset before the document is handed to the preview or printer,
        ' because Report_Print continues from whatever curRow and curPage hold.
        totCash = 0
        totCr = 0
        totQt = 0
        totFr = 0
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then

            If pp = "view" Then


                ' The preview form receives the page count and the document; the pages are drawn
                ' when it renders p.
                p.DefaultPageSettings.Landscape = True
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = p
            ElseIf pp = "print" Then
                p.DefaultPageSettings.Landscape = True
                p.DocumentName = "WAVES-GroupSummary"
                p.Print()
            ElseIf pp = "excel" Then
                Report_Export("excel")
            End If
        Else
            ' With no rows, nothing is printed or exported and the form is re-enabled at once.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Draws one page per PrintPage event: page counter, company heading, column headings, up to
    ''' rowPerPage rows from curRow, then a continuation footer or the end marker. Coordinates use a
    ''' band from x=50 to x=1120, and headings are centred in it at 50 + (1070 - width) / 2.
    ''' </summary>
    Sub Report_Print(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim printString As String = String.Empty
        Dim pf As Font
        Dim SizeF2 As SizeF
        Dim ptf As Double

        Dim myPen As Pen
        Dim myBrush As SolidBrush
        Dim StartPoint As Point
        Dim stopPoint As Point
        Dim pageString As String = String.Empty
        ' The page counter appears only on multi-page reports and is right-aligned to end at
        ' x=1120.
        If totalPage > 1 Then
            pageString = "Page : " & curPage & " of " & totalPage
            pf = New Font("Courier New", 10, FontStyle.Regular)
            SizeF2 = New SizeF(e.Graphics.MeasureString(pageString, pf))
            myBrush = New SolidBrush(Color.Black)
            StartPoint = New Point(50 + ((1070) - SizeF2.Width), 10)
            e.Graphics.DrawString(pageString, pf, myBrush, StartPoint)
        End If


        ' ptf is the running vertical position, advanced after each heading line.
        ptf = 30
        pf = New Font("Times New Roman", 24, FontStyle.Bold)
        SizeF2 = New SizeF(e.Graphics.MeasureString(compname, pf))
        myBrush = New SolidBrush(Color.Blue)
        StartPoint = New Point(50 + ((1070 - SizeF2.Width) / 2), ptf)
        e.Graphics.DrawString(compname, pf, myBrush, StartPoint)


        pf = New Font("Arial", 10, FontStyle.Regular)

        ptf += 40
        SizeF2 = New SizeF(e.Graphics.MeasureString(companyadd, pf))
        myBrush = New SolidBrush(Color.Black)
        StartPoint = New Point(50 + ((1070 - SizeF2.Width) / 2), ptf)
        e.Graphics.DrawString(companyadd, pf, myBrush, StartPoint)

        ptf += 20
        SizeF2 = New SizeF(e.Graphics.MeasureString(companyAdd1, pf))
        myBrush = New SolidBrush(Color.Black)
        StartPoint = New Point(50 + ((1070 - SizeF2.Width) / 2), ptf)
        e.Graphics.DrawString(companyAdd1, pf, myBrush, StartPoint)

        ptf += 20
        SizeF2 = New SizeF(e.Graphics.MeasureString(compphon, pf))
        myBrush = New SolidBrush(Color.Black)
        StartPoint = New Point(50 + ((1070 - SizeF2.Width) / 2), ptf)
        e.Graphics.DrawString(compphon, pf, myBrush, StartPoint)

        ptf += 20
        printString = myReportType & " DRUG REGISTER From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        pf = New Font("Courier New", 14, FontStyle.Bold)
        SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
        myBrush = New SolidBrush(Color.Black)
        StartPoint = New Point(50 + ((1070 - SizeF2.Width) / 2), ptf)
        e.Graphics.DrawString(printString, pf, myBrush, StartPoint)


        myPen = New Pen(Color.Black, 1)
        ptf += 25
        StartPoint = New Point(50, ptf)
        stopPoint = New Point(1120, ptf)
        e.Graphics.DrawLine(myPen, StartPoint, stopPoint)

        ptf += 5
        pf = New Font("Arial", 10, FontStyle.Bold)
        printString = "S.NO."
        SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
        myBrush = New SolidBrush(Color.Black)
        StartPoint = New Point(50, ptf)
        e.Graphics.DrawString(printString, pf, myBrush, StartPoint)


        printString = "DATE"
        SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
        myBrush = New SolidBrush(Color.Black)
        StartPoint = New Point(110, ptf)
        e.Graphics.DrawString(printString, pf, myBrush, StartPoint)

        printString = "BILL NO."
        SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
        myBrush = New SolidBrush(Color.Black)
        StartPoint = New Point(170, ptf)
        e.Graphics.DrawString(printString, pf, myBrush, StartPoint)


        printString = "PATIENT NAME"
        SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
        myBrush = New SolidBrush(Color.Black)
        StartPoint = New Point(250, ptf)
        e.Graphics.DrawString(printString, pf, myBrush, StartPoint)

        printString = "DOCTOR NAME"
        SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
        myBrush = New SolidBrush(Color.Black)
        StartPoint = New Point(420, ptf)
        e.Graphics.DrawString(printString, pf, myBrush, StartPoint)

        printString = "DOCTOR ADDRESS"
        SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
        myBrush = New SolidBrush(Color.Black)
        StartPoint = New Point(590, ptf)
        e.Graphics.DrawString(printString, pf, myBrush, StartPoint)

        printString = "DRUG NAME"
        SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
        myBrush = New SolidBrush(Color.Black)
        StartPoint = New Point(760, ptf)
        e.Graphics.DrawString(printString, pf, myBrush, StartPoint)

        printString = "BATCH NO."
        SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
        myBrush = New SolidBrush(Color.Black)
        StartPoint = New Point(960, ptf)
        e.Graphics.DrawString(printString, pf, myBrush, StartPoint)


        printString = "QTY Unit"
        SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
        myBrush = New SolidBrush(Color.Black)
        StartPoint = New Point(1060, ptf)
        e.Graphics.DrawString(printString, pf, myBrush, StartPoint)

        ptf += 25
        StartPoint = New Point(50, ptf)
        stopPoint = New Point(1120, ptf)
        e.Graphics.DrawLine(myPen, StartPoint, stopPoint)

        ' Backs up 10, so the first row, after its +18 step, sits 8 below the heading rule.
        ptf -= 10

        Dim itemLine As Integer
        itemLine = 0
        Dim printline As Integer = 0
        Dim repf As New Font("Arial", 12, FontStyle.Bold)
        ' Starts at curRow, so each page continues where the previous one stopped. The serial
        ' printed is rl, so numbering runs across pages; for example, the second page starts at
        ' 31.
        For rl As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(rl - 1)
            pf.Dispose()
            pf = New Font("Arial", 9, FontStyle.Regular)
            itemLine = itemLine + 1

            ptf += 18

            printString = rl
            SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
            myBrush.Color = Color.Black
            ' Right-aligns the serial in a 40-wide column ending at x=90.
            StartPoint = New Point(50 + (40 - SizeF2.Width), ptf)
            e.Graphics.DrawString(printString, pf, myBrush, StartPoint)

            printString = Format(repDr("date"), "dd-MM-yy")
            SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
            myBrush.Color = Color.Black
            StartPoint = New Point(100, ptf)
            e.Graphics.DrawString(printString, pf, myBrush, StartPoint)

            printString = repDr("vcn")
            SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
            myBrush.Color = Color.Black
            StartPoint = New Point(170, ptf)
            e.Graphics.DrawString(printString, pf, myBrush, StartPoint)

            ' Text columns are cut to 20 characters, and batch to 12, to stay within their column
            ' slots. Appending String.Empty turns a DBNull value into empty text.
            printString = Mid(repDr("gene1") & String.Empty, 1, 20)
            SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
            myBrush.Color = Color.Black
            StartPoint = New Point(250, ptf)
            e.Graphics.DrawString(printString, pf, myBrush, StartPoint)

            printString = Mid(repDr("gene4") & String.Empty, 1, 20)
            SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
            myBrush.Color = Color.Black
            StartPoint = New Point(420, ptf)
            e.Graphics.DrawString(printString, pf, myBrush, StartPoint)

            printString = Mid(repDr("gene6") & String.Empty, 1, 20)
            SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
            myBrush.Color = Color.Black
            StartPoint = New Point(590, ptf)
            e.Graphics.DrawString(printString, pf, myBrush, StartPoint)

            printString = Mid(repDr("billname") & String.Empty, 1, 20)
            SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
            myBrush.Color = Color.Black
            StartPoint = New Point(760, ptf)
            e.Graphics.DrawString(printString, pf, myBrush, StartPoint)


            printString = Mid(repDr("batch") & String.Empty, 1, 12)
            SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
            myBrush.Color = Color.Black
            StartPoint = New Point(960, ptf)
            e.Graphics.DrawString(printString, pf, myBrush, StartPoint)

            printString = repDr("qty") & String.Empty
            SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
            myBrush.Color = Color.Black
            ' Right-aligns the quantity to end at x=1090, leaving room for the unit, which starts
            ' at x=1095.
            StartPoint = New Point(1050 + (40 - SizeF2.Width), ptf)
            e.Graphics.DrawString(printString, pf, myBrush, StartPoint)

            printString = repDr("unit") & String.Empty
            SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
            myBrush.Color = Color.Black
            StartPoint = New Point(1095, ptf)
            e.Graphics.DrawString(printString, pf, myBrush, StartPoint)

            ' After rowPerPage rows, the next page's first row is stored and the loop stops. On
            ' the last page the loop simply runs out of rows.
            If itemLine >= rowPerPage Then
                curRow = rl + 1
                Exit For
            End If
        Next
        ' HasMorePages makes the print framework raise PrintPage again. curPage is advanced first,
        ' so the footer names the next page, for example "Continue on Page 2".
        If curPage < totalPage Then
            pf = New Font("Arial", 9, FontStyle.Regular)
            ptf += 20
            StartPoint = New Point(50, ptf)
            stopPoint = New Point(1120, ptf)
            e.Graphics.DrawLine(myPen, StartPoint, stopPoint)
            ptf += 5
            e.HasMorePages = True
            curPage = curPage + 1
            ptf += 20
            StartPoint = New Point(50, ptf)
            stopPoint = New Point(1120, ptf)
            e.Graphics.DrawLine(myPen, StartPoint, stopPoint)

            ptf += 2
            pf = New Font("Arial", 10, FontStyle.Regular)
            printString = "Continue on Page " & curPage
            SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
            myBrush = New SolidBrush(Color.Black)
            StartPoint = New Point(50 + ((1070 - SizeF2.Width)), ptf)
            e.Graphics.DrawString(printString, pf, myBrush, StartPoint)
        Else
            ' The last page closes with two rules and a small end marker, and HasMorePages = False
            ' ends the document.
            pf = New Font("Arial", 9, FontStyle.Regular)
            ptf += 20
            StartPoint = New Point(50, ptf)
            stopPoint = New Point(1120, ptf)
            e.Graphics.DrawLine(myPen, StartPoint, stopPoint)

            ptf += 20
            StartPoint = New Point(50, ptf)
            stopPoint = New Point(1120, ptf)
            e.Graphics.DrawLine(myPen, StartPoint, stopPoint)

            ptf += 2
            pf = New Font("Arial", 7, FontStyle.Regular)
            printString = "**** End of document ****"
            SizeF2 = New SizeF(e.Graphics.MeasureString(printString, pf))
            myBrush = New SolidBrush(Color.Black)
            StartPoint = New Point(50 + ((1070 - SizeF2.Width)), ptf)
            e.Graphics.DrawString(printString, pf, myBrush, StartPoint)

            e.HasMorePages = False
        End If
    End Sub
    ''' <summary>
    ''' Writes all of repDt to a new workbook in one pass: four merged title rows, a heading row,
    ''' one row per record, then a footer line. PP decides whether the workbook is saved and shown,
    ''' exported to PDF, or discarded.
    ''' </summary>
    Sub Report_Export(ByVal PP As String)
        Dim SubTotal As Double = 0
        Dim xlapp As New Excel.Application
        Dim xlworkbook As Excel.Workbook = Nothing
        Dim xlworksheet As Excel.Worksheet = Nothing
        Dim cc As Integer = 0
        Dim rc As Integer = 1
        Dim DateInfile As String
        Dim filenam As String
        Dim filePath As String
        ' The file name joins the report type with the current date and time, with spaces replaced
        ' by underscores; for example, SCHEDULE H1 becomes SCHEDULE_H1. Files go to the reports
        ' folder beside the executable.
        DateInfile = Replace(myReportType & "_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second, " ", "_")
        filenam = My.Application.Info.DirectoryPath & "\reports\" & DateInfile & ".xls"
        filePath = My.Application.Info.DirectoryPath & "\reports\" & DateInfile & ".pdf"
        Dim pdfonlyfileName As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor

            xlworkbook = xlapp.Workbooks.Add()
            xlworksheet = xlworkbook.ActiveSheet

            cc = 1
            rc = 1
            With xlworksheet
                ' Each title row puts its text in column B and leaves merging and colours to
                ' FormatRow.
                .Cells(rc, 10).MergeCells = True
                .Cells(rc, 2).Value = compname
                FormatRow(rc, 10, xlworksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
                rc += 1

                .Cells(rc, 10).MergeCells = True
                .Cells(rc, 2).Value = companyadd
                FormatRow(rc, 10, xlworksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 0)
                rc += 1

                .Cells(rc, 10).MergeCells = True
                .Cells(rc, 2).Value = companyAdd1 & " " & companyAdd2
                FormatRow(rc, 10, xlworksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 0)
                rc += 1

                .Cells(rc, 10).MergeCells = True
                .Cells(rc, 2).Value = myReportType & " DRUG REGISTER" & " " & "from " & txtDateFrom.Text & " to " & txtDateTo.Text
                FormatRow(rc, 10, xlworksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
                ' Row 5 holds the ten column headings. cc is reset and then advanced once per
                ' column.
                cc = 0
                rc = rc + 1
                cc = cc + 1
                .Cells(rc, cc).Value = "S.No."
                FormatRow(rc, cc, xlworksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                cc = cc + 1
                .Cells(rc, cc).Value = "DATE"
                FormatRow(rc, cc, xlworksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

                cc = cc + 1
                .Cells(rc, cc).Value = "BILL NO."
                FormatRow(rc, cc, xlworksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                cc = cc + 1
                .Cells(rc, cc).Value = "PATIENT NAME"
                FormatRow(rc, cc, xlworksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                cc = cc + 1
                .Cells(rc, cc).Value = "DOCTOR NAME"
                FormatRow(rc, cc, xlworksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

                cc = cc + 1
                .Cells(rc, cc).Value = "DOCTOR ADDRESS"
                FormatRow(rc, cc, xlworksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                cc = cc + 1
                .Cells(rc, cc).Value = "DURG NAME"
                FormatRow(rc, cc, xlworksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

                cc = cc + 1
                .Cells(rc, cc).Value = "BATCH NO."
                FormatRow(rc, cc, xlworksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

                cc = cc + 1
                .Cells(rc, cc).Value = "QTY"
                FormatRow(rc, cc, xlworksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                cc = cc + 1
                .Cells(rc, cc).Value = "UNIT"
                FormatRow(rc, cc, xlworksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            End With
            ' Data rows start at row 6 and number records from 1, matching the printed serials.
            For rl = 1 To repDt.Rows.Count
                repDr = repDt.Rows(rl - 1)
                With xlworksheet
                    rc = rc + 1
                    cc = 0

                    cc = cc + 1
                    .Cells(rc, cc).Value = rl
                    FormatRow(rc, cc, xlworksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    cc = cc + 1
                    ' Dates are written here as dd-MMM-yyyy text, while the printed page uses
                    ' dd-MM-yy.
                    .Cells(rc, cc).Value = Format(Convert.ToDateTime(repDr("date")), "dd-MMM-yyyy")
                    FormatRow(rc, cc, xlworksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    cc = cc + 1
                    .Cells(rc, cc).Value = repDr("vcn")
                    FormatRow(rc, cc, xlworksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    cc = cc + 1
                    .Cells(rc, cc).Value = repDr("gene1")
                    FormatRow(rc, cc, xlworksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    cc = cc + 1
                    .Cells(rc, cc).Value = repDr("gene4")
                    FormatRow(rc, cc, xlworksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    cc = cc + 1
                    .Cells(rc, cc).Value = repDr("gene6")
                    FormatRow(rc, cc, xlworksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    cc = cc + 1
                    .Cells(rc, cc).Value = repDr("billname")
                    FormatRow(rc, cc, xlworksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    cc = cc + 1
                    ' The text number format and the trailing space keep the batch as text, so a
                    ' batch of digits or with leading zeros is not turned into a number.
                    .Cells(rc, cc).NumberFormat = "@"
                    .Cells(rc, cc).Value = repDr("batch") & " "
                    FormatRow(rc, cc, xlworksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    cc = cc + 1
                    .Cells(rc, cc).Value = repDr("qty")

                    FormatRow(rc, cc, xlworksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    cc = cc + 1
                    .Cells(rc, cc).Value = repDr("unit")

                    FormatRow(rc, cc, xlworksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                End With

            Next
            ' Column widths are fitted before the footer is added three rows below the last
            ' record.
            xlworksheet.Columns.AutoFit()
            rc = rc + 3
            cc = 0
            cc = cc + 1
            xlworksheet.Cells(rc, 1).FONT.Name = "Courier New"
            xlworksheet.Cells(rc, 1).Value = "Our software: Waves" & " " & "555-0100"
            FormatRow_Merge(rc, 1, xlworksheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' Report_Summary passes only excel: the workbook is saved and Excel is left visible
            ' for the user.
            If PP = "excel" Then
                xlworkbook.SaveAs(filenam)
                xlapp.Visible = True
            ElseIf PP = "pdf" Then
                xlworksheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, filePath, Excel.XlFixedFormatQuality.xlQualityMinimum, True, False, 1, 10, True)
            Else
                ' In any other mode, every running process named EXCEL is ended, including ones
                ' not started by this method.
                For Each PrKill As Process In Process.GetProcesses
                    If PrKill.ProcessName = "EXCEL" Then
                        PrKill.Kill()
                    End If
                Next
            End If
        Catch ex As Exception
            ' Any failure, such as a save error, is shown in a message box, and the cleanup below
            ' still runs.
            MsgBox(ex.ToString)
        Finally
            ' The COM references are released in Finally, so a failure part way through still
            ' frees them. The workbook and sheet are released only if they were created.
            releaseObject(xlapp)
            If xlworkbook IsNot Nothing Then releaseObject(xlworkbook)
            If xlworksheet IsNot Nothing Then releaseObject(xlworksheet)
            xlapp = Nothing
            xlworkbook = Nothing
            xlworksheet = Nothing
            cc = 0
            rc = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
