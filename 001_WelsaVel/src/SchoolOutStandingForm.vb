' Builds an outstanding-balance report for the accounts listed under the chosen courses and
' section. It can show the report as a print preview, send it to the printer, export it to an
' Excel workbook, or save that workbook and open a mail form with it attached. The entry boxes
' pass focus along on Enter toward the buttons. Each button shows a wait overlay and calls
' LoadOutStanding, or LoadOutStanding_FORMAT2 for View with the second report type. The loaders
' query the database, flatten the result into the shared dt table of tagged rows, and set the
' paging fields that the matching PrintPage handler reads page by page; ReportExport_FullPage
' writes the same dt to Excel.
Imports Microsoft.Office.Interop
Public Class SchoolOutStandingForm
    Public meLoadAs As String
    ''' <summary>
    ''' Caller form to re-enable and activate when this form closes through Escape or Cancel. It and
    ''' meFocusTo must be set before either key path runs, because both are dereferenced there
    ''' without a check.
    ''' </summary>
    Public meLoadFrom As Form
    Public meFocusTo As Object
    Public myChoice As String

    ''' <summary>
    ''' Comma-separated course ids, spliced as they are into an SQL IN clause when the course box
    ''' reads SELECTED, so each item must already be written as an SQL literal. Nothing or an empty
    ''' string means no course filter is added.
    ''' </summary>
    Public myCourseCodeList As String
    ''' <summary>
    ''' Report period read from the date boxes by the loaders. Email_send uses it again for the mail
    ''' subject and message text.
    ''' </summary>
    Public myFromDate As Date
    Public myToDate As Date
    ''' <summary>
    ''' Full path of the workbook last saved by ReportExport_FullPage. That method empties it when
    ''' the export fails, which is how LoadOutStanding knows not to open the mailer.
    ''' </summary>
    Private ExcelFilename As String

    ''' <summary>
    ''' Paging state shared between a loader and its PrintPage handler: rowPerPage caps the dt rows
    ''' per page, curPage is the page being drawn and curRow is the next dt row to draw.
    ''' </summary>
    Private rowPerPage As Integer
    Private curPage As Integer
    Private curRow As Integer
    Private repDr As DataRow
    ''' <summary>
    ''' Flattened report rows. The row column tags each row as main (account header), sub (pending
    ''' entry), sub1 (extra receipt, second layout only), line (rule above a total) or total.
    ''' </summary>
    Private dt As New DataTable
    Private carrDebit As Double
    Private carrCredit As Double
    Private carrBalance As Double
    ''' <summary>
    ''' Only positions the form and resets the date boxes; AlignMe does the work.
    ''' </summary>
    Private Sub SchoolOutStandingForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignMe()
    End Sub
    ''' <summary>
    ''' Gives the form a fixed 510 by 270 size centred in the area given by mainwidth and
    ''' mainheight2; for example, a mainwidth of 1000 gives Left = (1000 - 510) / 2 = 245. The From
    ''' box starts empty and the To box starts at financialyearto.
    ''' </summary>
    Public Sub AlignMe()
        Me.Width = 510
        Me.Height = 270
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        txtDateFrom.Text = ""
        txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
    End Sub
    ''' <summary>
    ''' Makes the form an MDI child of MainMdi, which is shown as well. InitializeComponent has to
    ''' run first so the controls exist before anything touches them.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        MainMdi.Show()
    End Sub
    ''' <summary>
    ''' One handler serves all five entry boxes: the box with focus turns dark green with white
    ''' text, and the Leave handler below restores mint cream with blue text. sender is used
    ''' late-bound, so any control wired here needs BackColor and ForeColor.
    ''' </summary>
    Private Sub txtDateFrom_Enter(sender As Object, e As EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter, txtCourse.Enter, txtSection.Enter, txtRepType.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtDateFrom_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave, txtCourse.Leave, txtSection.Leave, txtRepType.Leave
        sender.BackColor = Color.MintCream
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Shared keys for the entry boxes. Escape closes the form and hands focus back to the caller,
    ''' Up sends Shift+Tab to move to the previous control, and PageDown runs View.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown, txtDateTo.KeyDown, txtCourse.KeyDown, txtSection.KeyDown, txtRepType.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Unlike Cancel, Escape calls loadframe whatever form opened this one.
            loadframe()
            meLoadFrom.Enabled = True
            meLoadFrom.Activate()
            meFocusTo.focus()
            Me.Close()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.PageDown Then
            ' PageDown calls btnView_Click directly, so the report opens with the same wait
            ' overlay and report-type choice as a mouse click.
            Call btnView_Click(btnView, New System.EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Enter (character 13) walks the boxes in order: From, To, course, section, report type, then
    ''' the View button.
    ''' </summary>
    Private Sub txtDateFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDateFrom.KeyPress
        If Asc(e.KeyChar) = 13 Then
            txtDateTo.Focus()
        End If
    End Sub
    Private Sub txtDateTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDateTo.KeyPress
        If Asc(e.KeyChar) = 13 Then
            txtCourse.Focus()
        End If

    End Sub
    Private Sub txtCourse_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCourse.KeyPress
        ' Every key, Enter included, goes to ChangeTextForAll before the Enter check below,
        ' together with the allowed values ALL and SELECTED.
        Dim asci As Integer = Asc(e.KeyChar)

        ChangeTextForAll(Me, asci, txtCourse, "ALL,SELECTED")

        If asci = 13 Then
            ' SELECTED disables this form and opens a multiselect ClassListForm above a new shadow
            ' form. clsIdx and IndexShadow are advanced first so each new form gets its own slot
            ' in newClassListForm and newShadowForm. Any other value moves on to the section box.
            If txtCourse.Text = "SELECTED" Then
                Me.Enabled = False
                clsIdx = clsIdx + 1
                newClassListForm(clsIdx) = New ClassListForm
                newClassListForm(clsIdx).meLoadAs = "multiselect"
                newClassListForm(clsIdx).meLoadFrom = Me.Name
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newClassListForm(clsIdx))
                newClassListForm(clsIdx).DGV.Focus()
            Else
                txtSection.Focus()
            End If
        End If
    End Sub
    Private Sub txtSection_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSection.KeyPress
        Dim asci As Integer = Asc(e.KeyChar)

        ' Allowed sections are ALL or one letter from A to Z. With ALL the loaders drop the grad
        ' condition; with a letter, that letter is passed as the grad parameter.
        ChangeTextForAll(Me, asci, txtSection, "ALL,A,B,C,D,E,F,G,H,I,J,K,L,M,N,O,P,Q,R,S,T,U,V,W,X,Y,Z")

        If asci = 13 Then
            txtRepType.Focus()
        End If

    End Sub
    Private Sub txtRepType_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtRepType.KeyPress
        Dim asci As Integer = Asc(e.KeyChar)

        ' The report type only chooses the loader for View: FORMAT-1 uses LoadOutStanding and any
        ' other text uses LoadOutStanding_FORMAT2. Print, Export and E-mail always call
        ' LoadOutStanding.
        ChangeTextForAll(Me, asci, txtRepType, "FORMAT-1,FORMAT-2")

        ' Enter here only moves focus to View; it does not run the report.
        If asci = 13 Then
            btnView.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Cancel calls loadframe only when the caller's Name is mainform. It then re-enables and
    ''' activates the caller, focuses meFocusTo and closes this form.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        If meLoadFrom.Name = "mainform" Then
            loadframe()
        End If
        meLoadFrom.Enabled = True
        meLoadFrom.Activate()
        meFocusTo.focus()
        Me.Close()
    End Sub
    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        ' View leaves this form disabled on return when a preview opens. The preview window is
        ' given FromForm and FromFormFocus to come back to.
        Me.Enabled = False
        ' Closing WaitShadow and showing it again brings the overlay up fresh each time. It is
        ' aligned to pleasewaitform, and both are refreshed so the message is painted before the
        ' report work starts, because that work runs inside this click handler.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        If txtRepType.Text = "FORMAT-1" Then
            LoadOutStanding("view")
        Else
            LoadOutStanding_FORMAT2("view")
        End If

        ' Both wait windows close once the loader returns, whether it found records, found none or
        ' caught an error.
        pleasewaitform.Close()
        WaitShadow.Close()

        Exit Sub
    End Sub
    ''' <summary>
    ''' Print disables the form only while LoadOutStanding sends the pages. It then re-enables the
    ''' form and returns focus to the From box.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        LoadOutStanding("print")
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        txtDateFrom.Focus()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Export always uses the FORMAT-1 data. Once LoadOutStanding returns, the form is re-enabled
    ''' whatever the outcome.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Ledger"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()
        LoadOutStanding("excel")
        pleasewaitform.Close()
        WaitShadow.Close()
        txtDateFrom.Focus()
        Me.Enabled = True
        Exit Sub
    End Sub
    Private Sub btnEmail_Click(sender As Object, e As EventArgs) Handles btnEmail.Click
        ' e-Mail leaves this form disabled when the mailer opens; Email_send opens the mailer with
        ' this form as its return point.
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Ledger"
        pleasewaitform.lblMsg2.Text = "for E-mail"
        pleasewaitform.Refresh()
        ' Me.Enabled is not restored after this call, so the form is still disabled when
        ' Email_send opens the mailer. LoadOutStanding itself re-enables the form when no file was
        ' saved or nothing was found.
        LoadOutStanding("email")
        pleasewaitform.Close()
        WaitShadow.Close()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Buttons show white text on blue while focused and blue text on white after they lose focus.
    ''' </summary>
    Private Sub btnCancel_Enter(sender As Object, e As EventArgs) Handles btnView.Enter, btnExport.Enter, btnEmail.Enter, btnPrint.Enter, btnCancel.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnCancel_Leave(sender As Object, e As EventArgs) Handles btnView.Leave, btnExport.Leave, btnEmail.Leave, btnPrint.Leave, btnCancel.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' pp is view, print, excel or email. The method reads the dates, collects the sid values of
    ''' the chosen courses and section, and fetches their nonzero pending entries with ledger
    ''' details. It then rebuilds dt as header, entry, rule and total rows before handing it to the
    ''' preview, the printer or the Excel export. Convert.ToDateTime throws on a To box that is not
    ''' a date, and the Catch below handles that.
    ''' </summary>
    Public Sub LoadOutStanding(pp As String)
        Dim cn As New OleDb.OleDbConnection
        Try
            ' A document is created in every mode, but only view and print give it a PrintPage
            ' handler.
            Dim prints As New Printing.PrintDocument


            Dim mybilt As String = String.Empty
            Dim mysenders As String = String.Empty
            ' A From box that reads "-  -" after trimming counts as empty. myFromDate is then left
            ' untouched, and the entry query gets only the upper date bound.
            If Trim(txtDateFrom.Text) <> "-  -" Then
                myFromDate = Convert.ToDateTime(txtDateFrom.Text)
            End If
            myToDate = Convert.ToDateTime(txtDateTo.Text)
            '
            Dim cmd As New OleDb.OleDbCommand
            ' The connection stays open across both queries and is closed after the second fill,
            ' and once more in Finally.
            cn.ConnectionString = connectionString
            cn.Open()
            cmd = New OleDb.OleDbCommand
            cmd.Connection = cn
            ' The first query collects the distinct non-empty sid values from courses, narrowed by
            ' the course list and the section.
            cmd.CommandText = "select sid from courses where sid<>'' "
            If myCourseCodeList IsNot Nothing And txtCourse.Text = "SELECTED" Then
                If myCourseCodeList.Length > 0 Then
                    cmd.CommandText &= " AND cid in(" & myCourseCodeList & ") "
                End If
            End If
            If txtSection.Text <> "ALL" Then
                ' OleDb matches ? placeholders by position, not by the @ names, so parameters must
                ' be added in the same order as their ? marks appear in the text.
                cmd.CommandText &= " and grad=? "
                cmd.Parameters.AddWithValue("@grad", txtSection.Text)
            End If
            cmd.CommandText &= " group by sid"
            Dim dtt As New DataTable
            Dim daa As New OleDb.OleDbDataAdapter(cmd)
            daa.Fill(dtt)
            ' dt is replaced before the branch. When a SELECTED course list matches no account, dt
            ' stays empty and the form shows No record found.
            dt = New DataTable
            ' ALL lets the report run even when the first query finds nothing; mybilt then stays
            ' empty, no IN filter is added, and every pending entry in range is fetched. When
            ' there are rows, their sid values still limit the entries, even under ALL.
            If dtt.Rows.Count > 0 Or txtCourse.Text = "ALL" Then
                mybilt = String.Empty
                For Each ro As DataRow In dtt.Rows
                    ' Each sid becomes a quoted SQL literal with any inner quote doubled, so ab'c
                    ' becomes 'ab''c'. The trailing comma is cut below, so 'S1','S2', becomes
                    ' 'S1','S2'.
                    mybilt &= "'" & Replace(ro("sid").ToString(), "'", "''") & "',"
                Next
                If mybilt.Length > 0 Then
                    mybilt = Mid(mybilt, 1, Len(mybilt) - 1)
                End If


                'now fetch records from database as selected
                cmd = New OleDb.OleDbCommand
                cmd.Connection = cn
                ' Joins each pending entry to its ledger account by L.id = P.ord and keeps only
                ' entries whose balance is not zero. P.ord is what gets compared against the sid
                ' list.
                cmd.CommandText = "select P.*,L.lname,L.[add],L.add1,L.city,L.confir,L.phone1,L.phone,L.mobile,L.office,L.stno,L.email,l.rate from pendings as P,ledgername as L WHERE L.id=P.ord AND p.balance<>0  "

                If mybilt.Length > 0 Then
                    cmd.CommandText &= " and P.ord IN (" & mybilt & ") "
                End If

                ' With an empty From box only dDate <= To is tested; otherwise the range includes
                ' both end dates.
                If Trim(txtDateFrom.Text) = "-  -" Then
                    cmd.CommandText &= " and P.dDate<=? "
                    cmd.Parameters.AddWithValue("@td", myToDate)
                Else
                    cmd.CommandText &= " and P.dDate>=? AND P.dDate<=? "
                    cmd.Parameters.AddWithValue("@fd", myFromDate)
                    cmd.Parameters.AddWithValue("@td", myToDate)
                End If
                ' Date order comes from sorting on year, month and day, with VCN breaking ties
                ' within a day. The loop below sorts again by lname and city.
                cmd.CommandText &= " ORDER BY year(P.ddate),month(P.ddate),day(P.ddate),VCN"
                Dim da As New OleDb.OleDbDataAdapter(cmd)
                Dim dtg As New DataTable
                da.Fill(dtg)
                cn.Close()
                ' All row kinds share these columns, and a row leaves empty the cells its kind
                ' does not use.
                dt = New DataTable
                dt.Columns.Add("lname")
                dt.Columns.Add("add")
                dt.Columns.Add("city")
                dt.Columns.Add("phone")
                dt.Columns.Add("ddate")
                dt.Columns.Add("vcn")
                dt.Columns.Add("final")
                dt.Columns.Add("balance")
                dt.Columns.Add("duedate")
                dt.Columns.Add("duedays")
                dt.Columns.Add("overdays")
                dt.Columns.Add("comulative")
                dt.Columns.Add("remark")
                dt.Columns.Add("row")
                dt.Columns.Add("sno")

                '
                rowPerPage = 48
                ' Only preview and print need the PrintPage handler. The 48 rows per page set just
                ' above drive both the page count below and the page break inside the handler.
                If pp = "view" Or pp = "print" Then
                    AddHandler prints.PrintPage, AddressOf Print_Ledger_FullPageLedger
                End If

                ' cid holds the lname and city of the previous entry, carr holds that account's
                ' running balance and ccnt counts the entries seen so far, which is how the last
                ' one is spotted.
                Dim cid As String = String.Empty
                Dim carr As Double = 0
                Dim ccnt As Double = 0
                ' Rows are sorted by lname and then city. A new account header starts whenever the
                ' lname & city pair differs from the previous row.
                For Each ro1 As DataRow In dtg.Select("", "lname, city")
                    ccnt += 1
                    ' A new account header is preceded by the previous account's rule and total,
                    ' but only when that account's balances add up to a nonzero sum. An account
                    ' whose entries cancel out, such as 100 and -100, gets no total row.
                    If cid <> ro1("lname") & ro1("city") Then
                        If carr <> 0 Then
                            dt.Rows.Add()
                            dt.Rows(dt.Rows.Count - 1)("row") = "line"
                            dt.Rows.Add()
                            With dt.Rows(dt.Rows.Count - 1)
                                .Item("balance") = carr
                                .Item("row") = "total"
                            End With
                            carr = 0
                        End If
                        dt.Rows.Add()
                        With dt.Rows(dt.Rows.Count - 1)
                            .Item("lname") = ro1("lname")
                            .Item("add") = ro1("add")
                            .Item("city") = ro1("city")
                            ' Up to four numbers are joined with double spaces and trimmed, then
                            ' each double space becomes a comma and a space. Numbers a, b, c and d
                            ' give "a, b, c, d", while a mobile number alone trims down to just
                            ' that number.
                            .Item("phone") = Replace(Trim(ro1("mobile") & "  " & ro1("office") & "  " & ro1("phone1") & "  " & ro1("phone")), "  ", ", ")
                            .Item("row") = "main"
                        End With
                    End If
                    dt.Rows.Add()
                    With dt.Rows(dt.Rows.Count - 1)
                        .Item("ddate") = ro1("ddate")
                        .Item("vcn") = ro1("vcn")
                        .Item("final") = ro1("final")
                        .Item("balance") = ro1("balance")
                        .Item("duedate") = ro1("duedate")
                        .Item("duedays") = ro1("duedays")
                        .Item("row") = "sub"
                    End With

                    ' carr collects this account's balances for its total row. Two entries of 100
                    ' and 50 followed by another account with 30 give dt: main, sub, sub, line,
                    ' total 150, main, sub, line, total 30.
                    carr += ro1("balance")
                    cid = ro1("lname") & ro1("city")
                    ' After the last entry, the final account's rule and total are added here,
                    ' because no later header would trigger them.
                    If ccnt = dtg.Rows.Count Then
                        If carr <> 0 Then
                            dt.Rows.Add()
                            dt.Rows(dt.Rows.Count - 1)("row") = "line"
                            dt.Rows.Add()
                            With dt.Rows(dt.Rows.Count - 1)
                                .Item("balance") = carr
                                .Item("row") = "total"
                            End With
                            carr = 0
                        End If
                    End If
                Next
                ' Every dt row takes one of the rowPerPage lines of a page, so the page count is
                ' the rows divided by rowPerPage, rounded up: at 48 rows per page, 96 rows give 2
                ' pages and 97 give 3.
                totalRows = dt.Rows.Count
                totalPage = Int(totalRows / rowPerPage)
                If totalPage * rowPerPage < totalRows Then
                    totalPage = totalPage + 1
                End If
            End If
            ' Every run starts paging from the first dt row on page 1, whatever an earlier preview
            ' or print left behind.
            curPage = 1
            curRow = 0
            carrDebit = 0.0
            carrCredit = 0.0
            carrBalance = 0.0
            '
            If dt.Rows.Count > 0 Then
                ' view opens PrintPriviewForm on the document and leaves this form disabled. print
                ' sends every page straight to the printer. excel and email go through
                ' ReportExport_FullPage.
                If pp = "view" Then
                    Me.Enabled = False
                    PrintPriviewForm.totalPage = totalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = txtDateFrom
                    PrintPriviewForm.PrintPreviewControl1.Document = prints
                ElseIf pp = "print" Then
                    prints.Print()
                Else
                    ReportExport_FullPage(pp)
                    If pp = "email" Then
                        ' The mailer opens only after a workbook was saved, since a failed export
                        ' leaves ExcelFilename empty. Otherwise the form is re-enabled here.
                        If ExcelFilename <> "" Then
                            Email_send()
                        Else
                            Me.Enabled = True
                        End If
                    End If
                End If
            Else
                MsgBox("No record found")
                Me.Enabled = True
            End If
        Catch ex As Exception
            ' Any failure, such as a To box that is not a date or a database error, shows the full
            ' exception text and re-enables the form.
            MsgBox(ex.ToString)
            Me.Enabled = True
        Finally
            ' Closing an OleDbConnection that is already closed does nothing. This covers the
            ' paths that throw before the earlier Close.
            cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' PrintPage handler for FORMAT-1, called once per page; curPage and curRow carry over between
    ''' calls. Each page redraws the company header and column headings, then draws dt rows from
    ''' curRow until rowPerPage rows are placed or dt runs out. The left margin is 50 and the right
    ''' edge is 800, and H tracks the vertical position as the page fills.
    ''' </summary>
    Public Sub Print_Ledger_FullPageLedger(sender As Object, e As Printing.PrintPageEventArgs)
        Dim mymessg As String = String.Empty
        '
        Dim PrintFont As Font
        Dim H As Double
        Dim strpageno As String = String.Empty
        Dim FrmtSize As SizeF
        Dim p1 As Point

        ' The page number is right-aligned to x = 800: it starts at 50 + 750 minus its measured
        ' width.
        If totalPage > 0 Then
            strpageno = "Page : " & curPage & " of " & totalPage
            PrintFont = New Font("Courier New", 8, FontStyle.Bold)
            FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
            Dim brush1 As SolidBrush = New SolidBrush(Color.Black)
            p1 = New Point(50 + (750 - FrmtSize.Width), 10)
            e.Graphics.DrawString(strpageno, PrintFont, brush1, p1)
        End If
        H = 30
        PrintFont = New Font("Times New Roman", 20, FontStyle.Bold)
        FrmtSize = New SizeF(e.Graphics.MeasureString(compname, PrintFont))
        Dim brush As SolidBrush = New SolidBrush(Color.Blue)
        p1 = New Point(50 + (800 - FrmtSize.Width) / 2, H)
        e.Graphics.DrawString(compname, PrintFont, brush, p1)
        '
        PrintFont = New Font("Courier New", 14, FontStyle.Regular)
        H = H + 30
        FrmtSize = New SizeF(e.Graphics.MeasureString(companyadd, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(50 + (800 - FrmtSize.Width) / 2, H)
        e.Graphics.DrawString(companyadd, PrintFont, brush, p1)
        '
        H = H + 20
        FrmtSize = New SizeF(e.Graphics.MeasureString(companyAdd1, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(50 + (800 - FrmtSize.Width) / 2, H)
        e.Graphics.DrawString(companyAdd1, PrintFont, brush, p1)
        H = H + 20
        strpageno = Trim(compphon & " " & compemail)
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(50 + (800 - FrmtSize.Width) / 2, H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
        H = H + 25
        ' The heading date comes from myLastTransactionDateAccounts, not from the To date typed
        ' into the form.
        strpageno = "OUTSTANDING AS ON " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
        PrintFont = New Font("Courier New", 10, FontStyle.Regular)
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(50 + (800 - FrmtSize.Width) / 2, H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

        Dim Pen1 As Pen = New Pen(Color.Black, 1)
        H = H + 20
        Dim B1 As New Point(50, H)
        Dim B2 As New Point(800, H)
        e.Graphics.DrawLine(Pen1, B1, B2)
        H = H + 10

        PrintFont = New Font("Courier New", 12, FontStyle.Bold)
        strpageno = "DATE"
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        ' DATE is centred over 50 to 130, and INVOICE starts at a fixed 140.
        p1 = New Point(50 + (80 - FrmtSize.Width) / 2, H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
        strpageno = "INVOICE"
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(140, H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
        strpageno = "AMOUNT"
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        ' Money headings and values use x = left + (100 - width), so their right edges line up at
        ' 450, 550 and 650. An amount 60 wide in the AMOUNT column starts at 390.
        p1 = New Point(350 + (100 - FrmtSize.Width), H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
        strpageno = "RECEIPT"
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(450 + (100 - FrmtSize.Width), H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
        strpageno = "BALANCE"
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(550 + (100 - FrmtSize.Width), H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
        strpageno = "DUE DATE"
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(660 + (80 - FrmtSize.Width) / 2, H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
        strpageno = "O/D"
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(740 + (50 - FrmtSize.Width), H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

        H = H + 25
        B1 = New Point(50, H)
        B2 = New Point(800, H)
        e.Graphics.DrawLine(Pen1, B1, B2)

        ' Stepping back 10 means the first row, which adds 18, sits 8 below the heading rule.
        H = H - 10
        PrintFont = New Font("Arial", 12, FontStyle.Bold)

        Dim crow As Integer = 0

        ' Drawing starts where the previous page stopped. Every row kind, line and total included,
        ' adds one to crow, so each page holds exactly rowPerPage dt rows except the last,
        ' matching the page count worked out in the loader.
        For rowno As Integer = curRow To dt.Rows.Count - 1
            Dim ro As DataRow
            ro = dt.Rows(rowno)
            If ro("row") = "main" Then
                PrintFont = New Font("Arial", 10, FontStyle.Bold)
                crow += 1
                H = H + 18
                strpageno = ro("lname") & " (" & ro("city") & ") Phone: " & ro("phone")
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(50, H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

            ElseIf ro("row") = "sub" Then
                PrintFont = New Font("Arial", 10, FontStyle.Regular)
                crow += 1
                H = H + 18
                strpageno = Format(Convert.ToDateTime(ro("ddate")), "dd-MM-yyyy")
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(50 + (80 - FrmtSize.Width) / 2, H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

                ' The invoice number is cut to its first 15 characters so it fits before the
                ' AMOUNT column.
                strpageno = Mid(ro("vcn"), 1, 15)
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(150, H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

                ' Setting.Deci sets the number of decimal places. With Deci = 2 the format is
                ' 0.00, so 1234.5 prints as 1234.50.
                strpageno = Format(Val(ro("final")), "0." & New String("0", Setting.Deci))
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(350 + (100 - FrmtSize.Width), H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
                ' The receipt is the settled part, final minus balance, and is drawn only when it
                ' is not zero. A final of 500 with a balance of 200 shows 300.
                If Val(ro("final")) - Val(ro("balance")) <> 0 Then
                    strpageno = Format(Val(ro("final")) - Val(ro("balance")), "0." & New String("0", Setting.Deci))
                    FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                    brush = New SolidBrush(Color.Black)
                    p1 = New Point(450 + (100 - FrmtSize.Width), H)
                    e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
                End If

                strpageno = Format(Val(ro("balance")), "0." & New String("0", Setting.Deci))
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(550 + (100 - FrmtSize.Width), H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

                strpageno = Format(Convert.ToDateTime(ro("duedate")), "dd-MM-yyyy")
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                ' The due date is right-aligned to x = 740, while its heading is centred over 660
                ' to 740.
                p1 = New Point(660 + (80 - FrmtSize.Width), H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

                ' O/D counts whole days from the due date to today: positive once overdue, zero on
                ' the due day and negative before it. A due date ten days ago gives 10.
                strpageno = DateDiff(DateInterval.Day, CDate(ro("duedate")), Today.Date)
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(740 + (50 - FrmtSize.Width), H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
            ElseIf ro("row") = "line" Then
                ' The rule spans only 350 to 800, under the money and date columns.
                crow += 1
                H = H + 18
                B1 = New Point(350, H)
                B2 = New Point(800, H)
                e.Graphics.DrawLine(Pen1, B1, B2)
            ElseIf ro("row") = "total" Then
                PrintFont = New Font("Arial", 10, FontStyle.Bold)
                crow += 1
                ' A total is drawn 3 below its rule, then H moves a further 15, so the total row
                ' also takes 18 in all.
                H = H + 3
                strpageno = Format(Val(ro("balance")), "0." & New String("0", Setting.Deci))
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(550 + (100 - FrmtSize.Width), H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
                H = H + 15

            End If
            ' Once the page holds rowPerPage rows, curRow points past the last row drawn so the
            ' next call resumes there.
            If crow >= rowPerPage Then
                curRow = rowno + 1
                Exit For
            End If
            curRow = rowno + 1
        Next


        H = H + 25
        '
        B1 = New Point(50, H)
        B2 = New Point(800, H)
        e.Graphics.DrawLine(Pen1, B1, B2)
        ' More pages are requested by comparing curPage with totalPage rather than by counting
        ' rows left; the two agree because every page but the last is full. curPage is advanced
        ' here so the continuation note names the next page.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            H = H + 10
            PrintFont = New Font("Arial", 10, FontStyle.Regular)
            strpageno = "Continue on Page " & curPage
            FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
            brush = New SolidBrush(Color.Black)
            p1 = New Point(50 + (750 - FrmtSize.Width), H)
            e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
        Else
            H = H + 10
            H = H + 4
            PrintFont = New Font("Arial", 7, FontStyle.Regular)
            strpageno = "**** End of document ****"

            FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
            brush = New SolidBrush(Color.Black)
            p1 = New Point(50 + (750 - FrmtSize.Width), H)
            e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

            ' PrintReportDateTime N prints no stamp, D prints the date and T prints the date and
            ' time, at the left of the end line.
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    strpageno = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    strpageno = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(50, H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
            End If

            e.HasMorePages = False
        End If
        '
    End Sub
    ''' <summary>
    ''' Writes dt to a new Excel workbook through COM automation: four title rows, a heading row,
    ''' one sheet row per main, sub or total dt row, a closing styled row and a footer line. Open
    ''' decides the ending: excel saves the file and leaves Excel visible, pdf exports the sheet,
    ''' and any other value quits Excel after saving for email.
    ''' </summary>
    Public Sub ReportExport_FullPage(Open As String)
        Dim oExcel As New Excel.Application
        Dim oBooks As Excel.Workbook = Nothing
        Dim oSheet As Excel.Worksheet = Nothing
        Dim row1 As Integer = 0
        Dim row As Integer = 1
        ' The file name carries the date, hour, minute and second, so exports made in different
        ' seconds get different names. ExcelFilename gets the .xls path in the reports folder
        ' beside the program; excelpath is the same path without an extension, used for the PDF.
        Dim filename As String = "OutStanding_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second

        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\Ledger_" & filename & ".xls"
        Dim excelpath As String = My.Application.Info.DirectoryPath & "\reports\Ledger_" & filename
        Dim strpageno As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            oBooks = oExcel.Workbooks.Add
            oSheet = oBooks.ActiveSheet
            ' Fixed widths for columns A to G match the seven report columns. B wraps so long
            ' invoice numbers fold instead of widening the column.
            oSheet.Columns("A").ColumnWidth = 10
            oSheet.Columns("B").ColumnWidth = 20
            oSheet.Columns("B").WrapText = True
            oSheet.Columns("C").ColumnWidth = 14
            oSheet.Columns("D").ColumnWidth = 14
            oSheet.Columns("E").ColumnWidth = 14
            oSheet.Columns("F").ColumnWidth = 14
            oSheet.Columns("G").ColumnWidth = 7


            row1 = 1
            row = 1
            'Company Name
            oSheet.Cells(row, 7).MergeCells = True
            ' Each title row puts its text in column B and marks cell (row, 7) merged, then passes
            ' column 7 to FormatRow with the Merge style.
            oSheet.Cells(row, 2).Value = compname
            FormatRow(row, 7, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)
            'Address
            row = row + 1
            oSheet.Cells(row, 7).MergeCells = True
            oSheet.Cells(row, 2).Value = companyadd
            FormatRow(row, 7, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            'city state pin
            row = row + 1
            oSheet.Cells(row, 7).MergeCells = True
            oSheet.Cells(row, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(row, 7, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row = row + 1
            oSheet.Cells(row, 7).MergeCells = True
            oSheet.Cells(row, 2).Value = "OutStanding As On " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
            FormatRow(row, 7, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' row1 is 1 here, so the range is the single cell (row, 1) and only column A is
            ' auto-fitted.
            oSheet.Range(oSheet.Cells(row, row1), oSheet.Cells(row, 1)).EntireColumn.AutoFit()
            'Column Heading
            row1 = 0
            ' The headings fill columns 1 to 7. row1 is reset to 0 and then counted up before each
            ' cell.
            row = row + 1
            row1 = row1 + 1
            oSheet.Cells(row, row1).Value = "DATE"
            FormatRow(row, row1, oSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            row1 = row1 + 1
            oSheet.Cells(row, row1).Value = "INVOICE"
            FormatRow(row, row1, oSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            row1 = row1 + 1
            oSheet.Cells(row, row1).Value = "AMOUNT"
            FormatRow(row, row1, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            row1 = row1 + 1
            oSheet.Cells(row, row1).Value = "RECEIVED"
            FormatRow(row, row1, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            row1 = row1 + 1
            oSheet.Cells(row, row1).Value = "BALANCE"
            FormatRow(row, row1, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            row1 = row1 + 1
            oSheet.Cells(row, row1).Value = "DUE DATE"
            FormatRow(row, row1, oSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            row1 = row1 + 1
            oSheet.Cells(row, row1).Value = "O/D"
            FormatRow(row, row1, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            For Each ro1 As DataRow In dt.Rows
                ' A main row becomes one merged sheet row with name, city and phone, like the
                ' printed account header.
                If ro1("row") = "main" Then
                    row = row + 1
                    row1 = 0
                    row1 = row1 + 1
                    oSheet.Cells(row, 7).MergeCells = True
                    oSheet.Cells(row, 2).Value = ro1("lname") & " (" & ro1("city") & ") Phone: " & ro1("phone")
                    FormatRow(row, 7, oSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0)
                ElseIf ro1("row") = "sub" Then
                    row = row + 1
                    row1 = 0
                    row1 = row1 + 1
                    ' The "@" text format keeps Excel from turning the formatted date string back
                    ' into a date. The export writes two-digit years here, while the printout uses
                    ' four.
                    oSheet.Cells(row, row1).NumberFormat = "@"
                    oSheet.Cells(row, row1).Value = Format(Convert.ToDateTime(ro1("ddate")), "dd-MM-yy")
                    FormatRow(row, row1, oSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)
                    row1 = row1 + 1
                    oSheet.Cells(row, row1).Value = ro1("vcn")
                    FormatRow(row, row1, oSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    row1 = row1 + 1
                    ' With Deci = 2 the format #.00 shows 1234.5 as 1234.50 and 0.5 as .50,
                    ' because # prints no leading zero.
                    oSheet.Cells(row, row1).NumberFormat = "#." & New String("0", Setting.Deci)
                    oSheet.Cells(row, row1).Value = ro1("final")
                    FormatRow(row, row1, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    row1 = row1 + 1
                    oSheet.Cells(row, row1).NumberFormat = "#." & New String("0", Setting.Deci)
                    ' Received is final minus balance and is written even when it is zero, while
                    ' the printout leaves that cell blank.
                    oSheet.Cells(row, row1).Value = ro1("final") - ro1("balance")
                    FormatRow(row, row1, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    row1 = row1 + 1
                    oSheet.Cells(row, row1).NumberFormat = "#." & New String("0", Setting.Deci)
                    oSheet.Cells(row, row1).Value = ro1("balance")
                    FormatRow(row, row1, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    row1 = row1 + 1
                    oSheet.Cells(row, row1).NumberFormat = "@"
                    oSheet.Cells(row, row1).Value = Format(Convert.ToDateTime(ro1("duedate")), "dd-MM-yyyy")
                    FormatRow(row, row1, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    row1 = row1 + 1
                    oSheet.Cells(row, row1).NumberFormat = "@"
                    ' O/D days are worked out as in the printout and stored under text format.
                    oSheet.Cells(row, row1).Value = DateDiff(DateInterval.Day, CDate(ro1("duedate")), Today.Date)
                    FormatRow(row, row1, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                ElseIf ro1("row") = "total" Then
                    ' A total goes into column 5, under BALANCE. Line rows have no branch here and
                    ' add no sheet row.
                    row = row + 1
                    row1 = 5
                    oSheet.Cells(row, row1).NumberFormat = "#." & New String("0", Setting.Deci)
                    oSheet.Cells(row, row1).Value = ro1("balance")
                    FormatRow(row, row1, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 3)


                End If
            Next

            ' A row of seven styled empty cells in heading colours closes the table.
            row1 = 0
            row = row + 1
            row1 = row1 + 1
            FormatRow(row, row1, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            row1 = row1 + 1
            FormatRow(row, row1, oSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            row1 = row1 + 1
            FormatRow(row, row1, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            row1 = row1 + 1
            FormatRow(row, row1, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            row1 = row1 + 1
            FormatRow(row, row1, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            row1 = row1 + 1
            FormatRow(row, row1, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            row1 = row1 + 1
            FormatRow(row, row1, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            ' Two blank rows are left before the footer line in column 1.
            row = row + 3
            row1 = 0
            row1 = row1 + 1
            oSheet.Cells(row, 1).FONT.Name = "Courier New"
            oSheet.Cells(row, 1).Value = "Our software: Sample Soft 01234567890"
            FormatRow_Merge(row, 1, oSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)
            'Export Save
            If Open = "excel" Then
                oBooks.SaveAs(ExcelFilename)
                oExcel.Visible = True
            ElseIf Open = "pdf" Then
                ' Exports the sheet as a PDF at excelpath, pages 1 to 10 at minimum quality, and
                ' opens it afterwards.
                oSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, excelpath, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                ' Any Open value other than "excel" or "pdf" quits the Excel started here;
                ' "email" first saves the workbook that Email_send attaches.
                If Open = "email" Then oBooks.SaveAs(ExcelFilename)
                oExcel.Quit()
            End If

            ' Each COM object is passed to releaseObject before the references are cleared in
            ' Finally.
            releaseObject(oExcel)
            releaseObject(oBooks)
            releaseObject(oSheet)

        Catch ex As System.Exception
            ' Emptying ExcelFilename tells LoadOutStanding there is no workbook to mail. The
            ' workbook is then closed without saving and Excel is quit.
            ExcelFilename = String.Empty
            MsgBox(ex.ToString)
            If oBooks IsNot Nothing Then oBooks.Close(False)
            oExcel.Quit()
        Finally
            oExcel = Nothing
            oBooks = Nothing
            oSheet = Nothing

            row1 = 0
            row = 0
            ' The wait cursor set at the start is restored on every path.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Opens WavesMailerForm filled in for this report: subject and message carry the From and To
    ''' dates, and the saved workbook path goes into the note cell of a newly added grid row. The
    ''' mailer is also given this form's name and the From box to return to, and this form stays
    ''' disabled while the mailer is shown.
    ''' </summary>
    Private Sub Email_send()
        Dim SaveFile As String
        Dim Subj As String
        '
        Me.Focus()
        ' The wait overlay is shown with a Sending E-mail message and closed again straight away,
        ' before the mailer opens.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to "
        pleasewaitform.Refresh()
        pleasewaitform.Close()
        WaitShadow.Close()
        '
        SaveFile = ExcelFilename
        Subj = "Party Statement from " & Format(myFromDate, "dd-MMM-yyyy") & " To " & Format(myToDate, "dd-MMM-yyyy")
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = txtDateFrom
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = Subj
        WavesMailerForm.txtMessage.Text = "Dear Sir," & vbNewLine & "Please find herewith OutStanding from " & Format(myFromDate, "dd-MMM-yyyy") & " To " & Format(myToDate, "dd-MMM-yyyy") & vbNewLine & vbNewLine & "Thanks"
        WavesMailerForm.DGV.Rows.Add()
        ' Rows(0) is the row just added only if the grid was empty beforehand.
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = SaveFile
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        ' Get_email_id runs last, after the subject, message and attachment path are already in
        ' place.
        WavesMailerForm.Get_email_id()
        '
    End Sub

    ''' <summary>
    ''' Second report layout, with the same account filter and date range as LoadOutStanding. Each
    ''' pending entry is also joined to the receipts adjusted against it, so dt carries receipt
    ''' date, amount and remark. An entry with several receipts becomes one sub row followed by sub1
    ''' rows.
    ''' </summary>
    Public Sub LoadOutStanding_FORMAT2(pp As String)
        Dim cn As New OleDb.OleDbConnection
        Try
            Dim prints As New Printing.PrintDocument


            Dim mybilt As String = String.Empty
            Dim mysenders As String = String.Empty
            If Trim(txtDateFrom.Text) <> "-  -" Then
                myFromDate = Convert.ToDateTime(txtDateFrom.Text)
            End If
            myToDate = Convert.ToDateTime(txtDateTo.Text)
            '
            Dim cmd As New OleDb.OleDbCommand
            cn.ConnectionString = connectionString
            cn.Open()
            cmd = New OleDb.OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "select sid from courses where sid<>'' "
            If myCourseCodeList IsNot Nothing And txtCourse.Text = "SELECTED" Then
                If myCourseCodeList.Length > 0 Then
                    cmd.CommandText &= " AND cid in(" & myCourseCodeList & ") "
                End If
            End If
            If txtSection.Text <> "ALL" Then
                cmd.CommandText &= " and grad=? "
                cmd.Parameters.AddWithValue("@grad", txtSection.Text)
            End If
            cmd.CommandText &= " group by sid"
            Dim dtt As New DataTable
            Dim daa As New OleDb.OleDbDataAdapter(cmd)
            daa.Fill(dtt)
            dt = New DataTable
            If dtt.Rows.Count > 0 Or txtCourse.Text = "ALL" Then
                mybilt = String.Empty
                For Each ro As DataRow In dtt.Rows
                    mybilt &= "'" & Replace(ro("sid").ToString(), "'", "''") & "',"
                Next
                If mybilt.Length > 0 Then
                    mybilt = Mid(mybilt, 1, Len(mybilt) - 1)
                End If


                'now fetch records from database as selected
                cmd = New OleDb.OleDbCommand
                cmd.Connection = cn
                ' These are inner joins, so an entry is fetched only when a PEND row of type A
                ' adjusts its voucher and that row's voucher and account match a vouchers row;
                ' entries with no such receipt are left out. STS starts as NO on every row and
                ' marks rows not yet used.
                cmd.CommandText = "select 'NO' AS STS,P.*,L.lname,L.[add],L.add1,L.city,L.confir,L.phone1,L.phone,L.mobile,L.office,L.stno,L.email,l.rate,d.final as recd,d.remark as recrem,v.e_date as recdate from pendings as P,ledgername as L,PEND AS d,vouchers as v WHERE L.id=P.ord AND p.balance<>0 and d.adjvoucher=p.voucher and d.type='A' and v.voucher=d.voucher and v.pcode=d.ord "

                If mybilt.Length > 0 Then
                    cmd.CommandText &= " and P.ord IN (" & mybilt & ") "
                End If

                If Trim(txtDateFrom.Text) = "-  -" Then
                    cmd.CommandText &= " and P.dDate<=? "
                    cmd.Parameters.AddWithValue("@td", myToDate)
                Else
                    cmd.CommandText &= " and P.dDate>=? AND P.dDate<=? "
                    cmd.Parameters.AddWithValue("@fd", myFromDate)
                    cmd.Parameters.AddWithValue("@td", myToDate)
                End If
                ' Ordering by account name and city first keeps each account's rows together,
                ' because the loop below does not sort again.
                cmd.CommandText &= " ORDER BY l.lname,l.city,year(P.ddate),month(P.ddate),day(P.ddate),P.VCN"
                Dim da As New OleDb.OleDbDataAdapter(cmd)
                Dim dtg As New DataTable
                da.Fill(dtg)
                cn.Close()
                dt = New DataTable
                dt.Columns.Add("lname")
                dt.Columns.Add("add")
                dt.Columns.Add("city")
                dt.Columns.Add("phone")
                dt.Columns.Add("ddate")
                dt.Columns.Add("vcn")
                dt.Columns.Add("final")
                dt.Columns.Add("balance")
                dt.Columns.Add("duedate")
                dt.Columns.Add("duedays")
                dt.Columns.Add("overdays")
                dt.Columns.Add("comulative")
                dt.Columns.Add("remark")
                dt.Columns.Add("row")
                dt.Columns.Add("sno")
                '
                dt.Columns.Add("recd")
                ' Receipt columns, filled from recd, recdate and recrem of the joined rows.
                dt.Columns.Add("recdate")
                dt.Columns.Add("recrem")
                '
                rowPerPage = 48
                If pp = "view" Or pp = "print" Then
                    AddHandler prints.PrintPage, AddressOf Print_Ledger_FullPageLedger_FORMAT2
                End If

                Dim cid As String = String.Empty
                Dim carr As Double = 0
                Dim ccnt As Double = 0
                ' An empty filter and sort return every row in the order the query produced, which
                ' already groups accounts.
                For Each ro1 As DataRow In dtg.Select("", "")
                    ccnt += 1
                    ' Rows already used as extra receipts of an earlier entry carry YES and are
                    ' skipped here. They still count in ccnt, so the last-row check below still
                    ' works.
                    If ro1("sts") = "NO" Then
                        If cid <> ro1("lname") & ro1("city") Then
                            If carr <> 0 Then
                                dt.Rows.Add()
                                dt.Rows(dt.Rows.Count - 1)("row") = "line"
                                dt.Rows.Add()
                                With dt.Rows(dt.Rows.Count - 1)
                                    .Item("balance") = carr
                                    .Item("row") = "total"
                                End With
                                carr = 0
                            End If
                            dt.Rows.Add()
                            With dt.Rows(dt.Rows.Count - 1)
                                .Item("lname") = ro1("lname")
                                .Item("add") = ro1("add")
                                .Item("city") = ro1("city")
                                .Item("phone") = Replace(Trim(ro1("mobile") & "  " & ro1("office") & "  " & ro1("phone1") & "  " & ro1("phone")), "  ", ", ")
                                .Item("row") = "main"
                            End With
                        End If
                        dt.Rows.Add()
                        With dt.Rows(dt.Rows.Count - 1)
                            .Item("ddate") = ro1("ddate")
                            .Item("vcn") = ro1("vcn")
                            .Item("final") = ro1("final")
                            .Item("balance") = ro1("balance")
                            .Item("duedate") = ro1("duedate")
                            .Item("duedays") = ro1("duedays")
                            .Item("row") = "sub"
                        End With
                        ' Gathers every fetched row for this voucher. The first receipt fills the
                        ' sub row just added, each later receipt gets its own sub1 row, and all
                        ' are marked YES. A voucher with three receipts gives one sub row and two
                        ' sub1 rows, and its two other fetched rows are skipped later.
                        Dim ct As Integer = 1
                        ' The voucher value goes into the filter without quotes, so it is compared
                        ' as a number.
                        For Each ro2 As DataRow In dtg.Select("voucher=" & ro1("voucher"))
                            If ct = 2 Then
                                dt.Rows.Add()
                            End If
                            With dt.Rows(dt.Rows.Count - 1)
                                .Item("recdate") = ro2("recdate")
                                .Item("recrem") = ro2("recrem")
                                .Item("recd") = ro2("recd")
                                If ct = 2 Then .Item("row") = "sub1"
                            End With
                            ro2("sts") = "YES"
                            ct = 2
                        Next
                        ' carr adds the entry's balance once, not once per receipt.
                        carr += ro1("balance")
                        cid = ro1("lname") & ro1("city")
                    End If
                    ' This check sits outside the NO test, so the final total is still written
                    ' when the last fetched row was a receipt already used.
                    If ccnt = dtg.Rows.Count Then
                        If carr <> 0 Then
                            dt.Rows.Add()
                            dt.Rows(dt.Rows.Count - 1)("row") = "line"
                            dt.Rows.Add()
                            With dt.Rows(dt.Rows.Count - 1)
                                .Item("balance") = carr
                                .Item("row") = "total"
                            End With
                            carr = 0
                        End If
                    End If
                Next
                ' Same page count as FORMAT-1.
                totalRows = dt.Rows.Count
                totalPage = Int(totalRows / rowPerPage)
                If totalPage * rowPerPage < totalRows Then
                    totalPage = totalPage + 1
                End If
            End If
            curPage = 1
            curRow = 0
            carrDebit = 0.0
            carrCredit = 0.0
            carrBalance = 0.0
            '
            If dt.Rows.Count > 0 Then
                If pp = "view" Then
                    Me.Enabled = False
                    PrintPriviewForm.totalPage = totalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = txtDateFrom
                    PrintPriviewForm.PrintPreviewControl1.Document = prints
                ElseIf pp = "print" Then
                    prints.Print()
                Else
                    ' The export writes only the FORMAT-1 columns of dt. sub1 rows and the receipt
                    ' columns do not reach the workbook.
                    ReportExport_FullPage(pp)
                    If pp = "email" Then
                        Email_send()
                    End If
                End If
            Else
                MsgBox("No record found")
                Me.Enabled = True
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Me.Enabled = True
        Finally
            cn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' PrintPage handler for the second layout. Paging, header and footer work as in
    ''' Print_Ledger_FullPageLedger. The columns are 80 wide, with right edges at 330, 415 and 500
    ''' for amount, receipt and balance, which leaves room for the receipt date and amount.
    ''' </summary>
    Public Sub Print_Ledger_FullPageLedger_FORMAT2(sender As Object, e As Printing.PrintPageEventArgs)
        Dim mymessg As String = String.Empty
        '
        Dim PrintFont As Font
        Dim H As Double
        Dim strpageno As String = String.Empty
        Dim FrmtSize As SizeF
        Dim p1 As Point

        If totalPage > 0 Then
            strpageno = "Page : " & curPage & " of " & totalPage
            PrintFont = New Font("Courier New", 8, FontStyle.Bold)
            FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
            Dim brush1 As SolidBrush = New SolidBrush(Color.Black)
            p1 = New Point(50 + (750 - FrmtSize.Width), 10)
            e.Graphics.DrawString(strpageno, PrintFont, brush1, p1)
        End If
        H = 30
        PrintFont = New Font("Times New Roman", 20, FontStyle.Bold)
        FrmtSize = New SizeF(e.Graphics.MeasureString(compname, PrintFont))
        Dim brush As SolidBrush = New SolidBrush(Color.Blue)
        p1 = New Point(50 + (800 - FrmtSize.Width) / 2, H)
        e.Graphics.DrawString(compname, PrintFont, brush, p1)
        '
        PrintFont = New Font("Courier New", 14, FontStyle.Regular)
        H = H + 30
        FrmtSize = New SizeF(e.Graphics.MeasureString(companyadd, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(50 + (800 - FrmtSize.Width) / 2, H)
        e.Graphics.DrawString(companyadd, PrintFont, brush, p1)
        '
        H = H + 20
        FrmtSize = New SizeF(e.Graphics.MeasureString(companyAdd1, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(50 + (800 - FrmtSize.Width) / 2, H)
        e.Graphics.DrawString(companyAdd1, PrintFont, brush, p1)
        H = H + 20
        strpageno = Trim(compphon & " " & compemail)
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(50 + (800 - FrmtSize.Width) / 2, H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
        H = H + 25
        strpageno = "OUTSTANDING AS ON " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
        PrintFont = New Font("Courier New", 10, FontStyle.Regular)
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(50 + (800 - FrmtSize.Width) / 2, H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

        Dim Pen1 As Pen = New Pen(Color.Black, 1)
        H = H + 20
        Dim B1 As New Point(50, H)
        Dim B2 As New Point(800, H)
        e.Graphics.DrawLine(Pen1, B1, B2)
        H = H + 10

        PrintFont = New Font("Courier New", 12, FontStyle.Bold)
        strpageno = "DATE"
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(50 + (80 - FrmtSize.Width) / 2, H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
        ' The heading reads ACCOUNT, but the column holds the invoice number from vcn.
        strpageno = "ACCOUNT"
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(140, H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
        strpageno = "AMOUNT"
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(250 + (80 - FrmtSize.Width), H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
        strpageno = "RECEIPT"
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(335 + (80 - FrmtSize.Width), H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
        strpageno = "BALANCE"
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(420 + (80 - FrmtSize.Width), H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
        strpageno = "DIP.DATE"
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        ' The DIP.DATE heading is centred over 505 to 585, while the receipt dates under it are
        ' right-aligned to 585.
        p1 = New Point(505 + (80 - FrmtSize.Width) / 2, H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
        strpageno = "AMOUNT"
        FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
        brush = New SolidBrush(Color.Black)
        p1 = New Point(590 + (80 - FrmtSize.Width), H)
        e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

        H = H + 25
        B1 = New Point(50, H)
        B2 = New Point(800, H)
        e.Graphics.DrawLine(Pen1, B1, B2)

        H = H - 10
        PrintFont = New Font("Arial", 12, FontStyle.Bold)

        Dim crow As Integer = 0

        For rowno As Integer = curRow To dt.Rows.Count - 1
            Dim ro As DataRow
            ro = dt.Rows(rowno)
            If ro("row") = "main" Then
                PrintFont = New Font("Arial", 10, FontStyle.Bold)
                crow += 1
                H = H + 18
                strpageno = ro("lname") & " (" & ro("city") & ") Phone: " & ro("phone")
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(50, H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

            ElseIf ro("row") = "sub" Then
                PrintFont = New Font("Arial", 10, FontStyle.Regular)
                crow += 1
                H = H + 18
                strpageno = Format(Convert.ToDateTime(ro("ddate")), "dd-MM-yyyy")
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(50 + (80 - FrmtSize.Width) / 2, H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

                strpageno = Mid(ro("vcn"), 1, 15)
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(150, H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

                strpageno = Format(Val(ro("final")), "0." & New String("0", Setting.Deci))
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(250 + (80 - FrmtSize.Width), H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
                If Val(ro("final")) - Val(ro("balance")) <> 0 Then
                    strpageno = Format(Val(ro("final")) - Val(ro("balance")), "0." & New String("0", Setting.Deci))
                    FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                    brush = New SolidBrush(Color.Black)
                    p1 = New Point(335 + (80 - FrmtSize.Width), H)
                    e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
                End If

                strpageno = Format(Val(ro("balance")), "0." & New String("0", Setting.Deci))
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(420 + (80 - FrmtSize.Width), H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

                ' The first receipt's date and amount go on the entry's own line in bold,
                ' right-aligned to 585 and 670.
                strpageno = Format(Convert.ToDateTime(ro("recdate")), "dd-MM-yyyy")
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, New Font("Arial", 10, FontStyle.Bold)))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(505 + (80 - FrmtSize.Width), H)
                e.Graphics.DrawString(strpageno, New Font("Arial", 10, FontStyle.Bold), brush, p1)

                ' Math.Abs prints the receipt without its sign, so -300 shows as 300.00 with Deci
                ' = 2.
                strpageno = Format(Math.Abs(Val(ro("recd"))), "0." & New String("0", Setting.Deci))
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, New Font("Arial", 10, FontStyle.Bold)))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(590 + (80 - FrmtSize.Width), H)
                e.Graphics.DrawString(strpageno, New Font("Arial", 10, FontStyle.Bold), brush, p1)

            ElseIf ro("row") = "sub1" Then
                ' A sub1 row carries only a further receipt's date and amount, and it takes one of
                ' the page's rowPerPage rows like any other row.
                PrintFont = New Font("Arial", 10, FontStyle.Bold)
                crow += 1
                H = H + 18

                strpageno = Format(Convert.ToDateTime(ro("recdate")), "dd-MM-yyyy")
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(505 + (80 - FrmtSize.Width), H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

                strpageno = Format(Math.Abs(Val(ro("recd"))), "0." & New String("0", Setting.Deci))
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(590 + (80 - FrmtSize.Width), H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

            ElseIf ro("row") = "line" Then
                crow += 1
                H = H + 18
                B1 = New Point(350, H)
                B2 = New Point(800, H)
                e.Graphics.DrawLine(Pen1, B1, B2)
            ElseIf ro("row") = "total" Then
                PrintFont = New Font("Arial", 10, FontStyle.Bold)
                crow += 1
                H = H + 3
                strpageno = Format(Val(ro("balance")), "0." & New String("0", Setting.Deci))
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                ' The account total sits under BALANCE, with its right edge at 500.
                p1 = New Point(420 + (80 - FrmtSize.Width), H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
                H = H + 15

            End If
            If crow >= rowPerPage Then
                curRow = rowno + 1
                Exit For
            End If
            curRow = rowno + 1
        Next


        H = H + 25
        '
        B1 = New Point(50, H)
        B2 = New Point(800, H)
        e.Graphics.DrawLine(Pen1, B1, B2)
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            H = H + 10
            PrintFont = New Font("Arial", 10, FontStyle.Regular)
            strpageno = "Continue on Page " & curPage
            FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
            brush = New SolidBrush(Color.Black)
            p1 = New Point(50 + (750 - FrmtSize.Width), H)
            e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
        Else
            H = H + 10
            H = H + 4
            PrintFont = New Font("Arial", 7, FontStyle.Regular)
            strpageno = "**** End of document ****"

            FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
            brush = New SolidBrush(Color.Black)
            p1 = New Point(50 + (750 - FrmtSize.Width), H)
            e.Graphics.DrawString(strpageno, PrintFont, brush, p1)

            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    strpageno = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    strpageno = "Print On : " & Format(Now(), "dd-MMM-yyyy HH:mm:ss")
                End If
                FrmtSize = New SizeF(e.Graphics.MeasureString(strpageno, PrintFont))
                brush = New SolidBrush(Color.Black)
                p1 = New Point(50, H)
                e.Graphics.DrawString(strpageno, PrintFont, brush, p1)
            End If

            e.HasMorePages = False
        End If
        '
    End Sub
End Class
