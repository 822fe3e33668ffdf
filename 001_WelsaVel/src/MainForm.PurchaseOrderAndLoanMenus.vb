' Menu handlers on the main form for sale and purchase orders, vehicle details and loans, each of
' which either records a shortcut or opens a child form. When shortClick is 1, a handler only
' fills the shortcut form's caption, stores its own name in butpat and returns. Otherwise it
' disables the main form and usually rejects company type "PERSONAL ACCOUNTENT" with StopForm
' before opening anything. Transaction, modify, ledger and outstanding forms are created fresh in
' shared arrays at a slot whose index is incremented first. Loan lists and the EMI summary reuse
' the default form instance, configured before Show or before loading.
Partial Friend Class mainform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the sale order book across all types, then asks for an order number to track; the
    ''' answer is handed to the new modify form.
    ''' </summary>
    Sub menuSaleOrderTracker_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuSaleOrderTracker.Click
        ' In shortcut mode nothing is opened: the caption shown on the shortcut form and the
        ' handler name in butpat are all this click produces.
        If shortClick = 1 Then Shortcut_ButtonForm.Text1.Text = "Sale Order Tracker" : butpat = "menuSaleOrderTracker_click" : Shortcut_ButtonForm.Activate() : Shortcut_ButtonForm.Text1.Visible = True : Exit Sub
        ' The main form stays disabled while the child form is open; this handler re-enables it
        ' only when no order number is entered.
        Me.Enabled = False
        ' For this company type, the menus reset the WaitShadow backdrop, fill StopForm's three
        ' labels with the refusal text and centre it via ShadoAlign. StopForm's load and focus
        ' targets point back at the main form.
        If CompanyModule.comptype = "PERSONAL ACCOUNTENT" Then unloadframe() : WaitShadow.Close() : WaitShadow.Show() : StopForm.lblInfo1.Text = "Sorry!" : StopForm.lblMsg1.Text = "You are Not Authorised" : StopForm.lblMsg2.Text = "To Use This Option" : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub

        ' The index is bumped before use, so each modify form gets its own slot shared by
        ' modTranForm, modifyTranHeading and modMDIStype.
        mTFind = mTFind + 1
        modifyTranHeading(mTFind) = " SALE ORDER BOOK"
        ' "ALL" lists every transaction type; the purchase order book below uses "X" instead.
        modMDIStype(mTFind) = "ALL"
        modTranForm(mTFind) = New modifyTransactionform
        modTranForm(mTFind).meChallan = True
        modTranForm(mTFind).Show()
        modTranForm(mTFind).txtDateFrom.Focus()
        ' InputBox returns an empty string both for a blank answer and for Cancel, so either case
        ' leaves the tracker unset and re-enables the main form.
        Dim nOrderNumber As String = InputBox("Order Number", "Track Your Order")
        If nOrderNumber.Length > 0 Then modTranForm(mTFind).myOrderNumberTrack = nOrderNumber Else Me.Enabled = True
        ' The keystroke goes to txtDateFrom, focused just above, putting the caret at the start of
        ' the date.
        SendKeys.Send("{Home}")

    End Sub


    ''' <summary>
    ''' Starts a new purchase order after the company-type check and the user's PurchaseOrderNew
    ''' permission check.
    ''' </summary>
    Sub newPurOrderMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles newPurOrderMenu.Click
        If shortClick = 1 Then Shortcut_ButtonForm.Text1.Text = "Purchase Order" : butpat = "newPurOrderMenu_click" : Shortcut_ButtonForm.Activate() : Shortcut_ButtonForm.Text1.Visible = True : Exit Sub
        Me.Enabled = False
        If CompanyModule.comptype = "PERSONAL ACCOUNTENT" Then unloadframe() : WaitShadow.Close() : WaitShadow.Show() : StopForm.lblInfo1.Text = "Sorry!" : StopForm.lblMsg1.Text = "You are Not Authorised" : StopForm.lblMsg2.Text = "To Use This Option" : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub
        ' A permission value of "N" or "H" blocks the action. StopForm's labels are not set on
        ' this path, so it shows whatever text they already hold.
        If UserPower.TransactionMenu.PurchaseOrderNew = "N" Or UserPower.TransactionMenu.PurchaseOrderNew = "H" Then WaitShadow.Close() : WaitShadow.Show() : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub

        ' TFindex is one slot shared by mdistype, disType1, disType2, transactionType and
        ' newTranForm, so all five are written for the same order.
        TFindex = TFindex + 1
        mdistype(TFindex) = "X"
        disType1(TFindex) = "X"
        disType2(TFindex) = "5"
        transactionType(TFindex) = " PURCHASE ORDER"
        newTranForm(TFindex) = New transactionform
        newTranForm(TFindex).MyCheckTransaction = "new"
        ' The form is given the names of both the new and the modify purchase order handlers as
        ' plain strings.
        newTranForm(TFindex).myMenuMainform = "newPurOrderMenu_click"
        newTranForm(TFindex).myMenuMainFormModify = "modifyPurOrdermenu_click"
        newTranForm(TFindex).MyTransTitle = " PURCHASE ORDER"
        newTranForm(TFindex).MeAsChallan = True
        newTranForm(TFindex).Show()
        ' With series numbering on, the new order form is disabled and MultiSeriesForm opens over
        ' ShadowForm3 for series "XC". Focus returns to the order's bill date once a series is
        ' picked.
        If Setting.Series_PO = "Y" Then newTranForm(TFindex).Enabled = False : ShadowForm3.Close() : ShadowForm3.Show() : MultiSeriesForm.meLoadAs = "transaction" : MultiSeriesForm.mySeriesFor = "XC" : MultiSeriesForm.meCallTo = newTranForm(TFindex) : MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate : ShadowForm3.ShadoAlign(MultiSeriesForm) : MultiSeriesForm.DGV.Focus()

    End Sub


    ''' <summary>
    ''' Opens the purchase order book; unlike the new-order menu, no UserPower permission is checked
    ''' here.
    ''' </summary>
    Sub modifyPurOrderMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles modifyPurOrdermenu.Click
        If shortClick = 1 Then Shortcut_ButtonForm.Text1.Text = "Purchase Order Book" : butpat = "modifyPurOrderMenu_click" : Shortcut_ButtonForm.Activate() : Shortcut_ButtonForm.Text1.Visible = True : Exit Sub
        Me.Enabled = False
        If CompanyModule.comptype = "PERSONAL ACCOUNTENT" Then unloadframe() : WaitShadow.Close() : WaitShadow.Show() : StopForm.lblInfo1.Text = "Sorry!" : StopForm.lblMsg1.Text = "You are Not Authorised" : StopForm.lblMsg2.Text = "To Use This Option" : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub

        mTFind = mTFind + 1
        modifyTranHeading(mTFind) = " PURCHASE ORDER BOOK"
        ' "X" matches the mdistype code the new-order menu gives purchase orders, so the book
        ' lists that type only.
        modMDIStype(mTFind) = "X"
        modTranForm(mTFind) = New modifyTransactionform
        modTranForm(mTFind).meChallan = True
        modTranForm(mTFind).Show()
        modTranForm(mTFind).txtDateFrom.Focus()
        SendKeys.Send("{Home}")

    End Sub

    ''' <summary>
    ''' Shows the default VehicleManagementForm instance, with no company-type check.
    ''' </summary>
    Private Sub MenuVehicleDetails_Click(sender As Object, e As EventArgs) Handles MenuVehicleDetails.Click
        If shortClick = 1 Then Shortcut_ButtonForm.Text1.Text = "Vehicle Details" : butpat = "MenuVehicleDetails_click" : Shortcut_ButtonForm.Activate() : Shortcut_ButtonForm.Text1.Visible = True : Exit Sub
        Me.Enabled = False
        VehicleManagementForm.Show()

    End Sub

    ''' <summary>
    ''' Opens a fresh ledger form in loan-creation mode without a company-type check. meLoadAs is
    ''' set before saveformload runs with the code held in real.
    ''' </summary>
    Private Sub menuCreateALoan_Click(sender As Object, e As EventArgs) Handles menuCreateALoan.Click
        If shortClick = 1 Then Shortcut_ButtonForm.Text1.Text = "Loan Create" : butpat = "menuCreateALoan_click" : Shortcut_ButtonForm.Activate() : Shortcut_ButtonForm.Text1.Visible = True : Exit Sub
        ' Any open frame is unloaded before the ledger form takes over.
        unloadframe()
        Me.Enabled = False
        real = "C6"
        ShadowForm.Close()
        ShadowForm.Show()
        ' ledIndex is advanced first so the new ledger form gets an unused slot in newLedgerForm.
        ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform
        newLedgerForm(ledIndex).meLoadAs = "loanCreate"
        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        newLedgerForm(ledIndex).saveformload(Trim(real))
        newLedgerForm(ledIndex).DGV.Focus()


    End Sub

    ''' <summary>
    ''' Unlike the ceased, foreclosure and penalty lists, this handler does not assign meLoadAs. The
    ''' reused default instance keeps whatever value it last had.
    ''' </summary>
    Private Sub menuListofLoans_Click(sender As Object, e As EventArgs) Handles menuListofLoans.Click
        If shortClick = 1 Then Shortcut_ButtonForm.Text1.Text = "Restaurent Billing" : butpat = "menuListofLoans_click" : Shortcut_ButtonForm.Activate() : Shortcut_ButtonForm.Text1.Visible = True : Exit Sub
        Me.Enabled = False

        If CompanyModule.comptype = "PERSONAL ACCOUNTENT" Then unloadframe() : WaitShadow.Close() : WaitShadow.Show() : StopForm.lblInfo1.Text = "Sorry!" : StopForm.lblMsg1.Text = "You are Not Authorised" : StopForm.lblMsg2.Text = "To Use This Option" : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub

        LoanListForm.meChallan = False
        LoanListForm.Show()
        LoanListForm.load_transactionList()

    End Sub

    ''' <summary>
    ''' Builds a new outstanding report filtered to non-starter loans and runs it at once, without
    ''' waiting for the user.
    ''' </summary>
    Private Sub menuNonStarterLoanList_Click(sender As Object, e As EventArgs) Handles menuNonStarterLoanList.Click
        If shortClick = 1 Then Shortcut_ButtonForm.Text1.Text = "Non Starter Loan List" : butpat = "menuNonStarterLoanList_click" : Shortcut_ButtonForm.Activate() : Shortcut_ButtonForm.Text1.Visible = True : Exit Sub
        Me.Enabled = False
        If CompanyModule.comptype = "PERSONAL ACCOUNTENT" Then unloadframe() : WaitShadow.Close() : WaitShadow.Show() : StopForm.lblInfo1.Text = "Sorry!" : StopForm.lblMsg1.Text = "You are Not Authorised" : StopForm.lblMsg2.Text = "To Use This Option" : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub

        Me.Enabled = False
        ' OutIndex gives the new report its own slot in newOutStandingForm.
        OutIndex = OutIndex + 1
        newOutStandingForm(OutIndex) = New OutStandingForm
        newOutStandingForm(OutIndex).meLoadAs = "debwhole"
        newOutStandingForm(OutIndex).myChoice = "nonstarter"
        newOutStandingForm(OutIndex).meLoadFrom = Me
        newOutStandingForm(OutIndex).meFocusTo = Me
        newOutStandingForm(OutIndex).Show()
        ' These fields are filled after Show, so the report orders by party and uses due dates
        ' when the OK handler runs next.
        newOutStandingForm(OutIndex).txtFrom.Text = "DUE DATE" : newOutStandingForm(OutIndex).ord = "party"
        ' Calling the OK handler directly runs the report with the settings above, as if the user
        ' had pressed OK.
        newOutStandingForm(OutIndex).btnOk_Click(newOutStandingForm(OutIndex).btnOk, New System.EventArgs)

    End Sub

    ''' <summary>
    ''' Reuses LoanListForm in "ceased" mode; meLoadAs must be set before load_transactionList reads
    ''' it.
    ''' </summary>
    Private Sub MenuCeasedLoanList_Click(sender As Object, e As EventArgs) Handles MenuCeasedLoanList.Click
        If shortClick = 1 Then Shortcut_ButtonForm.Text1.Text = "Ceased Loan List" : butpat = "MenuCeasedLoanList_click" : Shortcut_ButtonForm.Activate() : Shortcut_ButtonForm.Text1.Visible = True : Exit Sub
        Me.Enabled = False
        If CompanyModule.comptype = "PERSONAL ACCOUNTENT" Then unloadframe() : WaitShadow.Close() : WaitShadow.Show() : StopForm.lblInfo1.Text = "Sorry!" : StopForm.lblMsg1.Text = "You are Not Authorised" : StopForm.lblMsg2.Text = "To Use This Option" : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub

        LoanListForm.meLoadAs = "ceased"
        LoanListForm.meChallan = False
        LoanListForm.Show()
        LoanListForm.load_transactionList()


    End Sub

    ''' <summary>
    ''' Same ledger-form sequence as loan creation, but in foreclosure mode.
    ''' </summary>
    Private Sub MenuLoanForeClosure_Click(sender As Object, e As EventArgs) Handles MenuLoanForeClosure.Click
        If shortClick = 1 Then Shortcut_ButtonForm.Text1.Text = "Loan Foreclosure" : butpat = "MenuLoanForeClosure_click" : Shortcut_ButtonForm.Activate() : Shortcut_ButtonForm.Text1.Visible = True : Exit Sub
        unloadframe()
        Me.Enabled = False
        real = "C6"
        ShadowForm.Close()
        ShadowForm.Show()
        ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform
        newLedgerForm(ledIndex).meLoadAs = "loanForeclosure"
        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        newLedgerForm(ledIndex).saveformload(Trim(real))
        newLedgerForm(ledIndex).DGV.Focus()

    End Sub

    ''' <summary>
    ''' Lists foreclosures by switching the shared LoanListForm to "foreclosure" before loading its
    ''' rows.
    ''' </summary>
    Private Sub MenuLoanListForeClosure_Click(sender As Object, e As EventArgs) Handles MenuLoanListForeClosure.Click
        If shortClick = 1 Then Shortcut_ButtonForm.Text1.Text = "List of Foreclosure" : butpat = "MenuLoanListForeClosure_click" : Shortcut_ButtonForm.Activate() : Shortcut_ButtonForm.Text1.Visible = True : Exit Sub
        Me.Enabled = False
        If CompanyModule.comptype = "PERSONAL ACCOUNTENT" Then unloadframe() : WaitShadow.Close() : WaitShadow.Show() : StopForm.lblInfo1.Text = "Sorry!" : StopForm.lblMsg1.Text = "You are Not Authorised" : StopForm.lblMsg2.Text = "To Use This Option" : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub

        LoanListForm.meLoadAs = "foreclosure"
        LoanListForm.meChallan = False
        LoanListForm.Show()
        LoanListForm.load_transactionList()


    End Sub

    ''' <summary>
    ''' Opens an outstanding form in penalty mode with no company-type check. The penalty starts at
    ''' 0 and the bills filter is "DUE"; the user enters dates instead of the report running
    ''' immediately.
    ''' </summary>
    Private Sub MenuLoanPenaltyCharge_Click(sender As Object, e As EventArgs) Handles MenuLoanPenaltyCharge.Click
        If shortClick = 1 Then Shortcut_ButtonForm.Text1.Text = "Penalty Charges" : butpat = "MenuLoanPenaltyCharge_click" : Shortcut_ButtonForm.Activate() : Shortcut_ButtonForm.Text1.Visible = True : Exit Sub

        Me.Enabled = False
        OutIndex = OutIndex + 1
        newOutStandingForm(OutIndex) = New OutStandingForm
        newOutStandingForm(OutIndex).meLoadAs = "debwhole"
        newOutStandingForm(OutIndex).myWorkAsPenalty = "yes"
        newOutStandingForm(OutIndex).meLoadFrom = Me
        newOutStandingForm(OutIndex).meFocusTo = Me
        newOutStandingForm(OutIndex).myPenalty = 0
        newOutStandingForm(OutIndex).Show()
        newOutStandingForm(OutIndex).txtBills.Text = "DUE"
        newOutStandingForm(OutIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' Lists penalties through the shared LoanListForm in "penalty" mode.
    ''' </summary>
    Private Sub MenuLoanPenaltyChargeList_Click(sender As Object, e As EventArgs) Handles MenuLoanPenaltyChargeList.Click
        If shortClick = 1 Then Shortcut_ButtonForm.Text1.Text = "List of Penalties" : butpat = "MenuLoanPenaltyChargeList_click" : Shortcut_ButtonForm.Activate() : Shortcut_ButtonForm.Text1.Visible = True : Exit Sub
        Me.Enabled = False
        If CompanyModule.comptype = "PERSONAL ACCOUNTENT" Then unloadframe() : WaitShadow.Close() : WaitShadow.Show() : StopForm.lblInfo1.Text = "Sorry!" : StopForm.lblMsg1.Text = "You are Not Authorised" : StopForm.lblMsg2.Text = "To Use This Option" : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub

        LoanListForm.meLoadAs = "penalty"
        LoanListForm.meChallan = False
        LoanListForm.Show()
        LoanListForm.load_transactionList()


    End Sub

    ''' <summary>
    ''' Configures the default LoanDueEmiSummaryForm like the non-starter report: debwhole, due-date
    ''' basis, ordered by party. Focus then goes to its start date rather than running it
    ''' automatically.
    ''' </summary>
    Private Sub MenuLoanDueEmiSummaryList_Click(sender As Object, e As EventArgs) Handles MenuLoanDueEmiSummaryList.Click
        If shortClick = 1 Then Shortcut_ButtonForm.Text1.Text = "Due EMI Summary List" : butpat = "MenuLoanDueEmiSummaryList_click" : Shortcut_ButtonForm.Activate() : Shortcut_ButtonForm.Text1.Visible = True : Exit Sub
        Me.Enabled = False
        If CompanyModule.comptype = "PERSONAL ACCOUNTENT" Then unloadframe() : WaitShadow.Close() : WaitShadow.Show() : StopForm.lblInfo1.Text = "Sorry!" : StopForm.lblMsg1.Text = "You are Not Authorised" : StopForm.lblMsg2.Text = "To Use This Option" : StopForm.meLoadFrom = Me : StopForm.meFocusTo = Me : WaitShadow.ShadoAlign(StopForm) : Exit Sub

        Me.Enabled = False
        OutIndex = OutIndex + 1

        LoanDueEmiSummaryForm.meLoadAs = "debwhole"
        LoanDueEmiSummaryForm.myChoice = "dueemisummary"
        LoanDueEmiSummaryForm.meLoadFrom = Me
        LoanDueEmiSummaryForm.meFocusTo = Me
        LoanDueEmiSummaryForm.Show()
        LoanDueEmiSummaryForm.txtFrom.Text = "DUE DATE" : LoanDueEmiSummaryForm.ord = "party"
        LoanDueEmiSummaryForm.txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' Outside shortcut mode, the only effect of this click is disabling the main form.
    ''' </summary>
    Private Sub LicenceNewMenu_Click(sender As Object, e As EventArgs) Handles LicenceNewMenu.Click
        If shortClick = 1 Then Shortcut_ButtonForm.Text1.Text = "Licence New" : butpat = "LicenceNewMenu_click" : Shortcut_ButtonForm.Activate() : Shortcut_ButtonForm.Text1.Visible = True : Exit Sub
        Me.Enabled = False


    End Sub

    ''' <summary>
    ''' As with the new-licence menu, the only effect outside shortcut mode is disabling the main
    ''' form.
    ''' </summary>
    Private Sub LicenceModifyMenu_Click(sender As Object, e As EventArgs) Handles LicenceModifyMenu.Click
        If shortClick = 1 Then Shortcut_ButtonForm.Text1.Text = "Licence Modify" : butpat = "LicenceModifyMenu_click" : Shortcut_ButtonForm.Activate() : Shortcut_ButtonForm.Text1.Visible = True : Exit Sub
        Me.Enabled = False


    End Sub

End Class
