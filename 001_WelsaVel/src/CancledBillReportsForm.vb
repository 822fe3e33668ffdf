' Builds five exception lists over the financial year and shows them in a preview, sends them to
' the printer or exports them to Excel. The lists are cancelled sale bills, the numbers stepped
' over between consecutive bills, bills dated earlier than a bill ahead of them in number order,
' and bill or voucher numbers that appear under more than one voucher. A button sets the output
' mode and may first open the series picker; otherwise Report dispatches on myReportType to one
' Report_ method. That method queries the database and flattens the result into the shared repDt
' table. It then sets the paging fields and hands a new PrintDocument to the preview form or the
' printer, or calls the matching export_ method. The print_ handlers run once per page and carry
' curRow and curPage between calls, resetting both to 1 on the last page.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Public Class CancledBillReportsForm
    ''' <summary>
    ''' Chooses the list in Report: "cancle", "missing", "missmatch", "duplicatebills" or
    ''' "duplicateVoucher"; any other value makes Report show and close its wait overlay without
    ''' producing anything.
    ''' </summary>
    Public myReportType As String
    Public meLoadFrom As String
    ''' <summary>
    ''' Bill number prefix for the series filter; when non-empty only bills whose vcn starts with it
    ''' are read. Report_DuplicateVoucher never uses it.
    ''' </summary>
    Public mySeries As String
    ''' <summary>
    ''' Output mode from the last button pressed, "view", "print" or "excel". It is set before the
    ''' series check, so it still holds the mode when the click handler exits early into
    ''' MultiSeriesForm.
    ''' </summary>
    Public myPrint As String
    ''' <summary>
    ''' Page count set by the Report_ method; the print handlers compare curPage with it to decide
    ''' HasMorePages, and it is shown as "of n" in the page number.
    ''' </summary>
    Dim TotalPage As Integer
    ''' <summary>
    ''' Rows per printed column, set to 45 by each Report_ method. The missing-number list prints
    ''' three columns per page, so its pages hold three times this.
    ''' </summary>
    Dim RowPerPage As Integer
    ''' <summary>
    ''' 1-based number of the page being drawn; the print handler advances it before asking for
    ''' another page and resets it to 1 after the last.
    ''' </summary>
    Dim curPage As Integer
    ''' <summary>
    ''' 1-based position in repDt where the next page starts; the print handler stores i + 1 in it
    ''' when a page fills, and the loop reads repDt.Rows(curRow - 1) first.
    ''' </summary>
    Dim curRow As Integer
    ''' <summary>
    ''' Rows built by the last Report_ call and read by its print and export methods. Every column
    ''' is added by name only, so all values are stored as text, and only rows whose tp is "main"
    ''' are output.
    ''' </summary>
    Dim repDt As DataTable
    ''' <summary>
    ''' Footer count: the row count for the cancelled and date lists, every stepped-over number for
    ''' the missing list, and the number of adjacent pairs for both duplicate lists.
    ''' </summary>
    Dim totalNumber As Double

    ''' <summary>
    ''' Makes the form an MDI child of MainMdi when it is created and shows mainform behind it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Calls unloadframe, which btnCancelReort_Click pairs with loadframe, then sizes the form to
    ''' 495 by 140 and centres it in mainwidth by mainheight2. Example: a width of 1000 gives (1000
    ''' - 495) / 2 = 252.5, which the Integer Left property rounds to 252.
    ''' </summary>
    Private Sub CancledBillReportsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Width = 495
        Me.Height = 140
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
    End Sub

    ''' <summary>
    ''' Gives whichever of the four buttons has focus a blue background with white text; sender is
    ''' an Object, so BackColor and ForeColor are resolved late at run time.
    ''' </summary>
    Private Sub btnPreviewReport_Enter(sender As Object, e As EventArgs) Handles btnPreviewReport.Enter, btnPrintReport.Enter, btnExcel.Enter, btnCancelReort.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Puts back white with blue text when focus leaves, the inverse of the Enter handler, so only
    ''' the focused button stands out.
    ''' </summary>
    Private Sub btnPreviewReport_Leave(sender As Object, e As EventArgs) Handles btnPreviewReport.Leave, btnPrintReport.Leave, btnExcel.Leave, btnCancelReort.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Escape on any of the four buttons calls the cancel handler directly, closing the form
    ''' exactly as the Cancel button does.
    ''' </summary>
    Private Sub btnPreviewReport_KeyDown(sender As Object, e As KeyEventArgs) Handles btnPreviewReport.KeyDown, btnPrintReport.KeyDown, btnExcel.KeyDown, btnCancelReort.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancelReort_Click(btnCancelReort, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Preview asks for a series only for the four mdis-based lists; the duplicate voucher list has
    ''' no series filter and always goes straight to Report.
    ''' </summary>
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        myPrint = "view"
        If myReportType = "cancle" Or myReportType = "missing" Or myReportType = "missmatch" Or myReportType = "duplicatebills" Then
            ' With series sales on, the report is not built here. The form is disabled and
            ' MultiSeriesForm is laid over ShadowForm3 with this form as meCallTo and the preview
            ' button as meFocusTo, and the method returns.
            If Setting.Series_Sale = "Y" Then
                Me.Enabled = False
                ShadowForm3.Close()
                ShadowForm3.Show()
                MultiSeriesForm.meLoadAs = Me.Name
                MultiSeriesForm.meLoadFrom = Me.Name
                MultiSeriesForm.meCallTo = Me
                MultiSeriesForm.meFocusTo = btnPreviewReport
                ShadowForm3.ShadoAlign(MultiSeriesForm)
                MultiSeriesForm.DGV.Focus()
                Exit Sub
            End If
        End If
        ' Reached when no series selection is needed, with myPrint holding "view".
        Report(myPrint)
    End Sub

    ''' <summary>
    ''' Unlike preview, print opens the series picker for every report type when series sales are
    ''' on, the duplicate voucher list included.
    ''' </summary>
    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        myPrint = "print"
        If Setting.Series_Sale = "Y" Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = Me.Name
            MultiSeriesForm.meLoadFrom = Me.Name
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = btnPreviewReport
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
            Exit Sub
        End If
        ' Reached with myPrint holding "print"; Report then calls PrintDocument.Print through the
        ' chosen Report_ method.
        Report(myPrint)
    End Sub

    ''' <summary>
    ''' Export follows the same series rule as print, for every report type, with myPrint holding
    ''' "excel".
    ''' </summary>
    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        myPrint = "excel"
        If Setting.Series_Sale = "Y" Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = Me.Name
            MultiSeriesForm.meLoadFrom = Me.Name
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = btnPreviewReport
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
            Exit Sub
        End If
        Report(myPrint)
    End Sub

    ''' <summary>
    ''' Closes this form and ReportShadowForm, re-enables mainform and calls loadframe before
    ''' activating mainform. Focus then goes to mainform.Buttons.Button0, so the keyboard user lands
    ''' back on the main screen.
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
    ''' Disables the form and shows the wait overlay, runs the chosen report on the UI thread, then
    ''' removes the overlay and re-enables the form. The Refresh calls paint the message, overlay
    ''' and form before the query blocks the thread, which would otherwise leave them unpainted
    ''' until the work ended.
    ''' </summary>
    Sub Report(ByVal pp As String)
        Me.Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()
        ' Dispatch is by exact string match on myReportType; with no match nothing is built, but
        ' the overlay is still closed and the form re-enabled.
        If myReportType = "cancle" Then
            Call Report_CancelledBill(pp)
        ElseIf myReportType = "missing" Then
            Call Report_MissingBill(pp)
        ElseIf myReportType = "missmatch" Then
            Call Report_DateMissmatchBill(pp)
        ElseIf myReportType = "duplicatebills" Then
            Call Report_DuplicateBills(pp)
        ElseIf myReportType = "duplicateVoucher" Then
            Call Report_DuplicateVoucher(pp)
        End If
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        ' After print or export the preview button takes focus again; in view mode
        ' PrintPriviewForm has already been shown with this form as FromForm.
        If pp = "print" Or pp = "excel" Then
            btnPreviewReport.Focus()
        End If
    End Sub

#Region "Cancelled Bill Report"
    ''' <summary>
    ''' Lists cancelled sale bills of the financial year in day order. It attaches the page handler
    ''' to a new PrintDocument, builds and runs the query and fills repDt with one row per bill. It
    ''' then sets the paging fields and routes to preview, printer or Excel according to pp.
    ''' </summary>
    Sub Report_CancelledBill(ByVal pp As String)
        Dim RptDocument As New Printing.PrintDocument
        Dim SqlQuary As String = String.Empty
        ' In VB a String compared with Nothing is equal both when it is Nothing and when it is
        ' empty, so after this line mySeries is never Nothing and only its length decides the
        ' series filter.
        If mySeries = Nothing Then mySeries = ""

        AddHandler RptDocument.PrintPage, AddressOf print_CancelledBillSummery
        ' 45 data rows per page; the page count below and the page break in
        ' print_CancelledBillSummery both depend on it.
        RowPerPage = 45
        ' Reads sale bills (type 'S') with account 'Y' and canc 'Y' whose date lies in the range,
        ' joined to ledgername through codep = id for the party name and city. The two ?
        ' placeholders are the range start and end.
        SqlQuary = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where (m.date>=? AND m.Date<=?) and l.id=m.codep and m.account='Y' and m.canc='Y' " &
            " and M.[type]='S' "
        If mySeries IsNot Nothing Then
            If mySeries.Length > 0 Then
                ' The prefix test is written for each back end, substring for a server connection
                ' and mid otherwise. Only the length goes into the SQL text and the prefix itself
                ' is bound as a parameter. Example: mySeries "AB" adds substring(m.vcn,1,2)=? with
                ' "AB" bound to it.
                If DataFrom = "server" Then
                    SqlQuary = SqlQuary + " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else
                    SqlQuary = SqlQuary + " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
            End If
        End If
        ' Sorting on year, month and day ignores any time of day, so bills of one day stay
        ' together and are ordered by number within the day.
        SqlQuary = SqlQuary + " ORDER BY year(m.date),month(m.date),day(m.date),m.vcn"

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = SqlQuary
        ' OleDb binds ? placeholders by position, not by these @ names, so parameters must be
        ' added in the order the ?s appear: start date, end date, then the series prefix when
        ' present.
        cmd.Parameters.AddWithValue("@df", financialYearFrom)
        cmd.Parameters.AddWithValue("@dt", financialYearTo)
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            cmd.Parameters.AddWithValue("@sr", mySeries)
        End If
        Dim dscmd As New OleDbDataAdapter(cmd)
        Dim MyDS As New DataSet
        ' The rows are loaded into a DataSet table named "mdis" and the connection is closed
        ' before any page is drawn, so printing never holds the connection open.
        dscmd.Fill(MyDS, "mdis")
        cn.Close()

        ' repDt has one wide column set that all five lists share. This list fills challan, date,
        ' lname, city, voucher, account and tp, while printing and export read only challan, date,
        ' lname, city and tp.
        repDt = New DataTable
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("voucher")
        repDt.Columns.Add("account")
        repDt.Columns.Add("status")
        repDt.Columns.Add("gross")
        repDt.Columns.Add("disc")
        repDt.Columns.Add("tax")
        repDt.Columns.Add("other")
        repDt.Columns.Add("roff")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("free")
        repDt.Columns.Add("pack")
        repDt.Columns.Add("rate")
        repDt.Columns.Add("amount")
        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("tp")
        Dim Dr1 As DataRow

        For i As Integer = 0 To MyDS.Tables("mdis").Rows.Count - 1
            Dr1 = MyDS.Tables("mdis").Rows(i)
            repDt.Rows.Add()
            ' The date is stored as dd-MM-yyyy text; the print handler turns it back into a date
            ' with Convert.ToDateTime, and the export writes the text unchanged.
            repDt.Rows(repDt.Rows.Count - 1)("date") = Format(Dr1.Item("date"), "dd-MM-yyyy")
            repDt.Rows(repDt.Rows.Count - 1)("challan") = Dr1.Item("vcn")
            ' With AskPatient "Y", a gene1 value that is neither null nor empty is appended to the
            ' ledger name in brackets, as "name (gene1)". In every other case the bare ledger name
            ' is used.
            If Setting.AskPatient = "Y" Then
                If Not IsDBNull(Dr1.Item("gene1")) Then
                    If (Dr1.Item("gene1") <> "") Then
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = Dr1.Item("lname") & " (" & Dr1.Item("gene1") & ")"
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = Dr1.Item("lname")
                    End If
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = Dr1.Item("lname")
                End If
            Else
                repDt.Rows(repDt.Rows.Count - 1)("lname") = Dr1.Item("lname")
            End If
            repDt.Rows(repDt.Rows.Count - 1)("city") = Dr1.Item("city")
            repDt.Rows(repDt.Rows.Count - 1)("voucher") = Dr1.Item("voucher")
            repDt.Rows(repDt.Rows.Count - 1)("account") = Dr1.Item("account")
            ' Only rows tagged "main" reach the page or the sheet; every row of this list gets the
            ' tag.
            repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"
        Next

        ' TotalPage is an Integer, so the Double quotient is rounded to the nearest whole number,
        ' and the next test adds a page when rounding went down. Example: 100 rows give 2.22,
        ' rounded to 2, and 2 × 45 = 90 < 100 makes 3 pages. 68 rows give 1.51, rounded to 2, and
        ' 90 ≥ 68 keeps 2. No rows give 0.
        TotalPage = (repDt.Rows.Count / RowPerPage)
        totalNumber = repDt.Rows.Count
        If TotalPage * RowPerPage < repDt.Rows.Count Then
            TotalPage = TotalPage + 1
        End If
        ' Paging starts from the first row and page, so the handler begins at the top of repDt.
        curRow = 1
        curPage = 1
        ' Preview disables this form, passes the page count, this form and its preview button to
        ' PrintPriviewForm, and hands it the document. Its PrintPreviewControl renders the
        ' document by raising PrintPage for each page.
        If pp = "view" Then
            Me.Enabled = False
            PrintPriviewForm.totalPage = TotalPage
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = btnPreviewReport
            PrintPriviewForm.PrintPreviewControl1.Document = RptDocument
        ElseIf pp = "print" Then
            RptDocument.DocumentName = "WAVES-BillWiseStatement"
            ' Print sends the document to the default printer, raising PrintPage once per page
            ' until the handler sets HasMorePages to False.
            RptDocument.Print()
        ElseIf pp = "excel" Then
            Call export_CancledBillSummery()
        End If
    End Sub

    ''' <summary>
    ''' Draws one page: a page number, the company header, the title, column headings, up to
    ''' RowPerPage rows from curRow onward, then either a continuation note or the totals footer.
    ''' Its only position between calls is curRow and curPage, so a render must start with both at
    ''' 1.
    ''' </summary>
    Sub print_CancelledBillSummery(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim comp As String = String.Empty
        Dim Font1strip As String
        Dim Font2strip As String
        Dim txt As String = String.Empty
        Dim np As Double
        Dim font As Font
        Dim size As SizeF
        Dim brush As Brush
        Dim location As Point

        ' The page number appears only when there is more than one page. Its left edge at 50 +
        ' (750 - width) puts its right end at x = 800, where the horizontal rules end.
        If TotalPage > 1 Then
            txt = "Page : " & curPage & " of " & TotalPage
            font = New Font("Courier New", 10, FontStyle.Regular)
            size = e.Graphics.MeasureString(txt, font)
            brush = New SolidBrush(Color.Black)
            location = New Point(CInt(50 + (750 - size.Width)), 10)
            e.Graphics.DrawString(txt, font, brush, location)
        End If


        comp = compname
        Font1strip = "Times New Roman"
        Font2strip = "Arial"
        np = 30
        font = New Font(Font1strip, 24, FontStyle.Bold)
        size = e.Graphics.MeasureString(comp, font)
        brush = New SolidBrush(Color.Blue)
        ' Header lines get their left edge at 50 + (800 - width) / 2, which puts each midpoint at
        ' x = 450. np is the running vertical position, moved down before each line.
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(comp, font, brush, location)
        font = New Font(Font2strip, 10, FontStyle.Regular)
        np = np + 40
        size = e.Graphics.MeasureString(companyadd, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(companyadd, font, brush, location)
        np = np + 20
        size = e.Graphics.MeasureString(companyAdd1, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(companyAdd1, font, brush, location)
        np = np + 20
        size = e.Graphics.MeasureString(compphon, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(compphon, font, brush, location)
        np = np + 30
        txt = "CANCLED BILL LIST"
        font = New Font("Arial", 12, FontStyle.Bold)
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(txt, font, brush, location)

        Dim p1 As New Pen(Color.Black, 1)
        np = np + 20
        Dim l1 As New Point(50, np)
        Dim l2 As New Point(800, np)
        e.Graphics.DrawLine(p1, l1, l2)
        np = np + 5
        ' Column headings reuse the 12-point bold title font, and their x positions of 50, 125,
        ' 210 and 650 match the data cells drawn below.
        txt = "Number"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50, np)
        e.Graphics.DrawString(txt, font, brush, location)
        txt = "Date"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(125, np)
        e.Graphics.DrawString(txt, font, brush, location)
        txt = "Party Name"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(210, np)
        e.Graphics.DrawString(txt, font, brush, location)

        txt = "Station"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(650, np)
        e.Graphics.DrawString(txt, font, brush, location)

        np = np + 13
        np = np + 15
        l1 = New Point(50, np)
        l2 = New Point(800, np)
        e.Graphics.DrawLine(p1, l1, l2)
        ' np moves back up 10 so that the first row's +18 lands 8 units below the heading rule.
        np = np - 10
        Dim font1 As New Font("Arial", 12, FontStyle.Bold)
        Dim TotalPerPage As Integer = 0
        ' curRow is 1-based while repDt is 0-based, hence Rows(i - 1). When the page holds
        ' RowPerPage rows, curRow records the next row and the loop ends.
        For i As Integer = curRow To repDt.Rows.Count
            Dim Dr1 As DataRow = repDt.Rows(i - 1)
            If Dr1.Item("tp") = "main" Then
                font = New Font("Arial", 9, FontStyle.Bold)
                TotalPerPage = TotalPerPage + 1
                np = np + 18
                ' Mid cuts each value to a fixed length, 20 characters for the number, 30 for the
                ' name and 12 for the city, to keep it inside its column.
                txt = Mid(Dr1.Item("challan"), 1, 20)
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(50, np)
                e.Graphics.DrawString(txt, font, brush, location)
                txt = Format(Convert.ToDateTime(Dr1.Item("date")), "dd-MMM")
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(125, np)
                e.Graphics.DrawString(txt, font, brush, location)
                txt = Mid(Dr1.Item("lname"), 1, 30)
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(210, np)
                e.Graphics.DrawString(txt, font, brush, location)
                ' A null city prints as an empty cell instead of being passed to Mid.
                If Not IsDBNull(Dr1.Item("city")) Then
                    txt = Mid(Dr1.Item("city"), 1, 12)
                Else
                    txt = ""
                End If
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(650, np)
                e.Graphics.DrawString(txt, font, brush, location)
            End If
            If TotalPerPage >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        np = np + 25
        l1 = New Point(50, np)
        l2 = New Point(800, np)
        e.Graphics.DrawLine(p1, l1, l2)
        ' Whether another page follows depends on curPage against TotalPage, not on rows left, so
        ' TotalPage must be computed with the same RowPerPage used for the break above.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            np = np + 10
            font = New Font("Arial", 10, FontStyle.Regular)
            txt = "Continue on Page " & curPage
            size = e.Graphics.MeasureString(txt, font)
            brush = New SolidBrush(Color.Black)
            location = New Point(50 + (750 - size.Width), np)
            e.Graphics.DrawString(txt, font, brush, location)
        Else
            np = np + 5
            txt = "Total Bills : " & totalNumber
            size = e.Graphics.MeasureString(txt, font1)
            brush = New SolidBrush(Color.Black)
            location = New Point(50, np)
            e.Graphics.DrawString(txt, font1, brush, location)
            np = np + 19
            l1 = New Point(50, np)
            l2 = New Point(800, np)
            e.Graphics.DrawLine(p1, l1, l2)
            np = np + 1
            font = New Font("Arial", 7, FontStyle.Regular)
            txt = "**** End of document ****"
            size = e.Graphics.MeasureString(txt, font)
            brush = New SolidBrush(Color.Black)
            location = New Point(50 + (750 - size.Width), np)
            e.Graphics.DrawString(txt, font, brush, location)
            ' PrintReportDateTime "D" stamps the date only and "T" stamps date and time at the
            ' left of the footer line; "N" prints no stamp.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    txt = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    txt = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(50, np)
                e.Graphics.DrawString(txt, font, brush, location)
            End If
            ' Resetting the counters on the last page lets the same document be rendered again
            ' from page 1.
            curRow = 1
            curPage = 1
            e.HasMorePages = False

        End If
    End Sub

    ''' <summary>
    ''' Copies repDt into a new Excel workbook: four header lines, a heading row and one sheet row
    ''' per "main" row. Excel is left visible with the unsaved workbook for the user. Any exception
    ''' is shown in full in a message box, and the cursor is restored in Finally either way.
    ''' </summary>
    Sub export_CancledBillSummery()
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim xlCol As Integer = 0
        Dim xlRow As Integer = 1
        Dim misValue As Object = System.Reflection.Missing.Value
        Dim fnameandpath As String
        fnameandpath = My.Application.Info.DirectoryPath & "\reports\temp.xls"
        Dim intGridRowCount As Integer = 0
        Dim BranchName As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor
            ' Starts a new Excel instance and adds one workbook; all writing goes to its active
            ' sheet.
            xlApp = New Excel.Application
            xlWorkBook = xlApp.Workbooks.Add(misValue)
            xlWorkSheet = xlWorkBook.ActiveSheet

            xlCol = 1
            xlRow = 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            ' Header text is written to column 2, while FormatRow receives column 7 together with
            ' two StyleExcel values, two colours and a number for the row's styling.
            xlWorkSheet.Cells(xlRow, 2).Value = compname
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            xlRow = xlRow + 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = companyadd
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRow = xlRow + 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRow = xlRow + 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = "CANCLED BILL LIST"
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlWorkSheet.Range(xlWorkSheet.Cells(xlRow, xlCol), xlWorkSheet.Cells(xlRow, 1)).EntireColumn.AutoFit()
            xlCol = 0
            ' Row 5 holds the headings Number, Date, Party Name and Station, and data starts on
            ' row 6, one sheet row per printed row.
            xlRow = xlRow + 1
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Number"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Date"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Party Name"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Station"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ' Walks repDt in stored order and writes the same four fields the page shows, skipping
            ' rows not tagged "main".
            For Each Dr1 As DataRow In repDt.Rows
                If Dr1.Item("tp") = "main" Then
                    xlRow = xlRow + 1
                    xlCol = 0
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("challan")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("date")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("lname")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("city")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                End If
            Next
            xlWorkSheet.Columns.AutoFit()
            ' Excel is made visible before the references are handed to releaseObject, so the
            ' workbook stays open in front of the user.
            xlApp.Visible = True
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' The locals are cleared even after a failure; the Excel instance keeps running for
            ' the user.
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            xlCol = Nothing
            xlRow = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Missing Bill List"
    ''' <summary>
    ''' Lists the numbers stepped over between consecutive sale bills of the year. Cancelled bills
    ''' are not excluded from the query, so a cancelled number counts as present and is not
    ''' reported. Each gap prints as one row, while totalNumber counts every stepped value.
    ''' </summary>
    Sub Report_MissingBill(ByVal pp As String)
        Dim RptDocument As New Printing.PrintDocument
        Dim SqlQuary As String = String.Empty
        If mySeries = Nothing Then mySeries = ""

        AddHandler RptDocument.PrintPage, AddressOf print_MissingBillSummery
        RowPerPage = 45
        ' Only number and date are read, with no ledger join, so these rows carry no party name or
        ' city.
        SqlQuary = "select M.vcn,m.date from mdis m where (m.date>=? AND m.Date<=?) and m.account='Y' and [type]='S' "
        If mySeries IsNot Nothing Then
            If mySeries.Length > 0 Then
                ' Same back-end-specific prefix test as the cancelled list; the prefix is bound as
                ' the third parameter.
                If DataFrom = "server" Then
                    SqlQuary = SqlQuary + " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else
                    SqlQuary = SqlQuary + " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
            End If
        End If
        ' Sorted on the number alone, so consecutive rows are neighbours in numbering whatever
        ' their dates; shorter numbers first, so "9" comes before "10" as the stepping reaches it.
        SqlQuary = SqlQuary + " ORDER BY len(m.vcn),m.vcn"

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = SqlQuary
        cmd.Parameters.AddWithValue("@df", financialYearFrom)
        cmd.Parameters.AddWithValue("@dt", financialYearTo)
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            cmd.Parameters.AddWithValue("@sr", mySeries)
        End If
        Dim dscmd As New OleDbDataAdapter(cmd)
        Dim MyDS As New DataSet
        dscmd.Fill(MyDS, "mdis")
        cn.Close()

        repDt = New DataTable
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("voucher")
        repDt.Columns.Add("account")
        repDt.Columns.Add("status")
        repDt.Columns.Add("gross")
        repDt.Columns.Add("disc")
        repDt.Columns.Add("tax")
        repDt.Columns.Add("other")
        repDt.Columns.Add("roff")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("free")
        repDt.Columns.Add("pack")
        repDt.Columns.Add("rate")
        repDt.Columns.Add("amount")
        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("tp")
        Dim Dr1 As DataRow
        ' Reset here because it is built up one stepped value at a time, not taken from the row
        ' count.
        totalNumber = 0
        For i As Integer = 0 To MyDS.Tables("mdis").Rows.Count - 1
            Dr1 = MyDS.Tables("mdis").Rows(i)
            ' The last bill has no successor to step toward, so it starts no gap.
            If i < MyDS.Tables("mdis").Rows.Count - 1 Then
                ' dw starts as the value Get_NextAlfaNumericValue returns for this bill's number
                ' and is stepped with the same call until it equals the next row's number. gk
                ' keeps the first stepped value as the start of the printed range.
                Dim dw As String = Get_NextAlfaNumericValue(Dr1.Item("vcn"))
                Dim gk As String
                gk = dw
                Dim sr As Double = 0
                ' When the first stepped value already equals the next number there is no gap and
                ' nothing is added. Equal numbers on adjacent rows end the loop at once.
                Do Until dw = MyDS.Tables("mdis").Rows(i + 1).Item("vcn")
                    If Dr1.Item("vcn") = MyDS.Tables("mdis").Rows(i + 1).Item("vcn") Then
                        Exit Do
                    End If
                    ' The first stepped value adds a row and later ones rewrite its number as
                    ' gk-dw, so a run becomes one range. Example: if stepping gives a, b, c and
                    ' then the next row's number, the row reads "a", then "a-b", then "a-c", and
                    ' totalNumber rises by 3. The date is that of the bill before the gap.
                    If sr = 0 Then repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("date") = Format(Dr1.Item("date"), "dd-MM-yyyy")
                    If sr = 0 Then
                        repDt.Rows(repDt.Rows.Count - 1)("challan") = dw
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("challan") = gk & "-" & dw
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"
                    dw = Get_NextAlfaNumericValue(dw)
                    sr = sr + 1
                    totalNumber = totalNumber + 1
                Loop
            End If

        Next
        ' The print handler fills three columns of RowPerPage rows, so pages are counted in blocks
        ' of 135. Example: 140 rows give 1.04, rounded to 1, and 135 < 140 makes 2 pages.
        TotalPage = (repDt.Rows.Count / (RowPerPage * 3))
        If TotalPage * (RowPerPage * 3) < repDt.Rows.Count Then
            TotalPage = TotalPage + 1
        End If
        curRow = 1
        curPage = 1
        ' "view", "print" and "excel" are handled for this list.
        If pp = "view" Then
            Me.Enabled = False
            PrintPriviewForm.totalPage = TotalPage
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = btnPreviewReport
            PrintPriviewForm.PrintPreviewControl1.Document = RptDocument
        ElseIf pp = "print" Then
            RptDocument.DocumentName = "WAVES-BillWiseStatement"
            RptDocument.Print()
        ElseIf pp = "excel" Then
            Call export_MissingBillSummery()
        End If
    End Sub

    ''' <summary>
    ''' Draws one page in three column pairs, number and date at x = 50/250, 310/510 and 570/750.
    ''' Rows run down the first column until RowPerPage are drawn, then down the second and the
    ''' third, with a vertical rule between columns; a page ends after three columns' worth.
    ''' </summary>
    Sub print_MissingBillSummery(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim comp As String = String.Empty
        Dim Font1strip As String
        Dim Font2strip As String
        Dim txt As String = String.Empty
        Dim np As Double
        Dim font As Font
        Dim size As SizeF
        Dim brush As Brush
        Dim location As Point

        If TotalPage > 1 Then
            txt = "Page : " & curPage & " of " & TotalPage
            font = New Font("Courier New", 10, FontStyle.Regular)
            size = e.Graphics.MeasureString(txt, font)
            brush = New SolidBrush(Color.Black)
            location = New Point(CInt(50 + (750 - size.Width)), 10)
            e.Graphics.DrawString(txt, font, brush, location)
        End If


        comp = compname
        Font1strip = "Times New Roman"
        Font2strip = "Arial"
        np = 30
        font = New Font(Font1strip, 24, FontStyle.Bold)
        size = e.Graphics.MeasureString(comp, font)
        brush = New SolidBrush(Color.Blue)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(comp, font, brush, location)
        font = New Font(Font2strip, 10, FontStyle.Regular)
        np = np + 40
        size = e.Graphics.MeasureString(companyadd, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(companyadd, font, brush, location)
        np = np + 20
        size = e.Graphics.MeasureString(companyAdd1, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(companyAdd1, font, brush, location)
        np = np + 20
        size = e.Graphics.MeasureString(compphon, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(compphon, font, brush, location)
        np = np + 30
        txt = "MISSING BILL NUMBERS LIST"
        font = New Font("Arial", 12, FontStyle.Bold)
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(txt, font, brush, location)

        Dim p1 As New Pen(Color.Black, 1)
        np = np + 20

        Dim l1 As New Point(50, np)
        Dim l2 As New Point(800, np)
        e.Graphics.DrawLine(p1, l1, l2)
        ' y1 is the height of the top rule, where each vertical divider begins.
        Dim y1 = np
        np = np + 5
        txt = "Number"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50, np)
        e.Graphics.DrawString(txt, font, brush, location)
        txt = "Date"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(250, np)
        e.Graphics.DrawString(txt, font, brush, location)
        txt = "Number"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(310, np)
        e.Graphics.DrawString(txt, font, brush, location)
        txt = "Date"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(510, np)
        e.Graphics.DrawString(txt, font, brush, location)

        txt = "Number"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(570, np)
        e.Graphics.DrawString(txt, font, brush, location)
        txt = "Date"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(750, np)
        e.Graphics.DrawString(txt, font, brush, location)

        np = np + 10

        np = np + 15
        l1 = New Point(50, np)
        l2 = New Point(800, np)
        e.Graphics.DrawLine(p1, l1, l2)
        np = np - 10
        Dim font1 As New Font("Arial", 12, FontStyle.Bold)
        ' y2 stays 0 until a column fills; after that it holds the height just below a full
        ' column.
        Dim y2 As Double
        Dim TotalPerPage As Integer = 0
        ' RowFar is the column being filled, 1 to 3, and picks which x positions the next row
        ' uses.
        Dim RowFar As Integer = 1
        For i As Integer = curRow To repDt.Rows.Count
            Dim Dr1 As DataRow = repDt.Rows(i - 1)
            If Dr1.Item("tp") = "main" Then
                font = New Font("Arial", 9, FontStyle.Bold)
                If RowFar = 1 Then
                    TotalPerPage = TotalPerPage + 1
                    np = np + 18
                    txt = Mid(Dr1.Item("challan"), 1, 20)
                    size = e.Graphics.MeasureString(txt, font)
                    brush = New SolidBrush(Color.Black)
                    location = New Point(50, np)
                    e.Graphics.DrawString(txt, font, brush, location)
                    txt = Format(Convert.ToDateTime(Dr1.Item("date")), "dd-MMM")
                    size = e.Graphics.MeasureString(txt, font)
                    brush = New SolidBrush(Color.Black)
                    location = New Point(250, np)
                    e.Graphics.DrawString(txt, font, brush, location)
                ElseIf RowFar = 2 Then
                    TotalPerPage = TotalPerPage + 1
                    np = np + 18
                    txt = Mid(Dr1.Item("challan"), 1, 20)
                    size = e.Graphics.MeasureString(txt, font)
                    brush = New SolidBrush(Color.Black)
                    location = New Point(310, np)
                    e.Graphics.DrawString(txt, font, brush, location)
                    txt = Format(Convert.ToDateTime(Dr1.Item("date")), "dd-MMM")
                    size = e.Graphics.MeasureString(txt, font)
                    brush = New SolidBrush(Color.Black)
                    location = New Point(510, np)
                    e.Graphics.DrawString(txt, font, brush, location)

                Else
                    TotalPerPage = TotalPerPage + 1
                    np = np + 18
                    txt = Mid(Dr1.Item("challan"), 1, 20)
                    size = e.Graphics.MeasureString(txt, font)
                    brush = New SolidBrush(Color.Black)
                    location = New Point(570, np)
                    e.Graphics.DrawString(txt, font, brush, location)
                    txt = Format(Convert.ToDateTime(Dr1.Item("date")), "dd-MMM")
                    size = e.Graphics.MeasureString(txt, font)
                    brush = New SolidBrush(Color.Black)
                    location = New Point(750, np)
                    e.Graphics.DrawString(txt, font, brush, location)
                End If

            End If
            ' When column 1 holds RowPerPage rows, a divider goes at x = 300 from y1 to 25 below
            ' the last row. np moves back by RowPerPage × 18 = 810, the height of 45 rows, so
            ' column 2 starts level with column 1. At twice RowPerPage the same happens with a
            ' divider at x = 560.
            If TotalPerPage >= RowPerPage And RowFar = 1 Then
                y2 = np + 25
                RowFar = 2
                l1 = New Point(300, y1)
                l2 = New Point(300, y2)
                e.Graphics.DrawLine(p1, l1, l2)
                np = np - (RowPerPage * 18)
            ElseIf TotalPerPage >= (RowPerPage * 2) And RowFar = 2 Then
                y2 = np + 25
                RowFar = 3
                l1 = New Point(560, y1)
                l2 = New Point(560, y2)
                e.Graphics.DrawLine(p1, l1, l2)
                np = np - (RowPerPage * 18)
            End If
            ' After three full columns curRow moves to the following row and the page is closed.
            If TotalPerPage >= (RowPerPage * 3) Then
                curRow = i + 1
                Exit For
            End If

        Next
        np = np + 25
        ' Once a column has filled, the bottom rule goes at y2, under the full column, not under
        ' the shorter last one. Example: with 50 rows, column 2 holds 5 but the rule sits under
        ' the 45 of column 1.
        If y2 > 0 Then np = y2
        l1 = New Point(50, np)
        l2 = New Point(800, np)
        e.Graphics.DrawLine(p1, l1, l2)
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            np = np + 10
            font = New Font("Arial", 10, FontStyle.Regular)
            txt = "Continue on Page " & curPage
            size = e.Graphics.MeasureString(txt, font)
            brush = New SolidBrush(Color.Black)
            location = New Point(50 + (750 - size.Width), np)
            e.Graphics.DrawString(txt, font, brush, location)
        Else
            np = np + 10
            ' The total is the count of stepped values, which can exceed the rows shown because a
            ' range prints on one row.
            txt = "Total Bills : " & totalNumber
            size = e.Graphics.MeasureString(txt, font1)
            brush = New SolidBrush(Color.Black)
            location = New Point(50, np)
            e.Graphics.DrawString(txt, font1, brush, location)
            np = np + 19
            l1 = New Point(50, np)
            l2 = New Point(800, np)
            e.Graphics.DrawLine(p1, l1, l2)
            np = np + 1
            font = New Font("Arial", 7, FontStyle.Regular)
            txt = "**** End of document ****"
            size = e.Graphics.MeasureString(txt, font)
            brush = New SolidBrush(Color.Black)
            location = New Point(50 + (750 - size.Width), np)
            e.Graphics.DrawString(txt, font, brush, location)
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    txt = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    txt = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(50, np)
                e.Graphics.DrawString(txt, font, brush, location)
            End If
            curRow = 1
            curPage = 1
            e.HasMorePages = False

        End If
    End Sub

    ''' <summary>
    ''' Writes the missing-number rows in the same sheet layout as the cancelled export; the Party
    ''' Name and Station cells stay empty because these rows set only challan, date and tp.
    ''' </summary>
    Sub export_MissingBillSummery()
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim xlCol As Integer = 0
        Dim xlRow As Integer = 1
        Dim misValue As Object = System.Reflection.Missing.Value
        Dim fnameandpath As String
        fnameandpath = My.Application.Info.DirectoryPath & "\reports\temp.xls"
        Dim intGridRowCount As Integer = 0
        Dim BranchName As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor
            xlApp = New Excel.Application
            xlWorkBook = xlApp.Workbooks.Add(misValue)
            xlWorkSheet = xlWorkBook.ActiveSheet

            xlCol = 1
            xlRow = 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = compname
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            xlRow = xlRow + 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = companyadd
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRow = xlRow + 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRow = xlRow + 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = "CANCLED BILL LIST"
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlWorkSheet.Range(xlWorkSheet.Cells(xlRow, xlCol), xlWorkSheet.Cells(xlRow, 1)).EntireColumn.AutoFit()
            xlCol = 0
            xlRow = xlRow + 1
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Number"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Date"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Party Name"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Station"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            For Each Dr1 As DataRow In repDt.Rows
                If Dr1.Item("tp") = "main" Then
                    xlRow = xlRow + 1
                    xlCol = 0
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("challan")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("date")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("lname")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("city")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                End If
            Next
            xlWorkSheet.Columns.AutoFit()
            xlApp.Visible = True
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            xlCol = Nothing
            xlRow = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Date Missmatched"
    ''' <summary>
    ''' Lists bills that, in number order, carry a date earlier than a bill ahead of them, with that
    ''' bill's date given as the suggested date. Output, paging and page handler follow the
    ''' cancelled list.
    ''' </summary>
    Sub Report_DateMissmatchBill(ByVal pp As String)
        Dim RptDocument As New Printing.PrintDocument
        Dim SqlQuary As String = String.Empty
        If mySeries = Nothing Then mySeries = ""

        AddHandler RptDocument.PrintPage, AddressOf print_DateMissmatchBillSummery
        RowPerPage = 45
        ' Reads every sale account bill in the range, cancelled or not, with party name and city.
        SqlQuary = "select M.*,l.lname,l.id,l.city from mdis m,ledgername l where (m.date>=? AND m.Date<=?) and l.id=m.codep and m.account='Y' and M.[type]='S' "
        If mySeries IsNot Nothing Then
            If mySeries.Length > 0 Then
                If DataFrom = "server" Then
                    SqlQuary = SqlQuary + " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else
                    SqlQuary = SqlQuary + " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
            End If
        End If
        ' Sorting by vcn as text and then by day lets the scan below see bills in number order; as
        ' text, "10" sorts before "9".
        SqlQuary = SqlQuary + " ORDER BY m.vcn,year(m.date),month(m.date),day(m.date)"

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = SqlQuary
        cmd.Parameters.AddWithValue("@df", financialYearFrom)
        cmd.Parameters.AddWithValue("@dt", financialYearTo)
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            cmd.Parameters.AddWithValue("@sr", mySeries)
        End If
        Dim dscmd As New OleDbDataAdapter(cmd)
        Dim MyDS As New DataSet
        dscmd.Fill(MyDS, "mdis")
        cn.Close()

        repDt = New DataTable
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("Sdate")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("voucher")
        repDt.Columns.Add("account")
        repDt.Columns.Add("status")
        repDt.Columns.Add("gross")
        repDt.Columns.Add("disc")
        repDt.Columns.Add("tax")
        repDt.Columns.Add("other")
        repDt.Columns.Add("roff")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("free")
        repDt.Columns.Add("pack")
        repDt.Columns.Add("rate")
        repDt.Columns.Add("amount")
        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("tp")
        Dim Dr1 As DataRow

        For i As Integer = 0 To MyDS.Tables("mdis").Rows.Count - 1
            Dr1 = MyDS.Tables("mdis").Rows(i)
            ' The last row cannot start a comparison, so it starts no scan.
            If i < MyDS.Tables("mdis").Rows.Count - 1 Then
                ' dw is the anchor bill's date. Each following row dated strictly earlier is
                ' listed with dw as its Sdate, and the scan stops at the last row or at the first
                ' row dated on or after dw.
                Dim dw As Date = Dr1.Item("date")
                Do Until i >= MyDS.Tables("mdis").Rows.Count - 1 OrElse MyDS.Tables("mdis").Rows(i + 1).Item("date") >= dw
                    ' Moving the For variable forward here stops flagged rows from becoming
                    ' anchors, and the For resumes at the first row dated on or after dw. Example:
                    ' numbers 10, 11, 12 and 13 on days 5, 2, 3 and 7 flag 11 and 12 with day 5 as
                    ' the suggestion, and 13 becomes the next anchor.
                    i = i + 1
                    repDt.Rows.Add()
                    Dr1 = MyDS.Tables("mdis").Rows(i)
                    repDt.Rows(repDt.Rows.Count - 1)("Sdate") = Format(dw, "dd-MM-yyyy")
                    repDt.Rows(repDt.Rows.Count - 1)("date") = Format(Dr1.Item("date"), "dd-MM-yyyy")
                    repDt.Rows(repDt.Rows.Count - 1)("challan") = Dr1.Item("vcn")
                    If Setting.AskPatient = "Y" Then
                        If Not IsDBNull(Dr1.Item("gene1")) Then
                            If (Dr1.Item("gene1") <> "") Then
                                repDt.Rows(repDt.Rows.Count - 1)("lname") = Dr1.Item("lname") & " (" & Dr1.Item("gene1") & ")"
                            Else
                                repDt.Rows(repDt.Rows.Count - 1)("lname") = Dr1.Item("lname")
                            End If
                        Else
                            repDt.Rows(repDt.Rows.Count - 1)("lname") = Dr1.Item("lname")
                        End If
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("lname") = Dr1.Item("lname")
                    End If
                    repDt.Rows(repDt.Rows.Count - 1)("city") = Dr1.Item("city")
                    repDt.Rows(repDt.Rows.Count - 1)("voucher") = Dr1.Item("voucher")
                    repDt.Rows(repDt.Rows.Count - 1)("account") = Dr1.Item("account")
                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"
                Loop
            End If
        Next

        ' Paging and the total follow the cancelled list: 45 rows per page and one count per
        ' listed bill.
        TotalPage = (repDt.Rows.Count / RowPerPage)
        totalNumber = repDt.Rows.Count
        If TotalPage * RowPerPage < repDt.Rows.Count Then
            TotalPage = TotalPage + 1
        End If
        curRow = 1
        curPage = 1
        If pp = "view" Then
            Me.Enabled = False
            PrintPriviewForm.totalPage = TotalPage
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = btnPreviewReport
            PrintPriviewForm.PrintPreviewControl1.Document = RptDocument
        ElseIf pp = "print" Then
            RptDocument.DocumentName = "WAVES-BillWiseStatement"
            RptDocument.Print()
        ElseIf pp = "excel" Then
            Call export_DateMissMatchBillSummery()
        End If
    End Sub

    ''' <summary>
    ''' Same page flow as the cancelled list, with a Sug.Dt column at x = 200 and the party name
    ''' moved over to x = 310.
    ''' </summary>
    Sub print_DateMissmatchBillSummery(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim comp As String = String.Empty
        Dim Font1strip As String
        Dim Font2strip As String
        Dim txt As String = String.Empty
        Dim np As Double
        Dim font As Font
        Dim size As SizeF
        Dim brush As Brush
        Dim location As Point

        If TotalPage > 1 Then
            txt = "Page : " & curPage & " of " & TotalPage
            font = New Font("Courier New", 10, FontStyle.Regular)
            size = e.Graphics.MeasureString(txt, font)
            brush = New SolidBrush(Color.Black)
            location = New Point(CInt(50 + (750 - size.Width)), 10)
            e.Graphics.DrawString(txt, font, brush, location)
        End If


        comp = compname
        Font1strip = "Times New Roman"
        Font2strip = "Arial"
        np = 30
        font = New Font(Font1strip, 24, FontStyle.Bold)
        size = e.Graphics.MeasureString(comp, font)
        brush = New SolidBrush(Color.Blue)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(comp, font, brush, location)
        font = New Font(Font2strip, 10, FontStyle.Regular)
        np = np + 40
        size = e.Graphics.MeasureString(companyadd, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(companyadd, font, brush, location)
        np = np + 20
        size = e.Graphics.MeasureString(companyAdd1, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(companyAdd1, font, brush, location)
        np = np + 20
        size = e.Graphics.MeasureString(compphon, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(compphon, font, brush, location)
        np = np + 30
        txt = "BILL DATE MISSMATCH LIST"
        font = New Font("Arial", 12, FontStyle.Bold)
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(txt, font, brush, location)

        Dim p1 As New Pen(Color.Black, 1)
        np = np + 20
        Dim l1 As New Point(50, np)
        Dim l2 As New Point(800, np)
        e.Graphics.DrawLine(p1, l1, l2)
        np = np + 5
        txt = "Number"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50, np)
        e.Graphics.DrawString(txt, font, brush, location)
        txt = "Date"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(125, np)
        e.Graphics.DrawString(txt, font, brush, location)
        txt = "Sug.Dt"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(200, np)
        e.Graphics.DrawString(txt, font, brush, location)
        txt = "Party Name"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(310, np)
        e.Graphics.DrawString(txt, font, brush, location)

        txt = "Station"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(650, np)
        e.Graphics.DrawString(txt, font, brush, location)

        np = np + 13
        np = np + 15
        l1 = New Point(50, np)
        l2 = New Point(800, np)
        e.Graphics.DrawLine(p1, l1, l2)
        np = np - 10
        Dim font1 As New Font("Arial", 12, FontStyle.Bold)
        Dim TotalPerPage As Integer = 0
        For i As Integer = curRow To repDt.Rows.Count
            Dim Dr1 As DataRow = repDt.Rows(i - 1)
            If Dr1.Item("tp") = "main" Then
                font = New Font("Arial", 9, FontStyle.Bold)
                TotalPerPage = TotalPerPage + 1
                np = np + 18
                txt = Mid(Dr1.Item("challan"), 1, 20)
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(50, np)
                e.Graphics.DrawString(txt, font, brush, location)
                txt = Format(Convert.ToDateTime(Dr1.Item("date")), "dd-MMM")
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(125, np)
                e.Graphics.DrawString(txt, font, brush, location)
                ' The value is read as "sdate". DataRow lookup by name falls back to a
                ' case-insensitive match when only one column fits, so this finds the Sdate
                ' column.
                txt = Format(Convert.ToDateTime(Dr1.Item("sdate")), "dd-MMM")
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(200, np)
                e.Graphics.DrawString(txt, font, brush, location)
                txt = Mid(Dr1.Item("lname"), 1, 30)
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(310, np)
                e.Graphics.DrawString(txt, font, brush, location)
                If Not IsDBNull(Dr1.Item("city")) Then
                    txt = Mid(Dr1.Item("city"), 1, 12)
                Else
                    txt = ""
                End If
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(650, np)
                e.Graphics.DrawString(txt, font, brush, location)
            End If
            If TotalPerPage >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        np = np + 25
        l1 = New Point(50, np)
        l2 = New Point(800, np)
        e.Graphics.DrawLine(p1, l1, l2)
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            np = np + 10
            font = New Font("Arial", 10, FontStyle.Regular)
            txt = "Continue on Page " & curPage
            size = e.Graphics.MeasureString(txt, font)
            brush = New SolidBrush(Color.Black)
            location = New Point(50 + (750 - size.Width), np)
            e.Graphics.DrawString(txt, font, brush, location)
        Else
            np = np + 5
            txt = "Total Bills : " & totalNumber
            size = e.Graphics.MeasureString(txt, font1)
            brush = New SolidBrush(Color.Black)
            location = New Point(50, np)
            e.Graphics.DrawString(txt, font1, brush, location)
            np = np + 19
            l1 = New Point(50, np)
            l2 = New Point(800, np)
            e.Graphics.DrawLine(p1, l1, l2)
            np = np + 1
            font = New Font("Arial", 7, FontStyle.Regular)
            txt = "**** End of document ****"
            size = e.Graphics.MeasureString(txt, font)
            brush = New SolidBrush(Color.Black)
            location = New Point(50 + (750 - size.Width), np)
            e.Graphics.DrawString(txt, font, brush, location)
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    txt = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    txt = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(50, np)
                e.Graphics.DrawString(txt, font, brush, location)
            End If
            curRow = 1
            curPage = 1
            e.HasMorePages = False

        End If
    End Sub

    ''' <summary>
    ''' Exports the date list with the same sheet layout and the same four fields as
    ''' export_CancledBillSummery.
    ''' </summary>
    Sub export_DateMissMatchBillSummery()
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim xlCol As Integer = 0
        Dim xlRow As Integer = 1
        Dim misValue As Object = System.Reflection.Missing.Value
        Dim fnameandpath As String
        fnameandpath = My.Application.Info.DirectoryPath & "\reports\temp.xls"
        Dim intGridRowCount As Integer = 0
        Dim BranchName As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor
            xlApp = New Excel.Application
            xlWorkBook = xlApp.Workbooks.Add(misValue)
            xlWorkSheet = xlWorkBook.ActiveSheet

            xlCol = 1
            xlRow = 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = compname
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            xlRow = xlRow + 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = companyadd
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRow = xlRow + 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRow = xlRow + 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = "CANCLED BILL LIST"
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlWorkSheet.Range(xlWorkSheet.Cells(xlRow, xlCol), xlWorkSheet.Cells(xlRow, 1)).EntireColumn.AutoFit()
            xlCol = 0
            xlRow = xlRow + 1
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Number"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Date"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Party Name"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Station"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            For Each Dr1 As DataRow In repDt.Rows
                If Dr1.Item("tp") = "main" Then
                    xlRow = xlRow + 1
                    xlCol = 0
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("challan")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("date")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("lname")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("city")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                End If
            Next
            xlWorkSheet.Columns.AutoFit()
            xlApp.Visible = True
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            xlCol = Nothing
            xlRow = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Duplicate Voucher List"
    ''' <summary>
    ''' Lists voucher numbers that appear under more than one voucher in the year, read from
    ''' vouchers joined to ledgername. No series filter is built, so only the two date parameters
    ''' are bound.
    ''' </summary>
    Sub Report_DuplicateVoucher(ByVal pp As String)
        Dim RptDocument As New Printing.PrintDocument
        Dim SqlQuary As String = String.Empty
        If mySeries = Nothing Then mySeries = ""

        AddHandler RptDocument.PrintPage, AddressOf print_DuplicatevoucherSummery
        RowPerPage = 45
        ' Only entries with e_no = 1 and a non-empty vchno are read. The GROUP BY collapses
        ' repeated entries so each distinct date, voucher, number, name and city appears once.
        SqlQuary = "select V.e_date,v.vchno,v.voucher,l.lname,l.city from vouchers as v,ledgername as l where (v.e_date>=? AND v.e_Date<=?) and v.vchno<>'' and v.e_no=1" +
        " and l.id=v.pcode group by v.e_date,v.voucher,V.vchno,l.lname,l.city "
        ' Ordering by vchno and then voucher puts all uses of one number next to each other, which
        ' the neighbour comparison below needs.
        SqlQuary = SqlQuary + " ORDER BY v.vchno,v.voucher"

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = SqlQuary
        cmd.Parameters.AddWithValue("@df", financialYearFrom)
        cmd.Parameters.AddWithValue("@dt", financialYearTo)
        Dim dscmd As New OleDbDataAdapter(cmd)
        Dim MyDS As New DataSet
        dscmd.Fill(MyDS, "mdis")
        cn.Close()

        repDt = New DataTable
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("voucher")
        repDt.Columns.Add("account")
        repDt.Columns.Add("status")
        repDt.Columns.Add("gross")
        repDt.Columns.Add("disc")
        repDt.Columns.Add("tax")
        repDt.Columns.Add("other")
        repDt.Columns.Add("roff")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("free")
        repDt.Columns.Add("pack")
        repDt.Columns.Add("rate")
        repDt.Columns.Add("amount")
        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("tp")
        Dim Dr1 As DataRow
        totalNumber = 0
        For i As Integer = 0 To MyDS.Tables("mdis").Rows.Count - 1
            Dr1 = MyDS.Tables("mdis").Rows(i)
            ' Only neighbouring rows are compared. A number is reported when it sits next to a row
            ' with the same vchno and a different voucher in the ORDER BY v.vchno, v.voucher
            ' sequence. AndAlso keeps Rows(i + 1) from being read on the last row. Each pair adds
            ' two printed rows and one to totalNumber. Example: three adjacent rows with one vchno
            ' and vouchers A, B, C give pairs A-B and B-C. That is four printed rows, with B shown
            ' twice, and a total of 2.
            If i < MyDS.Tables("mdis").Rows.Count - 1 AndAlso (Dr1.Item("vchno") = MyDS.Tables("mdis").Rows(i + 1).Item("vchno") And Dr1.Item("voucher") <> MyDS.Tables("mdis").Rows(i + 1).Item("voucher")) Then
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(Dr1.Item("e_date"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = Dr1.Item("vchno")
                ' Name and city are joined into lname and the city column is left empty, so the
                ' Station column prints blank.
                repDt.Rows(repDt.Rows.Count - 1)("lname") = Dr1.Item("lname") & " " & Dr1.Item("city")
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"

                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(MyDS.Tables("mdis").Rows(i + 1).Item("e_date"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = MyDS.Tables("mdis").Rows(i + 1).Item("vchno")
                repDt.Rows(repDt.Rows.Count - 1)("lname") = MyDS.Tables("mdis").Rows(i + 1).Item("lname") & " " & MyDS.Tables("mdis").Rows(i + 1).Item("city")
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"
                totalNumber = totalNumber + 1
            End If
        Next

        ' Pages count printed rows, two per pair. Example: 30 pairs give 60 rows, 60 / 45 = 1.33
        ' rounded to 1, and 45 < 60 makes 2 pages.
        TotalPage = (repDt.Rows.Count / RowPerPage)
        If TotalPage * RowPerPage < repDt.Rows.Count Then
            TotalPage = TotalPage + 1
        End If
        curRow = 1
        curPage = 1
        If pp = "view" Then
            Me.Enabled = False
            PrintPriviewForm.totalPage = TotalPage
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = btnPreviewReport
            PrintPriviewForm.PrintPreviewControl1.Document = RptDocument
        ElseIf pp = "print" Then
            RptDocument.DocumentName = "WAVES-BillWiseStatement"
            RptDocument.Print()
        ElseIf pp = "excel" Then
            Call export_DuplicatevoucherSummery()
        End If
    End Sub

    ''' <summary>
    ''' Draws one page in the cancelled list's four-column layout, paging through curRow and curPage
    ''' in the same way; the footer reads "Total Vouchers" with the pair count.
    ''' </summary>
    Sub print_DuplicatevoucherSummery(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim comp As String = String.Empty
        Dim Font1strip As String
        Dim Font2strip As String
        Dim txt As String = String.Empty
        Dim np As Double
        Dim font As Font
        Dim size As SizeF
        Dim brush As Brush
        Dim location As Point

        If TotalPage > 1 Then
            txt = "Page : " & curPage & " of " & TotalPage
            font = New Font("Courier New", 10, FontStyle.Regular)
            size = e.Graphics.MeasureString(txt, font)
            brush = New SolidBrush(Color.Black)
            location = New Point(CInt(50 + (750 - size.Width)), 10)
            e.Graphics.DrawString(txt, font, brush, location)
        End If


        comp = compname
        Font1strip = "Times New Roman"
        Font2strip = "Arial"
        np = 30
        font = New Font(Font1strip, 24, FontStyle.Bold)
        size = e.Graphics.MeasureString(comp, font)
        brush = New SolidBrush(Color.Blue)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(comp, font, brush, location)
        font = New Font(Font2strip, 10, FontStyle.Regular)
        np = np + 40
        size = e.Graphics.MeasureString(companyadd, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(companyadd, font, brush, location)
        np = np + 20
        size = e.Graphics.MeasureString(companyAdd1, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(companyAdd1, font, brush, location)
        np = np + 20
        size = e.Graphics.MeasureString(compphon, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(compphon, font, brush, location)
        np = np + 30
        txt = "DUPLICATE VOUCHER LIST"
        font = New Font("Arial", 12, FontStyle.Bold)
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(txt, font, brush, location)

        Dim p1 As New Pen(Color.Black, 1)
        np = np + 20
        Dim l1 As New Point(50, np)
        Dim l2 As New Point(800, np)
        e.Graphics.DrawLine(p1, l1, l2)
        np = np + 5
        txt = "Number"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50, np)
        e.Graphics.DrawString(txt, font, brush, location)
        txt = "Date"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(125, np)
        e.Graphics.DrawString(txt, font, brush, location)
        txt = "Party Name"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(210, np)
        e.Graphics.DrawString(txt, font, brush, location)

        txt = "Station"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(650, np)
        e.Graphics.DrawString(txt, font, brush, location)

        np = np + 13
        np = np + 15
        l1 = New Point(50, np)
        l2 = New Point(800, np)
        e.Graphics.DrawLine(p1, l1, l2)
        np = np - 10
        Dim font1 As New Font("Arial", 12, FontStyle.Bold)
        Dim TotalPerPage As Integer = 0
        For i As Integer = curRow To repDt.Rows.Count
            Dim Dr1 As DataRow = repDt.Rows(i - 1)
            If Dr1.Item("tp") = "main" Then
                font = New Font("Arial", 9, FontStyle.Bold)
                TotalPerPage = TotalPerPage + 1
                np = np + 18
                txt = Mid(Dr1.Item("challan"), 1, 20)
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(50, np)
                e.Graphics.DrawString(txt, font, brush, location)
                txt = Format(Convert.ToDateTime(Dr1.Item("date")), "dd-MMM")
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(125, np)
                e.Graphics.DrawString(txt, font, brush, location)
                txt = Mid(Dr1.Item("lname"), 1, 30)
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(210, np)
                e.Graphics.DrawString(txt, font, brush, location)
                If Not IsDBNull(Dr1.Item("city")) Then
                    txt = Mid(Dr1.Item("city"), 1, 12)
                Else
                    txt = ""
                End If
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(650, np)
                e.Graphics.DrawString(txt, font, brush, location)
            End If
            If TotalPerPage >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        np = np + 25
        l1 = New Point(50, np)
        l2 = New Point(800, np)
        e.Graphics.DrawLine(p1, l1, l2)
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            np = np + 10
            font = New Font("Arial", 10, FontStyle.Regular)
            txt = "Continue on Page " & curPage
            size = e.Graphics.MeasureString(txt, font)
            brush = New SolidBrush(Color.Black)
            location = New Point(50 + (750 - size.Width), np)
            e.Graphics.DrawString(txt, font, brush, location)
        Else
            np = np + 5
            txt = "Total Vouchers : " & totalNumber
            size = e.Graphics.MeasureString(txt, font1)
            brush = New SolidBrush(Color.Black)
            location = New Point(50, np)
            e.Graphics.DrawString(txt, font1, brush, location)
            np = np + 19
            l1 = New Point(50, np)
            l2 = New Point(800, np)
            e.Graphics.DrawLine(p1, l1, l2)
            np = np + 1
            font = New Font("Arial", 7, FontStyle.Regular)
            txt = "**** End of document ****"
            size = e.Graphics.MeasureString(txt, font)
            brush = New SolidBrush(Color.Black)
            location = New Point(50 + (750 - size.Width), np)
            e.Graphics.DrawString(txt, font, brush, location)
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    txt = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    txt = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(50, np)
                e.Graphics.DrawString(txt, font, brush, location)
            End If
            curRow = 1
            curPage = 1
            e.HasMorePages = False

        End If
    End Sub

    ''' <summary>
    ''' Writes the duplicate rows in the shared sheet layout; lname already holds name and city
    ''' together, and the Station cells are empty.
    ''' </summary>
    Sub export_DuplicatevoucherSummery()
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim xlCol As Integer = 0
        Dim xlRow As Integer = 1
        Dim misValue As Object = System.Reflection.Missing.Value
        Dim fnameandpath As String
        fnameandpath = My.Application.Info.DirectoryPath & "\reports\temp.xls"
        Dim intGridRowCount As Integer = 0
        Dim BranchName As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor
            xlApp = New Excel.Application
            xlWorkBook = xlApp.Workbooks.Add(misValue)
            xlWorkSheet = xlWorkBook.ActiveSheet

            xlCol = 1
            xlRow = 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = compname
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            xlRow = xlRow + 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = companyadd
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRow = xlRow + 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRow = xlRow + 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = "CANCLED BILL LIST"
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlWorkSheet.Range(xlWorkSheet.Cells(xlRow, xlCol), xlWorkSheet.Cells(xlRow, 1)).EntireColumn.AutoFit()
            xlCol = 0
            xlRow = xlRow + 1
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Number"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Date"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Party Name"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Station"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            For Each Dr1 As DataRow In repDt.Rows
                If Dr1.Item("tp") = "main" Then
                    xlRow = xlRow + 1
                    xlCol = 0
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("challan")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("date")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("lname")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("city")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                End If
            Next
            xlWorkSheet.Columns.AutoFit()
            xlApp.Visible = True
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            xlCol = Nothing
            xlRow = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Duplicate Bill List"
    ''' <summary>
    ''' Lists bill numbers that occur under more than one voucher among the year's sale account
    ''' bills, optionally within a series. Pages are drawn by print_DuplicatevoucherSummery, which
    ''' reads the same repDt and paging fields.
    ''' </summary>
    Sub Report_DuplicateBills(ByVal pp As String)
        Dim RptDocument As New Printing.PrintDocument
        Dim SqlQuary As String = String.Empty
        If mySeries = Nothing Then mySeries = ""

        AddHandler RptDocument.PrintPage, AddressOf print_DuplicatevoucherSummery
        RowPerPage = 45
        ' Reads number, date, voucher, name and city for all sale account bills in the range,
        ' cancelled ones included.
        SqlQuary = "select M.vcn,m.date,m.voucher,l.lname,l.id,l.city from mdis m,ledgername l where (m.date>=? AND m.Date<=?) and l.id=m.codep and m.account='Y' and M.[type]='S' "
        If mySeries IsNot Nothing Then
            If mySeries.Length > 0 Then
                If DataFrom = "server" Then
                    SqlQuary = SqlQuary + " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else
                    SqlQuary = SqlQuary + " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
            End If
        End If
        ' Number first and then day, so equal numbers are adjacent for the pair test below.
        SqlQuary = SqlQuary + " ORDER BY m.vcn,year(m.date),month(m.date),day(m.date)"

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = SqlQuary
        cmd.Parameters.AddWithValue("@df", financialYearFrom)
        cmd.Parameters.AddWithValue("@dt", financialYearTo)
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            cmd.Parameters.AddWithValue("@sr", mySeries)
        End If
        Dim dscmd As New OleDbDataAdapter(cmd)
        Dim MyDS As New DataSet
        dscmd.Fill(MyDS, "mdis")
        cn.Close()

        repDt = New DataTable
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("voucher")
        repDt.Columns.Add("account")
        repDt.Columns.Add("status")
        repDt.Columns.Add("gross")
        repDt.Columns.Add("disc")
        repDt.Columns.Add("tax")
        repDt.Columns.Add("other")
        repDt.Columns.Add("roff")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("free")
        repDt.Columns.Add("pack")
        repDt.Columns.Add("rate")
        repDt.Columns.Add("amount")
        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("tp")
        Dim Dr1 As DataRow
        totalNumber = 0
        For i As Integer = 0 To MyDS.Tables("mdis").Rows.Count - 1
            Dr1 = MyDS.Tables("mdis").Rows(i)
            ' Same pairing as the voucher list, on vcn and voucher, over rows sorted by number and
            ' then day. Each pair adds two printed rows and one to totalNumber. A number on
            ' three adjacent rows with different vouchers prints four rows and counts 2.
            If i < MyDS.Tables("mdis").Rows.Count - 1 AndAlso (Dr1.Item("vcn") = MyDS.Tables("mdis").Rows(i + 1).Item("vcn") And Dr1.Item("voucher") <> MyDS.Tables("mdis").Rows(i + 1).Item("voucher")) Then
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(Dr1.Item("date"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = Dr1.Item("vcn")
                ' As in the voucher list, name and city share lname and the city column stays
                ' empty.
                repDt.Rows(repDt.Rows.Count - 1)("lname") = Dr1.Item("lname") & " " & Dr1.Item("city")
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"

                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("date") = Format(MyDS.Tables("mdis").Rows(i + 1).Item("date"), "dd-MM-yyyy")
                repDt.Rows(repDt.Rows.Count - 1)("challan") = MyDS.Tables("mdis").Rows(i + 1).Item("vcn")
                repDt.Rows(repDt.Rows.Count - 1)("lname") = MyDS.Tables("mdis").Rows(i + 1).Item("lname") & " " & MyDS.Tables("mdis").Rows(i + 1).Item("city")
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"
                totalNumber = totalNumber + 1
            End If
        Next

        ' Both printed rows of each pair count toward the pages, at 45 per page.
        TotalPage = (repDt.Rows.Count / RowPerPage)
        If TotalPage * RowPerPage < repDt.Rows.Count Then
            TotalPage = TotalPage + 1
        End If
        curRow = 1
        curPage = 1
        If pp = "view" Then
            Me.Enabled = False
            PrintPriviewForm.totalPage = TotalPage
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = btnPreviewReport
            PrintPriviewForm.PrintPreviewControl1.Document = RptDocument
        ElseIf pp = "print" Then
            RptDocument.DocumentName = "WAVES-BillWiseStatement"
            RptDocument.Print()
        ElseIf pp = "excel" Then
            Call export_DuplicateBillSummery()
        End If
    End Sub

    ''' <summary>
    ''' Draws a page from repDt in the same layout, title and footer as
    ''' print_DuplicatevoucherSummery. It pages through curRow and curPage the same way and resets
    ''' both after the last page.
    ''' </summary>
    Sub print_DuplicateBillSummery(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim comp As String = String.Empty
        Dim Font1strip As String
        Dim Font2strip As String
        Dim txt As String = String.Empty
        Dim np As Double
        Dim font As Font
        Dim size As SizeF
        Dim brush As Brush
        Dim location As Point

        If TotalPage > 1 Then
            txt = "Page : " & curPage & " of " & TotalPage
            font = New Font("Courier New", 10, FontStyle.Regular)
            size = e.Graphics.MeasureString(txt, font)
            brush = New SolidBrush(Color.Black)
            location = New Point(CInt(50 + (750 - size.Width)), 10)
            e.Graphics.DrawString(txt, font, brush, location)
        End If


        comp = compname
        Font1strip = "Times New Roman"
        Font2strip = "Arial"
        np = 30
        font = New Font(Font1strip, 24, FontStyle.Bold)
        size = e.Graphics.MeasureString(comp, font)
        brush = New SolidBrush(Color.Blue)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(comp, font, brush, location)
        font = New Font(Font2strip, 10, FontStyle.Regular)
        np = np + 40
        size = e.Graphics.MeasureString(companyadd, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(companyadd, font, brush, location)
        np = np + 20
        size = e.Graphics.MeasureString(companyAdd1, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(companyAdd1, font, brush, location)
        np = np + 20
        size = e.Graphics.MeasureString(compphon, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(compphon, font, brush, location)
        np = np + 30
        txt = "DUPLICATE VOUCHER LIST"
        font = New Font("Arial", 12, FontStyle.Bold)
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50 + (800 - size.Width) / 2, np)
        e.Graphics.DrawString(txt, font, brush, location)

        Dim p1 As New Pen(Color.Black, 1)
        np = np + 20
        Dim l1 As New Point(50, np)
        Dim l2 As New Point(800, np)
        e.Graphics.DrawLine(p1, l1, l2)
        np = np + 5
        txt = "Number"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(50, np)
        e.Graphics.DrawString(txt, font, brush, location)
        txt = "Date"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(125, np)
        e.Graphics.DrawString(txt, font, brush, location)
        txt = "Party Name"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(210, np)
        e.Graphics.DrawString(txt, font, brush, location)

        txt = "Station"
        size = e.Graphics.MeasureString(txt, font)
        brush = New SolidBrush(Color.Black)
        location = New Point(650, np)
        e.Graphics.DrawString(txt, font, brush, location)

        np = np + 13
        np = np + 15
        l1 = New Point(50, np)
        l2 = New Point(800, np)
        e.Graphics.DrawLine(p1, l1, l2)
        np = np - 10
        Dim font1 As New Font("Arial", 12, FontStyle.Bold)
        Dim TotalPerPage As Integer = 0
        For i As Integer = curRow To repDt.Rows.Count
            Dim Dr1 As DataRow = repDt.Rows(i - 1)
            If Dr1.Item("tp") = "main" Then
                font = New Font("Arial", 9, FontStyle.Bold)
                TotalPerPage = TotalPerPage + 1
                np = np + 18
                txt = Mid(Dr1.Item("challan"), 1, 20)
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(50, np)
                e.Graphics.DrawString(txt, font, brush, location)
                txt = Format(Convert.ToDateTime(Dr1.Item("date")), "dd-MMM")
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(125, np)
                e.Graphics.DrawString(txt, font, brush, location)
                txt = Mid(Dr1.Item("lname"), 1, 30)
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(210, np)
                e.Graphics.DrawString(txt, font, brush, location)
                If Not IsDBNull(Dr1.Item("city")) Then
                    txt = Mid(Dr1.Item("city"), 1, 12)
                Else
                    txt = ""
                End If
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(650, np)
                e.Graphics.DrawString(txt, font, brush, location)
            End If
            If TotalPerPage >= RowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        np = np + 25
        l1 = New Point(50, np)
        l2 = New Point(800, np)
        e.Graphics.DrawLine(p1, l1, l2)
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            np = np + 10
            font = New Font("Arial", 10, FontStyle.Regular)
            txt = "Continue on Page " & curPage
            size = e.Graphics.MeasureString(txt, font)
            brush = New SolidBrush(Color.Black)
            location = New Point(50 + (750 - size.Width), np)
            e.Graphics.DrawString(txt, font, brush, location)
        Else
            np = np + 5
            txt = "Total Vouchers : " & totalNumber
            size = e.Graphics.MeasureString(txt, font1)
            brush = New SolidBrush(Color.Black)
            location = New Point(50, np)
            e.Graphics.DrawString(txt, font1, brush, location)
            np = np + 19
            l1 = New Point(50, np)
            l2 = New Point(800, np)
            e.Graphics.DrawLine(p1, l1, l2)
            np = np + 1
            font = New Font("Arial", 7, FontStyle.Regular)
            txt = "**** End of document ****"
            size = e.Graphics.MeasureString(txt, font)
            brush = New SolidBrush(Color.Black)
            location = New Point(50 + (750 - size.Width), np)
            e.Graphics.DrawString(txt, font, brush, location)
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    txt = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    txt = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                size = e.Graphics.MeasureString(txt, font)
                brush = New SolidBrush(Color.Black)
                location = New Point(50, np)
                e.Graphics.DrawString(txt, font, brush, location)
            End If
            curRow = 1
            curPage = 1
            e.HasMorePages = False

        End If
    End Sub

    ''' <summary>
    ''' Writes the duplicate bill pairs to a new Excel workbook in the same layout as the other
    ''' exports, leaving Excel open for the user.
    ''' </summary>
    Sub export_DuplicateBillSummery()
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim xlCol As Integer = 0
        Dim xlRow As Integer = 1
        Dim misValue As Object = System.Reflection.Missing.Value
        Dim fnameandpath As String
        fnameandpath = My.Application.Info.DirectoryPath & "\reports\temp.xls"
        Dim intGridRowCount As Integer = 0
        Dim BranchName As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor
            xlApp = New Excel.Application
            xlWorkBook = xlApp.Workbooks.Add(misValue)
            xlWorkSheet = xlWorkBook.ActiveSheet

            xlCol = 1
            xlRow = 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = compname
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            xlRow = xlRow + 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = companyadd
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRow = xlRow + 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRow = xlRow + 1
            xlWorkSheet.Cells(xlRow, 7).MergeCells = True
            xlWorkSheet.Cells(xlRow, 2).Value = "CANCLED BILL LIST"
            FormatRow(xlRow, 7, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlWorkSheet.Range(xlWorkSheet.Cells(xlRow, xlCol), xlWorkSheet.Cells(xlRow, 1)).EntireColumn.AutoFit()
            xlCol = 0
            xlRow = xlRow + 1
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Number"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Date"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Party Name"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlCol = xlCol + 1
            xlWorkSheet.Cells(xlRow, xlCol).Value = "Station"
            FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            For Each Dr1 As DataRow In repDt.Rows
                If Dr1.Item("tp") = "main" Then
                    xlRow = xlRow + 1
                    xlCol = 0
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("challan")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("date")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("lname")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    xlCol = xlCol + 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Dr1.Item("city")
                    FormatRow(xlRow, xlCol, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                End If
            Next
            xlWorkSheet.Columns.AutoFit()
            xlApp.Visible = True
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            xlCol = Nothing
            xlRow = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region


End Class
