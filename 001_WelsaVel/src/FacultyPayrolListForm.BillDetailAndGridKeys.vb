' Fills a panel of detail labels from the payroll grid's current row and handles this list form's
' buttons, mouse wheel and grid keys. GetBillDetail reads named cells of DGV's current row and
' formats them into labels. btnAccept either hands off to MultiSeriesForm or reloads the list with
' Fill(""). Cancel, Escape and the grid keys restore mainform and step back a shared counter
' before closing. Other grid keys open the salary form for the selected voucher, or show the
' delete, filter, menu or entry-by panels, each of which disables the grid until it is dismissed.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Printing

Partial Public Class FacultyPayrolListForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every value comes from DGV.CurrentRow. If there is no current row or a named column is
    ''' absent, the empty Catch swallows the exception, and the labels filled before that point keep
    ''' their new text while the rest keep their old text.
    ''' </summary>
    Public Sub GetBillDetail()

        Try
            ' Amounts are shown with two decimals, so a cell holding 1234.5 shows "1234.50".
            lblTaxable.Text = Format(Val(DGV.Item("amountt", DGV.CurrentRow.Index).Value), "0.00")
            lblTax.Text = Format(Val(DGV.Item("taxamo", DGV.CurrentRow.Index).Value), "0.00")
            lblTaxPaid.Text = Format(Val(DGV.Item("amountp", DGV.CurrentRow.Index).Value), "0.00")
            lblExmpted.Text = Format(Val(DGV.Item("amounte", DGV.CurrentRow.Index).Value), "0.00")
            ' Cash and the "final" column are checked for DBNull, so a null value shows "0.00".
            lblCash.Text = IIf(IsDBNull(DGV.Item("cash", DGV.CurrentRow.Index).Value), "0.00", Format(Val(DGV.Item("cash", DGV.CurrentRow.Index).Value), "0.00"))
            lblCredit.Text = IIf(IsDBNull(DGV.Item("final", DGV.CurrentRow.Index).Value), "0.00", Format(Val(DGV.Item("final", DGV.CurrentRow.Index).Value), "0.00"))
            ' Others is the sum of three columns, for example 10 + 0 + 2.5 shows "12.50".
            lblOthers.Text = Format(Val(DGV.Item("OthAmt1", DGV.CurrentRow.Index).Value) + Val(DGV.Item("OthAmt2", DGV.CurrentRow.Index).Value) + Val(DGV.Item("OthAmt3", DGV.CurrentRow.Index).Value), "0.00")
            lblDiscount.Text = Format(Val(DGV.Item("discount", DGV.CurrentRow.Index).Value), "0.00")
            If Not IsDBNull(DGV.Item("transport", DGV.CurrentRow.Index).Value) Then
                lblTransport.Text = Trim(DGV.Item("transport", DGV.CurrentRow.Index).Value)
            Else
                lblTransport.Text = ""
            End If
            If Not IsDBNull(DGV.Item("nocs", DGV.CurrentRow.Index).Value) Then
                lblCases.Text = Trim(DGV.Item("nocs", DGV.CurrentRow.Index).Value)
            Else
                lblCases.Text = "0"
            End If
            If Not IsDBNull(DGV.Item("lrno", DGV.CurrentRow.Index).Value) Then
                lblGrno.Text = Trim(DGV.Item("lrno", DGV.CurrentRow.Index).Value)
            Else
                lblGrno.Text = ""
            End If
            If Not IsDBNull(DGV.Item("lrda", DGV.CurrentRow.Index).Value) Then
                lblGrDt.Text = Trim(DGV.Item("lrda", DGV.CurrentRow.Index).Value)
            Else
                lblGrDt.Text = ""
            End If
            ' meChallan picks the base date column: "chdate" when it is True, "date" otherwise.
            ' The due date is that base date plus duedays days, formatted dd-MMM-yyyy, so duedays
            ' 30 shows the date 30 days after the base date.
            If meChallan = True Then
                If Not IsDBNull(DGV.Item("duedays", DGV.CurrentRow.Index).Value) Then
                    lblDueDays.Text = Trim(DGV.Item("duedays", DGV.CurrentRow.Index).Value)
                    lblDueDate.Text = Format(DateAdd(DateInterval.Day, DGV.Item("duedays", DGV.CurrentRow.Index).Value, Convert.ToDateTime(DGV.Item("chdate", DGV.CurrentRow.Index).Value)), "dd-MMM-yyyy")
                Else
                    ' With no due days, the due date is the base date itself.
                    lblDueDays.Text = "0"
                    lblDueDate.Text = Format(DGV.Item("chDate", DGV.CurrentRow.Index).Value, "dd-MMM-yyyy")
                End If
            Else
                If Not IsDBNull(DGV.Item("duedays", DGV.CurrentRow.Index).Value) Then
                    lblDueDays.Text = Trim(DGV.Item("duedays", DGV.CurrentRow.Index).Value)
                    lblDueDate.Text = Format(DateAdd(DateInterval.Day, DGV.Item("duedays", DGV.CurrentRow.Index).Value, Convert.ToDateTime(DGV.Item("date", DGV.CurrentRow.Index).Value)), "dd-MMM-yyyy")
                Else
                    lblDueDays.Text = "0"
                    lblDueDate.Text = Format(DGV.Item("date", DGV.CurrentRow.Index).Value, "dd-MMM-yyyy")
                End If
            End If

            ' Val reads the number back from the already formatted cash text, and a positive cash
            ' amount highlights both the cash label and Label8. Otherwise both go back to
            ' colorMybaseBack.
            If Val(lblCash.Text) > 0 Then
                lblCash.ForeColor = Color.GreenYellow
                lblCash.BackColor = Color.Black
                Label8.BackColor = Color.Black
                Label8.ForeColor = Color.GreenYellow
            Else
                Label8.BackColor = colorMybaseBack
                lblCash.BackColor = colorMybaseBack
                lblCash.ForeColor = Color.DarkBlue
                Label8.ForeColor = Color.DarkBlue
            End If
            If Not IsDBNull(DGV.Item("add1", DGV.CurrentRow.Index).Value) Then
                lblAdd1.Text = Trim(DGV.Item("add1", DGV.CurrentRow.Index).Value)      'Fill Addres 1" //////////////////////////////////////////////////
            Else
                If Not IsDBNull(DGV.Item("gene3", DGV.CurrentRow.Index).Value) And Setting.AskPatient = "Y" Then
                    lblAdd1.Text = Trim(DGV.Item("gene3", DGV.CurrentRow.Index).Value)      'Fill Addres 1" //////////////////////////////////////////////////
                Else
                    lblAdd1.Text = ""      'Fill Addres 1" //////////////////////////////////////////////////
                End If
            End If


            If Not IsDBNull(DGV.Item("add2", DGV.CurrentRow.Index).Value) Then
                lblAdd2.Text = Trim(DGV.Item("add2", DGV.CurrentRow.Index).Value)
            Else
                lblAdd2.Text = ""
            End If
            ' add3 is appended straight after add2 with no separator between them.
            If Not IsDBNull(DGV.Item("add3", DGV.CurrentRow.Index).Value) Then
                lblAdd2.Text = lblAdd2.Text & Trim(DGV.Item("add3", DGV.CurrentRow.Index).Value)
            End If

            If Not IsDBNull(DGV.Item("lcity", DGV.CurrentRow.Index).Value) Then
                lblAdd3.Text = Trim(DGV.Item("lcity", DGV.CurrentRow.Index).Value)  'Fill City" //////////////////////////////////////////////////
            Else
                lblAdd3.Text = ""    'Fill City" //////////////////////////////////////////////////
            End If
            If Not IsDBNull(DGV.Item("cont", DGV.CurrentRow.Index).Value) Then
                lblContact.Text = Trim(DGV.Item("cont", DGV.CurrentRow.Index).Value)
            Else
                lblContact.Text = ""
            End If
            ' Designation is added in brackets after the contact name, even when the name was
            ' blank.
            If Not IsDBNull(DGV.Item("desi", DGV.CurrentRow.Index).Value) Then
                lblContact.Text = lblContact.Text & "  (" & Trim(DGV.Item("desi", DGV.CurrentRow.Index).Value) & ")"
            End If
            ' The phone line is phone1 (or gene2 under the same AskPatient rule), then phone2
            ' tagged "(O)", phone3 tagged "(R)" and phone4 tagged "(M)". Each null part is
            ' skipped.
            If Not IsDBNull(DGV.Item("phone1", DGV.CurrentRow.Index).Value) Then
                lblPhone.Text = Trim(DGV.Item("phone1", DGV.CurrentRow.Index).Value) & " "   'Fill Phone" //////////////////////////////////////////////////
            Else
                If Not IsDBNull(DGV.Item("gene2", DGV.CurrentRow.Index).Value) And Setting.AskPatient = "Y" Then
                    lblPhone.Text = Trim(DGV.Item("gene2", DGV.CurrentRow.Index).Value) & " "   'Fill Phone" //////////////////////////////////////////////////
                Else
                    lblPhone.Text = ""   'Fill Phone" //////////////////////////////////////////////////
                End If
            End If
            If Not IsDBNull(DGV.Item("phone2", DGV.CurrentRow.Index).Value) Then
                lblPhone.Text = lblPhone.Text & Trim(DGV.Item("phone2", DGV.CurrentRow.Index).Value) & "(O) "
            End If
            If Not IsDBNull(DGV.Item("phone3", DGV.CurrentRow.Index).Value) Then
                lblPhone.Text = lblPhone.Text & Trim(DGV.Item("phone3", DGV.CurrentRow.Index).Value) & "(R) "
            End If
            If Not IsDBNull(DGV.Item("phone4", DGV.CurrentRow.Index).Value) Then
                lblPhone.Text = lblPhone.Text & Trim(DGV.Item("phone4", DGV.CurrentRow.Index).Value) & "(M)"
            End If
            If Not IsDBNull(DGV.Item("tin", DGV.CurrentRow.Index).Value) Then
                lblTin.Text = Trim(DGV.Item("tin", DGV.CurrentRow.Index).Value) & " " 'Fill Tin" //////////////////////////////////////////////////
            Else
                lblTin.Text = "" 'Fill Tin" //////////////////////////////////////////////////
            End If
        Catch ex As Exception

        End Try
    End Sub


    Public Sub btnAccept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAccept.Click
        ' The series setting is chosen by the type code modMDIStype(mTFind): S goes with
        ' Series_Sale, R with Series_SR, B with Series_PR, W with Series_SRWS, Q with Series_PRWS,
        ' O with Series_RI, C with Series_RR, L with Series_OI, D with Series_OR, V with Series_SO
        ' and X with Series_PO. When the matching setting is "Y", MultiSeriesForm is opened with
        ' this form as its caller and txtDateFrom as the focus target, and Fill is not run here.
        If (Setting.Series_Sale = "Y" And modMDIStype(mTFind) = "S") Or (Setting.Series_SR = "Y" And modMDIStype(mTFind) = "R") Or (Setting.Series_PR = "Y" And modMDIStype(mTFind) = "B") Or (Setting.Series_SRWS = "Y" And modMDIStype(mTFind) = "W") Or (Setting.Series_PRWS = "Y" And modMDIStype(mTFind) = "Q") Or (Setting.Series_RI = "Y" And modMDIStype(mTFind) = "O") Or (Setting.Series_RR = "Y" And modMDIStype(mTFind) = "C") Or (Setting.Series_OI = "Y" And modMDIStype(mTFind) = "L") Or (Setting.Series_OR = "Y" And modMDIStype(mTFind) = "D") Or (Setting.Series_SO = "Y" And modMDIStype(mTFind) = "V") Or (Setting.Series_PO = "Y" And modMDIStype(mTFind) = "X") Then
            Me.Enabled = False
            ' ShadowForm3 is closed and shown again before ShadoAlign positions MultiSeriesForm
            ' over it.
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiSeriesForm.meLoadAs = "transactionModify"
            MultiSeriesForm.meCallTo = Me
            MultiSeriesForm.meFocusTo = txtDateFrom
            ShadowForm3.ShadoAlign(MultiSeriesForm)
            MultiSeriesForm.DGV.Focus()
            Exit Sub
        End If
        ' Without a series choice, the list is filled directly with an empty argument.
        Fill("")

    End Sub
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        ' mainform is re-enabled and focused before this form closes, and mTFind is decremented so
        ' the next use of modMDIStype(mTFind) indexes the previous entry.
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
        mTFind -= 1
        Me.Close()
    End Sub
    ''' <summary>
    ''' Enter and Leave swap blue and white so the focused button stands out. Both handlers serve
    ''' Accept and Cancel.
    ''' </summary>
    Private Sub btnAccept_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles btnAccept.Enter, btnCancel.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub btnAccept_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles btnAccept.Leave, btnCancel.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub
    Private Sub btnSelectedPeriod_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles btnAccept.KeyPress, btnCancel.KeyPress
        ' Escape on either button runs the same close sequence as Cancel.
        If Asc(e.KeyChar) = Keys.Escape Then
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            mTFind -= 1
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Custom scrolling only runs when not every row fits on screen. A negative
    ''' MouseWheelScrollLines, the page-scroll setting, becomes one page of rows.
    ''' </summary>
    Private Sub DGV_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGV.MouseWheel
        Dim x = DGV.FirstDisplayedScrollingRowIndex
        Dim NumberOfLinesToScroll As Integer = SystemInformation.MouseWheelScrollLines
        If NumberOfLinesToScroll < 0 Then NumberOfLinesToScroll = DGV.DisplayedRowCount(False)
        If DGV.DisplayedRowCount(True) < DGV.Rows.Count Then
            ' Only deltas of exactly ±120, one notch, scroll. For example, with the top row at 10
            ' and 3 lines per notch, one notch down gives row 13, limited to RowCount - 1, and one
            ' notch up gives row 7, limited to 0.
            Select Case e.Delta
                Case -120 'wheel down  
                    DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.RowCount - 1, x + NumberOfLinesToScroll)
                Case 120 'wheel up 
                    DGV.FirstDisplayedScrollingRowIndex = Max(0, x - NumberOfLinesToScroll)
            End Select
            ' The current cell is moved to the new top row and DGV_SelectionChanged is called
            ' directly, so the selection follows the scroll.
            DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("entryno")
            DGV.Focus()
            DGV_SelectionChanged(DGV, New System.EventArgs())
        End If
    End Sub

    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        ' JetLoad_KeyDown sees every key first. Up, Down, PageUp and PageDown skip the block below
        ' and keep the grid's default behaviour. Every other key ends with KCode set to 0, which
        ' marks the event handled.
        Dim KCode As Int16 = e.KeyCode
        JetLoadModule.JetLoad_KeyDown(KCode, sender, Me)

        If KCode <> Keys.Up And KCode <> Keys.Down And KCode <> Keys.PageDown And KCode <> Keys.PageUp Then
            ' The context-menu key shows the entry and modify audit values for the row, decrypted
            ' from ceby, cedt, cmby and cmdt. This form stays disabled while EntryByForm shows,
            ' with DGV as its focus target.
            If e.KeyCode = Keys.Apps Then
                Me.Enabled = False
                EntryByForm.meLoadFrom = Me
                EntryByForm.meFocusTo = DGV
                'Ent Details//////////////////////////////////////////////////////////////////
                EntryByForm.lblEntryBy.Text = EncryptDecrypt.DecryptData(DGV.Item("ceby", DGV.CurrentRow.Index).Value)     'Fill EnteredBy" //////////////////////////////////////////////////
                EntryByForm.lblEntryDate.Text = EncryptDecrypt.DecryptData(DGV.Item("cedt", DGV.CurrentRow.Index).Value)     'Fill EnteredDate" //////////////////////////////////////////////////
                EntryByForm.lblModifyBy.Text = EncryptDecrypt.DecryptData(DGV.Item("cmby", DGV.CurrentRow.Index).Value)
                EntryByForm.lblModifyDate.Text = EncryptDecrypt.DecryptData(DGV.Item("cmdt", DGV.CurrentRow.Index).Value)
                WaitShadow.Close()
                WaitShadow.Show()
                WaitShadow.ShadoAlign(EntryByForm)
                EntryByForm.Focus()
            End If
            ' Escape from the grid decrements fslIndex, not mTFind, then closes this form and
            ' returns focus to mainform.
            If KCode = Keys.Escape Then 'Closing this form
                fslIndex -= 1
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If
            ' F11 disables search and the grid, shows the menu panel and focuses the print-label
            ' button.
            If KCode = Keys.F11 Then
                panelSearch.Enabled = False
                DGV.Enabled = False
                panelMenu.Visible = True
                shado("menu")
                btnPrintLabel.Focus()
            End If
            ' Enter opens a new FacultyPayrolForm in the next fsIndex slot, in "modify" mode for
            ' the row's voucher. It is shown before Load_SalaryDetail runs, and this form stays
            ' disabled.
            If KCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
                Me.Enabled = False
                fsIndex += 1
                newFacultySalaryEntryForm(fsIndex) = New FacultyPayrolForm
                newFacultySalaryEntryForm(fsIndex).meLoadAs = "modify"
                newFacultySalaryEntryForm(fsIndex).meLoadFrom = Me.Name
                newFacultySalaryEntryForm(fsIndex).myVoucher = DGV.Item("voucher", DGV.CurrentRow.Index).Value
                newFacultySalaryEntryForm(fsIndex).Show()
                newFacultySalaryEntryForm(fsIndex).Load_SalaryDetail()
                newFacultySalaryEntryForm(fsIndex).txtEntryDate.Focus()
                e.Handled = True
            End If

            ' End selects the last row and scrolls it into view. For example, with 50 rows and 20
            ' displayed, the first displayed row becomes 29.
            If KCode = Keys.End AndAlso DGV.Rows.Count > 0 Then
                DGV.Rows(DGV.Rows.Count - 1).Selected = True
                DGV.FirstDisplayedScrollingRowIndex = Max(0, DGV.Rows.Count - DGV.DisplayedRowCount(True) - 1)
                DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("entryno")
            End If

            ' Home jumps to the first row and scrolls to the top.
            If KCode = Keys.Home Then
                DGV.Rows(0).Selected = True
                DGV.CurrentCell = DGV.Rows(0).Cells("entryno")
                DGV.FirstDisplayedScrollingRowIndex = 0
            End If

            ' Delete stores the row's voucher in myVoucher for the confirmation step, disables the
            ' grid and focuses the "No" button of the delete panel.
            If KCode = Keys.Delete Then
                myVoucher = DGV.Item("voucher", DGV.CurrentRow.Index).Value
                DGV.Enabled = False
                shado("delete")
                btnDeleteNo.Focus()
                e.Handled = True
            End If


            ' Left and Right both toggle TabControl1 between tabs 0 and 1.
            If KCode = Keys.Left Then
                If TabControl1.SelectedIndex = 1 Then
                    TabControl1.SelectedIndex = 0
                Else
                    TabControl1.SelectedIndex = 1
                End If
            End If

            If KCode = Keys.Right Then
                If TabControl1.SelectedIndex = 0 Then
                    TabControl1.SelectedIndex = 1
                Else
                    TabControl1.SelectedIndex = 0
                End If
            End If

            ' F10 disables the grid, search, footer and graph-style controls, shows the filter
            ' panel, and sends Home so the caret starts at the beginning of the from-date field.
            If KCode = Keys.F10 Then
                DGV.Enabled = False
                panelSearch.Enabled = False
                panelFooterLeft.Enabled = False
                cmbGraphStyle.Enabled = False
                panelFilter.Visible = True
                shado("filter")
                txtFiltDateFrom.Focus()
                SendKeys.Send("{Home}")
            End If
            KCode = 0
        End If

        ' A zeroed KCode suppresses the grid's own handling of the key.
        If KCode = 0 Then e.Handled = True
    End Sub
End Class
