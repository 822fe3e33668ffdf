' Shows the details of the ledger account selected in the grid, and runs a period-selection panel
' from which a single-ledger report is opened. Double-clicking the grid (when the LedgerView
' permission is not "N") disables the grid and opens the panel. The two date boxes must hold
' dd-MM-yyyy dates, which are pulled into the financial year. The ledger or monthly button then
' fills the next slot of newSingleLedgerDisplayForm with a loaded singleledgerform. Escape or
' Cancel hides the panel and re-enables the grid, and dateValidated tells the Enter-key handlers
' whether leaving a date box passed validation.
Imports System.Data.OleDb

Partial Public Class MultiLedgerPrintingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the current grid row into the detail labels. Because of On Error Resume Next, a line
    ''' that fails (no current row, or a null in a balance column) is skipped and that label keeps
    ''' its previous text.
    ''' </summary>
    Private Sub getdetailled()
        On Error Resume Next
        ' Text columns map DBNull to an empty string; the balance and type columns below are
        ' assigned without that check.
        lblAddress.Text = IIf(IsDBNull(DGV.Item("colAdd", DGV.CurrentRow.Index).Value), "", DGV.Item("colAdd", DGV.CurrentRow.Index).Value)
        lblCity.Text = IIf(IsDBNull(DGV.Item("coladd2", DGV.CurrentRow.Index).Value), "", DGV.Item("coladd2", DGV.CurrentRow.Index).Value)
        lblPhone.Text = IIf(IsDBNull(DGV.Item("colPhone", DGV.CurrentRow.Index).Value), "", DGV.Item("colPhone", DGV.CurrentRow.Index).Value)
        lblTin.Text = IIf(IsDBNull(DGV.Item("colTin", DGV.CurrentRow.Index).Value), "", DGV.Item("colTin", DGV.CurrentRow.Index).Value)
        lblArea.Text = IIf(IsDBNull(DGV.Item("colArea", DGV.CurrentRow.Index).Value), "", DGV.Item("colArea", DGV.CurrentRow.Index).Value)
        lblAcGroup.Text = IIf(IsDBNull(DGV.Item("colAcGrp", DGV.CurrentRow.Index).Value), "", DGV.Item("colAcGrp", DGV.CurrentRow.Index).Value)

        lblOPEING.Text = DGV.Item("OP", DGV.CurrentRow.Index).Value
        Label21.Text = DGV.Item("coloptype", DGV.CurrentRow.Index).Value
        lblDEBIT.Text = DGV.Item("DB", DGV.CurrentRow.Index).Value
        lblCREDIT.Text = DGV.Item("CD", DGV.CurrentRow.Index).Value
        lblBALANCE.Text = DGV.Item("BL", DGV.CurrentRow.Index).Value
        Label22.Text = DGV.Item("colbaltype", DGV.CurrentRow.Index).Value
    End Sub

    Private Sub btnLedger_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLedger.Click
        Try
            ' slIndex picks the next free slot in the shared newSingleLedgerDisplayForm array; it
            ' is stepped back below when the report turns out empty, so that slot is reused.
            slIndex = slIndex + 1
            newSingleLedgerDisplayForm(slIndex) = New singleledgerform
            newSingleLedgerDisplayForm(slIndex).meLoadAs = "All"
            newSingleLedgerDisplayForm(slIndex).meCallTo = Me
            newSingleLedgerDisplayForm(slIndex).meFocusTo = DGV
            newSingleLedgerDisplayForm(slIndex).meDate_Month = "datewise"
            Dim myTempDate1 As DateTime
            Dim myTempDate2 As DateTime
            ' The parse results are not checked; a text that does not match dd-MM-yyyy leaves the
            ' date at DateTime's default value.
            DateTime.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, myTempDate1)
            DateTime.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, myTempDate2)

            newSingleLedgerDisplayForm(slIndex).myFromDate = myTempDate1
            newSingleLedgerDisplayForm(slIndex).myToDate = myTempDate2

            ' Column colID gives the party code and colAcGrp its group, both trimmed before the
            ' report loads its vouchers.
            newSingleLedgerDisplayForm(slIndex).MyPartyCode = Trim(DGV.Item("colID", DGV.CurrentRow.Index).Value)
            newSingleLedgerDisplayForm(slIndex).MyPartyUnder = Trim(DGV.Item("colAcGrp", DGV.CurrentRow.Index).Value)
            newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()

            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            ' An empty report is closed instead of shown. With rows, this form is disabled while
            ' the report is open, and meCallTo and meFocusTo tell the report which form and grid
            ' to return to.
            If newSingleLedgerDisplayForm(slIndex).DGV.Rows.Count > 0 Then
                Me.Enabled = False
                newSingleLedgerDisplayForm(slIndex).Show()
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()
            Else
                newSingleLedgerDisplayForm(slIndex).Close()
                slIndex = slIndex - 1
                panelSelectPeriod.Visible = False
                MsgBox("No record found")
                DGV.Enabled = True
                DGV.Focus()
            End If
        Catch ex As Exception
            ' Any failure while building or loading the report shows the full exception text.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the ledger button, but with meDate_Month set to "monthly" and loaded through
    ''' loadVoucherOf_Single_Monthly.
    ''' </summary>
    Private Sub btnMonthly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMonthly.Click

        Try
            slIndex = slIndex + 1

            newSingleLedgerDisplayForm(slIndex) = New singleledgerform
            newSingleLedgerDisplayForm(slIndex).meLoadAs = "All"
            newSingleLedgerDisplayForm(slIndex).meCallTo = Me
            newSingleLedgerDisplayForm(slIndex).meFocusTo = DGV

            newSingleLedgerDisplayForm(slIndex).meDate_Month = "monthly"

            ' Here the parsed dates are written to myFromDate and myToDate through the
            ' singleledgerform type name, not through the new instance.
            DateTime.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, singleledgerform.myFromDate)
            DateTime.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, singleledgerform.myToDate)
            newSingleLedgerDisplayForm(slIndex).MyPartyCode = Trim(DGV.Item("colID", DGV.CurrentRow.Index).Value)
            newSingleLedgerDisplayForm(slIndex).MyPartyUnder = Trim(DGV.Item("colAcGrp", DGV.CurrentRow.Index).Value)
            newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_Monthly()
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False

            If newSingleLedgerDisplayForm(slIndex).DGV.Rows.Count > 0 Then
                Me.Enabled = False
                newSingleLedgerDisplayForm(slIndex).Show()
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()
            Else
                newSingleLedgerDisplayForm(slIndex).Close()
                slIndex = slIndex - 1
                panelSelectPeriod.Visible = False
                MsgBox("No record found")
                DGV.Enabled = True
                DGV.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Closes the period panel without opening a report and gives the grid back its focus.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    Private Sub txtDate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter
        sender.BackColor = colorMybaseSelectedBack
        sender.ForeColor = colorMybaseSelectedFore
        ' The grid is disabled only while the period panel is open, so the caret is sent to the
        ' start of the date only in that state.
        If DGV.Enabled = False Then
            SendKeys.Send("{Home}")
        End If
    End Sub
    Private Sub txtDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave
        sender.BackColor = colorMybaseBack
        sender.ForeColor = colorMybaseTextFore
    End Sub
    ''' <summary>
    ''' Escape closes the panel. Enter moves focus to the to-date box, which first runs this box's
    ''' Validating and Validated handlers. dateValidated therefore shows whether the date passed; on
    ''' failure focus returns here. Up sends Shift+Tab to move back.
    ''' </summary>
    Private Sub txtDateFrom_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            Me.txtDateTo.Focus()
            If dateValidated = True Then
                Me.txtDateTo.Focus()
                ' The flag is cleared after use so that a later Enter does not rely on a stale
                ' success.
                dateValidated = False
            Else
                Me.txtDateFrom.Focus()
                Exit Sub
            End If
            Exit Sub
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
            Exit Sub
        End If
    End Sub
    Private Sub txtDateTo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            ' As with the from-date box, moving focus to the ledger button runs this box's
            ' validation first, and dateValidated decides whether the move stands.
            Me.btnLedger.Focus()
            If dateValidated = True Then
                Me.btnLedger.Focus()
            Else
                Me.txtDateTo.Focus()
                Exit Sub
            End If
            Exit Sub
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Highlights whichever of the three period-panel buttons has focus; the Leave handler below
    ''' restores the normal colours.
    ''' </summary>
    Private Sub btnAccept_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLedger.Enter, btnMonthly.Enter, btnCancel.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.Yellow
    End Sub
    Private Sub btnAccept_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLedger.Leave, btnMonthly.Leave, btnCancel.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Black
    End Sub
    ''' <summary>
    ''' Escape on any period-panel button closes the panel the same way as Cancel.
    ''' </summary>
    Private Sub btnSelect_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnLedger.KeyDown, btnMonthly.KeyDown, btnCancel.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        ' Writing the picked date in dd-MM-yyyy keeps it in the exact format that the validators
        ' and both report buttons parse.
        txtDateTo.Text = Format(DateTimePicker2.Value, "dd-MM-yyyy")
        btnLedger.Focus()

    End Sub
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDateFrom.Text = Format(DateTimePicker1.Value, "dd-MM-yyyy")
        txtDateTo.Focus()
    End Sub
    ''' <summary>
    ''' The text must pass both the general IsDate check and an exact dd-MM-yyyy parse; either
    ''' failure cancels the focus change and keeps the user in the box.
    ''' </summary>
    Private Sub txtDateFrom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateFrom.Validating
        If Not IsDate(txtDateFrom.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateFrom.Focus()
            Exit Sub
        End If
        Dim mydatetest As DateTime

        If Not DateTime.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, mydatetest) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateFrom.Focus()
            Exit Sub
        End If

        ' A date outside the financial year keeps its "dd-MM-" part and takes the other boundary's
        ' year, then is parsed again. For a year running from April of N to March of N+1, a day in
        ' May of N+1 becomes May of N, and a day in February of N becomes February of N+1. The
        ' loop ends once the parsed date lies inside the range, or cancels if the text no longer parses.
        While (mydatetest < financialyearfrom) Or (mydatetest > financialyearto)
            If mydatetest < financialyearfrom Then
                txtDateFrom.Text = Mid(txtDateFrom.Text, 1, 5) & Year(financialyearto)
            ElseIf mydatetest > financialyearto Then
                txtDateFrom.Text = Mid(txtDateFrom.Text, 1, 5) & Year(financialyearfrom)
            End If
            If Not DateTime.TryParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, mydatetest) Then
                MsgBox("PLEASE FEED A VALID DATE")
                e.Cancel = True
                txtDateFrom.Focus()
                Exit Sub
            End If
        End While

    End Sub
    ''' <summary>
    ''' Read by the Enter-key handler to tell whether leaving this box succeeded.
    ''' </summary>
    Private Sub txtDateFrom_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Validated
        dateValidated = True
    End Sub
    Private Sub txtDateTo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDateTo.Validating
        Dim toDateOk As Boolean
        Try
            ' The text counts as valid only if Convert.ToDateTime can read it under DateCulture; a
            ' FormatException counts as invalid instead of escaping the handler.
            toDateOk = IsDate(Convert.ToDateTime(txtDateTo.Text, DateCulture))
        Catch ex As FormatException
            toDateOk = False
        End Try
        If Not toDateOk Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateTo.Focus()
            Exit Sub
        End If
        Dim mydatetest As DateTime

        If Not DateTime.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, mydatetest) Then
            MsgBox("PLEASE FEED A VALID DATE")
            e.Cancel = True
            txtDateTo.Focus()
            Exit Sub
        End If

        ' For a financial year from 01-04-2024 to 31-03-2025, the text 29-02-2024 is before the
        ' start, so it becomes 29-02-2025. That date does not exist, the re-parse fails, and the
        ' box is rejected.
        While (mydatetest < financialyearfrom) Or (mydatetest > financialyearto)
            If mydatetest < financialyearfrom Then
                txtDateTo.Text = Mid(txtDateTo.Text, 1, 5) & Year(financialyearto)
            ElseIf mydatetest > financialyearto Then
                txtDateTo.Text = Mid(txtDateTo.Text, 1, 5) & Year(financialyearfrom)
            End If
            If Not DateTime.TryParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing, System.Globalization.DateTimeStyles.AdjustToUniversal, mydatetest) Then
                MsgBox("PLEASE FEED A VALID DATE")
                e.Cancel = True
                txtDateTo.Focus()
                Exit Sub
            End If
        End While

    End Sub
    Private Sub txtDateTo_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Validated
        dateValidated = True
    End Sub
    ''' <summary>
    ''' Looks up the row of acgroup whose trimmed ordno equals acgrOrdno and reads its Group. When
    ''' that value is not blank, it runs a second query for the parnam of the row whose ordno equals
    ''' that Group.
    ''' </summary>
    Private Sub getundergroup()
        Dim mycon As OleDbConnection = New OleDbConnection
        Dim gstr As String

        mycon.ConnectionString = connectionString
        ' The connection is opened before the Try, so the Finally that closes it only runs once
        ' Open has succeeded.
        mycon.Open()
        Try
        Dim mygroup As String
        gstr = "select Group from acgroup where trim(ordno) = ? order by ordno"
        Dim dadacgroup As New OleDbDataAdapter(gstr, mycon)
        ' OleDb binds ? placeholders by position, so the "@ordno" name has no effect; only the
        ' order of added parameters matters.
        dadacgroup.SelectCommand.Parameters.AddWithValue("@ordno", Trim(acgrOrdno))
        Dim dsacgroup As New DataSet

        dadacgroup.Fill(dsacgroup, "acgroup_table")
        ' Rows(0) needs at least one matching row. With none, the access throws, and the Finally
        ' still closes the connection.
        If Trim(dsacgroup.Tables("acgroup_table").Rows(0).Item("Group").ToString) <> "" Then
            mygroup = Trim(dsacgroup.Tables("acgroup_table").Rows(0).Item("Group").ToString)
            gstr = ""
            gstr = "select parnam from acgroup where trim(ordno) = ? order by ordno"
            Dim dadacgroup1 As New OleDbDataAdapter(gstr, mycon)
            dadacgroup1.SelectCommand.Parameters.AddWithValue("@ordno", Trim(mygroup))
            Dim dsacgroup1 As New DataSet
            dadacgroup1.Fill(dsacgroup1, "acgroup1_table")
        End If
        Finally
        mycon.Close()
        End Try
    End Sub


    Private Sub DGV_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.DoubleClick
        ' A user whose LedgerView permission is "N" gets StopForm, shown over the wait shadow, in
        ' place of the period panel. This form is disabled, and StopForm is given this form and
        ' its grid to return to.
        If UserPower.LedgerView = "N" Then
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = DGV
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If
        lblSearch.Text = ""
        If DGV.Rows.Count = 0 Then
            MsgBox("Please select any record then press enter", MsgBoxStyle.Critical)
        Else
            ' The chosen row index and ledger ID are stored in AllLedgerIDX and Single_ledgerid
            ' before the grid is disabled for period selection.
            AllLedgerIDX = DGV.CurrentRow.Index
            Single_ledgerid = DGV.Item("colID", DGV.CurrentRow.Index).Value
            DGV.Enabled = False
            panelSelectPeriod.Visible = True
            panelShadow.Visible = True
            txtDateFrom.Focus()

        End If


    End Sub
    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        ' Refreshes the detail labels whenever the grid takes focus, including when focus returns
        ' from the period panel or a report.
        Call getdetailled()
    End Sub

End Class
