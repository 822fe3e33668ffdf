' Menu handlers on the main form that open books, registers, outstanding reports and ledgers, each
' with the same two-way start. When the shared flag shortClick is 1, a handler opens nothing: it
' writes a caption into Shortcut_ButtonForm.Text1, stores its own handler name in butpat, and
' exits. Otherwise it disables the main form, sets mode properties on a report form, then shows
' that form and moves focus into it. Some forms are fresh instances kept in shared arrays at the
' next index of a shared counter (spIndex, IndexShadow, OutIndex, alIndex). Others are default
' form instances reused across clicks.
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports CaldaTro.JsonModule
Imports WelsaVel.createNewSaleForm
Partial Friend Class mainform


    ''' <summary>
    ''' Opens a select-period form for the GST debit note sales book, dimmed behind a new shadow
    ''' form; the other three GST note handlers below follow the same steps.
    ''' </summary>
    Public Sub menuGSTDebitNoteSalesBook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuGSTDebitNoteSalesBook.Click

        ' In shortcut mode the caption and the handler-name string go to Shortcut_ButtonForm and
        ' the handler exits before any state changes, so no counter moves and the main form stays
        ' enabled.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "GST Debit Sales Book"
            butpat = "menuGSTDebitNoteSalesBook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        ' The main form stays disabled when this handler returns; nothing in this handler enables
        ' it again.
        Me.Enabled = False
        ' The counter is raised before it is used as an index, so each click fills the next array
        ' slot with a new instance. For example, spIndex 2 becomes 3 and the new form lives at
        ' newSelectPeriodForm(3). Earlier slots keep their forms.
        spIndex = spIndex + 1
        newSelectPeriodForm(spIndex) = New Selectperiodform()
        ' The book code, the Dr/Cr side, the display name and the mode strings are handed to the
        ' period form as they stand; this pair of values ("DS", "Dr") is what sets this handler
        ' apart from the other three GST note handlers.
        newSelectPeriodForm(spIndex).TypeOfBook = "DS"
        newSelectPeriodForm(spIndex).TypeofCD = "Dr"
        newSelectPeriodForm(spIndex).BookName = "GST D/N Sales Book"
        newSelectPeriodForm(spIndex).meLoadAs = "single"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        ' Passes the main form to the period form as meCallFrom, so the period form holds a
        ' reference back to the form that opened it.
        newSelectPeriodForm(spIndex).meCallFrom = Me
        ' The shadow form gets its own counter and array slot, separate from spIndex, and is shown
        ' before the period form is aligned to it.
        IndexShadow = IndexShadow + 1
        newShadowForm(IndexShadow) = New ShadowForm()
        newShadowForm(IndexShadow).Show()
        ' Pre-fills the period with the whole financial year from the shared
        ' financialyearfrom/financialyearto values, formatted as day-month-year text.
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        ' The period form is never shown directly here; it is handed to the already-visible shadow
        ' form's ShadoAlign after its dates are filled, and focus moves to the From date only
        ' after that.
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub
    ''' <summary>
    ''' Same steps as the D/N sales handler above, with book code "DP" for purchases.
    ''' </summary>
    Public Sub menuGSTDebitNotePurchaseBook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuGSTDebitNotePurchaseBook.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "GST Debit Purchase Book"
            butpat = "menuGSTDebitNotePurchaseBook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        spIndex = spIndex + 1
        newSelectPeriodForm(spIndex) = New Selectperiodform()
        newSelectPeriodForm(spIndex).TypeOfBook = "DP"
        newSelectPeriodForm(spIndex).TypeofCD = "Dr"
        newSelectPeriodForm(spIndex).BookName = "GST D/N Purchase Book"
        newSelectPeriodForm(spIndex).meLoadAs = "single"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        IndexShadow = IndexShadow + 1
        newShadowForm(IndexShadow) = New ShadowForm()
        newShadowForm(IndexShadow).Show()
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub
    ''' <summary>
    ''' Same steps as the debit note handlers, with book code "CS" and side "Cr".
    ''' </summary>
    Public Sub menuGSTCreditNoteSalesBook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuGSTCreditNoteSalesBook.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "GST C/N Sales Book"
            butpat = "menuGSTCreditNoteSalesBook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        spIndex = spIndex + 1
        newSelectPeriodForm(spIndex) = New Selectperiodform()
        newSelectPeriodForm(spIndex).TypeOfBook = "CS"
        newSelectPeriodForm(spIndex).TypeofCD = "Cr"
        newSelectPeriodForm(spIndex).BookName = "GST C/N Sales Book"
        newSelectPeriodForm(spIndex).meLoadAs = "single"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        IndexShadow = IndexShadow + 1
        newShadowForm(IndexShadow) = New ShadowForm()
        newShadowForm(IndexShadow).Show()
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub
    ''' <summary>
    ''' Same steps as the credit note sales handler, with book code "CP" and side "Cr".
    ''' </summary>
    Public Sub menuGSTCreditNotePurchaseBook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuGSTCreditNotePurchaseBook.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "GST C/N Purchase Book"
            butpat = "menuGSTCreditNotePurchaseBook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        spIndex = spIndex + 1
        newSelectPeriodForm(spIndex) = New Selectperiodform()
        newSelectPeriodForm(spIndex).TypeOfBook = "CP"
        newSelectPeriodForm(spIndex).TypeofCD = "Cr"
        newSelectPeriodForm(spIndex).BookName = "GST C/N Sales Book"
        newSelectPeriodForm(spIndex).meLoadAs = "single"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        IndexShadow = IndexShadow + 1
        newShadowForm(IndexShadow) = New ShadowForm()
        newShadowForm(IndexShadow).Show()
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub
    ''' <summary>
    ''' Shows the shared SalePurchaseRegisterForm instance in "sale" mode; the purchase handler
    ''' below differs only in the mode string.
    ''' </summary>
    Private Sub menuSaleRegister_Click(sender As Object, e As EventArgs) Handles menuSaleRegister.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sales Register"
            butpat = "menuSaleRegister_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' meLoadAs is set before Show and FillDGV, so both run with this click's mode rather than
        ' the mode left by an earlier register click on the same instance.
        SalePurchaseRegisterForm.meLoadAs = "sale"
        SalePurchaseRegisterForm.Show()
        SalePurchaseRegisterForm.FillDGV()
    End Sub

    ''' <summary>
    ''' Same as the sales register handler, but with meLoadAs "purchase".
    ''' </summary>
    Private Sub menuPerchaseRegister_Click(sender As Object, e As EventArgs) Handles menuPerchaseRegister.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Purchase Register"
            butpat = "menuPerchaseRegister_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        SalePurchaseRegisterForm.meLoadAs = "purchase"
        SalePurchaseRegisterForm.Show()
        SalePurchaseRegisterForm.FillDGV()
    End Sub

    ''' <summary>
    ''' Uses the same register form in "tax" mode. Here the grid is set to the new layout and
    ''' repainted before the yearly ledger fill, instead of calling FillDGV.
    ''' </summary>
    Private Sub menuTaxRegister_Click(sender As Object, e As EventArgs) Handles menuTaxRegister.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Duties & Taxes"
            butpat = "menuTaxRegister_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        SalePurchaseRegisterForm.meLoadAs = "tax"
        SalePurchaseRegisterForm.Show()
        ' Align, Refresh, then fill is the order the tax and GST handlers share; the repaint
        ' happens after the form is shown and before the fill starts.
        SalePurchaseRegisterForm.Align_DGV_NewFormat()
        SalePurchaseRegisterForm.Refresh()
        SalePurchaseRegisterForm.fill_Ledger_NewFormat_Yearly()
    End Sub
    ''' <summary>
    ''' Same as the tax handler, but in "gst" mode and filled by the monthly GST routine rather than
    ''' the yearly one.
    ''' </summary>
    Private Sub menuGSTRegister_Click(sender As Object, e As EventArgs) Handles menuGSTRegister.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Duties & Taxes"
            butpat = "menuGSTRegister_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        SalePurchaseRegisterForm.meLoadAs = "gst"
        SalePurchaseRegisterForm.Show()
        SalePurchaseRegisterForm.Align_DGV_NewFormat()
        SalePurchaseRegisterForm.Refresh()
        SalePurchaseRegisterForm.fill_Ledger_NewFormat_GST_Monthly()
    End Sub
    ''' <summary>
    ''' Opens a new outstanding form in "debwhole" mode. The debtor and creditor outstanding
    ''' handlers below differ only in caption, handler name and meLoadAs string.
    ''' </summary>
    Private Sub menuOutstandingDebWholeParty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOutstandingDebWholeParty.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Debtors Whole Outstanding"
            butpat = "menuOutstandingDebWholeParty_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        ' OutIndex is raised first, so each click stores a new OutStandingForm at the next slot.
        ' Unlike alIndex in the ledger handlers, it is never lowered here.
        OutIndex = OutIndex + 1
        newOutStandingForm(OutIndex) = New OutStandingForm()
        newOutStandingForm(OutIndex).meLoadAs = "debwhole"
        ' The main form is given as both meLoadFrom and meFocusTo, so the outstanding form holds a
        ' reference to the form that opened it and to the form that should get focus back.
        newOutStandingForm(OutIndex).meLoadFrom = Me
        newOutStandingForm(OutIndex).meFocusTo = Me
        newOutStandingForm(OutIndex).Show()
        newOutStandingForm(OutIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' Same as the whole-party handler, with meLoadAs "debparty".
    ''' </summary>
    Private Sub menuOutstandingDebSingleParty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOutstandingDebSingleParty.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Debtors Party Outstanding"
            butpat = "menuOutstandingDebSingleParty_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        OutIndex = OutIndex + 1
        newOutStandingForm(OutIndex) = New OutStandingForm()
        newOutStandingForm(OutIndex).meLoadAs = "debparty"
        newOutStandingForm(OutIndex).meLoadFrom = Me
        newOutStandingForm(OutIndex).meFocusTo = Me
        newOutStandingForm(OutIndex).Show()
        newOutStandingForm(OutIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' Same as the whole-party handler, with meLoadAs "mr".
    ''' </summary>
    Private Sub menuOutstandingDebMRWise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOutstandingDebMRWise.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Debtors SalMan Outstanding"
            butpat = "menuOutstandingDebMRWise_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        OutIndex = OutIndex + 1
        newOutStandingForm(OutIndex) = New OutStandingForm()
        newOutStandingForm(OutIndex).meLoadAs = "mr"
        newOutStandingForm(OutIndex).meLoadFrom = Me
        newOutStandingForm(OutIndex).meFocusTo = Me
        newOutStandingForm(OutIndex).Show()
        newOutStandingForm(OutIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' Same as the whole-party handler, with meLoadAs "area".
    ''' </summary>
    Private Sub menuOutstandingDebAreaWise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOutstandingDebAreaWise.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Debtors Area Outstanding"
            butpat = "menuOutstandingDebAreaWise_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        OutIndex = OutIndex + 1
        newOutStandingForm(OutIndex) = New OutStandingForm()
        newOutStandingForm(OutIndex).meLoadAs = "area"
        newOutStandingForm(OutIndex).meLoadFrom = Me
        newOutStandingForm(OutIndex).meFocusTo = Me
        newOutStandingForm(OutIndex).Show()
        newOutStandingForm(OutIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' Same as the whole-party handler, with meLoadAs "rout".
    ''' </summary>
    Private Sub menuOutstandingDebRoutWise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOutstandingDebRoutWise.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Debtors Area Outstanding"
            butpat = "menuOutstandingDebRoutWise_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        OutIndex = OutIndex + 1
        newOutStandingForm(OutIndex) = New OutStandingForm()
        newOutStandingForm(OutIndex).meLoadAs = "rout"
        newOutStandingForm(OutIndex).meLoadFrom = Me
        newOutStandingForm(OutIndex).meFocusTo = Me
        newOutStandingForm(OutIndex).Show()
        newOutStandingForm(OutIndex).txtDateFrom.Focus()

    End Sub

    Private Sub menuOutstandingDebBillTaging_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOutstandingDebBillTaging.Click


    End Sub

    ''' <summary>
    ''' Opens the class-wise report through the default instances of ReportShadowForm and
    ''' SchoolOutStandingForm, not through a counter and array.
    ''' </summary>
    Private Sub menuOutstandingClassWise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOutstandingClassWise.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Class Outstanding"
            butpat = "menuOutstandingClassWise_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        ' unloadframe runs before the main form is disabled and the shadow is reopened, which is
        ' the order this handler and the customer handler share.
        unloadframe()
        Me.Enabled = False
        ' Closing before showing means the shadow is opened afresh for this report even if it was
        ' already up from an earlier one.
        ReportShadowForm.Close()
        ReportShadowForm.Show()
        SchoolOutStandingForm.meLoadAs = "class"
        SchoolOutStandingForm.meLoadFrom = Me
        SchoolOutStandingForm.meFocusTo = Me
        ' The outstanding form's mode and back-references are set before ShadoAlign receives it,
        ' so they are in place when the shadow lays it out.
        ReportShadowForm.ShadoAlign(SchoolOutStandingForm)
        SchoolOutStandingForm.txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' Same reopen-and-align steps as the class-wise handler, but with SchoolOutStandingEmiForm,
    ''' still in "class" mode.
    ''' </summary>
    Private Sub menuOutStandingClassCust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOutStandingClassCust.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Cust Outstanding"
            butpat = "menuOutStandingClassCust_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        unloadframe()
        Me.Enabled = False
        ReportShadowForm.Close()
        ReportShadowForm.Show()
        SchoolOutStandingEmiForm.meLoadAs = "class"
        SchoolOutStandingEmiForm.meLoadFrom = Me
        SchoolOutStandingEmiForm.meFocusTo = Me
        ReportShadowForm.ShadoAlign(SchoolOutStandingEmiForm)
        ' Focus goes to the report-type box on this form rather than a date box.
        SchoolOutStandingEmiForm.txtReportType.Focus()

    End Sub

    ''' <summary>
    ''' Runs a whole-debtor outstanding report in penalty mode, driven by a typed amount instead of
    ''' by the user filling in the form.
    ''' </summary>
    Private Sub menuOutstandingPenalties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Debtors Whole Outstanding"
            butpat = "menuOutstandingPenalties_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        OutIndex = OutIndex + 1
        newOutStandingForm(OutIndex) = New OutStandingForm()
        newOutStandingForm(OutIndex).meLoadAs = "debwhole"
        ' The penalty flag is set along with the mode before Show, so the form is already in
        ' penalty mode when it first appears.
        newOutStandingForm(OutIndex).myWorkAsPenalty = "yes"
        newOutStandingForm(OutIndex).meLoadFrom = Me
        newOutStandingForm(OutIndex).meFocusTo = Me
        newOutStandingForm(OutIndex).Show()
        ' The form is shown before the prompt, so the amount is asked for while the new
        ' outstanding form is already open.
        Dim answer As String = InputBox("How much Penalty Charged")
        ' Val reads the leading number in the text. "150" gives 150 and goes ahead; "abc", "0" or
        ' "-5" give zero or less and take the cancel branch.
        If Val(answer) > 0 Then
            newOutStandingForm(OutIndex).txtBills.Text = "DUE"
            newOutStandingForm(OutIndex).myPenalty = Val(answer)
            ' Sets the bills box to "DUE" and the penalty amount, then calls the OK handler
            ' directly with the form's own button as sender, so the report runs without a click.
            newOutStandingForm(OutIndex).btnOk_Click(newOutStandingForm(OutIndex).btnOk, New System.EventArgs())
        Else
            ' On cancel the new form is closed and the main form is enabled again. OutIndex is not
            ' lowered, so the slot stays used.
            newOutStandingForm(OutIndex).Close()
            Me.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Same as the debtor whole-party handler, with meLoadAs "crewhole".
    ''' </summary>
    Private Sub menuOutstandingCredWholeParty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOutstandingCredWholeParty.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Creditor Whole Outstanding"
            butpat = "menuOutstandingCredWholeParty_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        OutIndex = OutIndex + 1
        newOutStandingForm(OutIndex) = New OutStandingForm()
        newOutStandingForm(OutIndex).meLoadAs = "crewhole"
        newOutStandingForm(OutIndex).meLoadFrom = Me
        newOutStandingForm(OutIndex).meFocusTo = Me
        newOutStandingForm(OutIndex).Show()
        newOutStandingForm(OutIndex).txtDateFrom.Focus()
    End Sub

    ''' <summary>
    ''' Same as the debtor whole-party handler, with meLoadAs "creparty".
    ''' </summary>
    Private Sub menuOutstandingCredSingleParty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOutstandingCredSingleParty.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Creditor Party Outstanding"
            butpat = "menuOutstandingCredSingleParty_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        OutIndex = OutIndex + 1
        newOutStandingForm(OutIndex) = New OutStandingForm()
        newOutStandingForm(OutIndex).meLoadAs = "creparty"
        newOutStandingForm(OutIndex).meLoadFrom = Me
        newOutStandingForm(OutIndex).meFocusTo = Me
        newOutStandingForm(OutIndex).Show()
        newOutStandingForm(OutIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' Builds a new ledger list form with record code "C6" and shows it only if the list has rows.
    ''' If it has none, it undoes its setup and gives control back to the main form.
    ''' </summary>
    Public Sub menuDebtorsLedgers_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuDebtorsLedgers.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Debtors Ledger"
            butpat = "menuDebtorsLedgers_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        alIndex = alIndex + 1
        newAllLedgerForm(alIndex) = New AllLedgerFormNew
        ' myRecord must be set before updateAlllist, which fills DGV; the row count below is read
        ' from that fill.
        newAllLedgerForm(alIndex).myRecord = "C6"
        newAllLedgerForm(alIndex).Refresh()
        newAllLedgerForm(alIndex).updateAlllist()
        If newAllLedgerForm(alIndex).DGV.Rows.Count > 0 Then
            newAllLedgerForm(alIndex).Show()
            newAllLedgerForm(alIndex).DGV.Focus()
            ' Calls the selection-changed handler by hand right after showing, so whatever it
            ' updates runs for the first selected row without waiting for the user to move.
            newAllLedgerForm(alIndex).DGV_SelectionChanged(newAllLedgerForm(alIndex).DGV, New System.EventArgs())
            ' unloadframe is called only on the success path, after the list is on screen.
            unloadframe()
        Else

            MsgBox("NO RECORD FOUND")
            newAllLedgerForm(alIndex).Close()
            ' Lowering alIndex lets the next click reuse the slot. For example, alIndex 3 goes to
            ' 4, no rows are found, it drops back to 3, and the next click fills slot 4 again.
            alIndex = alIndex - 1
            ' The empty branch is one of the few paths here that enables the main form again, and
            ' it activates and focuses it so input comes back to it.
            Me.Enabled = True
            Activate()
            Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same as the debtors ledger handler, with record code "D3".
    ''' </summary>
    Public Sub menuCreditorsLedger_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuCreditorsLedger.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Creditors Ledger"
            butpat = "menuCreditorsLedger_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        alIndex = alIndex + 1
        newAllLedgerForm(alIndex) = New AllLedgerFormNew
        newAllLedgerForm(alIndex).myRecord = "D3"
        newAllLedgerForm(alIndex).Refresh()
        newAllLedgerForm(alIndex).updateAlllist()
        If newAllLedgerForm(alIndex).DGV.Rows.Count > 0 Then
            newAllLedgerForm(alIndex).Show()
            newAllLedgerForm(alIndex).DGV.Focus()
            newAllLedgerForm(alIndex).DGV_SelectionChanged(newAllLedgerForm(alIndex).DGV, New System.EventArgs())
            unloadframe()
        Else

            MsgBox("NO RECORD FOUND")
            newAllLedgerForm(alIndex).Close()
            alIndex = alIndex - 1
            Me.Enabled = True
            Activate()
            Focus()
        End If

    End Sub

End Class
