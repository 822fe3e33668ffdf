' Menu click handlers on the main form open new GST voucher, single entry, post-dated cheque and
' payroll screens. Each handler first checks the shared shortClick flag. When it is 1, the click
' only labels Shortcut_ButtonForm and stores a handler name in butpat, and nothing else runs.
' Otherwise most handlers test a UserPower.AccountsMenu right, and a value of "N" or "H" shows
' StopForm through WaitShadow and stops. On success the main form is disabled, and a new child
' form goes into the next slot of a shared array after its index is incremented; it is configured
' through its me* properties, then shown and focused. The cash/bank entry paths also open a
' ledgerform over ShadowForm, loaded with the group code placed in the shared real variable.
Imports MaterialSkin
Imports WavesControlsLib
Partial Friend Class mainform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a new voucher entry on the "OUTPUT GST" book; the GST handlers below repeat this exact
    ''' flow with a different caption, butpat and book.
    ''' </summary>
    Private Sub menuAccountsGSToutput_Click(sender As System.Object, e As System.EventArgs) Handles menuAccountsGSToutput.Click
        ' shortClick = 1 means the click is being captured for a shortcut button rather than run.
        ' The caption goes into Text1 and butpat keeps this handler's name, then the handler
        ' returns before any permission check or form creation.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Output GST Voucher"
            butpat = "menuAccountsGSToutput_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        ' A right of "N" or "H" blocks creation, and any other value falls through. The blocking
        ' path closes and reshows WaitShadow and points StopForm back at this form for loading and
        ' focus. ShadoAlign then places StopForm, and the handler exits with the main form still
        ' enabled.
        If UserPower.AccountsMenu.InputGSTVoucherNew = "N" Or UserPower.AccountsMenu.InputGSTVoucherNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If

        ' Disabling comes before the child is built, so the main form takes no input while the
        ' voucher form opens; nothing in this handler enables it again.
        Me.Enabled = False


        ' VFindex is shared across calls and only grows here, so every click fills a fresh
        ' newVchForm slot and earlier voucher forms stay referenced. For example, with VFindex at
        ' 3 this click creates the form in slot 4.
        VFindex = VFindex + 1
        newVchForm(VFindex) = New VoucherEntryForm
        ' The child gets this form as meCallFrom and meFocusTo, the only link these handlers give
        ' it back to the main form.
        newVchForm(VFindex).meCallFrom = Me
        newVchForm(VFindex).meFocusTo = Me
        ' All properties are set before Show, so they are in place when the form loads. In the GST
        ' handlers, meVoucherBook is the only property whose value changes from one handler to the
        ' next.
        newVchForm(VFindex).meNewModify = "new"
        newVchForm(VFindex).meLoadAs = "MainForm"
        newVchForm(VFindex).meVoucherBook = "OUTPUT GST"

        newVchForm(VFindex).Show()
        ' Focus is requested after Show, because a control can take focus only once its form is
        ' visible.
        newVchForm(VFindex).txtDate.Focus()
    End Sub
    ''' <summary>
    ''' Same flow as the output GST handler, opening the voucher form on the "DEBIT NOTE SALES"
    ''' book.
    ''' </summary>
    Private Sub menuAccountsGSTdebitSales_Click(sender As System.Object, e As System.EventArgs) Handles menuAccountsGSTdebitSales.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Debit Note Sales"
            butpat = "menuAccountsGSTdebitSales_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        ' Every GST handler in this file is gated by the same InputGSTVoucherNew right, whatever
        ' the book.
        If UserPower.AccountsMenu.InputGSTVoucherNew = "N" Or UserPower.AccountsMenu.InputGSTVoucherNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If

        Me.Enabled = False


        VFindex = VFindex + 1
        newVchForm(VFindex) = New VoucherEntryForm
        newVchForm(VFindex).meCallFrom = Me
        newVchForm(VFindex).meFocusTo = Me
        newVchForm(VFindex).meNewModify = "new"
        newVchForm(VFindex).meLoadAs = "MainForm"
        newVchForm(VFindex).meVoucherBook = "DEBIT NOTE SALES"

        newVchForm(VFindex).Show()
        newVchForm(VFindex).txtDate.Focus()
    End Sub
    ''' <summary>
    ''' Same flow, with the voucher book set to "DEBIT NOTE PURCHASE".
    ''' </summary>
    Private Sub menuAccountsGSTdebitPurchase_Click(sender As System.Object, e As System.EventArgs) Handles menuAccountsGSTdebitPurchase.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Debit Note Purchase"
            butpat = "menuAccountsGSTdebitPurchase_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        If UserPower.AccountsMenu.InputGSTVoucherNew = "N" Or UserPower.AccountsMenu.InputGSTVoucherNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If

        Me.Enabled = False


        VFindex = VFindex + 1
        newVchForm(VFindex) = New VoucherEntryForm
        newVchForm(VFindex).meCallFrom = Me
        newVchForm(VFindex).meFocusTo = Me
        newVchForm(VFindex).meNewModify = "new"
        newVchForm(VFindex).meLoadAs = "MainForm"
        newVchForm(VFindex).meVoucherBook = "DEBIT NOTE PURCHASE"

        newVchForm(VFindex).Show()
        newVchForm(VFindex).txtDate.Focus()
    End Sub
    ''' <summary>
    ''' Same flow, with the voucher book set to "CREDIT NOTE SALES".
    ''' </summary>
    Private Sub menuAccountsGSTcreditSales_Click(sender As System.Object, e As System.EventArgs) Handles menuAccountsGSTcreditSales.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Credit Note Sales"
            butpat = "menuAccountsGSTcreditSales_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        If UserPower.AccountsMenu.InputGSTVoucherNew = "N" Or UserPower.AccountsMenu.InputGSTVoucherNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If

        Me.Enabled = False


        VFindex = VFindex + 1
        newVchForm(VFindex) = New VoucherEntryForm
        newVchForm(VFindex).meCallFrom = Me
        newVchForm(VFindex).meFocusTo = Me
        newVchForm(VFindex).meNewModify = "new"
        newVchForm(VFindex).meLoadAs = "MainForm"
        newVchForm(VFindex).meVoucherBook = "CREDIT NOTE SALES"

        newVchForm(VFindex).Show()
        newVchForm(VFindex).txtDate.Focus()
    End Sub
    ''' <summary>
    ''' Same flow, with the voucher book set to "CREDIT NOTE PURCHASE".
    ''' </summary>
    Private Sub menuAccountsGSTcreditPurchase_Click(sender As System.Object, e As System.EventArgs) Handles menuAccountsGSTcreditPurchase.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Credit Note Purchase"
            butpat = "menuAccountsGSTcreditPurchase_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        If UserPower.AccountsMenu.InputGSTVoucherNew = "N" Or UserPower.AccountsMenu.InputGSTVoucherNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If

        Me.Enabled = False


        VFindex = VFindex + 1
        newVchForm(VFindex) = New VoucherEntryForm
        newVchForm(VFindex).meCallFrom = Me
        newVchForm(VFindex).meFocusTo = Me
        newVchForm(VFindex).meNewModify = "new"
        newVchForm(VFindex).meLoadAs = "MainForm"
        newVchForm(VFindex).meVoucherBook = "CREDIT NOTE PURCHASE"

        newVchForm(VFindex).Show()
        newVchForm(VFindex).txtDate.Focus()
    End Sub

    ''' <summary>
    ''' Same flow, with the voucher book set to "GST REVERSE CHARGE".
    ''' </summary>
    Private Sub menuAccountsGSTReverseCharge_Click(sender As System.Object, e As System.EventArgs) Handles menuAccountsGSTReverseCharge.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "GST Reverse Charge"
            butpat = "menuAccountsGSTReverseCharge_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        If UserPower.AccountsMenu.InputGSTVoucherNew = "N" Or UserPower.AccountsMenu.InputGSTVoucherNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If

        Me.Enabled = False


        VFindex = VFindex + 1
        newVchForm(VFindex) = New VoucherEntryForm
        newVchForm(VFindex).meCallFrom = Me
        newVchForm(VFindex).meFocusTo = Me
        newVchForm(VFindex).meNewModify = "new"
        newVchForm(VFindex).meLoadAs = "MainForm"
        newVchForm(VFindex).meVoucherBook = "GST REVERSE CHARGE"

        newVchForm(VFindex).Show()
        newVchForm(VFindex).txtDate.Focus()
    End Sub


    ''' <summary>
    ''' Same flow, with the voucher book set to "GST REVERSAL".
    ''' </summary>
    Private Sub menuAccountsGSTReversal_Click(sender As System.Object, e As System.EventArgs) Handles menuAccountsGSTReversal.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "GST Reversal"
            butpat = "menuAccountsGSTReversal_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        If UserPower.AccountsMenu.InputGSTVoucherNew = "N" Or UserPower.AccountsMenu.InputGSTVoucherNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If

        Me.Enabled = False


        VFindex = VFindex + 1
        newVchForm(VFindex) = New VoucherEntryForm
        newVchForm(VFindex).meCallFrom = Me
        newVchForm(VFindex).meFocusTo = Me
        newVchForm(VFindex).meNewModify = "new"
        newVchForm(VFindex).meLoadAs = "MainForm"
        newVchForm(VFindex).meVoucherBook = "GST REVERSAL"

        newVchForm(VFindex).Show()
        newVchForm(VFindex).txtDate.Focus()
    End Sub

    ''' <summary>
    ''' Opens a single receipt/payment entry form and, over it, a ledgerform loaded with the "CB"
    ''' group.
    ''' </summary>
    Public Sub singleaccountsentry_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles singleaccountsentry.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Single Entry"
            butpat = "singleaccountsentry_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        ' Blocked only when both the receipt and payment rights are "N" or "H". For example,
        ' ReceiptNew "N" with PaymentNew set to anything else still opens the form.
        If (UserPower.AccountsMenu.ReceiptNew = "N" Or UserPower.AccountsMenu.ReceiptNew = "H") And (UserPower.AccountsMenu.PaymentNew = "N" Or UserPower.AccountsMenu.PaymentNew = "H") Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If

        Me.Enabled = False


        ' SEindex is shared with the other single entry and PDC handlers, so each of them takes
        ' the next newAcSEForm slot.
        SEindex = SEindex + 1
        newAcSEForm(SEindex) = New AccountSingleEntryForm
        newAcSEForm(SEindex).meCallFrom = Me
        newAcSEForm(SEindex).meFocusTo = Me
        newAcSEForm(SEindex).meNewModify = "new"
        newAcSEForm(SEindex).meLoadAs = "MainForm"
        ' meAsPDC "NO" marks a plain entry, as opposed to "REC" and "PAY" in the PDC handlers;
        ' meVoucherBook is left empty.
        newAcSEForm(SEindex).meAsPDC = "NO"
        newAcSEForm(SEindex).meVoucherBook = ""

        newAcSEForm(SEindex).Show()
        ' The form is shown, then disabled, so it stays visible behind the ledgerform opened below
        ' but takes no input; this handler never enables it again.
        newAcSEForm(SEindex).Enabled = False
        newAcSEForm(SEindex).Focus()

        ' real is a shared variable whose trimmed value is passed to saveformload below. The PDC
        ' payment handler uses this same path with "C1" instead of "CB".
        real = "CB"
        ' ledIndex only grows here, so each call creates a new ledgerform slot rather than reusing
        ' one.
        ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform
        newLedgerForm(ledIndex).meLoadAs = "acsingleentry_CB"
        ' ShadowForm is closed, reshown and aligned to the new ledgerform before saveformload
        ' runs, so the shadow is positioned around the form before its data is loaded.
        ShadowForm.Close()
        ShadowForm.Show()
        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        newLedgerForm(ledIndex).saveformload((Trim(real)))
        ' Focus lands on the ledgerform grid, since the entry form behind it is disabled.
        newLedgerForm(ledIndex).DGV.Focus()
    End Sub

    ''' <summary>
    ''' Same flow as singleaccountsentry_Click, with the same shortcut caption and butpat.
    ''' </summary>
    Public Sub menuSingleEntryOthers_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuSingleEntryOthers.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Single Entry"
            butpat = "singleaccountsentry_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        If (UserPower.AccountsMenu.ReceiptNew = "N" Or UserPower.AccountsMenu.ReceiptNew = "H") And (UserPower.AccountsMenu.PaymentNew = "N" Or UserPower.AccountsMenu.PaymentNew = "H") Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If

        Me.Enabled = False


        SEindex = SEindex + 1
        newAcSEForm(SEindex) = New AccountSingleEntryForm
        newAcSEForm(SEindex).meCallFrom = Me
        newAcSEForm(SEindex).meFocusTo = Me
        newAcSEForm(SEindex).meNewModify = "new"
        ' meOthers "yes" is the only setting that differs from the plain single entry handler.
        newAcSEForm(SEindex).meOthers = "yes"
        newAcSEForm(SEindex).meLoadAs = "MainForm"
        newAcSEForm(SEindex).meAsPDC = "NO"
        newAcSEForm(SEindex).meVoucherBook = ""

        newAcSEForm(SEindex).Show()
        newAcSEForm(SEindex).Enabled = False
        newAcSEForm(SEindex).Focus()

        real = "CB"
        ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform
        newLedgerForm(ledIndex).meLoadAs = "acsingleentry_CB"
        ShadowForm.Close()
        ShadowForm.Show()
        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        newLedgerForm(ledIndex).saveformload((Trim(real)))
        newLedgerForm(ledIndex).DGV.Focus()
    End Sub

    ''' <summary>
    ''' Opens a post-dated cheque receipt entry directly, without a ledgerform step.
    ''' </summary>
    Public Sub menuPDCReceipt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuPDCReceipt.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "PDC RECIPT"
            butpat = "menuPDCReceipt_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        ' Only the receipt right is checked here, unlike the single entry handlers, which need
        ' both rights denied to block.
        If UserPower.AccountsMenu.ReceiptNew = "N" Or UserPower.AccountsMenu.ReceiptNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If

        Me.Enabled = False


        SEindex = SEindex + 1
        newAcSEForm(SEindex) = New AccountSingleEntryForm
        newAcSEForm(SEindex).meCallFrom = Me
        newAcSEForm(SEindex).meFocusTo = Me
        newAcSEForm(SEindex).meNewModify = "new"
        newAcSEForm(SEindex).meLoadAs = "MainForm"
        ' meAsPDC "REC" selects receipt mode. The cash/bank group is given directly as myCBgroup
        ' "C1" instead of going through a ledgerform.
        newAcSEForm(SEindex).meAsPDC = "REC"
        newAcSEForm(SEindex).meVoucherBook = ""
        newAcSEForm(SEindex).myCBgroup = "C1"
        ' With no ledgerform opened, the entry form stays enabled and focus goes straight to
        ' txtEntryNo.
        newAcSEForm(SEindex).Show()
        newAcSEForm(SEindex).txtEntryNo.Focus()
    End Sub

    ''' <summary>
    ''' Opens a post-dated cheque payment entry, followed by a ledgerform as in single entry.
    ''' </summary>
    Public Sub menuPDCPayment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuPDCPayment.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "PDC PAYMENT"
            butpat = "menuPDCPayment_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        ' Only the payment right is checked.
        If UserPower.AccountsMenu.PaymentNew = "N" Or UserPower.AccountsMenu.PaymentNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        End If

        Me.Enabled = False


        SEindex = SEindex + 1
        newAcSEForm(SEindex) = New AccountSingleEntryForm
        newAcSEForm(SEindex).meCallFrom = Me
        newAcSEForm(SEindex).meFocusTo = Me
        newAcSEForm(SEindex).meNewModify = "new"
        newAcSEForm(SEindex).meLoadAs = "MainForm"
        ' meAsPDC "PAY" selects payment mode; unlike the receipt handler, myCBgroup is not set
        ' here.
        newAcSEForm(SEindex).meAsPDC = "PAY"
        newAcSEForm(SEindex).meVoucherBook = ""
        newAcSEForm(SEindex).Show()
        ' As in single entry, the form is left disabled behind the ledgerform.
        newAcSEForm(SEindex).Enabled = False
        newAcSEForm(SEindex).Focus()

        ' "C1" is loaded into the ledgerform instead of "CB", while meLoadAs is still
        ' "acsingleentry_CB".
        real = "C1"
        ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform
        newLedgerForm(ledIndex).meLoadAs = "acsingleentry_CB"
        ShadowForm.Close()
        ShadowForm.Show()
        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        newLedgerForm(ledIndex).saveformload((Trim(real)))
        newLedgerForm(ledIndex).DGV.Focus()
    End Sub

    ''' <summary>
    ''' Opens the payroll attendance screen; no UserPower right is checked before it.
    ''' </summary>
    Private Sub menuPayrollAttendence_Click(sender As System.Object, e As System.EventArgs) Handles menuPayrollAttendence.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Attendence"
            butpat = "menuPayrollAttendence_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False

        ' unloadframe runs before waves_payroll is shown.
        unloadframe()
        waves_payroll.Show()
        ' The payroll grid starts disabled, with focus on btnAttEdit.
        waves_payroll.DGV_PAYROLL.Enabled = False
        waves_payroll.btnAttEdit.Focus()
    End Sub

    ''' <summary>
    ''' Shows holiday_master after the same shortcut capture, main form disabling and unloadframe
    ''' call as the attendance handler; no right is checked and no control is focused.
    ''' </summary>
    Private Sub menuPayrollHoliday_Click(sender As System.Object, e As System.EventArgs)
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Holiday"
            butpat = "menuPayrollHoliday_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False

        unloadframe()
        holiday_master.Show()
    End Sub


End Class
