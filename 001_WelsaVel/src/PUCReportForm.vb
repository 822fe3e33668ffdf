' Builds a day-wise listing of records from the puc table for a date range and a fuel filter, then
' shows it in a print preview, sends it to the printer, or writes it into a new Excel workbook.
' The four output buttons and PageDown all go through Report. Report disables the form behind a
' wait window, reads the two date boxes and calls Report_DayWise. Report_DayWise fills repDt and
' resets the shared paging fields (curRow, curPage, TotalPage) and the running total totcashSale.
' report_DayWisePrint reads those fields once per page, so Report_DayWise must run before any page
' is drawn. ReportExport reads the same repDt and writes a sheet instead of pages.
Partial Public Class PUCReportForm
    Inherits System.Windows.Forms.Form
#Region "ALL DECLARATION"
    ''' <summary>
    ''' Paging state shared between Report_DayWise, which sets it, and report_DayWisePrint, which
    ''' advances it one page per call; curRow is 1-based.
    ''' </summary>
    Dim TotalPage, RowPerPage, curPage, curRow As Integer
    Public repParty, repCity As String
    Dim repDateFrom, repDateTo As Date
    Dim repNoFrom, repNoTo As String
    Dim repNoFromTO As String
    Dim filtNoFromTo As String
    Dim repItem, repStatus, repOrder, repTotal, repFormat As String
    Dim repDs As DataSet
    Dim repDt As DataTable
    Dim repDa As OleDb.OleDbDataAdapter
    Dim repDr As DataRow
    Dim subCash, SubCr, totCash, totCr, totGross, totDisc, totTax, totOther, totRoff, totTotal, qty, fqty As Double
    Dim meChallan As Boolean
    Dim slMulti As Integer = 1, prMulti As Integer = 1
    Dim ExcelFilename As String
#End Region

    Dim lenOfNo As Integer
    Dim pos As Integer
    Dim poe As Integer
    Dim noString As String = String.Empty
    Dim noStringPrint As String = String.Empty
    Dim lng As Integer
    Dim countBill, countItem, countQty As Double
    ''' <summary>
    ''' totcashSale is the running fee total. The print handler and ReportExport both add to it and
    ''' reset it to zero once the total has been written.
    ''' </summary>
    Dim totcashSale, totcashReturn, totcashTotal As Double
    Dim totcreditSale, totcreditReturn, totcreditTotal As Double

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' The form is centred horizontally using mainwidth and fixed 30 pixels from the top, and both
    ''' date boxes start at today's date.
    ''' </summary>
    Private Sub PUCReportForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Width = 575
        Me.Height = 210
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = 30
        txtDateFrom.Text = Format(Today.Date, "dd-MM-yyyy")
        txtDateTo.Text = Format(Today.Date, "dd-MM-yyyy")
    End Sub

    ''' <summary>
    ''' Shared Enter handler for the three text boxes. It highlights the box, and sending HOME puts
    ''' the caret at the start of the text.
    ''' </summary>
    Private Sub txtReport_Enter(sender As Object, e As System.EventArgs) Handles txtReportFor.Enter, txtDateFrom.Enter, txtDateTo.Enter
        sender.backColor = Color.DarkGreen
        sender.forecolor = Color.White
        SendKeys.Send("{HOME}")
    End Sub

    ''' <summary>
    ''' Only txtReportFor uses this Leave handler; the date boxes restore the same colours at the
    ''' end of their own Leave handlers after checking the date.
    ''' </summary>
    Private Sub txtReport_Leave(sender As Object, e As System.EventArgs) Handles txtReportFor.Leave
        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy
    End Sub

    Private Sub txtDateFrom_Leave(sender As Object, e As System.EventArgs) Handles txtDateFrom.Leave
        ' If the text is not a date, a message is shown and focus is sent back, so the user cannot
        ' move on with an invalid from-date.
        If Not IsDate(txtDateFrom.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
        Else
            ' Only the year is replaced; the day and month are kept. A date before the financial
            ' year start takes the year of financialyearto, and one after the end takes the year of
            ' financialyearfrom. A date still outside (two or more years out) is refused.
            If Convert.ToDateTime(txtDateFrom.Text) < financialyearfrom Or Convert.ToDateTime(txtDateFrom.Text) > financialyearto Then
                SwapDateIntoFinancialYear(txtDateFrom)
            End If
        End If
        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy
    End Sub

    Private Sub txtDateTo_Leave(sender As Object, e As System.EventArgs) Handles txtDateTo.Leave
        ' Same check as the from-date: invalid text keeps the focus here, and an out-of-year date
        ' is moved into the financial year by SwapDateIntoFinancialYear.
        If Not IsDate(txtDateTo.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateTo.Focus()
        Else
            If Convert.ToDateTime(txtDateTo.Text) < financialyearfrom Or Convert.ToDateTime(txtDateTo.Text) > financialyearto Then
                SwapDateIntoFinancialYear(txtDateTo)
            End If
        End If
        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy
    End Sub

    ''' <summary>
    ''' Shared key handler. Escape closes this form and its shadow, re-enables mainform and gives
    ''' focus to its first button; PageDown runs the preview as if the button were clicked.
    ''' txtDateFrom and txtDateTo also have their own KeyDown handlers, so both handlers run for
    ''' those boxes.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReportFor.KeyDown, txtDateFrom.KeyDown, txtDateTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ReportShadowForm.Close()
            mainform.Enabled = True
            loadframe()
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
        If e.KeyCode = Keys.PageDown Then
            btnPreviewReport_Click(btnPreviewReport, New System.EventArgs())
        End If

    End Sub
    ''' <summary>
    ''' Enter moves from the from-date to the to-date, giving a fixed field order: from-date,
    ''' to-date, report-for, preview button.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDateTo.Focus()
        End If
    End Sub
    Private Sub txtDateTo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtReportFor.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtDateFrom.Focus()
        End If
    End Sub
    ''' <summary>
    ''' ChangeTextForAll is given the key code and the allowed choices BOTH, DIESEL and PETROL for
    ''' this box; Enter then moves to the preview button and Up goes back to the to-date.
    ''' </summary>
    Private Sub txtReportFor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReportFor.KeyDown
        Dim X As Integer = e.KeyCode
        ChangeTextForAll(Me, X, txtReportFor, "BOTH,DIESEL,PETROL")
        If X = Keys.Enter Then btnPreviewReport.Focus()
        If e.KeyCode = Keys.Up Then txtDateTo.Focus()
    End Sub


    ''' <summary>
    ''' Shared Enter and Leave handlers invert the colours of whichever of the five buttons has the
    ''' focus.
    ''' </summary>
    Private Sub btnPreviewReport_Enter(sender As Object, e As System.EventArgs) Handles btnPreviewReport.Enter, btnExcel.Enter, btnEmail.Enter, btnCancelReort.Enter, btnPrintReport.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnPreviewReport_Leave(sender As Object, e As System.EventArgs) Handles btnPreviewReport.Leave, btnExcel.Leave, btnEmail.Leave, btnCancelReort.Leave, btnPrintReport.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Holds the last chosen output ("view", "print", "excel" or "email"). Each button stores it
    ''' here and passes it to Report.
    ''' </summary>
    Public print As String = String.Empty
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        print = "view"
        Report(print)
    End Sub
    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        print = "print"
        Report(print)
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        print = "excel"
        Report(print)
    End Sub
    Private Sub btnEmail_Click(sender As Object, e As EventArgs) Handles btnEmail.Click
        print = "email"
        Report(print)
    End Sub

    ''' <summary>
    ''' Cancel performs the same close and return to mainform as Escape in the text boxes.
    ''' </summary>
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ReportShadowForm.Close()
        mainform.Enabled = True
        loadframe()
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
    ''' <summary>
    ''' Public settings that other code fills in before the form is used. Of these, Report reads
    ''' only myReportType, and only "daily" produces any output.
    ''' </summary>
    Public myReportFor, myReportType As String
    Public myPartyCodeList, myCityCodeList, myAreaCodeList, myMrId, myRoutCodeList, mySeries, myStore, myStoreName, myOperatorList As String
    Public mySalesLedgerCodeList, mySalesTaxLedgerCodeList As String
    ''' <summary>
    ''' Runs a report for the output kind pp. The form is disabled and a wait window is shown and
    ''' repainted before the query, so the user sees it while the data loads. Both are closed again
    ''' once Report_DayWise returns.
    ''' </summary>
    Public Sub Report(ByVal pp As String)
        Me.Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()

        ' The text boxes are parsed and formatted down to the day, so the range bounds carry no
        ' time part.
        repDateFrom = Format(Convert.ToDateTime(txtDateFrom.Text), "dd-MM-yyyy")
        repDateTo = Format(Convert.ToDateTime(txtDateTo.Text), "dd-MM-yyyy")
        ' The "monthly" branch does nothing, so for that type the wait window just opens and
        ' closes.
        If myReportType = "daily" Then
            Report_DayWise(pp)
        ElseIf myReportType = "monthly" Then
        End If
        pleasewaitform.Close()
        WaitShadow.Close()
        ' With rows in preview mode the form stays disabled while PrintPriviewForm is open.
        ' AndAlso stops before repDt is read when the type is not "daily". In every other case the
        ' form is enabled again here.
        If Not (pp = "view" AndAlso myReportType = "daily" AndAlso repDt.Rows.Count > 0) Then Me.Enabled = True
        ' After printing or exporting, focus returns to the from-date so another range can be
        ' entered.
        If pp = "print" Or pp = "excel" Then
            txtDateFrom.Focus()
        End If
    End Sub

#Region "Day-Wise"


    ''' <summary>
    ''' Loads the rows for the range and the fuel filter into repDt, works out the page count and
    ''' resets the paging state, then chooses the output. The PrintPage handler is attached before
    ''' any printing so that preview or Print can call report_DayWisePrint page by page.
    ''' </summary>
    Public Sub Report_DayWise(ByVal pp As String)
        Dim PrintDocument1 As New System.Drawing.Printing.PrintDocument
        Dim message As String = String.Empty
        AddHandler PrintDocument1.PrintPage, AddressOf report_DayWisePrint


        Dim cn As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        Dim da As OleDb.OleDbDataAdapter
        Dim dt As DataTable
        cn = New OleDb.OleDbConnection
        cn.ConnectionString = CompanyModule.connectionString
        cn.Open()
        ' 45 rows per page; the page count below and the row loop in the print handler both depend
        ' on this value.
        RowPerPage = 45

        cmd = New OleDb.OleDbCommand
        cmd.Connection = cn

        ' OleDb uses positional ? placeholders, so the two AddWithValue calls below must stay in
        ' this order; their names are ignored.
        cmd.CommandText = "select * from puc where dates>=? and dates<=? "
        ' BOTH, or any other text, adds no fuel condition. PETROL means every fuel type other than
        ' DIESEL, so rows with another fuel type also land in the PETROL report.
        If txtReportFor.Text = "DIESEL" Then
            cmd.CommandText += " and fueltype='DIESEL' "
        ElseIf txtReportFor.Text = "PETROL" Then
            cmd.CommandText += " and fueltype<>'DIESEL' "
        End If
        ' Rows are listed by puctext in descending order; both the printed pages and the Excel
        ' sheet use this order.
        cmd.CommandText += " order by puctext desc"

        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)

        dt = New DataTable
        da = New OleDb.OleDbDataAdapter(cmd)
        da.Fill(dt)
        cn.Close()
        repDt = New DataTable
        ' repDt is a copy of the filled table, and both report_DayWisePrint and ReportExport read
        ' from it.
        repDt = dt.Copy
        totcashSale = 0
        ' The division result is rounded to an Integer and then corrected upwards. For 50 rows,
        ' 50/45 rounds to 1 and 1*45 < 50, so TotalPage becomes 2. For 70 rows, 70/45 rounds to 2
        ' and 90 >= 70, so it stays 2. For 90 rows it is exactly 2.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1

        totCash = 0
        totCr = 0

        ' Printing starts from the first row and page; these must be reset before the document is
        ' handed over, because the handler continues from wherever they were left.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            ' "view" gives the document to the preview control, which raises PrintPage to draw the
            ' pages. "print" sends it straight to the printer. Any other value, including "excel"
            ' and "email", ends in ReportExport.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDocument1
            ElseIf pp = "print" Then
                PrintDocument1.DocumentName = "WAVES-PUC-DailyReport"
                PrintDocument1.Print()
            Else
                ReportExport()
            End If
        Else
            ' With no rows nothing is shown or exported, and the form is enabled again here.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Draws one page. Each page gets the company heading, the date range and the column titles,
    ''' followed by up to RowPerPage rows starting at curRow. curRow and curPage are moved on and
    ''' HasMorePages is set while pages remain. The fee total is built up across pages and printed
    ''' only on the last page.
    ''' </summary>
    Public Sub report_DayWisePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim xcor As Double
        Dim PrintFont As Font
        Dim printbrush As SolidBrush
        Dim printPen As Pen
        Dim printPoint As Point
        Dim printPoint1 As Point
        Dim mystring As String
        Dim prntTextSize As SizeF
        Dim repDate As String = String.Empty

        mystring = String.Empty
        ' The page number is printed only when the report has more than one page.
        If TotalPage > 1 Then
            mystring = "Page : " & curPage & " of " & TotalPage
            PrintFont = New Font("Courier New", 10.0, FontStyle.Regular)
            prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
            printbrush = New SolidBrush(Color.Black)
            ' Right-aligns the text so it ends at x = 800 (50 + 750 - width).
            printPoint = New Point(50 + (750 - prntTextSize.Width), 10)
            e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)
        End If

        xcor = 30
        PrintFont = New Font("Times New Roman", 24.0, FontStyle.Bold)
        prntTextSize = New SizeF(e.Graphics.MeasureString(compname, PrintFont))
        printbrush = New SolidBrush(Color.Blue)
        ' Centres the text between x = 50 and 850. For a title 300 wide, x = 50 + (800 - 300) / 2
        ' = 300.
        printPoint = New Point(50 + (800 - prntTextSize.Width) / 2, xcor)
        e.Graphics.DrawString(compname, PrintFont, printbrush, printPoint)

        '********* Company Address **********'
        PrintFont = New Font("Arial", 10.0, FontStyle.Regular)
        xcor = xcor + 40
        prntTextSize = New SizeF(e.Graphics.MeasureString(companyadd, PrintFont))
        printbrush = New SolidBrush(Color.Black)
        printPoint = New Point(50 + (800 - prntTextSize.Width) / 2, xcor)
        e.Graphics.DrawString(companyadd, PrintFont, printbrush, printPoint)

        xcor = xcor + 20
        prntTextSize = New SizeF(e.Graphics.MeasureString(companyAdd1, PrintFont))
        printbrush = New SolidBrush(Color.Black)
        printPoint = New Point(50 + (800 - prntTextSize.Width) / 2, xcor)
        e.Graphics.DrawString(companyAdd1, PrintFont, printbrush, printPoint)

        xcor = xcor + 20
        prntTextSize = New SizeF(e.Graphics.MeasureString(compphon, PrintFont))
        printbrush = New SolidBrush(Color.Black)
        printPoint = New Point(50 + (800 - prntTextSize.Width) / 2, xcor)
        e.Graphics.DrawString(compphon, PrintFont, printbrush, printPoint)

        PrintFont = New Font("Arial", 10.0, FontStyle.Regular)
        xcor = xcor + 30
        mystring = "DAY SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        PrintFont = New Font("Courier New", 14.0, FontStyle.Bold)
        prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
        printbrush = New SolidBrush(Color.Black)
        printPoint = New Point(50 + (800 - prntTextSize.Width) / 2, xcor)
        e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)

        printPen = New Pen(Color.Black, 1)
        xcor = xcor + 20
        printPoint = New Point(50, xcor)
        printPoint1 = New Point(800, xcor)
        e.Graphics.DrawLine(printPen, printPoint, printPoint1)

        xcor = xcor + 15
        PrintFont = New Font("Arial Narrow", 9.0, FontStyle.Bold)

        mystring = "PUC NUMBER"
        prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
        printbrush = New SolidBrush(Color.Black)
        printPoint = New Point(50, xcor)
        e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)

        mystring = "TIME"
        prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
        printbrush = New SolidBrush(Color.Black)
        printPoint = New Point(180, xcor)
        e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)

        mystring = "VEHICLE NO."
        prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
        printbrush = New SolidBrush(Color.Black)
        printPoint = New Point(250, xcor)
        e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)

        mystring = "MAKE"
        prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
        printbrush = New SolidBrush(Color.Black)
        printPoint = New Point(350, xcor)
        e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)

        mystring = "MODEL"
        prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
        printbrush = New SolidBrush(Color.Black)
        printPoint = New Point(450, xcor)
        e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)

        mystring = "CATG."
        prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
        printbrush = New SolidBrush(Color.Black)
        printPoint = New Point(520, xcor)
        e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)

        mystring = "M.YEAR"
        prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
        printbrush = New SolidBrush(Color.Black)
        printPoint = New Point(600, xcor)
        e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)

        mystring = "FUEL"
        prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
        printbrush = New SolidBrush(Color.Black)
        printPoint = New Point(665, xcor)
        e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)

        mystring = "AMOUNT"
        prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
        printbrush = New SolidBrush(Color.Black)
        ' Right-aligns the text in a 70-wide column ending at x = 780. A width of 40 gives x =
        ' 740. The fee values below use the same rule so the figures line up.
        printPoint = New Point(710 + (70 - prntTextSize.Width), xcor)
        e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)


        xcor = xcor + 20
        printPoint = New Point(50, xcor)
        printPoint1 = New Point(800, xcor)
        e.Graphics.DrawLine(printPen, printPoint, printPoint1)

        ' Moving back 10 here and forward 18 at the start of each row puts the first data row 8
        ' below the rule line.
        xcor = xcor - 10
        Dim PrintFontItem As New Font("Arial", 12.0, FontStyle.Bold)

        Dim rowCount As Integer = 0
        ' d counts from 1, matching curRow, so the table index is d - 1.
        For d As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(d - 1)
            PrintFont.Dispose()
            PrintFont = New Font("Arial Narrow", 8.0, FontStyle.Regular)
            rowCount += 1

            xcor = xcor + 18
            mystring = repDr.Item("puctext")
            prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
            printbrush = New SolidBrush(Color.Black)
            printPoint = New Point(50, xcor)
            e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)
            printbrush.Dispose()

            mystring = Format(Convert.ToDateTime(repDr.Item("times")), "hh:mm tt")
            prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
            printbrush = New SolidBrush(Color.Black)
            printPoint = New Point(180, xcor)
            e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)
            printbrush.Dispose()

            mystring = repDr.Item("vehicleno")
            prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
            printbrush = New SolidBrush(Color.Black)
            printPoint = New Point(250, xcor)
            e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)
            printbrush.Dispose()

            mystring = repDr.Item("make")
            prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
            printbrush = New SolidBrush(Color.Black)
            printPoint = New Point(350, xcor)
            e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)
            printbrush.Dispose()

            mystring = repDr.Item("model")
            prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
            printbrush = New SolidBrush(Color.Black)
            printPoint = New Point(450, xcor)
            e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)
            printbrush.Dispose()

            ' Appending String.Empty makes the value a string before Mid cuts the category to at
            ' most 15 characters; the fuel type is cut to 10 the same way.
            mystring = Mid(repDr.Item("categary") & String.Empty, 1, 15)
            prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
            printbrush = New SolidBrush(Color.Black)
            printPoint = New Point(520, xcor)
            e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)
            printbrush.Dispose()

            mystring = repDr.Item("years") & String.Empty
            prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
            printbrush = New SolidBrush(Color.Black)
            printPoint = New Point(600, xcor)
            e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)
            printbrush.Dispose()

            mystring = Mid(repDr.Item("fueltype") & String.Empty, 1, 10)
            prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
            printbrush = New SolidBrush(Color.Black)
            printPoint = New Point(665, xcor)
            e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)
            printbrush.Dispose()

            ' Val reads the fee as a number (text with no leading number gives 0), which is then
            ' shown with two decimals.
            mystring = Format(Val(repDr.Item("fees") & String.Empty), "0.00")
            prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
            printbrush = New SolidBrush(Color.Black)
            printPoint = New Point(710 + (70 - prntTextSize.Width), xcor)
            e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)
            printbrush.Dispose()

            totcashSale += Val(repDr.Item("fees") & String.Empty)
            ' Once a page holds RowPerPage rows, the next row is remembered and the loop stops.
            ' For 50 rows, page 1 prints rows 1 to 45 and sets curRow = 46, and page 2 prints rows
            ' 46 to 50. On the last page the loop runs out on its own and curRow is not changed.
            If rowCount >= RowPerPage Then
                curRow = d + 1
                Exit For
            End If
        Next d

        xcor = xcor + 25
        printPoint = New Point(50, xcor)
        printPoint1 = New Point(800, xcor)
        e.Graphics.DrawLine(printPen, printPoint, printPoint1)

        ' Setting HasMorePages makes the PrintDocument call this handler again for the next page.
        ' The footer tells the reader which page comes next.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            xcor = xcor + 10
            PrintFont = New Font("Arial", 10.0, FontStyle.Regular)
            mystring = "Continue on Page " & curPage
            prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
            printbrush = New SolidBrush(Color.Black)
            printPoint = New Point(50 + (750 - prntTextSize.Width), xcor)
            e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)
        Else
            xcor = xcor + 10
            mystring = "Grand Totals : "
            prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFontItem))
            printbrush = New SolidBrush(Color.Black)
            printPoint = New Point(50, xcor)
            e.Graphics.DrawString(mystring, PrintFontItem, printbrush, printPoint)

            ' A zero total is printed as "-". The total is then reset so the next run starts from
            ' zero.
            If Val(totcashSale) <> 0 Then mystring = Format(Val(totcashSale), "0.00") Else mystring = "-"
            prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
            printbrush = New SolidBrush(Color.Black)
            printPoint = New Point(710 + (70 - prntTextSize.Width), xcor)
            e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)
            totcashSale = 0

            xcor = xcor + 19
            printPoint = New Point(50, xcor)
            printPoint1 = New Point(800, xcor)
            e.Graphics.DrawLine(printPen, printPoint, printPoint1)
            xcor = xcor + 1

            PrintFont = New Font("Arial", 7.0, FontStyle.Regular)
            mystring = "**** End of document ****"
            prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
            printbrush = New SolidBrush(Color.Black)
            printPoint = New Point(50 + (750 - prntTextSize.Width), xcor)
            e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)

            ' Setting.PrintReportDateTime selects the print stamp: "N" none, "D" the date, "T" the
            ' date and time.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    mystring = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    mystring = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                prntTextSize = New SizeF(e.Graphics.MeasureString(mystring, PrintFont))
                printbrush = New SolidBrush(Color.Black)
                printPoint = New Point(50, xcor)
                e.Graphics.DrawString(mystring, PrintFont, printbrush, printPoint)
            End If
            e.HasMorePages = False
        End If
    End Sub

    ''' <summary>
    ''' Starts Excel through Office interop and fills the first sheet of a new workbook. It writes
    ''' four merged heading rows, one row of column titles, one row per record in repDt, and the fee
    ''' total in column 9. The workbook is then left open in a visible Excel window, not saved here.
    ''' </summary>
    Public Sub ReportExport()
        Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application()
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim colIndex As Integer = 0
        Dim rowIndex As Integer = 1

        Dim filename As String
        filename = My.Application.Info.DirectoryPath & "\reports\temp.xls"
        Dim fileCopy As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            xlWorkBook = xlApp.Workbooks.Add(System.Reflection.Missing.Value)
            xlWorkSheet = xlWorkBook.ActiveSheet
            colIndex = 1
            rowIndex = 1

            xlWorkSheet.Cells(rowIndex, 9).MergeCells = True
            xlWorkSheet.Cells(rowIndex, 2).Value = compname
            FormatRow(rowIndex, 9, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            rowIndex += 1

            xlWorkSheet.Cells(rowIndex, 9).MergeCells = True
            xlWorkSheet.Cells(rowIndex, 2).Value = companyadd
            FormatRow(rowIndex, 9, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            rowIndex += 1
            xlWorkSheet.Cells(rowIndex, 9).MergeCells = True
            xlWorkSheet.Cells(rowIndex, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(rowIndex, 9, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            rowIndex += 1

            xlWorkSheet.Cells(rowIndex, 9).MergeCells = True
            xlWorkSheet.Cells(rowIndex, 2).Value = "Report From " & repDateFrom & " To " & repDateTo
            FormatRow(rowIndex, 9, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' colIndex is 1 here, so only column 1 is auto-fitted. It is then set to 0 so that the
            ' += 1 below puts the first column title in column 1.
            xlWorkSheet.Range(xlWorkSheet.Cells(rowIndex, colIndex), xlWorkSheet.Cells(rowIndex, 1)).EntireColumn.AutoFit()
            colIndex = 0
            rowIndex += 1

            colIndex += 1
            xlWorkSheet.Cells(rowIndex, colIndex).Value = "PUC NUMBER"
            FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)


            colIndex += 1
            xlWorkSheet.Cells(rowIndex, colIndex).Value = "TIME"
            FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)

            colIndex += 1
            xlWorkSheet.Cells(rowIndex, colIndex).Value = "VEHICLE NO."
            FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colIndex += 1
            xlWorkSheet.Cells(rowIndex, colIndex).Value = "MAKE"
            FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colIndex += 1
            xlWorkSheet.Cells(rowIndex, colIndex).Value = "MODEL"
            FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colIndex += 1
            xlWorkSheet.Cells(rowIndex, colIndex).Value = "CATEGARY"
            FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colIndex += 1
            xlWorkSheet.Cells(rowIndex, colIndex).Value = "M.YEAR"
            FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colIndex += 1
            xlWorkSheet.Cells(rowIndex, colIndex).Value = "FUEL"
            FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colIndex += 1
            xlWorkSheet.Cells(rowIndex, colIndex).Value = "AMOUNT"
            FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' colIndex goes back to 0 for each record, so the nine values land in columns 1 to 9
            ' under the matching titles.
            For Each dw As DataRow In repDt.Rows
                rowIndex += 1
                colIndex = 0

                colIndex += 1
                xlWorkSheet.Cells(rowIndex, colIndex).Value = dw.Item("puctext")
                FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                colIndex += 1
                xlWorkSheet.Cells(rowIndex, colIndex).Value = Format(Convert.ToDateTime(dw.Item("times")), "hh:mm tt")
                FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)

                colIndex += 1
                xlWorkSheet.Cells(rowIndex, colIndex).Value = dw.Item("vehicleno")
                FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                colIndex += 1
                xlWorkSheet.Cells(rowIndex, colIndex).Value = dw.Item("make")
                FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                colIndex += 1
                xlWorkSheet.Cells(rowIndex, colIndex).Value = dw.Item("model")
                FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                colIndex += 1
                xlWorkSheet.Cells(rowIndex, colIndex).Value = dw.Item("categary")
                FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                colIndex += 1
                xlWorkSheet.Cells(rowIndex, colIndex).Value = dw.Item("years")
                FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                colIndex += 1
                xlWorkSheet.Cells(rowIndex, colIndex).Value = dw.Item("fueltype")
                FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                colIndex += 1
                xlWorkSheet.Cells(rowIndex, colIndex).Value = dw.Item("fees")
                FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                ' "FEES" finds the fees column because DataRow lookup by column name ignores case
                ' when there is no exact match.
                totcashSale += Val(dw.Item("FEES") & String.Empty)
            Next dw

            ' The total goes in column 9, under AMOUNT, one row below the last record; totcashSale
            ' is then cleared for the next run.
            rowIndex += 1
            colIndex = 9
            xlWorkSheet.Cells(rowIndex, colIndex).Value = totcashSale
            FormatRow(rowIndex, colIndex, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
            totcashSale = 0
            xlWorkSheet.Columns.AutoFit()
            xlApp.Visible = True
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            MsgBox(ex.ToString())
        Finally
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            colIndex = Nothing
            rowIndex = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Opens WavesMailerForm filled in with a subject and message built from the report range, and
    ''' puts ExcelFilename into the "note" cell of the attachment grid. The form is disabled while
    ''' the mailer is shown, and the mailer is told to return focus to the from-date.
    ''' </summary>
    Private Sub Email_send()
        Me.Focus()
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to "
        pleasewaitform.Refresh()
        pleasewaitform.Close()
        WaitShadow.Close()

        ' The subject and message show the dates as dd-MMM-yyyy, while the printed heading uses
        ' dd-MM-yyyy.
        Dim mySub As String = "Bill Wise Report from " & Format(repDateFrom, "dd-MMM-yyyy") & " To " & Format(repDateTo, "dd-MMM-yyyy")

        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = txtDateFrom
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = mySub

        WavesMailerForm.txtMessage.Text = "Dear Sir," & vbCrLf & "Please find herewith your Bill Wise Report from " & Format(repDateFrom, "dd-MMM-yyyy") & " To " & Format(repDateTo, "dd-MMM-yyyy") & vbCrLf & vbCrLf & "Thanks"
        ' The value is written to row 0, so this expects the mailer grid to be empty before the
        ' row is added.
        WavesMailerForm.DGV.Rows.Add()

        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename
        ShadowForm2.ShadoAlign(WavesMailerForm)

        WavesMailerForm.txtTo.Focus()
        ' Focus goes to the To box before Get_email_id is called on the mailer form.
        WavesMailerForm.Get_email_id()

    End Sub

End Class
