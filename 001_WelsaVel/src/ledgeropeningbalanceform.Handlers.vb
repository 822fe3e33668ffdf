' Runs the three pop-up panels of the ledger openings list, which all share the shadow panel: a
' bill-wise editor for one ledger's opening bills, a period picker that opens that ledger's
' account window, and a print and export of every ledger's opening. The bills live in myDt.
' OutLine_New works out what part of myOutStd is still pending and fills a new line, OutLine_Keep
' writes the line back into myDt, and btnOSave_Click replaces the ledger's 'O' rows in pendings
' with myDt. Printing keeps its place in form-level fields between PrintPage calls, and
' Openings_Table feeds both the print and the export. Each panel's quit enables the main list DGV
' again and gives it focus.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Printing

''' <summary>
''' The designer's events of the ledger openings that no code handled: the bill-wise opening
''' panel (Shadow("out"): one line of boxes, the opening bills in ODGV, Save/Clear/Modify/Quit),
''' the period panel (Shadow("ledger"), as the trial balance's) and the print panel (Alt+P or the
''' print picture: Group Wise, Balance Only, View/Print/Quit), with the list's Excel and PDF.
''' </summary>
Partial Friend Class ledgeropeningbalanceform

#Region "Bill-wise opening"
    Private Sub txtOut_Enter(sender As Object, e As EventArgs) Handles txtInvNo.Enter, txtDate.Enter, txtInvAMt.Enter, txtInvType.Enter, TxtInterest.Enter, txtDays.Enter, txtBalance.Enter, txtBalType.Enter, txtRemark.Enter
        ' The focused box takes the form's selection colours; Leave gives it back the panel's back
        ' colour with blue text.
        sender.BackColor = colorMybaseSelectedBack
        sender.ForeColor = colorMybaseSelectedFore
    End Sub

    Private Sub txtOut_Leave(sender As Object, e As EventArgs) Handles txtInvNo.Leave, txtDate.Leave, txtInvAMt.Leave, txtInvType.Leave, TxtInterest.Leave, txtDays.Leave, txtBalance.Leave, txtBalType.Leave, txtRemark.Leave
        sender.BackColor = panelOutStanding.BackColor
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Enter moves along the line (the interest box only where it is shown), Up goes back; a key on
    ''' the two types turns them between Dr and Cr; Enter on the remark keeps the line and Escape
    ''' leaves it unkept.
    ''' </summary>
    Private Sub txtOut_KeyDown(sender As Object, e As KeyEventArgs) Handles txtInvNo.KeyDown, txtDate.KeyDown, txtInvAMt.KeyDown, txtInvType.KeyDown, TxtInterest.KeyDown, txtDays.KeyDown, txtBalance.KeyDown, txtBalType.KeyDown, txtRemark.KeyDown
        ' Every key on the two type boxes goes to ChangeTextForAll with the choices Cr and Dr
        ' before the navigation below, so Enter and Up on them still move focus.
        If sender Is txtInvType Or sender Is txtBalType Then ChangeTextForAll(Me, e.KeyCode, CType(sender, TextBox), "Cr,Dr")
        Dim order As Control() = {txtInvNo, txtDate, txtInvAMt, txtInvType, TxtInterest, txtDays, txtBalance, txtBalType, txtRemark}
        ' i is the sender's place in order, the sequence that Enter and Up step through.
        Dim i As Integer = Array.IndexOf(order, sender)
        If e.KeyCode = Keys.Escape Then
            OutLine_Show(False)
        ElseIf e.KeyCode = Keys.Enter Then
            If sender Is txtRemark Then
                OutLine_Keep()
            Else
                ' Steps past hidden boxes. For example, from txtInvType (3) with TxtInterest
                ' hidden, i goes to 4 and then 5, landing on txtDays; txtRemark never reaches this
                ' loop.
                Do
                    i += 1
                Loop While Not order(i).Visible
                order(i).Focus()
            End If
            ' Enter is marked as used so the text box does no handling of its own with it.
            e.Handled = True
        ElseIf e.KeyCode = Keys.Up And i > 0 Then
            ' Stops at 0, so Up from txtDays with TxtInterest hidden lands on txtInvType, and Up
            ' from txtInvNo does nothing.
            Do
                i -= 1
            Loop While i > 0 AndAlso Not order(i).Visible
            order(i).Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shows the line's boxes (buttons and bills wait) or hides them: the buttons, which the
    ''' designer put on the opening panel, take over with that panel shown over the bills.
    ''' </summary>
    Private Sub OutLine_Show(ByVal edit As Boolean)
        ' TxtInterest is left out of this list because its visibility also needs comptype to
        ' contain FINANCE.
        For Each c As Control In {txtInvNo, txtDate, txtInvAMt, txtInvType, txtDays, txtBalance, txtBalType, txtRemark}
            c.Visible = edit
        Next
        TxtInterest.Visible = edit AndAlso InStr(comptype, "FINANCE") > 0
        ' While a line is edited, the bills grid, the four buttons and the opening panel are all
        ' shut out, so only the line's boxes take input; edit False reverses each of these.
        ODGV.Enabled = Not edit
        btnOmodify.Enabled = Not edit
        btnOclear.Enabled = Not edit
        btnOSave.Enabled = Not edit
        btnOQuit.Enabled = Not edit
        panelOpening.Visible = Not edit
        If edit Then
            txtInvNo.Focus()
        Else
            panelOpening.BringToFront()
            btnOSave.Focus()
        End If
    End Sub

    ''' <summary>A new line for what is still pending (none left: the buttons).</summary>
    Private Sub OutLine_New()
        ' With Setting.Deci = 2, fmt is "0.00".
        Dim fmt As String = "0." & New String("0"c, Setting.Deci)
        ' Pending is the opening less every bill's signed balance; Cr bills are negative, so they
        ' add back. With myOutStd 1000 and one Dr bill of 600, pending is 400 and the new line is
        ' Dr 400; with Dr bills of 1200, pending is -200 and the line is Cr 200.
        Dim pending As Double = myOutStd
        For Each r As DataRow In myDt.Rows
            pending -= Val(r("balance") & String.Empty)
        Next
        lblPending.Text = Format(pending, fmt)
        ' When the bills account for the whole opening, no new line is offered and the buttons
        ' take over.
        If pending = 0 Then
            OutLine_Show(False)
            Exit Sub
        End If
        ' "new" tells OutLine_Keep to add a row rather than overwrite the row at rowIndex.
        myRef = "new"
        txtInvNo.Text = ""
        txtDate.Text = Format(financialyearfrom, "dd-MM-yy")
        txtInvAMt.Text = Format(0, fmt)
        ' The amount box starts at zero, while the balance box starts with the unsigned pending
        ' amount and both types follow its sign.
        txtInvType.Text = IIf(pending < 0, "Cr", "Dr")
        TxtInterest.Text = ""
        txtDays.Text = "0"
        txtBalance.Text = Format(Math.Abs(pending), fmt)
        txtBalType.Text = txtInvType.Text
        txtRemark.Text = ""
        OutLine_Show(True)
    End Sub

    ''' <summary>The line goes into the ledger's opening bills (myDt, Cr kept negative as the list shows it).</summary>
    Private Sub OutLine_Keep()
        ' For "old" the row at rowIndex, which ODGV_KeyDown set when the bill was opened, is
        ' overwritten in place.
        Dim r As DataRow = If(myRef = "new", myDt.NewRow(), myDt.Rows(rowIndex))
        Dim billDate As Date
        ' Slashes become dashes and either a two- or four-digit year is read, so "05/04/24" parses
        ' as dd-MM-yy; an unreadable date falls back to financialyearfrom.
        If Not Date.TryParseExact(txtDate.Text.Replace("/", "-").Trim, {"dd-MM-yy", "dd-MM-yyyy"}, Nothing, Globalization.DateTimeStyles.None, billDate) Then billDate = financialyearfrom
        r("ord") = MyLedgerId
        r("invtype") = "O"
        r("acgroup") = myAcGrId
        r("vcn") = txtInvNo.Text.Trim
        r("ddate") = billDate
        ' The type becomes the sign: Cr 500 is stored as -500 and Dr 500 as 500, which is how
        ' OutLine_New and ODGV_KeyDown read it back.
        r("final") = Val(txtInvAMt.Text) * IIf(txtInvType.Text = "Cr", -1, 1)
        r("balance") = Val(txtBalance.Text) * IIf(txtBalType.Text = "Cr", -1, 1)
        r("duedays") = Val(txtDays.Text)
        ' A bill dated 01-04 with 30 days falls due on 01-05.
        r("duedate") = billDate.AddDays(Val(txtDays.Text))
        r("remark") = txtRemark.Text.Trim
        ' A new row joins myDt only after all its columns are filled.
        If myRef = "new" Then myDt.Rows.Add(r)
        ' After each change to myDt (keep, clear or delete), Load_OutStanding runs before
        ' OutLine_New works out the pending amount again.
        Load_OutStanding()
        OutLine_New()
    End Sub

    Private Sub btnOut_Enter(sender As Object, e As EventArgs) Handles btnOSave.Enter, btnOclear.Enter, btnOmodify.Enter, btnOQuit.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.Yellow
    End Sub

    Private Sub btnOut_Leave(sender As Object, e As EventArgs) Handles btnOSave.Leave, btnOclear.Leave, btnOmodify.Leave, btnOQuit.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Black
    End Sub

    Private Sub btnOut_KeyDown(sender As Object, e As KeyEventArgs) Handles btnOSave.KeyDown, btnOclear.KeyDown, btnOmodify.KeyDown, btnOQuit.KeyDown
        ' Escape on any of the four buttons acts as Quit.
        If e.KeyCode = Keys.Escape Then btnOQuit_Click(btnOQuit, EventArgs.Empty)
    End Sub

    ''' <summary>The ledger's opening bills are written again from the panel, and the panel closes.</summary>
    Private Sub btnOSave_Click(sender As Object, e As EventArgs) Handles btnOSave.Click
        ' OleDb parameters are positional, so the AddWithValue calls must follow the order of the
        ' ? marks; their names play no part in the matching.
        Using con As New OleDbConnection(connectionString)
            con.Open()
            Dim del As New OleDbCommand("delete from pendings where ord=? and invType='O'", con)
            ' A missing ledger id is sent as an empty string, in the delete here and in each
            ' insert.
            del.Parameters.AddWithValue("@ord", If(MyLedgerId, ""))
            del.ExecuteNonQuery()
            For Each r As DataRow In myDt.Rows
                Dim cmd As New OleDbCommand("insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,duedays,duedate,remark) values(?,?,?,?,?,?,?,?,?,?)", con)
                cmd.Parameters.AddWithValue("@ord", If(MyLedgerId, ""))
                cmd.Parameters.AddWithValue("@ddate", r("ddate"))
                cmd.Parameters.AddWithValue("@vcn", r("vcn") & String.Empty)
                ' Each row is written with invtype "O", matching the delete's filter, so the next
                ' save replaces exactly these rows.
                cmd.Parameters.AddWithValue("@invtype", "O")
                cmd.Parameters.AddWithValue("@final", Val(r("final") & String.Empty))
                cmd.Parameters.AddWithValue("@balance", Val(r("balance") & String.Empty))
                cmd.Parameters.AddWithValue("@acgroup", If(myAcGrId, ""))
                cmd.Parameters.AddWithValue("@duedays", Val(r("duedays") & String.Empty))
                cmd.Parameters.AddWithValue("@duedate", r("duedate"))
                cmd.Parameters.AddWithValue("@remark", r("remark") & String.Empty)
                cmd.ExecuteNonQuery()
            Next
        End Using
        ' After the write the panel closes the same way Quit closes it.
        btnOQuit_Click(btnOQuit, EventArgs.Empty)
    End Sub

    Private Sub btnOclear_Click(sender As Object, e As EventArgs) Handles btnOclear.Click
        ' Clear empties only myDt; the database changes only on Save.
        myDt.Rows.Clear()
        Load_OutStanding()
        OutLine_New()
    End Sub

    Private Sub btnOmodify_Click(sender As Object, e As EventArgs) Handles btnOmodify.Click
        ' Modify only opens the grid; Enter and Delete in ODGV_KeyDown do the work.
        ODGV.Enabled = True
        ODGV.Focus()
    End Sub

    Private Sub btnOQuit_Click(sender As Object, e As EventArgs) Handles btnOQuit.Click
        panelOpening.Visible = False
        panelOutStanding.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub ODGV_Enter(sender As Object, e As EventArgs) Handles ODGV.Enter
        ' The grid shows its selection colours only while it has focus.
        ODGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        ODGV.DefaultCellStyle.SelectionForeColor = colorMybaseSelectedFore
    End Sub

    Private Sub ODGV_Leave(sender As Object, e As EventArgs) Handles ODGV.Leave
        ODGV.DefaultCellStyle.SelectionBackColor = ODGV.DefaultCellStyle.BackColor
        ODGV.DefaultCellStyle.SelectionForeColor = colorMybaseFore
    End Sub

    Private Sub ODGV_SelectionChanged(sender As Object, e As EventArgs) Handles ODGV.SelectionChanged
        ' rowIndex follows the grid's current row for OutLine_Keep.
        If ODGV.CurrentRow IsNot Nothing Then rowIndex = ODGV.CurrentRow.Index
    End Sub

    ''' <summary>Enter opens the bill in the line's boxes, Delete drops it, Escape goes back to the buttons.</summary>
    Private Sub ODGV_KeyDown(sender As Object, e As KeyEventArgs) Handles ODGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnOmodify.Focus()
        ElseIf ODGV.CurrentRow Is Nothing Then
        ElseIf e.KeyCode = Keys.Enter Then
            Dim fmt As String = "0." & New String("0"c, Setting.Deci)
            ' The grid's row index is used directly as myDt's row index, so the grid has to list
            ' myDt's rows in the same order.
            Dim r As DataRow = myDt.Rows(ODGV.CurrentRow.Index)
            rowIndex = ODGV.CurrentRow.Index
            myRef = "old"
            txtInvNo.Text = r("vcn") & String.Empty
            txtDate.Text = If(IsDBNull(r("ddate")), "", Format(r("ddate"), "dd-MM-yy"))
            ' Amounts are shown unsigned and the type boxes carry the sign, the reverse of
            ' OutLine_Keep.
            txtInvAMt.Text = Format(Math.Abs(Val(r("final") & String.Empty)), fmt)
            txtInvType.Text = IIf(Val(r("final") & String.Empty) < 0, "Cr", "Dr")
            txtDays.Text = Val(r("duedays") & String.Empty)
            txtBalance.Text = Format(Math.Abs(Val(r("balance") & String.Empty)), fmt)
            txtBalType.Text = IIf(Val(r("balance") & String.Empty) < 0, "Cr", "Dr")
            txtRemark.Text = r("remark") & String.Empty
            OutLine_Show(True)
        ElseIf e.KeyCode = Keys.Delete Then
            ' Dropping a bill raises pending by that bill's balance, so OutLine_New may offer a
            ' line again.
            myDt.Rows.RemoveAt(ODGV.CurrentRow.Index)
            Load_OutStanding()
            OutLine_New()
        End If
        ' Every key is marked handled, so the grid's own Enter and Delete handling does not run as
        ' well.
        e.Handled = True
    End Sub

    ''' <summary>The bills take no typed text.</summary>
    Private Sub ODGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ODGV.KeyPress
        ' Blocking typed characters keeps them from starting cell edits.
        e.Handled = True
    End Sub
#End Region

#Region "Period panel"
    Private Sub btnPeriod_Enter(sender As Object, e As EventArgs) Handles btnLedger.Enter, btnCancel.Enter, btnMonthly.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.Yellow
    End Sub

    Private Sub btnPeriod_Leave(sender As Object, e As EventArgs) Handles btnLedger.Leave, btnCancel.Leave, btnMonthly.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Black
    End Sub

    Private Sub btnPeriod_KeyDown(sender As Object, e As KeyEventArgs) Handles btnLedger.KeyDown, btnCancel.KeyDown, btnMonthly.KeyDown
        ' Escape on any period button acts as Cancel.
        If e.KeyCode = Keys.Escape Then btnCancel_Click(btnCancel, EventArgs.Empty)
    End Sub

    Private Sub txtPeriod_Enter(sender As Object, e As EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter
        sender.BackColor = colorMybaseSelectedBack
        sender.ForeColor = colorMybaseSelectedFore
    End Sub

    Private Sub txtPeriod_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave
        sender.BackColor = colorMybaseBack
        sender.ForeColor = colorMybaseFore
    End Sub

    ''' <summary>Enter moves on only when the date was taken (its Validated ran); Escape cancels.</summary>
    Private Sub txtDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancel_Click(btnCancel, EventArgs.Empty)
        ElseIf e.KeyCode = Keys.Enter Then
            ' The flag is reset, and moving focus runs txtDateFrom's Validating; if that cancels,
            ' Validated never sets the flag, so focus is put back on the box.
            dateValidated = False
            txtDateTo.Focus()
            If dateValidated = False Then txtDateFrom.Focus()
        End If
    End Sub

    Private Sub txtDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancel_Click(btnCancel, EventArgs.Empty)
        ElseIf e.KeyCode = Keys.Enter Then
            dateValidated = False
            btnLedger.Focus()
            If dateValidated = False Then txtDateTo.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtDateFrom.Focus()
        End If
    End Sub

    Private Sub txtDateFrom_Validating(sender As Object, e As CancelEventArgs) Handles txtDateFrom.Validating
        Dim vDate As Date
        ' Only dd-MM-yyyy is accepted here, with slashes allowed, such as "01/04/2024"; the box is
        ' then rewritten with whatever Check_DateFromValidated returns for the parsed date.
        If Not Date.TryParseExact(txtDateFrom.Text.Replace("/", "-"), "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, vDate) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            Exit Sub
        End If
        txtDateFrom.Text = Format(Check_DateFromValidated(vDate), "dd-MM-yyyy")
    End Sub

    Private Sub txtDateTo_Validating(sender As Object, e As CancelEventArgs) Handles txtDateTo.Validating
        Dim vDate As Date, vFrom As Date
        If Not Date.TryParseExact(txtDateTo.Text.Replace("/", "-"), "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, vDate) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            Exit Sub
        End If
        ' The from date is read again for the to-date check; if it does not parse, vFrom keeps
        ' Date's default value.
        Date.TryParseExact(txtDateFrom.Text.Replace("/", "-"), "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, vFrom)
        txtDateTo.Text = Format(Check_DateToValidated(vDate, vFrom), "dd-MM-yyyy")
    End Sub

    Private Sub txtDate_Validated(sender As Object, e As EventArgs) Handles txtDateFrom.Validated, txtDateTo.Validated
        dateValidated = True
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        ' The picker's date is written in the box's dd-MM-yyyy form and focus moves to the next
        ' step.
        txtDateFrom.Text = Format(DateTimePicker1.Value, "dd-MM-yyyy")
        txtDateTo.Focus()
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        txtDateTo.Text = Format(DateTimePicker2.Value, "dd-MM-yyyy")
        btnLedger.Focus()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnLedger_Click(sender As Object, e As EventArgs) Handles btnLedger.Click
        Show_SingleLedger("datewise")
    End Sub

    Private Sub btnMonthly_Click(sender As Object, e As EventArgs) Handles btnMonthly.Click
        Show_SingleLedger("monthly")
    End Sub

    ''' <summary>The current ledger's account for the period, day-wise or month-wise (as the trial balance opens it).</summary>
    Private Sub Show_SingleLedger(ByVal dateMonth As String)
        ' slIndex counts the single-ledger windows held in newSingleLedgerDisplayForm; a window
        ' that finds no rows is closed and the count stepped back, so its slot is used again.
        slIndex = slIndex + 1
        newSingleLedgerDisplayForm(slIndex) = New singleledgerform
        With newSingleLedgerDisplayForm(slIndex)
            .meLoadAs = Me.Name
            .meCallTo = Me
            .meFocusTo = DGV
            .meDate_Month = dateMonth
            ' The period boxes are parsed straight into the new window's from and to dates.
            Date.TryParseExact(txtDateFrom.Text.Replace("/", "-"), "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, .myFromDate)
            Date.TryParseExact(txtDateTo.Text.Replace("/", "-"), "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.AdjustToUniversal, .myToDate)
            ' The party comes from the id and ordno cells of the main list's current row.
            .MyPartyCode = Trim(DGV.Item("id", DGV.CurrentRow.Index).Value & String.Empty)
            .MyPartyUnder = Trim(DGV.Item("ordno", DGV.CurrentRow.Index).Value & String.Empty)
            ' The window loads its vouchers before it is shown, so the row count below decides
            ' whether it opens at all.
            If dateMonth = "monthly" Then .loadVoucherOf_Single_Monthly() Else .loadVoucherOf_Single_ledger()
        End With
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False
        If newSingleLedgerDisplayForm(slIndex).DGV.Rows.Count > 0 Then
            ' This form stays disabled while the account window is open.
            Me.Enabled = False
            newSingleLedgerDisplayForm(slIndex).Show()
            newSingleLedgerDisplayForm(slIndex).DGV.Focus()
        Else
            newSingleLedgerDisplayForm(slIndex).Close()
            slIndex = slIndex - 1
            MsgBox("No record found")
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
#End Region

#Region "Print panel"
    ''' <summary>Group Wise and Balance Only take Yes or No from a key; Enter moves on, Escape quits.</summary>
    Private Sub txtPrintChoice_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtGroupWise.KeyPress, txtBalOnly.KeyPress
        ' Asc gives 13 for Enter and 27 for Escape; every key first goes to ChangeTextForAll with
        ' Yes and No, and e.Handled keeps the character itself out of the box.
        Dim k As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, k, CType(sender, TextBox), "Yes,No")
        If k = 13 Then
            If sender Is txtGroupWise Then txtBalOnly.Focus() Else btnView.Focus()
        ElseIf k = 27 Then
            btnQuit_Click(btnQuit, EventArgs.Empty)
        End If
        e.Handled = True
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        panelPrint.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        Print_Openings("view")
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Print_Openings("print")
    End Sub

    ''' <summary>The ledgers' openings (those with one when Balance Only is Yes, by group when Group Wise is Yes) previewed or printed.</summary>
    Private Sub Print_Openings(ByVal prn As String)
        ' The counters are reset here because Openings_PrintPage carries them from one page to the
        ' next.
        repDt = Openings_Table()
        rowPerPage = 45
        curRow = 0
        curPage = 1
        carrDebit = 0 : carrCredit = 0
        Dim doc As New PrintDocument
        AddHandler doc.PrintPage, AddressOf Openings_PrintPage
        ' The print panel closes before the preview shows or the print starts.
        btnQuit_Click(btnQuit, EventArgs.Empty)
        If prn = "view" Then
            PrintPriviewForm.PrintPreviewControl1.Document = doc
            ' The page count is the row count over 45, rounded up, and at least 1: 100 rows give 3
            ' pages, and none gives 1.
            PrintPriviewForm.totalPage = Math.Max(1, Math.Ceiling(repDt.Rows.Count / rowPerPage))
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = DGV
            PrintPriviewForm.Show()
            PrintPriviewForm.Focus()
        Else
            doc.Print()
        End If
    End Sub

    ''' <summary>The list's rows as printed or exported: group, name, city, debit and credit of the opening.</summary>
    Private Function Openings_Table() As DataTable
        Dim t As New DataTable
        ' Columns added by name only are string columns, so debit and credit are read back with
        ' Val.
        For Each c As String In {"parnam", "lname", "city", "debit", "credit"}
            t.Columns.Add(c)
        Next
        For Each row As DataGridViewRow In DGV.Rows
            Dim opening As Double = Val(row.Cells("opening").Value & String.Empty)
            ' With Balance Only on Yes, ledgers whose opening is zero are skipped.
            If txtBalOnly.Text = "Yes" And opening = 0 Then Continue For
            ' Any optype other than "Dr" puts the opening in credit; an opening of 250 Dr gives
            ' debit 250 and credit 0.
            Dim dr As Boolean = (row.Cells("optype").Value & String.Empty) = "Dr"
            t.Rows.Add(row.Cells("parnam").Value & String.Empty, row.Cells("lname").Value & String.Empty, row.Cells("city").Value & String.Empty,
                       IIf(dr, opening, 0), IIf(dr, 0, opening))
        Next
        ' Group Wise sorts by group and then by name through a DataView copy; otherwise the grid's
        ' order is kept.
        If txtGroupWise.Text = "Yes" Then t = New DataView(t, "", "parnam,lname", DataViewRowState.CurrentRows).ToTable
        Return t
    End Function

    Private Sub Openings_PrintPage(sender As Object, e As PrintPageEventArgs)
        Dim fmt As String = "0." & New String("0"c, Setting.Deci)
        Dim fnt As New Font("Courier New", 9)
        Dim y As Single = 40
        e.Graphics.DrawString(compname, New Font("Times New Roman", 16, FontStyle.Bold), Brushes.Blue, 50, y)
        y += 30
        e.Graphics.DrawString("OPENING BALANCES OF LEDGERS    Page : " & curPage, fnt, Brushes.Black, 50, y)
        y += 25
        Dim lastGroup As String = Nothing
        Dim lines As Integer = 0
        ' A page takes up to 45 lines, a group heading counting as one. lastGroup starts empty on
        ' each page, so the current group's heading is repeated at the top of every page.
        While curRow < repDt.Rows.Count And lines < rowPerPage
            Dim r As DataRow = repDt.Rows(curRow)
            If txtGroupWise.Text = "Yes" AndAlso r("parnam") <> lastGroup Then
                lastGroup = r("parnam")
                e.Graphics.DrawString(lastGroup, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 50, y)
                y += 18 : lines += 1
            End If
            ' Mid cuts names to 35 characters and cities to 15, so they fit before the next
            ' column.
            e.Graphics.DrawString(Mid(r("lname"), 1, 35), fnt, Brushes.Black, 50, y)
            e.Graphics.DrawString(Mid(r("city"), 1, 15), fnt, Brushes.Black, 330, y)
            e.Graphics.DrawString(Format(Val(r("debit")), fmt).PadLeft(14), fnt, Brushes.Black, 470, y)
            e.Graphics.DrawString(Format(Val(r("credit")), fmt).PadLeft(14), fnt, Brushes.Black, 600, y)
            ' The totals carry across pages, so each page's TOTAL runs up to that page and the
            ' last page shows the grand total.
            carrDebit += Val(r("debit")) : carrCredit += Val(r("credit"))
            y += 18 : lines += 1 : curRow += 1
        End While
        y += 10
        e.Graphics.DrawString("TOTAL", fnt, Brushes.Black, 330, y)
        e.Graphics.DrawString(Format(carrDebit, fmt).PadLeft(14), fnt, Brushes.Black, 470, y)
        e.Graphics.DrawString(Format(carrCredit, fmt).PadLeft(14), fnt, Brushes.Black, 600, y)
        e.HasMorePages = curRow < repDt.Rows.Count
        ' After the last page the counters go back to the start, so the document can render again
        ' from the first row.
        If e.HasMorePages Then curPage += 1 Else curRow = 0 : curPage = 1 : carrDebit = 0 : carrCredit = 0
    End Sub

    Private Sub pbExcel_Click(sender As Object, e As EventArgs) Handles pbExcel.Click
        Export_Openings("excel")
    End Sub

    Private Sub pbPdf_Click(sender As Object, e As EventArgs) Handles pbPdf.Click
        Export_Openings("pdf")
    End Sub

    ''' <summary>The openings as the print lists them, into a workbook (or its PDF) under the reports folder, then opened.</summary>
    Private Sub Export_Openings(ByVal tp As String)
        exportAs = tp
        Dim t As DataTable = Openings_Table()
        Dim r As New Random
        ' The file goes in the reports folder under the program's directory, named after the
        ' company with ReplaceSpecialCharWithBlank applied and a random number appended, so
        ' repeated exports get different names unless the number repeats.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & ReplaceSpecialCharWithBlank(compname) & "_LedgerOpening" & r.Next & ".xls"
        ' The PDF takes the same path and name with a .pdf extension.
        PDFfileName = System.IO.Path.ChangeExtension(ExcelFilename, ".pdf")
        Dim xlapp As New Microsoft.Office.Interop.Excel.Application
        Dim xlwb As Microsoft.Office.Interop.Excel.Workbook = xlapp.Workbooks.Add
        Dim xlsheet As Microsoft.Office.Interop.Excel.Worksheet = xlwb.ActiveSheet
        xlsheet.Cells(1, 1).Value = compname
        xlsheet.Cells(2, 1).Value = "OPENING BALANCES OF LEDGERS"
        Dim heads As String() = {"GROUP", "NAME", "CITY", "DEBIT", "CREDIT"}
        ' Headings go on row 4 and row i of the table goes on row i + 5; columns 3 and 4 (debit
        ' and credit) are written as numbers through Val, the rest as text.
        For c As Integer = 0 To heads.Length - 1
            xlsheet.Cells(4, c + 1).Value = heads(c)
        Next
        For i As Integer = 0 To t.Rows.Count - 1
            For c As Integer = 0 To 4
                xlsheet.Cells(i + 5, c + 1).Value = IIf(c >= 3, Val(t.Rows(i)(c)), t.Rows(i)(c))
            Next
        Next
        If tp = "pdf" Then
            ' Only pages 1 to 10 of the sheet are published to the PDF, which opens once written.
            xlsheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, PDFfileName, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
        Else
            ' The workbook is saved as .xls, and Excel is then shown with it open.
            xlwb.SaveAs(ExcelFilename)
            xlapp.Visible = True
        End If
    End Sub
#End Region

End Class
