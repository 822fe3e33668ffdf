' Builds and prints bricks statements for labour in, labour out or manufacturer ledgers over a
' date range. There are two layouts: bricks entries grouped per ledger, or a flat list of line
' entries. Load fills a ledger picker from the ledger tables. The Preview and Print buttons parse
' the dates and call one of two builders, and each builder runs a parameterised OleDb query and
' reshapes the result into the shared repDt table, tagging each row with a "tp" kind. A matching
' PrintPage handler then walks repDt from curRow, drawing a fixed header and up to rowPerPage rows
' per page until curPage reaches TotalPage, so the builder must set curRow, curPage and TotalPage
' before the document is rendered.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Public Class bricksReportForm

    ''' <summary>
    ''' myReportType picks the variant ("laborin", "laborout" or "manuf"), and Load reads it, so a
    ''' caller must assign it before the form is first shown.
    ''' </summary>
    Public myReportFor As String, myReportType As String
    ''' <summary>
    ''' repDateFrom and repDateTo are the inclusive bounds used both as query parameters and in the
    ''' printed "From ... To ..." line.
    ''' </summary>
    Dim repDateFrom As Date
    Dim repDateTo As Date
    Dim repNoFrom As String
    Dim repNoTo As String
    Dim repNoFromTo As String
    Dim repStatus As String
    Dim repChallan As String
    Dim repFormat As String
    Dim repDoctPat As String
    ''' <summary>
    ''' Paging state shared between the builders and the PrintPage handlers: rowPerPage is the row
    ''' budget per page, curRow the 1-based repDt row the next page starts at, curPage the page
    ''' being drawn and TotalPage the page count computed once repDt is filled.
    ''' </summary>
    Dim rowPerPage As Integer
    Dim curRow As Integer
    Dim curPage As Integer
    Dim TotalPage As Integer
    ''' <summary>
    ''' repDt is the flattened print model; its "tp" column ("main", "sub", "line", "total", "tline"
    ''' or "ttotal") tells the print handler how to draw each row, while repDs holds the raw query
    ''' result it was built from.
    ''' </summary>
    Dim repDs As DataSet
    Dim repDt As DataTable
    Dim repDa As OleDbDataAdapter
    Dim repDr As DataRow
    Private subCash, SubCr, totCash, totCr As Double
    ''' <summary>
    ''' The plain set holds the running subtotal of the current ledger while Report_Statement builds
    ''' repDt, and the t-prefixed set holds the grand total across ledgers; Report_Line reuses gross
    ''' and bit as its own running totals.
    ''' </summary>
    Dim gross As Double = 0, bit As Double = 0, net As Double = 0, amount As Double = 0
    Dim tgross As Double = 0, tbit As Double = 0, tnet As Double = 0, tamount As Double = 0

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' The form is hosted as an MDI child of MainMdi, and mainform is shown alongside it.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub DoctorReportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs unloadframe first, then sizes the form and fills its controls through AlignMe.
        unloadframe()
        AlignMe()
    End Sub

    ''' <summary>
    ''' Fixes the form at 580 by 300 and centres it within the area given by mainWidth and
    ''' mainHeight2, then sets the title and fills the ledger list for the current myReportType.
    ''' </summary>
    Private Sub AlignMe()
        Me.Width = 580
        Me.Height = 300
        Me.Left = (mainWidth - Me.Width) / 2
        Me.Top = (mainHeight2 - Me.Height) / 2
        Dim quer1 As String = ""

        Try
            ' Both labour variants list ledgers whose ordno begins with D32, while the
            ' manufacturer variant lists those beginning with D34; each ledger is joined to
            ' acgroup on the full ordno to pick up its group name.
            If myReportType = "laborin" Then
                lblTitle.Text = "LABOUR IN STATEMENT"
                quer1 = "select ledgername.*,acgroup.parnam from ledgername,acgroup where LEFT(ledgername.ordno,3) = 'D32' AND acgroup.ordno=ledgername.ordno order by lname "
            ElseIf myReportType = "laborout" Then
                lblTitle.Text = "LABOUR OUT STATEMENT"
                quer1 = "select ledgername.*,acgroup.parnam from ledgername,acgroup where LEFT(ledgername.ordno,3) = 'D32' AND acgroup.ordno=ledgername.ordno order by lname "
            ElseIf myReportType = "manuf" Then
                lblTitle.Text = "MANUFACTURER STATEMENT"
                quer1 = "select ledgername.*,acgroup.parnam from ledgername,acgroup where LEFT(ledgername.ordno,3) = 'D34' AND acgroup.ordno=ledgername.ordno order by lname "
            End If

            Dim cn As New OleDb.OleDbConnection
            cn.ConnectionString = CompanyModule.connectionString
            cn.Open()
            Dim da As New OleDb.OleDbDataAdapter(quer1, cn)
            Dim dt As New DataTable
            da.Fill(dt)
            cn.Close()
            ' This first entry is the sentinel that Report_Statement compares against, after Trim,
            ' to mean every ledger, so its text must stay identical to those comparisons.
            cmbLedger.Items.Add("----- ALL -----")

            For Each dr As DataRow In dt.Rows
                ' Each entry is a fixed-width line: the name cut or padded to 40 characters, the
                ' group name to 30, then ordno and ID each right-aligned in 20. Report_Statement
                ' reads the ID back from the last 10 characters, so an ID of 57 becomes 18 spaces
                ' then "57", and Val of the last 10 characters gives 57. An ordno or ID longer
                ' than 20 characters would hand Space a negative count and raise an error.
                cmbLedger.Items.Add(CStr(Microsoft.VisualBasic.Left(CStr(dr("Lname")), 40) & Space(40 - Len(Microsoft.VisualBasic.Left(CStr(dr("Lname")), 40))) & Microsoft.VisualBasic.Left(CStr(dr("parnam")), 30) & Space(30 - Len(Microsoft.VisualBasic.Left(CStr(dr("parnam")), 30))) & Space(20 - Len(CStr(dr("ordno")))) & CStr(dr("ordno")) & Space(20 - Len(CStr(dr("ID")))) & CStr(dr("ID"))))
            Next

            ' Starting on the ALL entry means a run that never touches the list covers every
            ' ledger.
            cmbLedger.SelectedIndex = 0

            ' Both dates default to today in dd-MM-yyyy, so an untouched form reports only the
            ' current day.
            txtDateFrom.Text = Format(Today.Date, "dd-MM-yyyy")
            txtDateTo.Text = Format(Today.Date, "dd-MM-yyyy")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shared focus handler shows the entered box as white on black and sends Home, so the caret
    ''' starts at the beginning of the text.
    ''' </summary>
    Private Sub txtReport_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportFor.Enter, txtRem.Enter, txtDateTo.Enter, txtDateFrom.Enter
        sender.backColor = Color.Black
        sender.forecolor = Color.White
        SendKeys.Send("{Home}")
    End Sub

    ''' <summary>
    ''' This handler is also wired to the remark and report-type boxes, but whichever box is left,
    ''' txtDateFrom is the one checked. An unparseable start date is replaced by the end date and
    ''' focus is pulled back, and the sender gets its normal colours back only when that date passes
    ''' IsDate.
    ''' </summary>
    Private Sub txtDateFrom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportFor.Leave, txtRem.Leave, txtDateFrom.Leave
        If Not IsDate(txtDateFrom.Text) Then
            txtDateFrom.Text = txtDateTo.Text
            txtDateFrom.Focus()
            Exit Sub
        Else
            sender.backColor = Color.Snow
            sender.forecolor = Color.Blue
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the start-date check: an end date that IsDate rejects is overwritten with the start
    ''' date and focus returns to the end box.
    ''' </summary>
    Private Sub txtDateTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Leave
        If Not IsDate(txtDateTo.Text) Then
            txtDateTo.Text = txtDateFrom.Text
            txtDateTo.Focus()
            Exit Sub
        Else
            sender.backColor = Color.Snow
            sender.forecolor = Color.Blue
        End If
    End Sub

    ''' <summary>
    ''' Escape in any input control abandons the form: the main form is re-enabled and activated,
    ''' loadframe runs, and both this form and ShadowForm3 close. The per-control handlers below
    ''' share these KeyDown events, so both run on each key.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown, txtDateTo.KeyDown, txtRem.KeyDown, cmbLedger.KeyDown, txtReportFor.KeyDown
        If e.KeyCode = Keys.Escape Then
            mainform.Enabled = True
            loadframe()
            mainform.Activate()
            Me.Close()
            ShadowForm3.Close()
        End If
    End Sub

    Private Sub txtDateFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        ' Enter moves focus along a fixed chain: start date, end date, remark, ledger, report
        ' type, then the Preview button.
        If e.KeyCode = Keys.Enter Then
            txtDateTo.Focus()
        End If
    End Sub

    Private Sub txtDateTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtRem.Focus()
        End If
    End Sub

    Private Sub txtRem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRem.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbLedger.Focus()
        End If
    End Sub

    Private Sub cmbLedger_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbLedger.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtReportFor.Focus()
        End If
    End Sub

    Private Sub txtReportFor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReportFor.KeyDown
        ' ChangeTextForAll receives the key and the choices "Bricks,Lines". Preview and Print
        ' treat the exact text "Bricks" as the grouped bricks report and any other text as the
        ' line report.
        setupmodule.ChangeTextForAll(Me, e.KeyCode, txtReportFor, "Bricks,Lines")
        If e.KeyCode = Keys.Enter Then
            btnPreview.Focus()
        End If
    End Sub

    Private Sub btnPreview_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Enter, btnPrint.Enter, btnQuit.Enter
        ' Buttons turn white on blue while focused and return to blue on white on leave, so a
        ' keyboard user can see which button Enter will press.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnPreview_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Leave, btnPrint.Leave, btnQuit.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        ' Quit uses the same close sequence as Escape.
        mainform.Enabled = True
        loadframe()
        mainform.Activate()
        Me.Close()
        ShadowForm3.Close()
    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click

        Me.Refresh()
        ' The form is disabled and the wait overlay shown while the builder queries and reshapes
        ' the data, then the form is enabled again once the builder returns.
        Me.Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        ' The date texts are read once here into repDateFrom and repDateTo, which the query
        ' parameters and the printed header both use afterwards.
        repDateFrom = Format(Convert.ToDateTime(txtDateFrom.Text), "dd-MM-yyyy")
        repDateTo = Format(Convert.ToDateTime(txtDateTo.Text), "dd-MM-yyyy")
        ' The choice of builder depends only on whether the report-type text equals "Bricks"
        ' exactly, including case.
        If txtReportFor.Text = "Bricks" Then
            Report_Statement("view")
        Else
            Report_Line("view")
        End If
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Runs the same steps as Preview, but asks the builder to print directly instead of opening
    ''' the preview window.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Me.Refresh()
        Me.Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        repDateFrom = Format(Convert.ToDateTime(txtDateFrom.Text), "dd-MM-yyyy")
        repDateTo = Format(Convert.ToDateTime(txtDateTo.Text), "dd-MM-yyyy")
        If txtReportFor.Text = "Bricks" Then
            Report_Statement("print")
        Else
            Report_Line("print")
        End If
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' Builds the grouped bricks statement. It chooses a query by myReportType and by the ledger
    ''' picked, fills repDs, and walks the rows in ledger-name order. For each ledger it writes a
    ''' "main" header row, one "sub" row per entry, and a "line" and "total" row after the ledger; a
    ''' closing "tline" and "ttotal" pair carries the grand totals. pp = "view" hands the document
    ''' to the preview form and pp = "print" prints it directly.
    ''' </summary>
    Sub Report_Statement(pp As String)
        Try
            Dim repPrint As New PrintDocument()
            Dim bricks As String = String.Empty
            ' A fresh PrintDocument is created on each run with the handler attached, and it draws
            ' from whatever repDt and paging fields hold when its pages are rendered.
            AddHandler repPrint.PrintPage, AddressOf report_LaborIn_Print

            ' Each page takes 45 repDt rows, and every row kind counts the same, whatever its
            ' drawn height.
            rowPerPage = 45
            ' Labour in and manufacturer both read VTYPE 1 entries, while labour out reads VTYPE
            ' 2. The labour variants join the ledger through tcode and the manufacturer variant
            ' through mcode, and the remark filter compares rmin for VTYPE 1 and rmout for VTYPE
            ' 2.
            If myReportType = "laborin" Then
                If Trim(cmbLedger.Text) = "----- ALL -----" Then
                    bricks = "select a.*,l.lname,i.billname from  bricks_mt A,ledgername l,items i WHERE a.VTYPE=1 AND A.DATE>=? AND A.Date<=? and val(l.id)=a.tcode and i.code=a.itemcode"
                Else
                    ' The ledger ID is recovered from the fixed-width combo text built in AlignMe:
                    ' the last 10 characters hold the right-aligned ID, and Val turns them into
                    ' the number compared with tcode.
                    bricks = "select a.*,l.lname,i.billname from  bricks_mt A,ledgername l,items i WHERE a.VTYPE=1 AND A.DATE>=? AND A.Date<=?  and a.tcode=" & Val(Microsoft.VisualBasic.Right(cmbLedger.Text, 10)) & "  and val(l.id)=a.tcode and i.code=a.itemcode"
                End If
                If txtRem.Text.Trim.Length > 0 Then
                    bricks = bricks & " and a.rmin=? "
                End If
            ElseIf myReportType = "laborout" Then
                If Trim(cmbLedger.Text) = "----- ALL -----" Then
                    bricks = "select a.*,l.lname,i.billname from  bricks_mt A,ledgername l,items i WHERE a.VTYPE=2 AND A.DATE>=? AND A.Date<=? and val(l.id)=a.tcode and i.code=a.itemcode"
                Else
                    bricks = "select a.*,l.lname,i.billname from  bricks_mt A,ledgername l,items i WHERE a.VTYPE=2 AND A.DATE>=? AND A.Date<=?  and a.tcode=" & Val(Microsoft.VisualBasic.Right(cmbLedger.Text, 10)) & "  and val(l.id)=a.tcode and i.code=a.itemcode"
                End If
                If txtRem.Text.Trim.Length > 0 Then
                    bricks = bricks & " and a.rmout=? "
                End If
            ElseIf myReportType = "manuf" Then
                If Trim(cmbLedger.Text) = "----- ALL -----" Then
                    bricks = "select a.*,l.lname,i.billname from  bricks_mt A,ledgername l,items i WHERE a.VTYPE=1 AND A.DATE>=? AND A.Date<=? and val(l.id)=a.mcode and i.code=a.itemcode"
                Else
                    bricks = "select a.*,l.lname,i.billname from  bricks_mt A,ledgername l,items i WHERE a.VTYPE=1 AND A.DATE>=? AND A.Date<=?  and a.mcode=" & Val(Microsoft.VisualBasic.Right(cmbLedger.Text, 10)) & "  and val(l.id)=a.mcode and i.code=a.itemcode"
                End If
                If txtRem.Text.Trim.Length > 0 Then
                    bricks = bricks & " and a.rmin=? "
                End If
            End If
            ' Ordering by ledger name first keeps each ledger's entries contiguous, which the
            ' grouping loop below depends on; within a ledger, entries run by calendar date.
            bricks = bricks & " ORDER by l.lname,year(a.date),month(a.date),day(a.date)"
            Dim cn As New OleDbConnection
            cn.ConnectionString = CompanyModule.connectionString
            cn.Open()
            Dim cmd As New OleDbCommand


            cmd.Connection = cn
            cmd.CommandText = bricks
            ' OleDb binds ? placeholders by position, not by name, so the values must be added in
            ' the order they appear: start date, end date, then the remark only when the remark
            ' filter was appended above.
            cmd.Parameters.AddWithValue("@a", repDateFrom)
            cmd.Parameters.AddWithValue("@b", repDateTo)
            If txtRem.Text.Trim.Length > 0 Then
                cmd.Parameters.AddWithValue("@c", txtRem.Text)
            End If

            repDa = New OleDbDataAdapter(cmd)
            repDs = New DataSet
            repDa.Fill(repDs, "brick")
            ' The adapter fills a disconnected DataSet, so the connection can close before the
            ' rows are reshaped.
            cn.Close()
            ' Columns added by name alone are String columns, so every number and date stored in
            ' repDt is held as text, and the print handlers format it back with Val, Format or
            ' Convert.
            repDt = New DataTable
            repDt.Columns.Add("lname")
            repDt.Columns.Add("billname")
            repDt.Columns.Add("city")
            repDt.Columns.Add("x1")
            repDt.Columns.Add("x2")
            repDt.Columns.Add("x3")

            repDt.Columns.Add("gross")
            repDt.Columns.Add("bit")
            repDt.Columns.Add("net")

            repDt.Columns.Add("rate")
            repDt.Columns.Add("amount")

            repDt.Columns.Add("vcn")
            repDt.Columns.Add("date")
            repDt.Columns.Add("tp")

            ' i counts the source rows handled so far, so the loop can tell when it has reached
            ' the last row and must close the final group.
            Dim i As Integer = 0
            gross = 0
            bit = 0
            net = 0
            amount = 0
            tgross = 0
            tbit = 0
            tnet = 0
            tamount = 0

            Dim lname As String = String.Empty
            ' For ledger A with two entries and ledger B with one, repDt becomes main A, sub, sub,
            ' line, total, main B, sub, line, total, tline, ttotal: eleven rows, one page.
            For Each dr As DataRow In repDs.Tables("brick").Rows
                ' A change of ledger name starts a new group. When an earlier group exists (i >
                ' 0), its rule line and subtotal row are written first, the subtotal is added into
                ' the grand totals, and the running sums restart at zero.
                If lname <> dr("lname") Then
                    If i > 0 Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"
                        repDt.Rows.Add()
                        With repDt.Rows(repDt.Rows.Count - 1)
                            .Item("gross") = gross
                            .Item("bit") = bit
                            .Item("net") = net
                            .Item("amount") = amount
                            .Item("tp") = "total"
                        End With
                        tgross += gross
                        tbit += bit
                        tnet += net
                        tamount += amount

                        gross = 0
                        bit = 0
                        net = 0
                        amount = 0
                    End If
                    ' The header row carries only the ledger name and its tag; the print handler
                    ' reads nothing else from "main" rows.
                    repDt.Rows.Add()
                    With repDt.Rows(repDt.Rows.Count - 1)
                        .Item("lname") = dr("lname")
                        .Item("tp") = "main"
                    End With
                End If
                repDt.Rows.Add()
                With repDt.Rows(repDt.Rows.Count - 1)

                    ' Each source entry becomes one "sub" row holding its number, date, item bill
                    ' name, the three x quantities and the total, bit and net quantities.
                    .Item("vcn") = dr("entryno")
                    .Item("date") = dr("date")
                    .Item("billname") = dr("billname")
                    .Item("x1") = dr("qty_x1")
                    .Item("x2") = dr("qty_x2")
                    .Item("x3") = dr("qty_x3")

                    .Item("gross") = dr("qty_total")
                    .Item("bit") = dr("qty_bit")
                    .Item("net") = dr("qty_nettotal")

                    ' Manufacturer statements show the mrate and mamount fields, and labour
                    ' statements show trate and tamount.
                    If myReportType = "manuf" Then
                        .Item("rate") = dr("mrate")
                        .Item("amount") = dr("mamount")
                    Else
                        .Item("rate") = dr("trate")
                        .Item("amount") = dr("tamount")
                    End If
                    .Item("tp") = "sub"
                    ' These sums become the current ledger's subtotal row when the group closes.
                    gross += dr("qty_total")
                    bit += dr("qty_bit")
                    net += dr("qty_nettotal")

                    If myReportType = "manuf" Then
                        amount += dr("mamount")
                    Else
                        amount += dr("tamount")
                    End If

                End With
                i += 1
                ' After the last source row the current group is closed here, because no later
                ' name change will reach the close above.
                If i = repDs.Tables("brick").Rows.Count Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"
                    repDt.Rows.Add()
                    With repDt.Rows(repDt.Rows.Count - 1)
                        .Item("gross") = gross
                        .Item("bit") = bit
                        .Item("net") = net
                        .Item("amount") = amount
                        .Item("tp") = "total"

                    End With
                    tgross += gross
                    tbit += bit
                    tnet += net
                    tamount += amount
                    gross = 0
                    bit = 0
                    net = 0
                    amount = 0
                End If
                ' Keeping the name after the row is handled lets the next pass detect a ledger
                ' change.
                lname = dr("lname")
            Next

            ' The grand-total rule and row always close the table, carrying the sums gathered from
            ' every ledger subtotal.
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "tline"
            repDt.Rows.Add()
            With repDt.Rows(repDt.Rows.Count - 1)
                .Item("gross") = tgross
                .Item("bit") = tbit
                .Item("net") = tnet
                .Item("amount") = tamount
                .Item("tp") = "ttotal"

            End With
            tgross = 0
            tbit = 0
            tnet = 0
            tamount = 0
            gross = 0
            bit = 0
            net = 0
            amount = 0


            gross = 0
            bit = 0
            net = 0
            amount = 0

            ' Works out rows divided by rowPerPage, rounded up. Assigning to an Integer rounds the
            ' quotient to the nearest whole number, and the check adds a page when that rounding
            ' went down. For 100 rows, 100 / 45 = 2.22 rounds to 2, and 2 * 45 = 90 < 100 gives 3
            ' pages; for 80 rows, 1.78 rounds to 2 and 90 >= 80 keeps 2.
            TotalPage = repDt.Rows.Count / rowPerPage
            If TotalPage * rowPerPage < repDt.Rows.Count Then TotalPage += 1

            totCash = 0
            totCr = 0
            ' The print handler starts from these values, so they must be reset here before the
            ' document is previewed or printed.
            curRow = 1
            curPage = 1
            If repDt.Rows.Count > 0 Then

                If pp = "view" Then
                    Me.Enabled = False
                    ' In view mode the preview form gets the page count and the form and control
                    ' to return focus to, and the document is handed to the preview control last.
                    PrintPriviewForm.totalPage = TotalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = txtDateFrom
                    PrintPriviewForm.PrintPreviewControl1.Document = repPrint
                ElseIf pp = "print" Then
                    repPrint.Print()
                End If

            Else
                MsgBox("No record found")
                Me.Enabled = True
                txtDateFrom.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Draws one page of the grouped statement on each PrintPage call. Each page gets the page
    ''' number (only when there is more than one page), the company header, title, date range and
    ''' column headings. Rows are then drawn from curRow onward until rowPerPage rows are done or
    ''' repDt runs out. HasMorePages is set by comparing curPage with TotalPage, and curPage and
    ''' curRow are advanced so the next call carries on where this one stopped.
    ''' </summary>
    Sub report_LaborIn_Print(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim curY As Double
        Dim pn As String = String.Empty
        Dim b As SolidBrush
        Dim p As Point
        Dim p1 As Point
        Dim f As Font
        Dim f2 As Font
        Dim sz As SizeF

        Dim myStr1 As String = String.Empty
        If TotalPage > 1 Then
            myStr1 = "Page : " & curPage & " of " & TotalPage
            f = New Font("Courier New", 10, FontStyle.Regular)
            sz = New SizeF(e.Graphics.MeasureString(myStr1, f))
            b = New SolidBrush(Color.Black)
            ' Right-aligns the page label so it ends at x = 800; a label 150 wide starts at 50 +
            ' 600 = 650.
            p = New Point(50 + (750 - sz.Width), 10)
            e.Graphics.DrawString(myStr1, f, b, p)
        End If



        curY = 30
        f = New Font("Times New Roman", 24, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(compname, f))
        b = New SolidBrush(Color.Blue)
        ' Centred lines start at 50 + (800 - width) / 2, centring them in an 800-unit band that
        ' begins at x = 50; a title 400 wide starts at 250.
        p = New Point(50 + (800 - sz.Width) / 2, curY)
        e.Graphics.DrawString(compname, f, b, p)

        f = New Font("Courier New", 14, FontStyle.Regular)
        curY += 40
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, f))
        b = New SolidBrush(Color.Black)
        p = New Point(50 + (800 - sz.Width) / 2, curY)
        e.Graphics.DrawString(CompanyModule.companyadd, f, b, p)
        curY += 20
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, f))
        b = New SolidBrush(Color.Black)
        p = New Point(50 + (800 - sz.Width) / 2, curY)
        e.Graphics.DrawString(CompanyModule.companyAdd1, f, b, p)

        curY += 20
        sz = New SizeF(e.Graphics.MeasureString(compphon, f))
        b = New SolidBrush(Color.Black)
        p = New Point(50 + (800 - sz.Width) / 2, curY)
        e.Graphics.DrawString(compphon, f, b, p)

        curY += 25
        ' The title follows myReportType, so the printed heading matches the title AlignMe set on
        ' the form.
        If myReportType = "laborin" Then
            pn = "LABOUR IN STATEMENT"
        ElseIf myReportType = "laborout" Then
            pn = "LABOUR OUT STATEMENT"
        ElseIf myReportType = "manuf" Then
            pn = "MANUFACTURER STATEMENT"
        End If

        f = New Font("Courier New", 14, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(50 + (800 - sz.Width) / 2, curY)
        e.Graphics.DrawString(pn, f, b, p)
        curY += 20

        pn = " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        f = New Font("Courier New", 14, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(50 + (800 - sz.Width) / 2, curY)
        e.Graphics.DrawString(pn, f, b, p)

        Dim p3a As New Pen(Color.Black, 1)

        curY += 20
        p = New Point(50, curY)
        p1 = New Point(800, curY)
        e.Graphics.DrawLine(p3a, p, p1)
        curY += 10
        f = New Font("Courier New", 12, FontStyle.Bold)

        pn = "Number"
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(50, curY)
        e.Graphics.DrawString(pn, f, b, p)
        pn = "Date"
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(125 + (80 - sz.Width) / 2, CInt(curY))
        e.Graphics.DrawString(pn, f, b, p)

        pn = "X1"
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        ' Headings are right-aligned in fixed columns with start + (width - textWidth): X1, X2 and
        ' X3 end at 300, 350 and 400, GROSS at 500, Bit at 550, Net at 650, Rate at 700 and Amount
        ' at 800. The data cells below use the same right edges.
        p = New Point(250 + (50 - sz.Width), CInt(curY))
        e.Graphics.DrawString(pn, f, b, p)
        pn = "X2"
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(300 + (50 - sz.Width), CInt(curY))
        e.Graphics.DrawString(pn, f, b, p)
        pn = "X3"
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(350 + (50 - sz.Width), CInt(curY))
        e.Graphics.DrawString(pn, f, b, p)

        pn = "GROSS"
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(400 + (100 - sz.Width), CInt(curY))
        e.Graphics.DrawString(pn, f, b, p)
        pn = "Bit"
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(500 + (50 - sz.Width), CInt(curY))
        e.Graphics.DrawString(pn, f, b, p)
        pn = "Net"
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(550 + (100 - sz.Width), CInt(curY))
        e.Graphics.DrawString(pn, f, b, p)

        pn = "Rate"
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(650 + (50 - sz.Width), CInt(curY))
        e.Graphics.DrawString(pn, f, b, p)
        pn = "Amount"
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(700 + (100 - sz.Width), CInt(curY))
        e.Graphics.DrawString(pn, f, b, p)

        curY += 25
        p = New Point(50, CInt(curY))
        p1 = New Point(800, CInt(curY))
        e.Graphics.DrawLine(p3a, p, p1)

        f2 = New Font("Arial", 12, FontStyle.Regular)

        Dim j As Integer = 0
        ' i runs 1-based over repDt, hence the i - 1 index, and each page resumes at curRow.
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)

            If repDr("tp") = "main" Then
                f = New Font("Arial", 10, FontStyle.Bold)
                j = j + 1
                curY += 18
                ' The ledger name is drawn in bold at the left margin and takes one row of the
                ' page budget like any other kind.
                pn = repDr("lname")
                sz = New SizeF(e.Graphics.MeasureString(pn, f))
                b = New SolidBrush(Color.Black)
                p = New Point(50, CInt(curY))
                e.Graphics.DrawString(pn, f, b, p)

            ElseIf repDr("tp") = "sub" Then
                f2 = New Font("Arial", 8, FontStyle.Italic)
                j = j + 1
                curY += 18
                ' The entry number and date are drawn with f, which still holds the last font
                ' assigned to it. That is the 10-point bold Arial of the latest ledger header, or
                ' the 12-point bold Courier heading font when a page opens with entries.
                pn = repDr("vcn") & String.Empty
                sz = New SizeF(e.Graphics.MeasureString(pn, f))
                b = New SolidBrush(Color.Black)
                p = New Point(50, CInt(curY))
                e.Graphics.DrawString(pn, f, b, p)

                ' The date was stored as text in repDt, so it is parsed back before being
                ' shortened to dd-MM-yy.
                pn = Format(Convert.ToDateTime(repDr("date")), "dd-MM-yy")
                sz = New SizeF(e.Graphics.MeasureString(pn, f))
                b = New SolidBrush(Color.Black)
                p = New Point(125, CInt(curY))
                e.Graphics.DrawString(pn, f, b, p)

                ' Quantities print as the stored text, right-aligned in the 8-point italic Arial
                ' set for this row.
                pn = repDr("x1")
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(250 + (50 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)
                pn = repDr("x2")
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(300 + (50 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)
                pn = repDr("x3")
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(350 + (50 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)

                pn = repDr("gross")
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(400 + (100 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)
                pn = repDr("bit")
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(500 + (50 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)
                pn = repDr("net")
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(550 + (100 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)

                ' Rate and amount use Setting.Deci decimal places: with Deci = 2 the pattern is
                ' "0.00", so an amount of 12.5 prints as 12.50.
                pn = Format(Val(repDr("rate")), "0." & New String("0"c, Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(650 + (50 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)

                pn = Format(Val(repDr("amount")), "0." & New String("0"c, Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(700 + (100 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)


            ElseIf repDr("tp") = "line" Then
                ' A "line" row only draws a short rule from x = 450 to 800, over the quantity and
                ' amount columns, to separate a ledger's entries from its subtotal.
                j = j + 1
                curY += 19
                p = New Point(450, CInt(curY))
                p1 = New Point(800, CInt(curY))
                e.Graphics.DrawLine(p3a, p, p1)

            ElseIf repDr("tp") = "total" Then
                ' A "total" row prints the ledger subtotals in 9-point bold under GROSS, Bit, Net
                ' and Amount, leaving Rate blank. It advances only 10 units, against 18 for
                ' entries, so it sits close under its rule.
                f2 = New Font("Arial", 9, FontStyle.Bold)
                j = j + 1
                curY += 10

                pn = repDr("gross")
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(400 + (100 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)
                pn = repDr("bit")
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(500 + (50 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)
                pn = repDr("net")
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(550 + (100 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)

                pn = Format(Val(repDr("amount")), "0." & New String("0"c, Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(700 + (100 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)

                gross += Val(repDr("gross"))
                bit += Val(repDr("bit"))
                net += Val(repDr("net"))
                amount += Val(repDr("amount"))

            ElseIf repDr("tp") = "tline" Then
                f2 = New Font("Arial", 9, FontStyle.Bold)
                j = j + 1
                curY += 19
                p = New Point(450, CInt(curY))
                p1 = New Point(800, CInt(curY))
                e.Graphics.DrawLine(p3a, p, p1)

            ElseIf repDr("tp") = "ttotal" Then
                ' The grand-total row uses the same columns and spacing as a ledger subtotal.
                f2 = New Font("Arial", 9, FontStyle.Bold)
                j = j + 1
                curY += 10

                pn = repDr("gross")
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(400 + (100 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)
                pn = repDr("bit")
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(500 + (50 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)
                pn = repDr("net")
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(550 + (100 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)

                pn = Format(Val(repDr("amount")), "0." & New String("0"c, Setting.Deci))
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(700 + (100 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)

            End If
            ' Each row kind counts as one toward rowPerPage, the same rule TotalPage was computed
            ' with, so the page count and the actual breaks agree. When the budget is reached,
            ' curRow is set to the next row for the following page.
            If j >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        curY += 25
        p = New Point(50, CInt(curY))
        p1 = New Point(800, CInt(curY))
        e.Graphics.DrawLine(p3a, p, p1)

        ' Pages remain while curPage is below TotalPage, and such a page ends with a "Continue on
        ' Page n" note naming the page that follows.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            curY += 10
            f = New Font("Arial", 10, FontStyle.Regular)
            pn = "Continue on Page " & curPage
            sz = New SizeF(e.Graphics.MeasureString(pn, f))
            b = New SolidBrush(Color.Black)
            p = New Point(50 + (750 - sz.Width), CInt(curY))
            e.Graphics.DrawString(pn, f, b, p)

        Else

            ' The last page ends with the end-of-document marker at the right, drawn on the same
            ' line as the optional print stamp.
            curY += 10
            curY += 1
            f = New Font("Arial", 7, FontStyle.Regular)
            pn = "**** End of document ****"
            sz = New SizeF(e.Graphics.MeasureString(pn, f))
            b = New SolidBrush(Color.Black)
            p = New Point(50 + (750 - sz.Width), CInt(curY))
            e.Graphics.DrawString(pn, f, b, p)


            ' Setting.PrintReportDateTime chooses the stamp at the left of that line: "N" prints
            ' none, "D" the date and "T" the date and time.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    pn = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    pn = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sz = New SizeF(e.Graphics.MeasureString(pn, f))
                b = New SolidBrush(Color.Black)
                p = New Point(50, CInt(curY))
                e.Graphics.DrawString(pn, f, b, p)
            End If
            e.HasMorePages = False
        End If

    End Sub
    ''' <summary>
    ''' Builds the line report: a flat list of bricksdetail entries in the date range, one "sub" row
    ''' per entry and a single "total" row at the end, which it then previews or prints like
    ''' Report_Statement. For labour in, the quantities come from the lines_bharai pair and the rmin
    ''' field; the other types use the lines_nikasi pair and rmout.
    ''' </summary>
    Sub Report_Line(pp As String)
        Try
            Dim repPrint As New PrintDocument()
            Dim bricks As String = String.Empty
            AddHandler repPrint.PrintPage, AddressOf report_Line_Print

            rowPerPage = 45
            If myReportType = "laborin" Then
                If Trim(cmbLedger.Text) = "----- ALL -----" Then
                    ' Entries are filtered on entryDATE with both bounds inclusive and joined to
                    ' items for the bill name.
                    bricks = "select a.*,i.billname from  bricksdetail A,items i WHERE A.entryDATE>=? AND A.entryDATE<=? and i.code=a.itemcode"
                Else
                    bricks = "select a.*,i.billname from  bricksdetail A,items i WHERE A.entryDATE>=? AND A.entryDATE<=? and i.code=a.itemcode"
                End If
                If txtRem.Text.Trim.Length > 0 Then
                    bricks = bricks & " and a.rmin=? "
                End If
            ElseIf myReportType = "laborout" Then
                If Trim(cmbLedger.Text) = "----- ALL -----" Then
                    bricks = "select a.*,i.billname from  bricksdetail A,items i WHERE A.entryDATE>=? AND A.entryDATE<=? and i.code=a.itemcode"
                Else
                    bricks = "select a.*,i.billname from  bricksdetail A,items i WHERE A.entryDATE>=? AND A.entryDATE<=? and i.code=a.itemcode"
                End If
                If txtRem.Text.Trim.Length > 0 Then
                    bricks = bricks & " and a.rmout=? "
                End If
            ElseIf myReportType = "manuf" Then
                If Trim(cmbLedger.Text) = "----- ALL -----" Then
                    bricks = "select a.*,i.billname from  bricksdetail A,items i WHERE A.entryDATE>=? AND A.entryDATE<=? and i.code=a.itemcode"
                Else
                    bricks = "select a.*,i.billname from  bricksdetail A,items i WHERE A.entryDATE>=? AND A.entryDATE<=? and i.code=a.itemcode"
                End If
                If txtRem.Text.Trim.Length > 0 Then
                    bricks = bricks & " and a.rmin=? "
                End If
            End If
            Dim cn As New OleDbConnection
            cn.ConnectionString = CompanyModule.connectionString
            cn.Open()
            Dim cmd As New OleDbCommand


            cmd.Connection = cn
            cmd.CommandText = bricks
            ' As in Report_Statement, the values bind by position: start date, end date, then the
            ' remark when its filter was appended.
            cmd.Parameters.AddWithValue("@a", repDateFrom)
            cmd.Parameters.AddWithValue("@b", repDateTo)
            If txtRem.Text.Trim.Length > 0 Then
                cmd.Parameters.AddWithValue("@c", txtRem.Text)
            End If

            repDa = New OleDbDataAdapter(cmd)
            repDs = New DataSet
            repDa.Fill(repDs, "brick")
            cn.Close()
            repDt = New DataTable
            repDt.Columns.Add("lname")
            repDt.Columns.Add("billname")
            repDt.Columns.Add("city")
            repDt.Columns.Add("x1")
            repDt.Columns.Add("x2")
            repDt.Columns.Add("x3")

            repDt.Columns.Add("gross")
            repDt.Columns.Add("bit")
            repDt.Columns.Add("net")

            repDt.Columns.Add("rate")
            repDt.Columns.Add("amount")

            repDt.Columns.Add("vcn")
            repDt.Columns.Add("date")
            repDt.Columns.Add("tp")

            gross = 0
            bit = 0
            net = 0
            amount = 0

            Dim lname As String = String.Empty
            ' The query has no ordering clause, so entries are listed in the order the provider
            ' returns them.
            For Each dr As DataRow In repDs.Tables("brick").Rows

                repDt.Rows.Add()
                With repDt.Rows(repDt.Rows.Count - 1)

                    .Item("vcn") = dr("entryno")
                    .Item("date") = dr("entrydate")
                    .Item("billname") = dr("billname")
                    ' x1 and x2 hold the two line quantities and x3 the rm value; gross and bit
                    ' serve here as the running totals of x1 and x2.
                    If myReportType = "laborin" Then
                        .Item("x1") = dr("lines_bharai_x")
                        .Item("x2") = dr("lines_bharai_y")
                        .Item("x3") = dr("rmin")


                        gross += dr("lines_bharai_x")
                        bit += dr("lines_bharai_y")
                    Else
                        .Item("x1") = dr("lines_nikasi_x")
                        .Item("x2") = dr("lines_nikasi_y")
                        .Item("x3") = dr("rmout")
                        gross += dr("lines_nikasi_x")
                        bit += dr("lines_nikasi_y")
                    End If

                    .Item("tp") = "sub"

                End With
            Next

            ' The single closing row puts those running totals in x1 and x2 and is tagged "total",
            ' so the print handler draws it under a rule.
            repDt.Rows.Add()
            With repDt.Rows(repDt.Rows.Count - 1)
                If myReportType = "laborin" Then
                    .Item("x1") = gross
                    .Item("x2") = bit
                Else
                    .Item("x1") = gross
                    .Item("x2") = bit

                End If
                .Item("tp") = "total"
            End With
            gross = 0
            bit = 0
            net = 0
            amount = 0

            ' The same rounded-up page count as in Report_Statement: 46 rows give 46 / 45 = 1.02,
            ' which rounds to 1, and 45 < 46 adds a second page.
            TotalPage = repDt.Rows.Count / rowPerPage
            If TotalPage * rowPerPage < repDt.Rows.Count Then TotalPage += 1

            totCash = 0
            totCr = 0
            curRow = 1
            curPage = 1
            If repDt.Rows.Count > 0 Then

                If pp = "view" Then
                    Me.Enabled = False
                    PrintPriviewForm.totalPage = TotalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = txtDateFrom
                    PrintPriviewForm.PrintPreviewControl1.Document = repPrint
                ElseIf pp = "print" Then
                    repPrint.Print()
                End If

            Else
                MsgBox("No record found")
                Me.Enabled = True
                txtDateFrom.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Draws one page of the line report on each PrintPage call, with the same header, paging and
    ''' footer logic as report_LaborIn_Print. It has three data columns: the rm value under "Round
    ''' No.", x1 under "Strait" and x2 under "Round".
    ''' </summary>
    Sub report_Line_Print(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim curY As Double
        Dim pn As String = String.Empty
        Dim b As SolidBrush
        Dim p As Point
        Dim p1 As Point
        Dim f As Font
        Dim f2 As Font
        Dim sz As SizeF

        Dim myStr1 As String = String.Empty
        If TotalPage > 1 Then
            myStr1 = "Page : " & curPage & " of " & TotalPage
            f = New Font("Courier New", 10, FontStyle.Regular)
            sz = New SizeF(e.Graphics.MeasureString(myStr1, f))
            b = New SolidBrush(Color.Black)
            p = New Point(50 + (750 - sz.Width), 10)
            e.Graphics.DrawString(myStr1, f, b, p)
        End If



        curY = 30
        f = New Font("Times New Roman", 24, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(compname, f))
        b = New SolidBrush(Color.Blue)
        p = New Point(50 + (800 - sz.Width) / 2, curY)
        e.Graphics.DrawString(compname, f, b, p)

        f = New Font("Courier New", 14, FontStyle.Regular)
        curY += 40
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, f))
        b = New SolidBrush(Color.Black)
        p = New Point(50 + (800 - sz.Width) / 2, curY)
        e.Graphics.DrawString(CompanyModule.companyadd, f, b, p)
        curY += 20
        sz = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, f))
        b = New SolidBrush(Color.Black)
        p = New Point(50 + (800 - sz.Width) / 2, curY)
        e.Graphics.DrawString(CompanyModule.companyAdd1, f, b, p)

        curY += 20
        sz = New SizeF(e.Graphics.MeasureString(compphon, f))
        b = New SolidBrush(Color.Black)
        p = New Point(50 + (800 - sz.Width) / 2, curY)
        e.Graphics.DrawString(compphon, f, b, p)

        curY += 25
        ' The title here reads LINE IN or LINE OUT for the labour variants, so the printed heading
        ' differs from the form's title.
        If myReportType = "laborin" Then
            pn = "LINE IN STATEMENT"
        ElseIf myReportType = "laborout" Then
            pn = "LINE OUT STATEMENT"
        ElseIf myReportType = "manuf" Then
            pn = "MANUFACTURER STATEMENT"
        End If

        f = New Font("Courier New", 14, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(50 + (800 - sz.Width) / 2, CInt(curY))
        e.Graphics.DrawString(pn, f, b, p)
        curY += 20

        pn = " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
        f = New Font("Courier New", 14, FontStyle.Bold)
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(50 + (800 - sz.Width) / 2, CInt(curY))
        e.Graphics.DrawString(pn, f, b, p)

        Dim p3a As New Pen(Color.Black, 1)

        curY += 20
        p = New Point(50, CInt(curY))
        p1 = New Point(800, CInt(curY))
        e.Graphics.DrawLine(p3a, p, p1)
        curY += 10
        f = New Font("Courier New", 12, FontStyle.Bold)

        pn = "Number"
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(50, CInt(curY))
        e.Graphics.DrawString(pn, f, b, p)
        pn = "Date"
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(125 + (80 - sz.Width) / 2, CInt(curY))
        e.Graphics.DrawString(pn, f, b, p)

        pn = "Round No."
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        ' These headings are right-aligned to end at 400, 500 and 600, the same right edges the
        ' data cells use below.
        p = New Point(350 + (50 - sz.Width), CInt(curY))
        e.Graphics.DrawString(pn, f, b, p)
        pn = "Strait"
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(450 + (50 - sz.Width), CInt(curY))
        e.Graphics.DrawString(pn, f, b, p)
        pn = "Round"
        sz = New SizeF(e.Graphics.MeasureString(pn, f))
        b = New SolidBrush(Color.Black)
        p = New Point(550 + (50 - sz.Width), CInt(curY))
        e.Graphics.DrawString(pn, f, b, p)

        curY += 25
        p = New Point(50, CInt(curY))
        p1 = New Point(800, CInt(curY))
        e.Graphics.DrawLine(p3a, p, p1)

        f2 = New Font("Arial", 12, FontStyle.Regular)

        Dim j As Integer = 0
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' Report_Line only produces "sub" and "total" rows, so these are the only kinds drawn
            ' here.
            If repDr("tp") = "sub" Then
                f2 = New Font("Arial", 8, FontStyle.Italic)
                j = j + 1
                curY += 18
                pn = repDr("vcn") & String.Empty
                ' The entry number and date use f, which at this point is still the 12-point bold
                ' Courier heading font, because nothing in this loop reassigns it.
                sz = New SizeF(e.Graphics.MeasureString(pn, f))
                b = New SolidBrush(Color.Black)
                p = New Point(50, CInt(curY))
                e.Graphics.DrawString(pn, f, b, p)

                pn = Format(Convert.ToDateTime(repDr("date")), "dd-MM-yy")
                sz = New SizeF(e.Graphics.MeasureString(pn, f))
                b = New SolidBrush(Color.Black)
                p = New Point(125, CInt(curY))
                e.Graphics.DrawString(pn, f, b, p)

                ' The rm value may be empty in the source, so it is joined with an empty string to
                ' always give text to draw.
                pn = repDr("x3") & String.Empty
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(350 + (50 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)
                pn = repDr("x1")
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(450 + (50 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)
                pn = repDr("x2")
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(550 + (50 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)

            ElseIf repDr("tp") = "total" Then
                f2 = New Font("Arial", 9, FontStyle.Bold)
                j = j + 1
                ' The rule and the totals share one row slot: the rule is drawn from x = 450 to
                ' 800, and the totals go one unit lower under the Strait and Round columns.
                curY += 19
                p = New Point(450, CInt(curY))
                p1 = New Point(800, CInt(curY))
                e.Graphics.DrawLine(p3a, p, p1)
                curY += 1
                pn = repDr("x1")
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(450 + (50 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)
                pn = repDr("x2")
                sz = New SizeF(e.Graphics.MeasureString(pn, f2))
                b = New SolidBrush(Color.Black)
                p = New Point(550 + (50 - sz.Width), CInt(curY))
                e.Graphics.DrawString(pn, f2, b, p)

            End If
            ' The page budget and the resume point work as in report_LaborIn_Print.
            If j >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        curY += 25
        p = New Point(50, CInt(curY))
        p1 = New Point(800, CInt(curY))
        e.Graphics.DrawLine(p3a, p, p1)

        ' Pages remain while curPage is below TotalPage, and such a page ends with a "Continue on
        ' Page n" note.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            curY += 10
            f = New Font("Arial", 10, FontStyle.Regular)
            pn = "Continue on Page " & curPage
            sz = New SizeF(e.Graphics.MeasureString(pn, f))
            b = New SolidBrush(Color.Black)
            p = New Point(50 + (750 - sz.Width), CInt(curY))
            e.Graphics.DrawString(pn, f, b, p)

        Else

            curY += 10
            curY += 1
            f = New Font("Arial", 7, FontStyle.Regular)
            pn = "**** End of document ****"
            sz = New SizeF(e.Graphics.MeasureString(pn, f))
            b = New SolidBrush(Color.Black)
            p = New Point(50 + (750 - sz.Width), CInt(curY))
            e.Graphics.DrawString(pn, f, b, p)


            ' The print stamp follows the same Setting.PrintReportDateTime rule as the grouped
            ' report: "N" none, "D" date, "T" date and time.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    pn = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    pn = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sz = New SizeF(e.Graphics.MeasureString(pn, f))
                b = New SolidBrush(Color.Black)
                p = New Point(50, CInt(curY))
                e.Graphics.DrawString(pn, f, b, p)
            End If
            e.HasMorePages = False
        End If


    End Sub

End Class
