' Menu handlers on the main form open payroll screens and start new accounting vouchers. Each
' handler checks shortClick first. When it is 1, the handler only records its caption and name on
' Shortcut_ButtonForm. Otherwise the voucher handlers check a UserPower.AccountsMenu flag, take
' the next slot in the shared newVchForm array through VFindex, and open a VoucherEntryForm for
' one voucher book. The payroll handlers instead use the shadow-form counters (ledIndex,
' IndexShadow) to present ledger, payroll or template forms.
Imports WelsaVel.Module1
Imports System.Data.SqlClient
Imports System.Runtime
Imports System.Data.Common
Imports System.Data.DataTable
Imports System.Data.DataColumn
Imports System.Data.DataRow
Imports System.Data.DataSet
Imports System.Web
Imports WelsaVel.UserPowerModule


Partial Friend Class mainform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens employee master editing. It first tries a ledgerform loaded as "empmaster_edit" from
    ''' the code in real, and falls back to EmployeeMasterForm when that list comes back empty.
    ''' </summary>
    Private Sub menuPayrollEmployee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPayrollEmployee.Click
        ' When shortClick is 1 the click is captured rather than acted on: Text1 gets the caption
        ' and is made visible, and butpat gets this handler's name with a lower-case "_click".
        ' Nothing opens in this mode, and every handler below follows the same rule.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Employee Master"
            butpat = "menuPayrollEmployee_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            ' The main form is disabled before any child window appears, so it takes no input
            ' while the child is being built.
            Me.Enabled = False
            real = "D32"
            ' In VB a closed default form instance is disposed, so closing ShadowForm first means
            ' the following Show works on a fresh default instance instead of one that is already
            ' visible.
            ShadowForm.Close()
            ShadowForm.Show()
            ' ledIndex is advanced before use. If it was 0, the new ledgerform goes into
            ' newLedgerForm(1).
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            ' meLoadAs is set before ShadoAlign and saveformload run, so the form already carries
            ' its load mode when they execute.
            newLedgerForm(ledIndex).meLoadAs = "empmaster_edit"
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).Refresh()
            newLedgerForm(ledIndex).saveformload(Trim(real))
            ' If the grid has rows, the ledger list stays open over the shadow with focus on the
            ' grid, and the handler ends here.
            If newLedgerForm(ledIndex).DGV.Rows.Count > 0 Then
                newLedgerForm(ledIndex).DGV.Focus()
                Exit Sub
            Else
                ' With an empty grid the ledger form is closed and ledIndex is stepped back, so
                ' from 1 to 0. The next open then reuses the same slot. The shadow and any frame
                ' are also cleared.
                newLedgerForm(ledIndex).Close()
                ledIndex = ledIndex - 1
                ShadowForm.Close()
                unloadframe()
                ' A new ShadowForm goes into the next IndexShadow slot, so a value of 0 becomes 1
                ' and newShadowForm(1) is the one shown.
                IndexShadow = IndexShadow + 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                ' EmployeeMasterForm gets the caller as the Name string. The voucher handlers
                ' below pass the form object itself.
                EmployeeMasterForm.meLoadFrom = Me.Name
                newShadowForm(IndexShadow).ShadoAlign(EmployeeMasterForm)
                ' The cursor starts on txtFather in the employee master form.
                EmployeeMasterForm.txtFather.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The shortcut caption for this entry is "Attendence", while butpat carries the handler name.
    ''' </summary>
    Private Sub menuPayrollSalary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPayrollSalary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Attendence"
            butpat = "menuPayrollSalary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            ' Any open frame is unloaded after the main form is disabled. The payroll form is then
            ' shown without a shadow form.
            Me.Enabled = False
            unloadframe()
            wavesAdvancePayrollForm.Show()
            ' DGV_PAYROLL starts disabled and focus goes to btnAttEdit, so editing starts from
            ' that button rather than from the grid.
            wavesAdvancePayrollForm.DGV_PAYROLL.Enabled = False
            wavesAdvancePayrollForm.btnAttEdit.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens SalaryTemplateUpdateForm inside a fresh shadow form. Like the other payroll handlers,
    ''' it does no UserPower check.
    ''' </summary>
    Private Sub menuPayrollSalaryTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPayrollSalaryTemplate.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Salary Template"
            butpat = "menuPayrollSalaryTemplate_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            ' IndexShadow is advanced before the new ShadowForm is stored. A value of 3 becomes 4,
            ' and newShadowForm(4) hosts the template form.
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(SalaryTemplateUpdateForm)
            ' Focus goes straight to the DGV_SALARY grid once the form is aligned.
            SalaryTemplateUpdateForm.DGV_SALARY.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Public, so other code can call it directly as well as through the menu click. It starts a
    ''' new PAYMENT voucher.
    ''' </summary>
    Public Sub menupayment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menupayment.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "PAYMENT"
            butpat = "menupayment_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            ' A PaymentNew value of "N" or "H" blocks new entry. In that case the main form stays
            ' enabled and VFindex is not touched, so no voucher slot is used.
            If UserPower.AccountsMenu.PaymentNew = "N" Or UserPower.AccountsMenu.PaymentNew = "H" Then
                ' WaitShadow is closed and reshown, StopForm is given this form as both meLoadFrom
                ' and meFocusTo, it is aligned over the shadow, and the handler exits.
                WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub
            Else
                ' The form is disabled before the slot is taken, so no second click can land while
                ' the voucher form is built.
                Me.Enabled = False
                ' VFindex is advanced first and then used as the index. If it was 2, the new form
                ' becomes newVchForm(3) and earlier slots keep their forms.
                VFindex = VFindex + 1
                newVchForm(VFindex) = New VoucherEntryForm
                ' The voucher form gets this form object twice: once as the caller and once as the
                ' form to return focus to.
                newVchForm(VFindex).meCallFrom = Me
                newVchForm(VFindex).meFocusTo = Me
                ' All four properties are set before Show, so they are in place when Show raises
                ' the form's Load event.
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "MainForm"
                newVchForm(VFindex).meVoucherBook = "PAYMENT"
                newVchForm(VFindex).Show()

                ' Focus is requested only after Show, because a control on a form that is not yet
                ' visible cannot take focus.
                newVchForm(VFindex).txtDate.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Public like the payment handler. It differs only in the ReceiptNew flag and the "RECEIPT"
    ''' book string.
    ''' </summary>
    Public Sub menureceipt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menureceipt.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "RECEIPT"
            butpat = "menureceipt_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            ' ReceiptNew values of "N" or "H" route to StopForm, and no voucher slot is used.
            If UserPower.AccountsMenu.ReceiptNew = "N" Or UserPower.AccountsMenu.ReceiptNew = "H" Then
                WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub
            Else
                Me.Enabled = False
                VFindex = VFindex + 1
                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).meCallFrom = Me
                newVchForm(VFindex).meFocusTo = Me
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "MainForm"
                ' The book string here matches the shortcut caption exactly.
                newVchForm(VFindex).meVoucherBook = "RECEIPT"
                newVchForm(VFindex).Show()

                newVchForm(VFindex).txtDate.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Public. Same flow as payment, with the JournalNew flag and the "JOURNAL" book.
    ''' </summary>
    Public Sub menujournal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menujournal.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "JOURNAL"
            butpat = "menujournal_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            ' JournalNew values of "N" or "H" show StopForm and exit before VFindex changes.
            If UserPower.AccountsMenu.JournalNew = "N" Or UserPower.AccountsMenu.JournalNew = "H" Then
                WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub
            Else
                Me.Enabled = False
                VFindex = VFindex + 1
                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).meCallFrom = Me
                newVchForm(VFindex).meFocusTo = Me
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "MainForm"
                newVchForm(VFindex).meVoucherBook = "JOURNAL"
                newVchForm(VFindex).Show()

                newVchForm(VFindex).txtDate.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts a "DEBIT NOTE" voucher, gated by DebitNoteNew.
    ''' </summary>
    Private Sub menuDebitNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDebitNote.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "DEBIT NOTE"
            butpat = "menuDebitNote_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            If UserPower.AccountsMenu.DebitNoteNew = "N" Or UserPower.AccountsMenu.DebitNoteNew = "H" Then
                WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub
            Else
                Me.Enabled = False
                ' Takes the next VoucherEntryForm slot. The counter is shared with every other
                ' voucher handler, so slots are numbered across all books, not per book.
                VFindex = VFindex + 1
                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).meCallFrom = Me
                newVchForm(VFindex).meFocusTo = Me
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "MainForm"
                newVchForm(VFindex).meVoucherBook = "DEBIT NOTE"
                newVchForm(VFindex).Show()

                newVchForm(VFindex).txtDate.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts a "CREDIT NOTE" voucher, gated by CreditNoteNew.
    ''' </summary>
    Private Sub menuCreditNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuCreditNote.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "CREDIT NOTE"
            butpat = "menuCreditNote_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            ' CreditNoteNew values of "N" or "H" show StopForm instead of a voucher form.
            If UserPower.AccountsMenu.CreditNoteNew = "N" Or UserPower.AccountsMenu.CreditNoteNew = "H" Then
                WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub
            Else
                Me.Enabled = False
                VFindex = VFindex + 1
                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).meCallFrom = Me
                newVchForm(VFindex).meFocusTo = Me
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "MainForm"
                newVchForm(VFindex).meVoucherBook = "CREDIT NOTE"
                newVchForm(VFindex).Show()

                newVchForm(VFindex).txtDate.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts a "CONTRA" voucher, gated by ContraNew.
    ''' </summary>
    Private Sub menuContra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuContra.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "CONTRA"
            butpat = "menuContra_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            If UserPower.AccountsMenu.ContraNew = "N" Or UserPower.AccountsMenu.ContraNew = "H" Then
                WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub
            Else
                Me.Enabled = False
                VFindex = VFindex + 1
                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).meCallFrom = Me
                newVchForm(VFindex).meFocusTo = Me
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "MainForm"
                ' The voucher book string is the only value that distinguishes this form from the
                ' other voucher handlers.
                newVchForm(VFindex).meVoucherBook = "CONTRA"
                newVchForm(VFindex).Show()

                newVchForm(VFindex).txtDate.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts an accounts-side "SALES" voucher, gated by SalesNew.
    ''' </summary>
    Private Sub menuSalesAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSalesAccounts.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "SALES"
            butpat = "menuSalesAccounts_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            ' SalesNew values of "N" or "H" stop here, with the main form left enabled.
            If UserPower.AccountsMenu.SalesNew = "N" Or UserPower.AccountsMenu.SalesNew = "H" Then
                WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub
            Else
                Me.Enabled = False
                VFindex = VFindex + 1
                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).meCallFrom = Me
                newVchForm(VFindex).meFocusTo = Me
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "MainForm"
                newVchForm(VFindex).meVoucherBook = "SALES"
                newVchForm(VFindex).Show()

                newVchForm(VFindex).txtDate.Focus()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Starts a "PURCHASE" voucher, gated by PurchaseNew.
    ''' </summary>
    Private Sub menuPurchaseAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPurchaseAccount.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "PURCHASE"
            butpat = "menuPurchaseAccount_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            If UserPower.AccountsMenu.PurchaseNew = "N" Or UserPower.AccountsMenu.PurchaseNew = "H" Then
                WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub
            Else
                Me.Enabled = False
                ' As with every voucher handler, the index is advanced and then used, so a value
                ' of 5 yields newVchForm(6).
                VFindex = VFindex + 1
                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).meCallFrom = Me
                newVchForm(VFindex).meFocusTo = Me
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "MainForm"
                newVchForm(VFindex).meVoucherBook = "PURCHASE"
                newVchForm(VFindex).Show()

                newVchForm(VFindex).txtDate.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts a "TDS JOURNAL" voucher, gated by the TDSJourNew flag.
    ''' </summary>
    Private Sub menuTDSJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuTDSJournal.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "TDS JOURNAL"
            butpat = "menuTDSJournal_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            ' TDSJourNew values of "N" or "H" show StopForm and exit.
            If UserPower.AccountsMenu.TDSJourNew = "N" Or UserPower.AccountsMenu.TDSJourNew = "H" Then
                WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub
            Else
                Me.Enabled = False
                VFindex = VFindex + 1
                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).meCallFrom = Me
                newVchForm(VFindex).meFocusTo = Me
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "MainForm"
                newVchForm(VFindex).meVoucherBook = "TDS JOURNAL"
                newVchForm(VFindex).Show()

                newVchForm(VFindex).txtDate.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts an "INTEREST JOURNAL" voucher, gated by InterestJourNew.
    ''' </summary>
    Private Sub menuIntrestJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuIntrestJournal.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "INTEREST JOURNAL"
            ' butpat keeps the handler's own spelling, even though the caption and book read
            ' "INTEREST JOURNAL".
            butpat = "menuIntrestJournal_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            If UserPower.AccountsMenu.InterestJourNew = "N" Or UserPower.AccountsMenu.InterestJourNew = "H" Then
                WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub
            Else
                Me.Enabled = False
                VFindex = VFindex + 1
                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).meCallFrom = Me
                newVchForm(VFindex).meFocusTo = Me
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "MainForm"
                newVchForm(VFindex).meVoucherBook = "INTEREST JOURNAL"
                newVchForm(VFindex).Show()

                newVchForm(VFindex).txtDate.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts an input GST voucher, gated by InputGSTVoucherNew.
    ''' </summary>
    Private Sub menuAccountsGSTinput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuAccountsGSTinput.Click
        If shortClick = 1 Then
            ' The shortcut caption "Input GST Voucher" is not the same string as the voucher book
            ' passed below.
            Shortcut_ButtonForm.Text1.Text = "Input GST Voucher"
            butpat = "menuAccountsGSTinput_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            If UserPower.AccountsMenu.InputGSTVoucherNew = "N" Or UserPower.AccountsMenu.InputGSTVoucherNew = "H" Then
                WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub
            Else
                Me.Enabled = False
                VFindex = VFindex + 1
                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).meCallFrom = Me
                newVchForm(VFindex).meFocusTo = Me
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "MainForm"
                ' The book string passed to the voucher form is "INPUT GST", not the menu caption.
                newVchForm(VFindex).meVoucherBook = "INPUT GST"
                newVchForm(VFindex).Show()

                newVchForm(VFindex).txtDate.Focus()
            End If
        End If
    End Sub

End Class
