' Builds a list of outstanding amounts on water bill accounts from the filter boxes and sends it
' to a laser print preview or printer, a dot-matrix text layout, an Excel sheet or the mailer
' form. Report disables the form and shows the wait form. Report_MonthWiseAsync then queries
' waterBills joined to ledgername, copies each result into repDt and sums the outstanding amounts
' into out. Every renderer reads repDt, out, totalPage and RowPerPage, and the laser and
' dot-matrix paths also move the shared curRow and curPage cursors, so the query step must run
' before any of them. The Excel export runs on a worker task and reports progress back through
' Progress objects.
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Threading.Tasks

Public Class WaterWorksOutStandigReportForm
    ''' <summary>
    ''' Comma list of choices for txtOrderType, filled by Get_Types on load: ALL, BLANK, then each
    ''' distinct non-empty type from waterBills.
    ''' </summary>
    Dim types As String = String.Empty
    ''' <summary>
    ''' Output mode of the last button press (view, print, excel or email), passed on to Report.
    ''' </summary>
    Public print As String = String.Empty
    Dim lenOfNo As Integer
    Dim pos As Integer
    Dim poe As Integer
    Dim noString As String = String.Empty
    Dim noStringPrint As String = String.Empty
    Dim lng As Integer
    Dim countBill As Double
    Dim countItem As Double
    Dim countQty As Double

    Dim headLength As Integer = 0
    Dim dtHead As DataTable
    Dim totcashSale As Double
    Dim totcashReturn As Double
    Dim totcashTotal As Double
    Dim totcreditSale As Double
    Dim totcreditReturn As Double
    Dim totcreditTotal As Double
    ''' <summary>
    ''' Report rows built by Report_MonthWiseAsync. Every column is a string, out included, and
    ''' every row has tp set to row, the only kind the renderers output.
    ''' </summary>
    Dim repDt As DataTable
    ''' <summary>
    ''' 1-based index into repDt of the next row to print. It is kept between PrintPage calls so
    ''' each page resumes where the previous one stopped, and it is reset to 1 after the last page.
    ''' </summary>
    Dim curRow As Integer
    ''' <summary>
    ''' 1-based number of the page being produced, compared with totalPage to decide whether another
    ''' page follows.
    ''' </summary>
    Dim curPage As Integer
    ''' <summary>
    ''' Workbook name that Email_send places in the mailer's attachment grid.
    ''' </summary>
    Dim ExcelFilename As String
    ''' <summary>
    ''' Rows per page: 50 for LASER and 62 for any other format. It is set at the start of each
    ''' report run and used to compute totalPage.
    ''' </summary>
    Dim RowPerPage As Double

    '=============================
    Dim waterchg As Double
    ''' <summary>
    ''' Together with waterchg and the fields below, these totals fill the TOTALS row written by
    ''' ReportExport_Old.
    ''' </summary>
    Dim fix As Double
    ''' <summary>
    ''' Grand total of the outstanding amounts, reset and summed by Report_MonthWiseAsync and
    ''' printed in the laser and dot-matrix footers.
    ''' </summary>
    Dim out As Double
    Dim mrent As Double
    Dim total As Double
    Dim deposit As Double
    Dim rebet As Double
    Dim outst As Double
    Dim cnt As Double
    '=============================

    Dim myProgress As Progress(Of Integer)
    ''' <summary>
    ''' The three reporters are created in ReportExport_Generate on the UI thread, so their
    ''' callbacks update the wait form's bar and label from the worker task without cross-thread
    ''' access.
    ''' </summary>
    Dim myMaxCount As Progress(Of Integer)
    Dim MyProgressName As Progress(Of String)
    Dim ExcelReturnStatus As Boolean = True     ''It is use for Excel Generat Method "ReportExport_Generate"

    Public Sub New()
        InitializeComponent()
        ' Attaches the form to MainMdi as an MDI child and shows mainform before this form itself
        ' is displayed.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub WaterWorksOutStandigReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        ' Sizes the form to 585 by 371 and centres it on mainwidth and mainheight2; with mainwidth
        ' 1365 the left edge lands at (1365 - 585) / 2 = 390. Get_Types runs here so the type list
        ' exists before txtOrderType is used.
        Me.Width = 585 : Me.Height = 371
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        Get_Types()
    End Sub
    ''' <summary>
    ''' Reads the distinct non-empty type values from waterBills by grouping on type, and builds the
    ''' comma list kept in types, always starting with ALL and BLANK. With stored types A and B the
    ''' result is ALL,BLANK,A,B; with none it is just ALL,BLANK.
    ''' </summary>
    Private Sub Get_Types()
        types = String.Empty
        Dim adp As OleDbDataAdapter
        Dim dt As DataTable
        Dim dtr As DataRow
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cm As New OleDbCommand
        cm.Connection = cn
        cm.CommandText = "select [type] from waterBills where [type] is not null and [type]<>''  group by [type]"
        adp = New OleDbDataAdapter(cm)
        dt = New DataTable
        adp.Fill(dt)
        cn.Close()
        types = "ALL" & "," & "BLANK"
        If dt.Rows.Count > 0 Then
            For Each dtr In dt.Rows
                types = types & "," & dtr.Item("type")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Shared by the six entry boxes: the focused box turns white on blue, and it goes back to blue
    ''' on light cyan when focus leaves.
    ''' </summary>
    Private Sub txtFormatReport_Enter(sender As Object, e As EventArgs) Handles txtOrder.Enter, txtFormatReport.Enter, txtAmount.Enter, txtSign.Enter, txtFrom.Enter, txtDC.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub txtFormatReport_Leave(sender As Object, e As EventArgs) Handles txtOrder.Leave, txtFormatReport.Leave, txtAmount.Leave, txtSign.Leave, txtFrom.Leave, txtDC.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.LightCyan
    End Sub
    ''' <summary>
    ''' Up arrow sends Shift+Tab, which moves focus back one control in tab order, so the boxes can
    ''' be walked in both directions.
    ''' </summary>
    Private Sub txtAmount_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOrder.KeyDown, txtFormatReport.KeyDown, txtAmount.KeyDown, txtSign.KeyDown, txtFrom.KeyDown, txtDC.KeyDown
        If e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    ''' <summary>
    ''' In each entry box, Enter (key code 13) moves focus to the next box and Esc (27) runs the
    ''' cancel handler. The forward order is txtAmount, txtSign, txtFrom, txtDC, txtOrder, then
    ''' txtOrderType only when ordering by TYPE, then txtFormatReport and the preview button.
    ''' </summary>
    Private Sub txtAmount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAmount.KeyPress
        If Asc(e.KeyChar) = 13 Then
            txtSign.Focus()
        ElseIf Asc(e.KeyChar) = 27 Then
            btnCancelReort_Click(btnCancelReort, New System.EventArgs)
        End If
    End Sub
    Private Sub txtSign_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSign.KeyPress
        ' ChangeTextForAll receives the key and the comma list of choices for this box. Of these,
        ' ALL adds no amount condition to the query; each of the other four becomes a comparison
        ' between w.nout and Val(txtAmount.Text).
        ChangeTextForAll(Me, Asc(e.KeyChar), txtSign, ">=,<=,>,<,ALL")
        If Asc(e.KeyChar) = 13 Then
            txtFrom.Focus()
        ElseIf Asc(e.KeyChar) = 27 Then
            btnCancelReort_Click(btnCancelReort, New System.EventArgs)
        End If
    End Sub
    Private Sub txtFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFrom.KeyPress
        If Asc(e.KeyChar) = 13 Then
            txtDC.Focus()
        ElseIf Asc(e.KeyChar) = 27 Then
            btnCancelReort_Click(btnCancelReort, New System.EventArgs)
        End If
    End Sub
    Private Sub txtDC_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDC.KeyPress
        ' In the query, YES adds no condition, NO keeps bills with W.rashi above zero, and ONLY
        ' keeps bills whose W.rashi is zero.
        ChangeTextForAll(Me, Asc(e.KeyChar), txtDC, "YES,NO,ONLY")
        If Asc(e.KeyChar) = 13 Then
            txtOrder.Focus()
        ElseIf Asc(e.KeyChar) = 27 Then
            btnCancelReort_Click(btnCancelReort, New System.EventArgs)
        End If
    End Sub
    Private Sub txtOrder_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOrder.KeyPress
        ' The chosen value sets the ORDER BY clause. TYPE also enables the type filter fed by
        ' txtOrderType.
        ChangeTextForAll(Me, Asc(e.KeyChar), txtOrder, "COMPUTER NO.,TYPE,SERIES")
        If Asc(e.KeyChar) = 13 Then
            ' Only the TYPE order has a further box to fill, so Enter goes to txtOrderType in that
            ' case and skips it otherwise.
            If txtOrder.Text = "TYPE" Then
                txtOrderType.Focus()
            Else
                txtFormatReport.Focus()
            End If
        ElseIf Asc(e.KeyChar) = 27 Then
            btnCancelReort_Click(btnCancelReort, New System.EventArgs)
        End If
    End Sub
    Private Sub txtOrder_TextChanged(sender As Object, e As EventArgs) Handles txtOrder.TextChanged
        ' txtOrderType is shown only while txtOrder reads TYPE, which matches the condition under
        ' which Report_MonthWiseAsync reads it.
        If txtOrder.Text = "TYPE" Then
            txtOrderType.Visible = True
        Else
            txtOrderType.Visible = False
        End If
    End Sub
    Private Sub txtOrderType_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOrderType.KeyPress
        ' The choices come from the types list built on load. ALL means no type filter, and BLANK
        ' selects bills whose type is empty or null.
        ChangeTextForAll(Me, Asc(e.KeyChar), txtOrderType, types)
        If Asc(e.KeyChar) = 13 Then
            txtFormatReport.Focus()
        ElseIf Asc(e.KeyChar) = 27 Then
            btnCancelReort_Click(btnCancelReort, New System.EventArgs)
        End If
    End Sub
    Private Sub txtFormatReport_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFormatReport.KeyPress
        ' LASER draws through the PrintDocument handler at 50 rows a page; DOT MATRIX also builds
        ' the fixed-width text table, at 62 rows a page.
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFormatReport, "LASER,DOT MATRIX")
        If Asc(e.KeyChar) = 13 Then
            btnPreviewReport.Focus()
        ElseIf Asc(e.KeyChar) = 27 Then
            btnCancelReort_Click(btnCancelReort, New System.EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Same focus highlighting for the five buttons, restoring a white background on leave.
    ''' </summary>
    Private Sub btnPreviewReport_Enter(sender As Object, e As EventArgs) Handles btnPreviewReport.Enter, btnPrintReport.Enter, btnExcel.Enter, btnEmail.Enter, btnCancelReort.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub btnPreviewReport_Leave(sender As Object, e As EventArgs) Handles btnPreviewReport.Leave, btnPrintReport.Leave, btnExcel.Leave, btnEmail.Leave, btnCancelReort.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        ' Each output button records its mode in print and hands it to Report, which runs the
        ' shared query and branches on the mode.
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
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        ' Closes this form and its shadow, re-enables mainform and returns focus to its first
        ' button. The Esc key in every entry box calls this handler too.
        Me.Close()
        ReportShadowForm.Close()
        mainform.Enabled = True
        loadframe()
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    ''' <summary>
    ''' Disables the form, shows the wait form, then starts Report_MonthWiseAsync. That async method
    ''' runs synchronously up to its first Await, so for view, print and email the whole report is
    ''' produced before the call returns. Only the Excel path returns early, at the Await on the
    ''' worker task.
    ''' </summary>
    Sub Report(pp As String)
        Me.Enabled = False

        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Getting Data"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()

        ' The continuation runs on the UI thread through the captured synchronization context and
        ' acts only on a faulted task: it shows the inner exception, closes the wait forms and
        ' re-enables the form. A successful task does nothing here, since each branch does its own
        ' cleanup.
        Report_MonthWiseAsync(pp).ContinueWith(Sub(t)
                                                   If t.IsFaulted Then
                                                       MsgBox(t.Exception.InnerException.ToString)
                                                       pleasewaitform.Close()
                                                       WaitShadow.Close()
                                                       Me.Enabled = True
                                                   End If
                                               End Sub, TaskScheduler.FromCurrentSynchronizationContext())

        ' These lines run as soon as the async call returns, which for Excel is while the worker
        ' task is still filling the sheet. The bar starts at zero with totalRows as its limit
        ' until ReportMaxCount_PleasewaitFormPgBar replaces it.
        ExcelReturnStatus = False
        pleasewaitform.lblMsg2.Text = "Generating Report"
        pleasewaitform.pgBar.Visible = True
        pleasewaitform.pgBar.Value = 0
        pleasewaitform.pgBar.Maximum = totalRows

    End Sub
    ''' <summary>
    ''' PrintPage handler for the laser layout, called once per page for both preview and printing.
    ''' It draws the headings, then rows from curRow until RowPerPage rows are drawn, and sets
    ''' HasMorePages by comparing curPage with totalPage. Vertical positions are tracked in xPos:
    ''' title at 30, report title at 60, a rule at 80, column headings at 90 and 105, a rule at 125,
    ''' and the first data row at 133, each row 18 below the last.
    ''' </summary>
    Sub report_MonthWisePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim blankLine As String = String.Empty
        Dim xPos As Double
        Dim pen As Pen
        Dim pointf As Point
        Dim pointt As Point
        Dim font As Font
        Dim pagePageNo As String = String.Empty
        Dim PageNoWidth As SizeF
        Dim pageNoBrush As SolidBrush
        Dim pageNoPointf As Point


        ' The page counter appears only when the report spans more than one page. It is
        ' right-aligned so its right edge sits at x = 800.
        If totalPage > 1 Then
            pagePageNo = "Page : " & curPage & " of " & totalPage
            font = New Font("Courier New", 10, FontStyle.Regular)
            PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
            pageNoBrush = New SolidBrush(Color.Black)
            pageNoPointf = New Point(50 + (750 - PageNoWidth.Width), 10)
            e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)
        End If

        xPos = 30
        'Print Heading 1
        font = New Font("Times New Roman", 24, FontStyle.Bold)
        Dim titleWidth As SizeF = e.Graphics.MeasureString(compname, font)
        Dim titleBrush As SolidBrush = New SolidBrush(Color.Blue)
        ' Centred on x = 450: a title 300 wide starts at 50 + (800 - 300) / 2 = 200.
        Dim titlePointf As Point = New Point(50 + (800 - titleWidth.Width) / 2, xPos)
        e.Graphics.DrawString(compname, font, titleBrush, titlePointf)
        font = New Font("Arial", 10, FontStyle.Regular)

        'Print Heading 2
        xPos = xPos + 30
        ' Unlike the dot-matrix heading, this one takes the month range from TxtMonthFrom and
        ' TxtMonthTo as typed.
        pagePageNo = "OUTSTANDING LIST OF MONTH " & TxtMonthFrom.Text & " To " & TxtMonthTo.Text
        font = New Font("Courier New", 14, FontStyle.Bold)
        PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
        pageNoBrush = New SolidBrush(Color.Black)
        pageNoPointf = New Point(50 + (800 - PageNoWidth.Width) / 2, xPos)
        e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)
        pen = New Pen(Color.Black, 1)

        'Print Column Headings
        xPos = xPos + 20
        pointf = New Point(50, xPos)
        pointt = New Point(800, xPos)
        e.Graphics.DrawLine(pen, pointf, pointt)
        xPos = xPos + 10
        font = New Font("Arial", 10, FontStyle.Bold)

        pagePageNo = "COMP"
        PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
        pageNoBrush = New SolidBrush(Color.Black)
        ' Right-aligned columns subtract the measured width from a fixed right edge. 50 + 45 puts
        ' COMP and the computer numbers flush at x = 95, and the A/C column below ends at x = 140.
        pageNoPointf = New Point(50 + (45 - PageNoWidth.Width), xPos)
        e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)

        pagePageNo = "No."
        PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
        pageNoBrush = New SolidBrush(Color.Black)
        pageNoPointf = New Point(50 + (45 - PageNoWidth.Width), xPos + 15)
        e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)

        pagePageNo = "A/C"
        PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
        pageNoBrush = New SolidBrush(Color.Black)
        pageNoPointf = New Point(95 + (45 - PageNoWidth.Width), xPos)
        e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)

        pagePageNo = "No."
        PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
        pageNoBrush = New SolidBrush(Color.Black)
        pageNoPointf = New Point(95 + (45 - PageNoWidth.Width), xPos + 15)
        e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)

        pagePageNo = "ZONE"
        PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
        pageNoBrush = New SolidBrush(Color.Black)
        pageNoPointf = New Point(150, xPos)
        e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)

        pagePageNo = "NAME OF CONSUMER"
        PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
        pageNoBrush = New SolidBrush(Color.Black)
        pageNoPointf = New Point(200, xPos)
        e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)

        pagePageNo = "OUTSTANDING"
        PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
        pageNoBrush = New SolidBrush(Color.Black)
        ' The outstanding heading and its values end at x = 790 (720 + 70).
        pageNoPointf = New Point(720 + (70 - PageNoWidth.Width), xPos)
        e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)

        'Print Line After Column Heading
        xPos = xPos + 35
        pointf = New Point(50, xPos)
        pointt = New Point(800, xPos)
        e.Graphics.DrawLine(pen, pointf, pointt)
        ' Steps back 10 so the first row's 18-point advance lands at 133, just below the rule at
        ' 125.
        xPos = xPos - 10

        'Print Item Line
        Dim fontRow As Font
        fontRow = New Font("Arial", 12, FontStyle.Bold)
        Dim rowPP As Integer = 0
        ' rowIndex is 1-based and reads repDt.Rows(rowIndex - 1). Only rows with tp = row are
        ' drawn and counted in rowPP.
        For rowIndex As Integer = curRow To repDt.Rows.Count
            Dim dtr As DataRow = repDt.Rows(rowIndex - 1)
            If dtr("tp") = "row" Then
                font = New Font("Arial Narrow", 10, FontStyle.Regular)
                rowPP = rowPP + 1
                xPos = xPos + 18

                ' Shading uses the absolute row index, so even-numbered rows are tinted and the
                ' pattern carries on across page breaks instead of restarting on each page.
                If rowIndex Mod 2 = 0 Then
                    Dim emptyRect As RectangleF = New RectangleF(50, xPos - 3, 750, 18)
                    Dim br As Brush = New SolidBrush(ColorTranslator.FromOle(RGB(240, 240, 230)))
                    e.Graphics.FillRectangle(br, emptyRect)
                End If

                'COMPUTER NO.
                pagePageNo = dtr.Item("CNO")
                PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
                pageNoBrush = New SolidBrush(Color.Black)
                pageNoPointf = New Point(50 + (45 - PageNoWidth.Width), xPos)
                e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)

                'A/C NO.
                pagePageNo = dtr.Item("acno")
                PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
                pageNoBrush = New SolidBrush(Color.Black)
                pageNoPointf = New Point(95 + (45 - PageNoWidth.Width), xPos)
                e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)

                'TYPE.
                pagePageNo = dtr.Item("typ")
                PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
                pageNoBrush = New SolidBrush(Color.Black)
                pageNoPointf = New Point(150, xPos)
                e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)

                ' When hcname has non-blank text, the row uses hcname, hfname and hadd1 in a
                ' larger 14-point bold font. Otherwise it uses lname, fname and add1 in the
                ' regular row font. Both addresses are cut to their first 20 characters by Mid.
                If Trim(dtr.Item("hcname") & String.Empty).Length > 0 Then
                    Dim fontMR As Font = New Font("Kruti Dev 021", 14, FontStyle.Bold)
                    pagePageNo = dtr.Item("hcname")
                    PageNoWidth = e.Graphics.MeasureString(pagePageNo, fontMR)
                    pageNoBrush = New SolidBrush(Color.Black)
                    pageNoPointf = New Point(200, xPos)
                    e.Graphics.DrawString(pagePageNo, fontMR, pageNoBrush, pageNoPointf)

                    pagePageNo = dtr.Item("hfname")
                    PageNoWidth = e.Graphics.MeasureString(pagePageNo, fontMR)
                    pageNoBrush = New SolidBrush(Color.Black)
                    pageNoPointf = New Point(375, xPos)
                    e.Graphics.DrawString(pagePageNo, fontMR, pageNoBrush, pageNoPointf)

                    pagePageNo = Mid(dtr.Item("hadd1"), 1, 20)
                    PageNoWidth = e.Graphics.MeasureString(pagePageNo, fontMR)
                    pageNoBrush = New SolidBrush(Color.Black)
                    pageNoPointf = New Point(550, xPos)
                    e.Graphics.DrawString(pagePageNo, fontMR, pageNoBrush, pageNoPointf)
                Else
                    ' fname here holds the add column of ledgername, as copied by
                    ' Report_MonthWiseAsync.
                    pagePageNo = dtr.Item("lname")
                    PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
                    pageNoBrush = New SolidBrush(Color.Black)
                    pageNoPointf = New Point(200, xPos)
                    e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)

                    pagePageNo = dtr.Item("fname")
                    PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
                    pageNoBrush = New SolidBrush(Color.Black)
                    pageNoPointf = New Point(375, xPos)
                    e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)

                    pagePageNo = Mid(dtr.Item("add1"), 1, 20)
                    PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
                    pageNoBrush = New SolidBrush(Color.Black)
                    pageNoPointf = New Point(550, xPos)
                    e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)
                End If

                'OUTSTANDING
                pagePageNo = dtr.Item("out")
                PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
                pageNoBrush = New SolidBrush(Color.Black)
                pageNoPointf = New Point(720 + (70 - PageNoWidth.Width), xPos)
                e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)
            End If
            ' The check follows the row just drawn, so a page ends after exactly RowPerPage rows:
            ' with 50, page 1 draws rows 1 to 50 and leaves curRow at 51. When the loop runs out
            ' of rows first, curRow stays as it was.
            If rowPP >= RowPerPage Then
                curRow = rowIndex + 1
                Exit For
            End If
        Next

        'Print Last Line
        xPos = xPos + 25
        pointf = New Point(50, xPos)
        pointt = New Point(800, xPos)
        e.Graphics.DrawLine(pen, pointf, pointt)

        ' More pages are requested by comparing curPage with totalPage, not by whether rows
        ' remain, so totalPage must match the row count for the final totals to appear.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            xPos = xPos + 10
            font = New Font("Arial", 10, FontStyle.Regular)

            pagePageNo = "Continue on Page " & curPage
            PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
            pageNoBrush = New SolidBrush(Color.Black)
            pageNoPointf = New Point(50 + (750 - PageNoWidth.Width), xPos)
            e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)
        Else
            'Print Final Totals
            xPos = xPos + 10
            pagePageNo = "Grand Totals : "
            PageNoWidth = e.Graphics.MeasureString(pagePageNo, fontRow)
            pageNoBrush = New SolidBrush(Color.Black)
            pageNoPointf = New Point(50, xPos)
            e.Graphics.DrawString(pagePageNo, fontRow, pageNoBrush, pageNoPointf)

            ' out is the grand total summed over all rows by Report_MonthWiseAsync, not a per-page
            ' sum.
            pagePageNo = out
            PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
            pageNoBrush = New SolidBrush(Color.Black)
            pageNoPointf = New Point(720 + (70 - PageNoWidth.Width), xPos)
            e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)

            'Print Last Line
            xPos = xPos + 19
            pointf = New Point(50, xPos)
            pointt = New Point(800, xPos)
            e.Graphics.DrawLine(pen, pointf, pointt)
            xPos = xPos + 1
            font = New Font("Arial", 7, FontStyle.Regular)
            pagePageNo = "**** End of document ****"
            PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
            pageNoBrush = New SolidBrush(Color.Black)
            pageNoPointf = New Point(50 + (750 - PageNoWidth.Width), xPos)
            e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)

            ' Setting.PrintReportDateTime D prints the date and T prints the date and time, both
            ' at the left margin on the same line as the end marker; N prints neither.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    pagePageNo = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    pagePageNo = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                PageNoWidth = e.Graphics.MeasureString(pagePageNo, font)
                pageNoBrush = New SolidBrush(Color.Black)
                pageNoPointf = New Point(50, xPos)
                e.Graphics.DrawString(pagePageNo, font, pageNoBrush, pageNoPointf)
            End If

            ' Resetting the cursors lets the same PrintDocument be rendered again from the first
            ' row, for example on a preview refresh or a print from the preview.
            curRow = 1
            curPage = 1

            e.HasMorePages = False
        End If
    End Sub
    ''' <summary>
    ''' Builds the dot-matrix version as 80-column text lines in myViewMe. Each row holds a running
    ''' serial number in sno, restarting from 0, and the text in field. It writes a heading block,
    ''' one line per repDt row, a page-break block every 62 rows and a grand-total block at the end.
    ''' It runs before PrintPriviewForm is shown or print_DMPformat is called.
    ''' </summary>
    Public Sub report_MonthWisePrint_DMP()
        myViewMe = New DataTable
        myViewMe.Columns.Add("sno")
        myViewMe.Columns.Add("field")
        SERIALNO = 0


        ' Centres compname in 80 columns. A 30-character name gets (80 - 30) / 2 = 25 leading
        ' spaces; for a 31-character name, 24.5 is rounded to 24 when converted for Space.
        Dim mySpace As String = Space((80 - Len(compname)) / 2)
        Dim myPrint As String = mySpace + compname
        myViewMe.Rows.Add()
        Dim dtr As DataRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
        dtr("sno") = SERIALNO
        dtr("field") = myPrint
        SERIALNO = SERIALNO + 1
        ' This heading formats financialyearfrom and financialyearto as MMM-yyyy, not the month
        ' text boxes used by the laser layout.
        myPrint = "OUTSTANDING LIST OF MONTH " & Format(financialyearfrom, "MMM-yyyy") & " To " & Format(financialyearto, "MMM-yyyy") & Space(11) & "Page : " & curPage & " of " & totalPage
        myViewMe.Rows.Add()
        dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
        dtr("sno") = SERIALNO
        dtr("field") = myPrint
        SERIALNO = SERIALNO + 1
        myPrint = New String("=", 80)
        myViewMe.Rows.Add()
        dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
        dtr("sno") = SERIALNO
        dtr("field") = myPrint
        SERIALNO = SERIALNO + 1
        myPrint = "CO.NO. AC.NO. ZONE  NAME OF CONSUMER                                OUTSTANDING"
        myViewMe.Rows.Add()
        dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
        dtr("sno") = SERIALNO
        dtr("field") = myPrint
        SERIALNO = SERIALNO + 1
        myPrint = New String("=", 80)
        myViewMe.Rows.Add()
        dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
        dtr("sno") = SERIALNO
        dtr("field") = myPrint
        SERIALNO = SERIALNO + 1
        ' rowPP counts data lines on the current page, and PageTotal sums the out values of the
        ' lines written so far.
        Dim rowPP As Integer = 0
        Dim PageTotal As Double = 0

        For rowIndex As Integer = curRow To repDt.Rows.Count
            Dim dtr1 As DataRow = repDt.Rows(rowIndex - 1)
            If dtr1("tp") = "row" Then
                ' Each line is 79 characters. Computer and account numbers are cut to 6 and
                ' right-aligned. Type is cut to 5, lname and fname to 17, and add1 to 15, all
                ' left-aligned, with one space between fields and the amount last. A computer
                ' number of 42 becomes four spaces followed by 42.
                myPrint = Space(6 - Len(Trim(Mid(dtr1.Item("cno"), 1, 6)))) & Trim(Mid(dtr1.Item("cno"), 1, 6)) & " "
                myPrint = myPrint & Space(6 - Len(Trim(Mid(dtr1.Item("acno"), 1, 6)))) & Trim(Mid(dtr1.Item("acno"), 1, 6)) & " "
                myPrint = myPrint & Trim(Mid(dtr1.Item("typ"), 1, 5)) & Space(5 - Len(Trim(Mid(dtr1.Item("typ"), 1, 5)))) & " "
                myPrint = myPrint & Trim(Mid(dtr1.Item("lname"), 1, 17)) & Space(17 - Len(Trim(Mid(dtr1.Item("lname"), 1, 17)))) & " "
                myPrint = myPrint & Trim(Mid(dtr1.Item("fname"), 1, 17)) & Space(17 - Len(Trim(Mid(dtr1.Item("fname"), 1, 17)))) & " "
                myPrint = myPrint & Trim(Mid(dtr1.Item("add1"), 1, 15)) & Space(15 - Len(Trim(Mid(dtr1.Item("add1"), 1, 15)))) & " "
                ' The amount is right-aligned in seven characters and printed in full when longer.
                myPrint = myPrint & Space(Math.Max(0, 7 - Len(Trim(dtr1.Item("out"))))) & Trim(dtr1.Item("out"))
                ' out is stored as text in repDt, and adding it to the Double converts it back to
                ' a number.
                PageTotal = PageTotal + dtr1.Item("out")
                myViewMe.Rows.Add()
                Dim dtr13 As DataRow = myViewMe.Rows(myViewMe.Rows.Count - 1)
                dtr13("sno") = SERIALNO
                dtr13("field") = myPrint
                SERIALNO = SERIALNO + 1
                rowPP = rowPP + 1
            End If
            ' After every 62 data lines, which matches RowPerPage for dot matrix, the page is
            ' closed with a rule, the page-total line, a rule and two blank lines. curPage then
            ' advances and the heading block is repeated. rowPP restarts at 0 so the next 62 lines
            ' are counted afresh.
            If rowPP Mod 62 = 0 Then
                rowPP = 0
                curPage = curPage + 1
                myPrint = New String("=", 80)
                myViewMe.Rows.Add()
                dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
                dtr("sno") = SERIALNO
                dtr("field") = myPrint
                SERIALNO = SERIALNO + 1
                ' Right-aligned to column 78 with the amount padded to 9 characters. A total of
                ' 1500 gives 56 spaces, then "Page Total : ", five spaces and 1500. A longer
                ' amount is printed in full without padding.
                myPrint = Space(Math.Max(0, 78 - Len("Page Total : " & Space(Math.Max(0, 9 - Len(Trim(PageTotal)))) & Trim(PageTotal)))) + "Page Total : " & Space(Math.Max(0, 9 - Len(Trim(PageTotal)))) & Trim(PageTotal)
                myViewMe.Rows.Add()
                dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
                dtr("sno") = SERIALNO
                dtr("field") = myPrint
                SERIALNO = SERIALNO + 1
                myPrint = New String("=", 80)
                myViewMe.Rows.Add()
                dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
                dtr("sno") = SERIALNO
                dtr("field") = myPrint
                SERIALNO = SERIALNO + 1
                myPrint = ""
                myViewMe.Rows.Add()
                dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
                dtr("sno") = SERIALNO
                dtr("field") = myPrint
                SERIALNO = SERIALNO + 1
                myPrint = ""
                myViewMe.Rows.Add()
                dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
                dtr("sno") = SERIALNO
                dtr("field") = myPrint
                SERIALNO = SERIALNO + 1
                myPrint = Space((80 - Len(compname)) / 2) + compname
                myViewMe.Rows.Add()
                dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
                dtr("sno") = SERIALNO
                dtr("field") = myPrint
                SERIALNO = SERIALNO + 1
                myPrint = "OUTSTANDING LIST OF MONTH " & Format(financialyearfrom, "MMM-yyyy") & " To " & Format(financialyearto, "MMM-yyyy") & Space(11) & "Page : " & curPage & " of " & totalPage
                myViewMe.Rows.Add()
                dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
                dtr("sno") = SERIALNO
                dtr("field") = myPrint
                SERIALNO = SERIALNO + 1
                myPrint = New String("=", 80)
                myViewMe.Rows.Add()
                dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
                dtr("sno") = SERIALNO
                dtr("field") = myPrint
                SERIALNO = SERIALNO + 1
                myPrint = "CO.NO. AC.NO. ZONE  NAME OF CONSUMER                                OUTSTANDING"
                myViewMe.Rows.Add()
                dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
                dtr("sno") = SERIALNO
                dtr("field") = myPrint
                SERIALNO = SERIALNO + 1
                myPrint = New String("=", 80)
                myViewMe.Rows.Add()
                dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
                dtr("sno") = SERIALNO
                dtr("field") = myPrint
                SERIALNO = SERIALNO + 1
            End If
        Next

        ' Closing block: a rule, the grand total from out right-aligned to column 78 in the same
        ' way as the page totals, and a final rule.
        myPrint = New String("=", 80)
        myViewMe.Rows.Add()
        dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
        dtr("sno") = SERIALNO
        dtr("field") = myPrint
        SERIALNO = SERIALNO + 1
        myPrint = Space(Math.Max(0, 78 - Len("Grand Total : " & Space(Math.Max(0, 9 - Len(Trim(out)))) & Trim(out)))) + "Grand Total : " & Space(Math.Max(0, 9 - Len(Trim(out)))) & Trim(out)
        myViewMe.Rows.Add()
        dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
        dtr("sno") = SERIALNO
        dtr("field") = myPrint
        SERIALNO = SERIALNO + 1
        myPrint = New String("=", 80)
        myViewMe.Rows.Add()
        dtr = myViewMe.Rows(myViewMe.Rows.Count - 1)
        dtr("sno") = SERIALNO
        dtr("field") = myPrint
        SERIALNO = SERIALNO + 1
    End Sub
    ''' <summary>
    ''' Writes repDt to a new Excel workbook through COM interop and leaves Excel visible for the
    ''' user instead of saving a file. It runs on a thread-pool thread via ReportExport_Generate, so
    ''' cursor changes go through Me.Invoke and progress goes through the three IProgress reporters.
    ''' </summary>
    Function ReportExport(myProgress As IProgress(Of Integer), myProgressMaxCount As IProgress(Of Integer), MyProgressName As IProgress(Of String)) As Boolean
        Dim app As New Microsoft.Office.Interop.Excel.Application()
        Dim wb As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim cCol As Integer = 0
        Dim roww As Integer = 1
        Dim rowwCount As Integer = 0
        Dim tmpDtrPathFile As String = My.Application.Info.DirectoryPath & "\reports\temp.xls"
        Dim txt As String = String.Empty

        Try
            MyProgressName.Report("Generating Excel")
            ' The bar's limit is the full row count, and each data row written reports its running
            ' count, so the bar fills as rows are written.
            myProgressMaxCount.Report(repDt.Rows.Count)

            Me.Invoke(New MethodInvoker(Sub() Me.Cursor = Cursors.WaitCursor))
            wb = app.Workbooks.Add
            ws = wb.ActiveSheet

            ' Row 1 carries compname and row 2 the period from financialyearfrom to
            ' financialyearto as MMM-yy. Both rows are styled by FormatRow with StyleExcel.Merge.
            cCol = 1
            roww = 1
            ws.Cells(roww, 10).MergeCells = True
            ws.Cells(roww, 2).Value = compname
            FormatRow(roww, 10, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            roww = roww + 1
            ws.Cells(roww, 10).MergeCells = True
            ws.Cells(roww, 2).Value = "Outstanding Report From " & Format(financialyearfrom, "MMM-yy") & " To " & Format(financialyearto, "MMM-yy")
            FormatRow(roww, 10, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ws.Range(ws.Cells(roww, cCol), ws.Cells(roww, cCol + 1)).EntireColumn.AutoFit()

            cCol = 0


            ' Row 3 holds seven headings, and data starts at row 4. The Zone, Name Of Consumer,
            ' C/O Name and Add columns receive typ, lname, fname and add1, in that order.
            roww = roww + 1
            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "Comp.No."
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "A/c No."
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "Zone"
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "Name Of Consumer"
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "C/O Name"
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "Add"
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "Outstanding"
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            Dim count As Integer = 0
            ' Values are written cell by cell in repDt order, so the sheet follows the query's
            ' ORDER BY. out arrives as text from repDt.
            For Each dtr As DataRow In repDt.Rows
                If dtr("tp") = "row" Then
                    count = count + 1
                    myProgress.Report(count)
                    roww = roww + 1
                    cCol = 0

                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("cno")

                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("acno")

                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("typ")

                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("lname")

                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("fname")

                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("add1")

                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("out")
                End If
            Next

            roww = roww + 1
            cCol = 0
            cCol = cCol + 1
            ws.Columns.AutoFit()

            ' Making Excel visible hands the unsaved workbook to the user before the COM
            ' references are released.
            app.Visible = True


            releaseObject(app) : app = Nothing
            releaseObject(wb) : wb = Nothing
            releaseObject(ws) : ws = Nothing

        Catch ex As Exception
            ' Any failure is shown in a message box from the worker thread. The method still
            ' reaches Return True, so ReportExport_Generate closes the wait form in both cases.
            MsgBox(ex.ToString)
        Finally
            app = Nothing
            wb = Nothing
            ws = Nothing
            cCol = Nothing
            roww = Nothing
            rowwCount = Nothing
            ' The cursor is reset through Invoke because this code runs off the UI thread.
            Me.Invoke(New MethodInvoker(Sub() Me.Cursor = Cursors.Default))
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Writes a ten-column Excel summary per category: typ, then the waterchg, fix, out, mrent,
    ''' total, deposit, rebet, outst and cnt fields of each row, followed by a TOTALS row from the
    ''' matching class-level fields. Each data cell is styled with FormatRow as it is written.
    ''' Unlike ReportExport, it runs on the calling thread and sets Me.Cursor directly.
    ''' </summary>
    Sub ReportExport_Old()
        Dim app As New Microsoft.Office.Interop.Excel.Application()
        Dim wb As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim cCol As Integer = 0
        Dim roww As Integer = 1
        Dim rowwCount As Integer = 0
        Dim tmpDtrPathFile As String = My.Application.Info.DirectoryPath & "\reports\temp.xls"
        Dim txt As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor
            wb = app.Workbooks.Add
            ws = wb.ActiveSheet

            cCol = 1
            roww = 1
            ws.Cells(roww, 10).MergeCells = True
            ws.Cells(roww, 2).Value = compname
            FormatRow(roww, 10, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            roww = roww + 1
            ws.Cells(roww, 10).MergeCells = True
            ws.Cells(roww, 2).Value = "Report From " & Format(financialyearfrom, "MMM-yy") & " To " & Format(financialyearto, "MMM-yy")
            FormatRow(roww, 10, ws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ws.Range(ws.Cells(roww, cCol), ws.Cells(roww, cCol + 1)).EntireColumn.AutoFit()

            cCol = 0

            roww = roww + 1
            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "CATEGARY"
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "WATER CHARGES"
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "FIX"
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "OUT"
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "M RENT"
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "TOTAL"
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "DEPOSIT"
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "REBET FORFITTED"
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "OUTSTANDING"
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "CONNENTION"
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            For Each dtr As DataRow In repDt.Rows
                If dtr("tp") = "row" Then
                    roww = roww + 1
                    cCol = 0
                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("typ")
                    FormatRow(roww, cCol, ws, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("waterchg")
                    FormatRow(roww, cCol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("fix")
                    FormatRow(roww, cCol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("out")
                    FormatRow(roww, cCol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("mrent")
                    FormatRow(roww, cCol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("total")
                    FormatRow(roww, cCol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("deposit")
                    FormatRow(roww, cCol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("rebet")
                    FormatRow(roww, cCol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("outst")
                    FormatRow(roww, cCol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    cCol = cCol + 1
                    ws.Cells(roww, cCol).Value = dtr("cnt")
                    FormatRow(roww, cCol, ws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                End If
            Next

            ' The TOTALS row reads the class-level totals rather than summing the sheet, so those
            ' fields must be set before this runs.
            roww = roww + 1
            cCol = 0

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = "TOTALS:"
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = waterchg
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = fix
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = out
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = mrent
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = total
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = deposit
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = rebet
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = outst
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            cCol = cCol + 1
            ws.Cells(roww, cCol).Value = cnt
            FormatRow(roww, cCol, ws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            ws.Columns.AutoFit()

            app.Visible = True


            releaseObject(app) : app = Nothing
            releaseObject(wb) : wb = Nothing
            releaseObject(ws) : ws = Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            app = Nothing
            wb = Nothing
            ws = Nothing
            cCol = Nothing
            roww = Nothing
            rowwCount = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Briefly shows the wait form with a sending message and closes it, then disables this form
    ''' and opens the mailer form over ShadowForm2. The mailer gets this form's Name and
    ''' txtFormatReport, a fixed subject and greeting, an empty recipient and one attachment row
    ''' whose note cell holds ExcelFilename. Get_email_id runs after focus is set on the recipient
    ''' box.
    ''' </summary>
    Private Sub Email_send()
        Me.Focus()
        WaitShadow.Close()
        WaitShadow.Show() : WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to "
        pleasewaitform.Refresh() : pleasewaitform.Close()
        WaitShadow.Close()

        Dim subject As String = "Bill Wise Report from "
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = txtFormatReport
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = subject
        WavesMailerForm.txtMessage.Text = "Dear Sir,"

        ' A new row is added and the code then writes to row 0, so the attachment grid is expected
        ' to start empty.
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows.Item(0).Cells("note").Value = ExcelFilename

        ShadowForm2.ShadoAlign(WavesMailerForm)

        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub

    Public Sub ReportProgress_PleasewaitFormPgBar(ByVal intPg As Integer)
        ' Progress callback that moves the bar to the reported row count. It runs on the UI thread
        ' because the Progress objects were created there.
        pleasewaitform.pgBar.Value = intPg
    End Sub
    Public Sub ReportMaxCount_PleasewaitFormPgBar(ByVal intPg As Integer)
        ' The value is set to 0 before Maximum changes, so a new row count starts from an empty
        ' bar.
        pleasewaitform.pgBar.Value = 0
        pleasewaitform.pgBar.Maximum = intPg
    End Sub
    Public Sub ReportProgressName_PleasewaitFormPgBar(ByVal intPg As String)
        ' Shows the stage name, such as Generating Excel, in the second label.
        pleasewaitform.lblMsg2.Text = intPg
    End Sub

    ''ASYNC FUNCTIONS FROM HERE ____________________________________________________________
    Public Async Function Report_MonthWiseAsync(pp As String) As Task
        ' Runs the report query, builds repDt and out, computes totalPage, then branches on pp.
        ' The PrintDocument is wired to report_MonthWisePrint up front and is used by the view
        ' branch and the laser print branch.
        Dim printdoc As New PrintDocument
        Dim fName As String = String.Empty
        AddHandler printdoc.PrintPage, AddressOf report_MonthWisePrint
        ' RowPerPage must be set before totalPage is computed below and before any renderer runs.
        If txtFormatReport.Text = "LASER" Then
            RowPerPage = 50
        Else
            RowPerPage = 62
        End If

        ' The join matches ledgername by id and by an scode equal in numeric value to the bill's
        ' cno. Numeric filters are inlined through Val, so blank or non-numeric text becomes 0: an
        ' empty txtFrom keeps every computer number from 0 up, and 100 starts at 100.
        fName = "select w.hcname,w.hfname,w.hadd1,w.cno,w.acno,w.nout,w.[type],l.lname,l.add,l.add1 from waterbills as w,ledgername as l WHERE l.id=w.id and VAL(l.scode)=Val(w.cno) and val(w.cno)>=" & Val(txtFrom.Text) & " "
        ' The type text is passed as a positional ? parameter rather than inlined. The parameter
        ' is added further down under the same three conditions, and the two places must stay in
        ' step or the placeholder count will not match.
        If txtOrder.Text = "TYPE" And txtOrderType.Text <> "ALL" Then
            If txtOrderType.Text = "BLANK" Then
                fName = fName & " AND ([w.type]='' OR [w.type] is null) "
            Else
                fName = fName & " AND [w.type]=? "
            End If
        End If
        If txtSign.Text = ">=" Then
            fName = fName & " and w.nout>=" & Val(txtAmount.Text) & "  "
        ElseIf txtSign.Text = "<=" Then
            fName = fName & " and w.nout<=" & Val(txtAmount.Text) & "  "
        ElseIf txtSign.Text = ">" Then
            fName = fName & " and w.nout>" & Val(txtAmount.Text) & "  "
        ElseIf txtSign.Text = "<" Then
            fName = fName & " and w.nout<" & Val(txtAmount.Text) & "  "
        End If
        ' YES adds nothing here, so both rashi cases are kept.
        If txtDC.Text = "NO" Then
            fName = fName & " and W.rashi>0 "
        ElseIf txtDC.Text = "ONLY" Then
            fName = fName & " and W.rashi=0 "
        End If
        ' Any txtOrder text other than the three choices leaves the query without ORDER BY.
        If txtOrder.Text = "COMPUTER NO." Then
            fName = fName & " order by VAL(w.cno)"
        ElseIf txtOrder.Text = "TYPE" Then
            fName = fName & " order by [w.type],VAL(w.cno)"
        ElseIf txtOrder.Text = "SERIES" Then
            fName = fName & " order by [w.series],VAL(w.cno)"
        End If
        Dim cn As New OleDbConnection
        Dim cm As New OleDbCommand
        Dim rdr As OleDbDataAdapter
        Dim ds As DataSet
        Dim dtr As DataRow
        Dim dtrrr As DataRow
        cn.ConnectionString = connectionString
        cn.Open()
        ' The connection is closed in Finally even if Fill fails; the exception then faults the
        ' returned task and reaches the handler in Report.
        Try
            cm.Connection = cn
            cm.CommandText = fName
            If txtOrder.Text = "TYPE" And txtOrderType.Text <> "ALL" And txtOrderType.Text <> "BLANK" Then
                cm.Parameters.AddWithValue("?", txtOrderType.Text)
            End If
            rdr = New OleDbDataAdapter(cm)
            ds = New DataSet
            rdr.Fill(ds, "mdis")
        Finally
            cn.Close()
        End Try

        ' Every column is added without a type, so each holds strings. out stores the Val result
        ' as text, so a stored 125.50 becomes 125.5.
        repDt = New DataTable
        repDt.Columns.Add("cno")
        repDt.Columns.Add("acno")
        repDt.Columns.Add("typ")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("fname")
        repDt.Columns.Add("add1")
        repDt.Columns.Add("hcname")
        repDt.Columns.Add("hfname")
        repDt.Columns.Add("hadd1")
        repDt.Columns.Add("out")
        repDt.Columns.Add("tp")

        Dim curDate As DateTime = Nothing
        Dim curACNo As String = String.Empty
        out = 0
        For rowIndex As Integer = 0 To ds.Tables("mdis").Rows.Count - 1
            dtr = ds.Tables("mdis").Rows(rowIndex)
            repDt.Rows.Add()
            dtrrr = repDt.Rows(repDt.Rows.Count - 1)
            dtrrr("cno") = dtr("cno") & String.Empty
            dtrrr("acno") = dtr("acno") & String.Empty
            dtrrr("typ") = dtr("type") & String.Empty
            ' Val of the text form turns a null nout into 0 instead of failing, and the same value
            ' is added to the out total below.
            dtrrr("out") = Val(dtr("nout") & String.Empty)
            dtrrr("lname") = dtr("lname") & String.Empty
            ' fname takes ledgername's add column. The renderers print it in the second name
            ' position, and the Excel sheet puts it under C/O Name.
            dtrrr("fname") = dtr("add") & String.Empty
            dtrrr("add1") = dtr("add1") & String.Empty
            dtrrr("hcname") = dtr("hcname") & String.Empty
            dtrrr("hfname") = dtr("hfname") & String.Empty
            dtrrr("hadd1") = dtr("hadd1") & String.Empty

            dtrrr("tp") = "row"
            out = out + Val(dtr("nout") & String.Empty)
        Next

        ' totalPage is the row count divided by RowPerPage, raised by one when totalPage times
        ' RowPerPage falls short of the count. If the quotient is stored as 2 for 120 rows at 50 a
        ' page, 100 is below 120, so it becomes 3.
        totalPage = repDt.Rows.Count / RowPerPage
        If totalPage * RowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' Any value other than view or print goes to the Excel export; email opens the mailer.
            If pp = "view" Then
                ' For view the form stays disabled. For DOT MATRIX the text table is built and
                ' printerType set before the preview opens. Assigning printdoc to the preview
                ' control makes it render pages through report_MonthWisePrint.
                Me.Enabled = False
                If txtFormatReport.Text = "DOT MATRIX" Then
                    report_MonthWisePrint_DMP()
                    PrintPriviewForm.printerType = "D.M.P."
                End If

                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()

                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtFormatReport
                PrintPriviewForm.PrintPreviewControl1.Document = printdoc
                pleasewaitform.Close()
                WaitShadow.Close()
            ElseIf pp = "print" Then
                If txtFormatReport.Text = "DOT MATRIX" Then
                    report_MonthWisePrint_DMP()
                    print_DMPformat()
                Else
                    printdoc.DocumentName = "WAVES-DayWiseStatement"
                    ' Print raises PrintPage once per page until HasMorePages is false, moving
                    ' curRow and curPage as it goes.
                    printdoc.Print()
                End If

                pleasewaitform.Close()
                WaitShadow.Close()
                Me.Enabled = True
                txtFormatReport.Focus()
            ElseIf pp = "email" Then
                Email_send()
            Else
                ' Awaiting here returns control to Report while the worker task fills the
                ' workbook.
                ExcelReturnStatus = Await ReportExport_Generate()
            End If
        Else
            ' With no rows nothing is rendered; the form is re-enabled and focus goes back to the
            ' format box.
            MsgBox("No record found") : Me.Enabled = True : txtFormatReport.Focus()
        End If

    End Function
    ''' <summary>
    ''' Creates the three Progress reporters, then awaits ReportExport on a thread-pool task. The
    ''' reporters are built here on the UI thread so their handlers post back to it. A True result
    ''' closes the wait forms, re-enables the form and focuses txtFormatReport.
    ''' </summary>
    Public Async Function ReportExport_Generate(Optional ByVal rpType As String = "") As Task(Of Boolean)
        myProgress = New Progress(Of Integer)(AddressOf ReportProgress_PleasewaitFormPgBar)
        myMaxCount = New Progress(Of Integer)(AddressOf ReportMaxCount_PleasewaitFormPgBar)
        MyProgressName = New Progress(Of String)(AddressOf ReportProgressName_PleasewaitFormPgBar)

        Dim returnStatus As Boolean = False     ''It is use for Excel Generat Method "ReportExport"
        returnStatus = Await Task.Run(Function() ReportExport(myProgress, myMaxCount, MyProgressName))
        If returnStatus = True Then
            pleasewaitform.Close()
            WaitShadow.Close()
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True

            Me.Focus()
            Me.txtFormatReport.Focus()
            Return returnStatus
        End If
        Return False
    End Function

End Class
