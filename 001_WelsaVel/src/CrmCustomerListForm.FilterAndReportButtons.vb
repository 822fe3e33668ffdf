' Drives the customer list screen's code search, its pop-up panels and their keyboard handling,
' deletion of customers or their records, a bulk import from the mdis table, and report output.
' Pop-up panels (delete, filters, menu, report print) are opened through Shadow, which moves the
' one shared panelShadow behind whichever panel is shown, and the close paths hide both again and
' re-enable the grid and footer. Form-level strings carry choices between handlers: myDelTask
' picks which grid a delete acts on, myReportType is set by a report-type button before View,
' Print, Excel or Email calls Do_Report with mePrint, and the my*List fields are cleared when a
' location filter is left at ALL. Filter fields are stepped through with Enter, and their
' TextChanged handlers show or hide the range fields that the Enter handlers then jump into.
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Math
Partial Public Class CrmCustomerListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Selects the first grid row whose code starts with searchname, scrolls it near the top,
    ''' colours it and reruns the selection handler for it. flag stays 1 after the first match, so
    ''' later matching rows are skipped even though the loop still visits every row. An empty
    ''' searchname has length 0, Left returns an empty string, so row 0 matches and is selected but
    ''' not coloured.
    ''' </summary>
    Sub SearchDirect(ByVal searchname As String)
        Dim searchLength As Integer = Len(searchname)
        Dim flag As Integer = 0
        For i = 0 To DGV.Rows.Count - 1
            If Strings.Left(DGV.Item("code", i).Value, searchLength) = searchname And flag = 0 Then
                DGV.Rows(i).Selected = True
                DGV.CurrentCell = DGV.Rows(i).Cells("code")
                ' Example: a match at row 10 makes row 7 the first displayed row, leaving three
                ' rows above it; matches in rows 0 to 3 scroll to the top.
                DGV.FirstDisplayedScrollingRowIndex = IIf(i > 3, i - 3, 0)
                If searchLength > 0 Then DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Navy
                flag = 1
                DGV_SelectionChanged(DGV, New System.EventArgs)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Shows the panel named by pnl and places panelShadow 15 pixels right of and below it at the
    ''' same size; BringToFront then keeps the panel above its shadow. A pnl value other than the
    ''' four handled strings changes nothing. Because there is one shadow panel, opening a second
    ''' panel moves the shadow away from the first.
    ''' </summary>
    Sub Shadow(ByVal pnl As String)
        If pnl = "delete" Then
            panelDelete.Visible = True
            panelShadow.Left = panelDelete.Left + 15
            panelShadow.Top = panelDelete.Top + 15
            panelShadow.Width = panelDelete.Width
            panelShadow.Height = panelDelete.Height
            panelShadow.Visible = True
            panelDelete.BringToFront()
        ElseIf pnl = "filter" Then
            panelFilters.Visible = True
            panelShadow.Left = panelFilters.Left + 15
            panelShadow.Top = panelFilters.Top + 15
            panelShadow.Width = panelFilters.Width
            panelShadow.Height = panelFilters.Height
            panelShadow.Visible = True
            panelFilters.BringToFront()
        ElseIf pnl = "menu" Then
            panelMenu.Visible = True
            panelShadow.Left = panelMenu.Left + 15
            panelShadow.Top = panelMenu.Top + 15
            panelShadow.Width = panelMenu.Width
            panelShadow.Height = panelMenu.Height
            panelShadow.Visible = True
            panelMenu.BringToFront()
        ElseIf pnl = "rptPrint" Then
            panelRptPrint.Visible = True
            panelShadow.Left = panelRptPrint.Left + 15
            panelShadow.Top = panelRptPrint.Top + 15
            panelShadow.Width = panelRptPrint.Width
            panelShadow.Height = panelRptPrint.Height
            panelShadow.Visible = True
            panelRptPrint.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Focus highlight for the two delete-confirmation buttons: white on blue while focused, blue
    ''' on white after. sender is used late-bound, so any control wired here needs BackColor and
    ''' ForeColor.
    ''' </summary>
    Private Sub btnDeleteNo_Enter(sender As Object, e As EventArgs) Handles btnDeleteNo.Enter, btnDeleteYes.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnDeleteNo_Leave(sender As Object, e As EventArgs) Handles btnDeleteNo.Leave, btnDeleteYes.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Escape on either button cancels exactly as clicking No does.
    ''' </summary>
    Private Sub btnDeleteNo_KeyDown(sender As Object, e As KeyEventArgs) Handles btnDeleteNo.KeyDown, btnDeleteYes.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnDeleteNo_Click(btnDeleteNo, New System.EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Closes the confirmation without deleting and returns focus to the grid the delete came from,
    ''' chosen by myDelTask; for any other myDelTask value the panel stays open.
    ''' </summary>
    Private Sub btnDeleteNo_Click(sender As Object, e As EventArgs) Handles btnDeleteNo.Click
        If myDelTask = "customer" Then
            panelDelete.Visible = False
            panelShadow.Visible = False
            panelFooter.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
        ElseIf myDelTask = "power" Then
            panelDelete.Visible = False
            panelShadow.Visible = False
            panelFooter.Enabled = True
            DGV_Power.Enabled = True
            DGV_Power.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Deletes after confirmation; myDelTask chooses between removing the current customer and
    ''' removing a record from DGV_Power. Any exception rolls back an open transaction, shows the
    ''' message and closes the panel through the No handler. The connection is disposed in Finally
    ''' on every path, while con.Close is reached only on success.
    ''' </summary>
    Private Sub btnDeleteYes_Click(sender As Object, e As EventArgs) Handles btnDeleteYes.Click
        Dim cmd As New OleDbCommand
        Dim con As New OleDbConnection
        Dim tx As OleDbTransaction = Nothing
        Try
            con.ConnectionString = CompanyModule.connectionString
            con.Open()
            If myDelTask = "customer" Then
                ' Both deletes share one transaction, so a customer and its opower rows are
                ' removed together or not at all.
                tx = con.BeginTransaction()
                cmd.Connection = con
                cmd.Transaction = tx
                cmd.CommandText = "delete from customer where cid=?"
                cmd.Parameters.AddWithValue("@cid", DGV.Item("cid", DGV.CurrentRow.Index).Value)
                cmd.ExecuteNonQuery()
                cmd.Connection = con
                ' OleDb binds ? placeholders by position, so the cid parameter is cleared before
                ' the second statement; left in place it would be bound first.
                cmd.Parameters.Clear()
                ' opower rows are linked through ccode, which is matched against the same cid
                ' value used for the customer delete.
                cmd.CommandText = "delete from opower where ccode=?"
                cmd.Parameters.AddWithValue("@ccode", DGV.Item("cid", DGV.CurrentRow.Index).Value)
                cmd.ExecuteNonQuery()
                ' The grid row is removed only after Commit, so a failed delete leaves the row
                ' shown.
                tx.Commit()
                ' After the row is removed, the grid's current row, if any row remains, is the next
                ' remaining row, and the name cell of that row gets focus.
                DGV.Rows.RemoveAt(DGV.CurrentRow.Index)
                panelDelete.Visible = False
                panelShadow.Visible = False
                panelFooter.Enabled = True
                DGV.Enabled = True
                ' CurrentRow is Nothing once the last row is removed; the check avoids indexing an
                ' empty grid.
                If DGV.CurrentRow IsNot Nothing Then DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index).Cells("cname")
                DGV.Focus()
            ElseIf myDelTask = "power" Then
                ' The record delete is a single statement without a transaction, matched by
                ' voucher, so every Opower row carrying that voucher is removed.
                cmd = New OleDbCommand
                cmd.Connection = con
                cmd.CommandText = "delete from Opower where voucher=?"
                cmd.Parameters.AddWithValue("@voucher", DGV_Power.Item("voucher", DGV_Power.CurrentRow.Index).Value)
                cmd.ExecuteNonQuery()
                panelDelete.Visible = False
                panelShadow.Visible = False
                panelFooter.Enabled = True
                ' Control returns to the customer grid, and DGV_SelectionChanged is rerun for the
                ' current customer after the record is gone.
                DGV.Enabled = True
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index).Cells("cname")
                DGV.Focus()
                DGV_SelectionChanged(DGV, New System.EventArgs)
            End If
            con.Close()
        Catch ex As Exception
            ' After Commit the transaction's Connection is Nothing, so an exception raised while
            ' updating the grid skips Rollback; an exception before Commit undoes both deletes.
            If tx IsNot Nothing AndAlso tx.Connection IsNot Nothing Then tx.Rollback()
            MsgBox(ex.Message)
            btnDeleteNo_Click(btnDeleteNo, New System.EventArgs)
        Finally
            con.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Walks each distinct gene1, gene2, gene3 combination in mdis with a non-empty gene1 and looks
    ''' up customers whose cname equals gene1 and mobile equals gene2. With no match,
    ''' StudentListForm.CreateCustomer_FromImport is called with the three values; otherwise
    ''' Create_PowerFromImport receives the cid of the first matching customer plus the three
    ''' values. One connection serves the outer read and every lookup.
    ''' </summary>
    Private Sub Import_FromJob_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim con As New OleDbConnection
        con.ConnectionString = CompanyModule.connectionString
        Try
        con.Open()

        Dim com As New OleDbCommand
        com.Connection = con
        com.CommandText = "select gene1,gene2,gene3 from mdis where gene1<>'' group by gene1,gene2,gene3"
        Dim da As New OleDbDataAdapter(com)
        Dim dt As New DataTable
        ' Fill reads the whole mdis result into dt before the loop starts, so no reader is still
        ' open while the per-row lookups use the same connection.
        da.Fill(dt)
        For Each Dr As DataRow In dt.Rows
            com = New OleDbCommand
            com.Connection = con
            com.CommandText = "select * from customer where cname=? and mobile=? "
            ' OleDb ignores the parameter names; the order must follow the ? placeholders, cname
            ' first and mobile second.
            com.Parameters.AddWithValue("@a", Dr.Item("gene1"))
            com.Parameters.AddWithValue("@b", Dr.Item("gene2"))
            Dim aa As New OleDbDataAdapter(com)
            Dim bb As New DataTable
            aa.Fill(bb)
            ' Several customers with the same name and mobile are not an error; only the first
            ' row's cid is used.
            If bb.Rows.Count = 0 Then
                Call StudentListForm.CreateCustomer_FromImport(Dr.Item("gene1"), Dr.Item("gene2"), Dr.Item("gene3"))
            Else
                Call StudentListForm.Create_PowerFromImport(bb.Rows(0).Item("cid"), Dr.Item("gene1"), Dr.Item("gene2"), Dr.Item("gene3"))
            End If
        Next
        ' An exception inside the loop ends the import early. Customers and records already
        ' created stay in place, and the connection is closed.
        Finally
            con.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Closes the wait forms, reloads the customer grid so imported customers show, re-enables the
    ''' form and focuses the grid. When raised by a BackgroundWorker this event fires whether DoWork
    ''' finished or threw.
    ''' </summary>
    Public Sub Import_FromJob_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        pleasewaitform.Close()
        WaitShadow.Close()
        Call Load_Customers()
        Me.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Filter-field focus colours: white on blue while focused, back to blue on NavajoWhite when
    ''' focus leaves.
    ''' </summary>
    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtStatus.Enter, txtCity.Enter, txtState.Enter, txtCountry.Enter, txtEntry.Enter, txtEntryFrom.Enter, txtEntryTo.Enter, txtDesc.Enter, txtDescText.Enter, txtAnniv.Enter, txtAnnFrom.Enter, txtAnnTo.Enter, txtMarried.Enter, txtBirthDay.Enter, txtBirthFrom.Enter, txtBirthTo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtStatus.Leave, txtCity.Leave, txtState.Leave, txtCountry.Leave, txtEntry.Leave, txtEntryFrom.Leave, txtEntryTo.Leave, txtDesc.Leave, txtDescText.Leave, txtAnniv.Leave, txtAnnFrom.Leave, txtAnnTo.Leave, txtMarried.Leave, txtBirthDay.Leave, txtBirthFrom.Leave, txtBirthTo.Leave
        sender.BackColor = Color.NavajoWhite
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Shared keys for every filter field: Page Down applies the filters at once, Escape closes the
    ''' panel without applying or resetting the fields, and Up moves focus to the previous control
    ''' by sending Shift+Tab.
    ''' </summary>
    Private Sub txtStatus_KeyDown(sender As Object, e As KeyEventArgs) Handles txtStatus.KeyDown, txtCity.KeyDown, txtState.KeyDown, txtCountry.KeyDown, txtEntry.KeyDown, txtEntryFrom.KeyDown, txtEntryTo.KeyDown, txtDesc.KeyDown, txtDescText.KeyDown, txtAnniv.KeyDown, txtAnnFrom.KeyDown, txtAnnTo.KeyDown, txtMarried.KeyDown, txtBirthDay.KeyDown, txtBirthFrom.KeyDown, txtBirthTo.KeyDown
        If e.KeyCode = Keys.Next Then
            btnFilterOk_Click(btnFilterOk, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Escape Then
            panelFilters.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            panelFooter.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    ''' <summary>
    ''' Each choice field passes the key and a comma list of choices to ChangeTextForAll; Enter
    ''' (code 13) then moves focus down the panel. Status leads to City, then State, Country and
    ''' BirthDay in turn.
    ''' </summary>
    Private Sub txtStatus_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtStatus.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtStatus, "BOTH,ACTIVE,DEACTIVE,CONVERTED")
        If KeyAscii = 13 Then
            txtCity.Focus()
        End If
    End Sub
    Private Sub txtCity_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCity.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtCity, "ALL,SELECTED")
        If KeyAscii = 13 Then
            txtState.Focus()
        End If
    End Sub
    Private Sub txtState_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtState.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtState, "ALL,SELECTED")
        If KeyAscii = 13 Then
            txtCountry.Focus()
        End If
    End Sub
    Private Sub txtCountry_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCountry.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtCountry, "ALL,SELECTED")
        If KeyAscii = 13 Then
            txtBirthDay.Focus()
        End If
    End Sub
    Private Sub txtBirthDay_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBirthDay.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' The YES and NO strings must match those compared below and in txtBirthDay_TextChanged,
        ' since both branch on the exact text.
        ChangeTextForAll(Me, KeyAscii, txtBirthDay, "YES,NO")
        If KeyAscii = 13 Then
            ' Enter skips the birth range fields unless BirthDay is YES, going straight to
            ' Married.
            If txtBirthDay.Text = "YES" Then
                txtBirthFrom.Focus()
            Else
                txtMarried.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the birthday range fields and Label10 only for YES; resetting the text to NO in
    ''' btnFilterOk_Click hides them again.
    ''' </summary>
    Private Sub txtBirthDay_TextChanged(sender As Object, e As EventArgs) Handles txtBirthDay.TextChanged
        If txtBirthDay.Text = "YES" Then
            txtBirthFrom.Visible = True
            txtBirthTo.Visible = True
            Label10.Visible = True
        Else
            txtBirthFrom.Visible = False
            txtBirthTo.Visible = False
            Label10.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' The range fields take free text; Enter moves From to To, then To on to Married.
    ''' </summary>
    Private Sub txtBirthFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBirthFrom.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            txtBirthTo.Focus()
        End If
    End Sub
    Private Sub txtBirthTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBirthTo.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            txtMarried.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Married leads to Anniv.
    ''' </summary>
    Private Sub txtMarried_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMarried.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtMarried, "BOTH,UN-MARRIED,MARRIED")
        If KeyAscii = 13 Then
            txtAnniv.Focus()
        End If
    End Sub
    Private Sub txtAnniv_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAnniv.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtAnniv, "NO,YES")
        If KeyAscii = 13 Then
            ' Anniversary range fields are visited only for YES; otherwise focus jumps to Entry.
            If txtAnniv.Text = "YES" Then
                txtAnnFrom.Focus()
            Else
                txtEntry.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same show-or-hide rule as the birthday fields, with Label12 toggled alongside.
    ''' </summary>
    Private Sub txtAnniv_TextChanged(sender As Object, e As EventArgs) Handles txtAnniv.TextChanged
        If txtAnniv.Text = "YES" Then
            txtAnnFrom.Visible = True
            txtAnnTo.Visible = True
            Label12.Visible = True
        Else
            txtAnnFrom.Visible = False
            txtAnnTo.Visible = False
            Label12.Visible = False
        End If
    End Sub
    Private Sub txtAnnFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAnnFrom.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            txtAnnTo.Focus()
        End If
    End Sub
    Private Sub txtAnnTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAnnTo.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            txtEntry.Focus()
        End If
    End Sub
    ''' <summary>
    ''' BETWEEN and the single-date modes AFTER, BEFORE and AS ON all go on to txtEntryFrom; ALL
    ''' skips to Desc.
    ''' </summary>
    Private Sub txtEntry_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEntry.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtEntry, "ALL,BETWEEN,AFTER,BEFORE,AS ON")
        If KeyAscii = 13 Then
            If txtEntry.Text = "BETWEEN" Then
                txtEntryFrom.Focus()
            ElseIf txtEntry.Text = "AFTER" Or txtEntry.Text = "BEFORE" Or txtEntry.Text = "AS ON" Then
                txtEntryFrom.Focus()
            Else
                txtDesc.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' BETWEEN needs two dates and shows both fields; AFTER, BEFORE and AS ON need one and show
    ''' only txtEntryFrom; ALL hides both.
    ''' </summary>
    Private Sub txtEntry_TextChanged(sender As Object, e As EventArgs) Handles txtEntry.TextChanged
        If txtEntry.Text = "BETWEEN" Then
            txtEntryFrom.Visible = True
            txtEntryTo.Visible = True
        ElseIf txtEntry.Text = "AFTER" Or txtEntry.Text = "BEFORE" Or txtEntry.Text = "AS ON" Then
            txtEntryFrom.Visible = True
            txtEntryTo.Visible = False
        Else
            txtEntryFrom.Visible = False
            txtEntryTo.Visible = False
        End If
    End Sub
    Private Sub txtEntryFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEntryFrom.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            ' Relies on txtEntry_TextChanged having set txtEntryTo.Visible: only BETWEEN leaves it
            ' visible, so the single-date modes go straight to Desc.
            If txtEntryTo.Visible = True Then
                txtEntryTo.Focus()
            Else
                txtDesc.Focus()
            End If
        End If
    End Sub
    Private Sub txtEntryTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtEntryTo.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            txtDesc.Focus()
        End If
    End Sub
    Private Sub txtDesc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDesc.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' With NOT REQ. the description text is skipped and Enter goes straight to the OK button.
        ChangeTextForAll(Me, KeyAscii, txtDesc, "NOT REQ.,IN START,ANY WHERE,EXACT")
        If KeyAscii = 13 Then
            If txtDesc.Text = "NOT REQ." Then
                btnFilterOk.Focus()
            Else
                txtDescText.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' CheckBox1 is shown and hidden together with the description text field.
    ''' </summary>
    Private Sub txtDesc_TextChanged(sender As Object, e As EventArgs) Handles txtDesc.TextChanged
        If txtDesc.Text = "NOT REQ." Then
            txtDescText.Visible = False
            CheckBox1.Visible = False
        Else
            txtDescText.Visible = True
            CheckBox1.Visible = True
        End If
    End Sub
    Private Sub txtDescText_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDescText.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then
            btnFilterOk.Focus()
        End If
    End Sub
    Private Sub btnFilterOk_Enter(sender As Object, e As EventArgs) Handles btnFilterOk.Enter, btnFilterCancel.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnFilterOk_Leave(sender As Object, e As EventArgs) Handles btnFilterOk.Leave, btnFilterCancel.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Applies the filters and closes the panel. A location field left at ALL clears its stored
    ''' list first, so Load_Customers does not keep an earlier selection; SELECTED keeps the list as
    ''' it is. The fields are reset to defaults only after Load_Customers returns, and the resets
    ''' fire the TextChanged handlers that hide the range fields.
    ''' </summary>
    Private Sub btnFilterOk_Click(sender As Object, e As EventArgs) Handles btnFilterOk.Click
        If txtCity.Text = "ALL" Then
            myCityList = String.Empty
        End If
        If txtState.Text = "ALL" Then
            myStateList = String.Empty
        End If
        If txtCountry.Text = "ALL" Then
            myCountryList = String.Empty
        End If
        Call Load_Customers()
        Call btnFilterCancel_Click(btnFilterCancel, New System.EventArgs)
        txtStatus.Text = "BOTH"
        txtCity.Text = "ALL"
        txtState.Text = "ALL"
        txtCountry.Text = "ALL"
        txtBirthDay.Text = "NO"
        txtMarried.Text = "BOTH"
        txtAnniv.Text = "NO"
        txtEntry.Text = "ALL"
        txtDesc.Text = "NOT REQ."
    End Sub
    ''' <summary>
    ''' Closes the filter panel without touching field values; btnFilterOk_Click also ends its work
    ''' through here.
    ''' </summary>
    Private Sub btnFilterCancel_Click(sender As Object, e As EventArgs) Handles btnFilterCancel.Click
        panelShadow.Visible = False
        panelFilters.Visible = False
        panelFooter.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    Private Sub btnRptAll_Enter(sender As Object, e As EventArgs) Handles btnRptTelephoneBook.Enter, btnRptAddressBook.Enter, btnRptBirthday.Enter, btnRptAnniversary.Enter, btnRptView.Enter, btnRptPrint.Enter, btnRptExcel.Enter, btnRptEmail.Enter, btnRptCancel.Enter, btnRptLabel.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnRptAll_Leave(sender As Object, e As EventArgs) Handles btnRptTelephoneBook.Leave, btnRptAddressBook.Leave, btnRptBirthday.Leave, btnRptAnniversary.Leave, btnRptView.Leave, btnRptPrint.Leave, btnRptExcel.Leave, btnRptEmail.Leave, btnRptCancel.Leave, btnRptLabel.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Escape on any report button cancels both the report menu and the print panel.
    ''' </summary>
    Private Sub btnRptAll_KeyDown(sender As Object, e As KeyEventArgs) Handles btnRptTelephoneBook.KeyDown, btnRptAddressBook.KeyDown, btnRptBirthday.KeyDown, btnRptAnniversary.KeyDown, btnRptView.KeyDown, btnRptPrint.KeyDown, btnRptExcel.KeyDown, btnRptEmail.KeyDown, btnRptCancel.KeyDown, btnRptLabel.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnRptCancel_Click(btnRptCancel, New System.EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Each report-type button stores the title and the myReportType that Do_Report dispatches on,
    ''' hides the menu with its shadow, and reopens the shared shadow behind the print panel.
    ''' </summary>
    Private Sub btnRptTelephoneBook_Click(sender As Object, e As EventArgs) Handles btnRptTelephoneBook.Click
        Label17.Text = "TELEPHONE BOOK"
        myReportType = "phonebook"
        panelShadow.Visible = False
        panelMenu.Visible = False
        Call Shadow("rptPrint")
        btnRptView.Focus()
    End Sub
    Private Sub btnRptAddressBook_Click(sender As Object, e As EventArgs) Handles btnRptAddressBook.Click
        Label17.Text = "ADDRESS BOOK"
        myReportType = "addressbook"
        panelShadow.Visible = False
        panelMenu.Visible = False
        Call Shadow("rptPrint")
        btnRptView.Focus()
    End Sub
    Private Sub btnRptBirthday_Click(sender As Object, e As EventArgs) Handles btnRptBirthday.Click
        Label17.Text = "BIRTHDAYS"
        myReportType = "birthday"
        panelShadow.Visible = False
        panelMenu.Visible = False
        Call Shadow("rptPrint")
        btnRptView.Focus()
    End Sub
    Private Sub btnRptAnniversary_Click(sender As Object, e As EventArgs) Handles btnRptAnniversary.Click
        Label17.Text = "ANNIVERSARIES"
        myReportType = "anniversary"
        panelShadow.Visible = False
        panelMenu.Visible = False
        Call Shadow("rptPrint")
        btnRptView.Focus()
    End Sub
    Private Sub btnRptView_Click(sender As Object, e As EventArgs) Handles btnRptView.Click
        mePrint = "view"
        Call Do_Report()
    End Sub
    Private Sub btnRptPrint_Click(sender As Object, e As EventArgs) Handles btnRptPrint.Click
        mePrint = "print"
        Call Do_Report()
    End Sub
    Private Sub btnRptExcel_Click(sender As Object, e As EventArgs) Handles btnRptExcel.Click
        mePrint = "excel"
        Call Do_Report()
    End Sub
    ''' <summary>
    ''' Email closes the print panel and re-enables the grid panel and footer before the report
    ''' runs, because Do_Report does not re-enable the form for email.
    ''' </summary>
    Private Sub btnRptEmail_Click(sender As Object, e As EventArgs) Handles btnRptEmail.Click
        mePrint = "email"
        panelRptPrint.Visible = False
        panelShadow.Visible = False
        panelDGV.Enabled = True
        panelFooter.Enabled = True
        Call Do_Report()
    End Sub
    ''' <summary>
    ''' Cancel hides the menu and the print panel together, so it works from either one.
    ''' </summary>
    Private Sub btnRptCancel_Click(sender As Object, e As EventArgs) Handles btnRptCancel.Click
        panelShadow.Visible = False
        panelMenu.Visible = False
        panelRptPrint.Visible = False
        panelDGV.Enabled = True
        panelFooter.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Disables the form, shows the wait forms, runs the report routine matching myReportType with
    ''' mePrint, then closes the wait forms. The report runs on the UI thread, so the Refresh calls
    ''' paint the wait message before it starts. An unknown myReportType runs no report.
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

        If myReportType = "phonebook" Then
            Call Report_LEDGER_PHONEBOOK(mePrint)
        ElseIf myReportType = "addressbook" Then
            Call Report_LEDGER_ADDRESSBOOK(mePrint)
        ElseIf myReportType = "birthday" Then
            Call Report_LEDGER_BIRTHDAY(mePrint)
        ElseIf myReportType = "anniversary" Then
            Call Report_LEDGER_ANNIVERSARY(mePrint)
        End If

        pleasewaitform.Close()
        WaitShadow.Close()
        ' Only excel and print re-enable the form here; after view or email the form is still
        ' disabled when this returns.
        If mePrint = "excel" Or mePrint = "print" Then
            Me.Focus()
            Me.Enabled = True
            DGV.Focus()
        End If
    End Sub
End Class
