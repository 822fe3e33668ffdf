' Drives the grid, filter panel and report-option panel of the transaction modification form.
' Selecting a grid row stores its voucher and party code and then calls GetBillDetail, clicking
' toggles the row's check cell, and totals sums the checked rows. Direct_Search filters the
' in-memory table myDt by the typed search text and shows the row count with cash and credit sums.
' The filter text boxes pass focus forward on Enter in a fixed chain that ends by calling
' Filter(). A "Selected" value opens a multiselect picker and disables this form. The report boxes
' check their dates, and Escape or PageDown cancels or previews the report.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Net.Mail
Imports System.Security.Cryptography
Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        Try
            ' The guard skips the work while the grid has no columns or rows. A data source swap
            ' can fire SelectionChanged before the named columns exist.
            If DGV.Columns.Count > 0 AndAlso DGV.Rows.Count > 0 Then
                If Not DGV.CurrentRow Is Nothing Then
                    ' The voucher and party code of the current row are stored in form fields
                    ' before GetBillDetail runs.
                    voucherno = DGV("voucher", DGV.CurrentRow.Index).Value
                    ' Concatenating String.Empty turns a null code cell into an empty string
                    ' instead of failing the assignment.
                    MyLedgerId = DGV("codep", DGV.CurrentRow.Index).Value & String.Empty
                    GetBillDetail()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A click anywhere on the grid flips the check cell of the current row. An unset (Nothing)
    ''' cell compares as not True, so its first click sets it to True.
    ''' </summary>
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
            DGV.Item("check", DGV.CurrentRow.Index).Value = False
        Else
            DGV.Item("check", DGV.CurrentRow.Index).Value = True
        End If
    End Sub
    ''' <summary>
    ''' Only columns 1 or 3 in rows 5 to 7 respond, and only when the user has a mobile number. The
    ''' cell's PValue text goes out as a "Call" notification to the user's own mobile through the
    ''' main window's background worker.
    ''' </summary>
    Private Sub DGV_PARTY_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_PARTY.CellClick
        If (e.ColumnIndex = 1 Or e.ColumnIndex = 3) And (e.RowIndex = 5 Or e.RowIndex = 6 Or e.RowIndex = 7) AndAlso (Trim(UserPower.UserMobileNo & String.Empty).Length > 0) Then
            Dim _argumentNotification As New ArgumentNotification
            _argumentNotification._msg = DGV_PARTY.Rows(e.RowIndex).Cells("PValue").Value
            _argumentNotification._toMobile = Trim(UserPower.UserMobileNo & String.Empty)
            _argumentNotification._totype = "O"
            _argumentNotification._notify_type = "Call"
            _argumentNotification._voucherno = 0
            _argumentNotification._entry_type_for_title = "Call"
            ' A click while the shared worker is still busy with an earlier request places no call.
            If Not MainMdi.bgwNotification.IsBusy Then MainMdi.bgwNotification.RunWorkerAsync(_argumentNotification)
        End If
        ' Focus goes back to the main grid whether or not a call was requested.
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' The search text is uppercased, passed through BankImportForm.EscapeLikeValue and wrapped in
    ''' % wildcards. This gives a contains-match on the searchtext column, and the view is sorted by
    ''' vcnname.
    ''' </summary>
    Sub Direct_Search()
        Dim str As String = String.Empty
        str = " (searchtext like '%" & BankImportForm.EscapeLikeValue(UCase(lblSearch.Text)) & "%') "
        Dim dv As New DataView(myDt, str, vcnname, DataViewRowState.CurrentRows)
        DGV.DataSource = (dv)
        Align_DGV_column()
        ' The count is taken from the grid after binding, so it reflects only the rows that
        ' matched the filter.
        Label4.Text = "] " & DGV.Rows.Count
        If DGV.Rows.Count > 0 Then
            Dim CashAmount As Double = 0
            Dim CreditAmount As Double = 0

            ' Compute uses the same filter string as the view, so the sums cover exactly the
            ' visible rows. A DBNull sum falls back to 0. IIf evaluates both branches, so each
            ' Compute runs twice.
            CashAmount = IIf(IsDBNull(myDt.Compute("sum(cash)", str)) = False, myDt.Compute("sum(cash)", str), 0)
            CreditAmount = IIf(IsDBNull(myDt.Compute("sum(final)", str)) = False, myDt.Compute("sum(final)", str), 0)
            Label4.Text += " Cash: " & Format(CashAmount, currencyFormat) & "    Credit: " & Format(CreditAmount, currencyFormat)
        End If
        ' The search text is cleared once the filter is applied, so the next search starts empty.
        lblSearch.Text = ""
    End Sub
    ''' <summary>
    ''' Label4 is widened to reach the QR code picture, then rebuilt from the checked grid rows.
    ''' </summary>
    Private Sub totals()
        Label4.Width = PbQrCode.Left - Label4.Left
        Dim NetAMount As Double
        Dim saAmount As Double
        Dim SelCount As Double
        NetAMount = 0
        saAmount = 0
        SelCount = 0
        For Each ro As DataGridViewRow In DGV.Rows
            ' Checked rows whose canc cell is "Y" are left out of the count and the sums.
            If ro.Cells("check").Value = True And ro.Cells("canc").Value <> "Y" Then
                SelCount += 1
                ' Val yields 0 for an empty or non-numeric cell, so a bad cell adds nothing rather
                ' than throwing.
                NetAMount += Val(ro.Cells("cash").Value)
                saAmount += Val(ro.Cells("final").Value)
            End If
        Next
        Label4.Text = "]" & DGV.Rows.Count
        If SelCount > 0 Then
            ' Example: rows A (cash 100) and B (final 250) are checked, and a third checked row
            ' marked canc "Y" is skipped. The label reads "]3 Sel.:2 Tot.Cash:100 Tot.Credit:250
            ' Total: 350". Because & binds looser than +, the total is the numeric sum 350, not
            ' joined text.
            Label4.Text += " Sel.:" & SelCount & "   Tot.Cash:" & NetAMount & "   Tot.Credit:" & saAmount & "   Total: " & NetAMount + saAmount
        End If
    End Sub

    Private Sub txtFilter_Enter(sender As Object, e As EventArgs) Handles txtFiltArea.Enter, txtFiltCashCredit.Enter, txtFiltCity.Enter, txtFiltDateFrom.Enter, txtFiltDateTo.Enter, txtFiltMr.Enter, txtFiltNoFrom.Enter, txtFiltNoTo.Enter, txtFiltParty.Enter, txtFiltRout.Enter, TxtEInvoiceFilter.Enter, TxtEWayBillFilter.Enter, TxtFiltEntryBy.Enter
        ' sender is late-bound, so any control in the Handles list gets the highlight colours on
        ' entry.
        sender.backColor = colorMybaseSelectedBack
        sender.forecolor = Color.Black
    End Sub

    Private Sub txtFilter_Leave(sender As Object, e As EventArgs) Handles txtFiltArea.Leave, txtFiltCashCredit.Leave, txtFiltCity.Leave, txtFiltMr.Leave, txtFiltNoFrom.Leave, txtFiltNoTo.Leave, txtFiltParty.Leave, txtFiltRout.Leave, TxtEInvoiceFilter.Leave, TxtEWayBillFilter.Leave, TxtFiltEntryBy.Leave
        sender.backColor = Color.AntiqueWhite
        sender.forecolor = Color.Navy
    End Sub
    ''' <summary>
    ''' Both date boxes have their own Leave handler that restores the same colours as the shared
    ''' Leave handler.
    ''' </summary>
    Private Sub txtFiltDateFrom_Leave(sender As Object, e As EventArgs) Handles txtFiltDateFrom.Leave
        sender.backColor = Color.AntiqueWhite
        sender.forecolor = Color.Navy
    End Sub
    Private Sub txtFiltDateTo_Leave(sender As Object, e As EventArgs) Handles txtFiltDateTo.Leave
        sender.backColor = Color.AntiqueWhite
        sender.forecolor = Color.Navy
    End Sub
    Private Sub txtFilter_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFiltArea.KeyDown, txtFiltCashCredit.KeyDown, txtFiltCity.KeyDown, txtFiltDateFrom.KeyDown, txtFiltDateTo.KeyDown, txtFiltMr.KeyDown, txtFiltNoFrom.KeyDown, txtFiltNoTo.KeyDown, txtFiltParty.KeyDown, txtFiltRout.KeyDown, TxtEInvoiceFilter.KeyDown, TxtEWayBillFilter.KeyDown, TxtFiltEntryBy.KeyDown
        ' Up arrow walks the filter chain backwards. The date boxes also get {Home}, which puts
        ' the caret at the start of the text. The cash/credit box and the From-date box have no
        ' case here, so Up does nothing in them.
        Select Case e.KeyCode
            Case Keys.Up
                Select Case sender.Name
                    Case "TxtEWayBillFilter"
                        TxtEInvoiceFilter.Focus()
                    Case "TxtEInvoiceFilter"
                        TxtFiltEntryBy.Focus()
                    Case "TxtFiltEntryBy"
                        txtFiltMr.Focus()
                    Case "txtFiltMr"
                        txtFiltRout.Focus()
                    Case "txtFiltRout"
                        txtFiltArea.Focus()
                    Case "txtFiltArea"
                        txtFiltCity.Focus()
                    Case "txtFiltCity"
                        txtFiltParty.Focus()
                    Case "txtFiltParty"
                        txtFiltNoTo.Focus()
                    Case "txtFiltNoTo"
                        txtFiltNoFrom.Focus()
                    Case "txtFiltNoFrom"
                        txtFiltDateTo.Focus()
                        SendKeys.Send("{Home}")
                    Case "txtFiltDateTo"
                        txtFiltDateFrom.Focus()
                        SendKeys.Send("{Home}")
                End Select
            ' Escape closes the filter panel without filtering, re-enables the controls that were
            ' locked while it was open, and returns focus to the grid.
            Case Keys.Escape
                panelSearch.Enabled = True
                panelFooterLeft.Enabled = True
                cmbGraphStyle.Enabled = True
                panelFilter.Visible = False
                panelShadow.Visible = False
                DGV.Enabled = True
                DGV.Focus()
        End Select
    End Sub

    Private Sub txtFiltDateFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltDateFrom.KeyPress
        ' dateValidated is cleared before the focus move and read after it. Only a True set during
        ' the move, by validation of this box, keeps focus on the next box. Otherwise focus is
        ' sent back here.
        If Asc(e.KeyChar) = Keys.Enter Then
            dateValidated = False
            txtFiltDateTo.Focus()
            If dateValidated = False Then
                txtFiltDateFrom.Focus()
            Else
                SendKeys.Send("{Home}")
            End If
        End If
    End Sub
    Private Sub txtFiltDateTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltDateTo.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            ' This follows the same reset-then-check pattern as the From box, with the number-from
            ' box as the next stop.
            dateValidated = False
            txtFiltNoFrom.Focus()
            If dateValidated = False Then
                txtFiltDateTo.Focus()
            End If
        End If
    End Sub
    Private Sub txtFiltNoFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltNoFrom.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtFiltNoTo.Focus()
        End If
    End Sub
    Private Sub txtFiltNoTo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltNoTo.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtFiltCashCredit.Focus()
        End If
    End Sub
    Private Sub txtFiltCashCredit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltCashCredit.KeyPress
        ' Every key goes to ChangeTextForAll with this box's allowed values. Enter then moves on
        ' to the party box.
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltCashCredit, "Both,Cash,Credit,Split")
        If Asc(e.KeyChar) = Keys.Enter Then
            txtFiltParty.Focus()
        End If
    End Sub
    Private Sub txtFiltParty_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltParty.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            ' Enter on "Selected" opens a party picker instead of moving on. The list code depends
            ' on modMDIStype(mTFind) and Setting.Realcust: "C6" for types S, R, W, O, L or V and
            ' "D31" for the others when Realcust is "Y", and "All" otherwise.
            If txtFiltParty.Text = "Selected" Then
                If modMDIStype(mTFind) = "S" Or modMDIStype(mTFind) = "R" Or modMDIStype(mTFind) = "W" Or modMDIStype(mTFind) = "O" Or modMDIStype(mTFind) = "L" Or modMDIStype(mTFind) = "V" Then
                    If Setting.Realcust = "Y" Then real = "C6" Else real = "All"
                Else
                    If Setting.Realcust = "Y" Then real = "D31" Else real = "All"
                End If
                ShadowForm.Close() : ShadowForm.Show()
                ' Each open takes a new ledgerform in the next newLedgerForm slot, in multiselect
                ' mode and tagged with this form's name. This form stays disabled while the picker
                ' is open.
                ledIndex += 1 : newLedgerForm(ledIndex) = New ledgerform : newLedgerForm(ledIndex).meLoadAs = "multiselect" : newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString : ShadowForm.ShadoAlign(newLedgerForm(ledIndex)) : newLedgerForm(ledIndex).saveformload(Trim(real)) : newLedgerForm(ledIndex).DGV.Focus() : Me.Enabled = False
            Else : txtFiltCity.Focus()
            End If
        End If
        ' ChangeTextForAll runs after the Enter check, so that check sees the text as it was
        ' before this key.
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltParty, "All,Selected")
    End Sub
    Private Sub txtFiltCity_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltCity.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            If txtFiltCity.Text = "Selected" Then
                ' The city picker uses the StationForm default instance. ShadowForm3 is closed and
                ' shown again before it aligns the picker, so the shadow is redrawn for each open.
                ShadowForm3.Close() : ShadowForm3.Show()
                StationForm.meLoadAs = "multiselect" : StationForm.meLoadFrom = Me.Name.ToString : ShadowForm3.ShadoAlign(StationForm) : StationForm.DGV.Focus() : Me.Enabled = False
            Else : txtFiltArea.Focus()
            End If
        End If
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltCity, "All,Selected")
    End Sub
    Private Sub txtFiltArea_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltArea.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            If txtFiltArea.Text = "Selected" Then
                ' The area and route pickers share ShadowForm2, while the city and salesman
                ' pickers share ShadowForm3.
                ShadowForm2.Close() : ShadowForm2.Show()
                AreaListForm.meLoadAs = "multiselect" : AreaListForm.meLoadFrom = Me.Name.ToString : ShadowForm2.ShadoAlign(AreaListForm) : AreaListForm.DGV.Focus() : Me.Enabled = False
            Else : txtFiltRout.Focus()
            End If
        End If
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltArea, "All,Selected")
    End Sub
    Private Sub txtFiltRout_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltRout.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            If txtFiltRout.Text = "Selected" Then
                ShadowForm2.Close() : ShadowForm2.Show()
                RouteListForm.meLoadAs = "multiselect" : RouteListForm.meLoadFrom = Me.Name.ToString : ShadowForm2.ShadoAlign(RouteListForm) : RouteListForm.DGV.Focus() : Me.Enabled = False
            Else : txtFiltMr.Focus()
            End If
        End If
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltRout, "All,Selected")
    End Sub
    Private Sub txtFiltMr_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFiltMr.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            If txtFiltMr.Text = "Selected" Then
                ShadowForm3.Close() : ShadowForm3.Show()
                SalesManForm.meLoadAs = "multiselect" : SalesManForm.meLoadFrom = Me.Name.ToString : ShadowForm3.ShadoAlign(SalesManForm) : SalesManForm.DGV.Focus() : Me.Enabled = False
            Else : TxtFiltEntryBy.Focus()
            End If
        End If
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltMr, "All,Selected")
    End Sub
    Private Sub TxtFiltEntryBy_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtFiltEntryBy.KeyPress
        Dim ek = Asc(e.KeyChar)
        ' Unlike the "All,Selected" boxes, the entry-by choices come from the EntryByList value,
        ' and ChangeTextForAll runs before the Enter check.
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, EntryByList)
        If ek = Keys.Enter Then
            TxtEInvoiceFilter.Focus()
        End If

    End Sub
    Private Sub TxtEInvoiceFilter_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtEInvoiceFilter.KeyPress
        Dim ek = Asc(e.KeyChar)
        If ek = Keys.Enter Then
            TxtEWayBillFilter.Focus()
        End If
        ChangeTextForAll(Me, Asc(e.KeyChar), TxtEInvoiceFilter, "All,Not Created Registered,Not Created Un-Registered,Created")
    End Sub
    Private Sub TxtEWayBillFilter_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtEWayBillFilter.KeyPress
        Dim ek = Asc(e.KeyChar)
        If ek = Keys.Enter Then
            ' Enter in the last box of the chain applies the filter. Every other box only passes
            ' focus along.
            Filter()

        End If
        ChangeTextForAll(Me, Asc(e.KeyChar), TxtEWayBillFilter, "All,Not Created,Created")
    End Sub
#Region "ENTER LEAVE KEYDOWN REPORT"
    Private Sub txtReport_Enter(sender As Object, e As EventArgs) Handles txtAreaRerpot.Enter, txtCashCreditReport.Enter, txtCityReport.Enter, txtCompReport.Enter, txtFormatReport.Enter, txtItemsReport.Enter, txtMrReport.Enter, txtNumberFrom.Enter, txtNumberTo.Enter, txtOrderReport.Enter, txtPartyReport.Enter, txtRemark.Enter, txtRemarkCond.Enter, txtRepDateFrom.Enter, txtRepDateTo.Enter, txtRoutReport.Enter, txtSelected.Enter, txtTotalReport.Enter
        sender.backColor = colorMybaseSelectedBack
        ' Report boxes use white text on the highlight colour, unlike the black text of the filter
        ' boxes.
        sender.forecolor = Color.White
    End Sub
    Private Sub txtReport_Leave(sender As Object, e As EventArgs) Handles txtAreaRerpot.Leave, txtCashCreditReport.Leave, txtCityReport.Leave, txtCompReport.Leave, txtFormatReport.Leave, txtItemsReport.Leave, txtMrReport.Leave, txtNumberFrom.Leave, txtNumberTo.Leave, txtOrderReport.Leave, txtPartyReport.Leave, txtRemark.Leave, txtRemarkCond.Leave, txtRoutReport.Leave, txtSelected.Leave, txtTotalReport.Leave
        sender.backColor = Color.Honeydew
        sender.forecolor = Color.Navy
    End Sub
    Private Sub txtRepDateFrom_Leave(sender As Object, e As EventArgs) Handles txtRepDateFrom.Leave
        sender.backColor = Color.Honeydew
        sender.forecolor = Color.Navy
    End Sub
    Private Sub txtRepDateTo_Leave(sender As Object, e As EventArgs) Handles txtRepDateTo.Leave
        sender.backColor = Color.Honeydew
        sender.forecolor = Color.Navy
    End Sub
    ''' <summary>
    ''' This sets the flag that the Enter handlers test after moving focus.
    ''' </summary>
    Private Sub txtRepDateFrom_Validated(sender As Object, e As EventArgs) Handles txtRepDateFrom.Validated
        dateValidated = True
    End Sub
    Private Sub txtRepDateFrom_Validating(sender As Object, e As CancelEventArgs) Handles txtRepDateFrom.Validating
        Dim dFrom As Date
        ' Only the exact dd-MM-yyyy pattern is accepted. On failure, e.Cancel keeps focus in the
        ' box until a valid date is typed.
        If Not Date.TryParseExact(txtRepDateFrom.Text, "dd-MM-yyyy", Nothing, DateTimeStyles.AdjustToUniversal, dFrom) Then
            MsgBox("PLEASE FEED A VALID DATE") : e.Cancel = True : txtRepDateFrom.Focus()
        Else
            ' A parsed date is passed through Check_DateFromValidated and written back in
            ' dd-MM-yyyy. If it now falls after the To date, the To date is set equal to it, so
            ' the range never runs backwards.
            dFrom = Check_DateFromValidated(dFrom)
            txtRepDateFrom.Text = Format(dFrom, "dd-MM-yyyy")
            If Convert.ToDateTime(txtRepDateFrom.Text, DateCulture) > Convert.ToDateTime(txtRepDateTo.Text, DateCulture) Then txtRepDateTo.Text = txtRepDateFrom.Text
        End If
    End Sub
    Private Sub txtRepDateTo_Validated(sender As Object, e As EventArgs) Handles txtRepDateTo.Validated
        dateValidated = True
    End Sub
    Private Sub txtRepDateTo_Validating(sender As Object, e As CancelEventArgs) Handles txtRepDateTo.Validating
        Dim dTo As Date
        If Not Date.TryParseExact(txtRepDateTo.Text, "dd-MM-yyyy", Nothing, DateTimeStyles.AdjustToUniversal, dTo) Then
            MsgBox("PLEASE FEED A VALID DATE") : e.Cancel = True : txtRepDateTo.Focus()
        Else
            ' The To date is checked against the current From date, so the From box must already
            ' hold a parseable date.
            dTo = Check_DateToValidated(dTo, Convert.ToDateTime(txtRepDateFrom.Text, DateCulture))
            txtRepDateTo.Text = Format(dTo, "dd-MM-yyyy")
        End If
    End Sub
    Private Sub txtREPORT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTotalReport.KeyDown, txtOrderReport.KeyDown, txtCashCreditReport.KeyDown, txtNumberTo.KeyDown, txtNumberFrom.KeyDown, txtItemsReport.KeyDown, txtFormatReport.KeyDown, txtRepDateTo.KeyDown, txtRepDateFrom.KeyDown, txtMrReport.KeyDown, txtCityReport.KeyDown, txtPartyReport.KeyDown, txtRoutReport.KeyDown, txtAreaRerpot.KeyDown, txtRemarkCond.KeyDown, txtRemark.KeyDown, txtCompReport.KeyDown, txtSelected.KeyDown
        ' Escape cancels the report options and PageDown (Keys.Next) runs the preview, from any
        ' report box.
        If e.KeyCode = Keys.Escape Then btnCancelReort_Click(btnCancelReort, New System.EventArgs)
        If e.KeyCode = Keys.Next Then btnPreviewReport_Click(btnPreviewReport, New System.EventArgs)
    End Sub
    Private Sub txtSelected_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSelected.KeyDown
        ' txtSelected also has the shared KeyDown handler, so Escape and PageDown work here too.
        ' This handler reads e.KeyCode, while the filter boxes use KeyPress characters.
        ChangeTextForAll(Me, e.KeyCode, sender, "ALL RECORD,SELECTED RECORD")
        If e.KeyCode = Keys.Enter Then txtRepDateFrom.Focus()
    End Sub

#End Region
End Class
