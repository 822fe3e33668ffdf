' Menu handlers on the main form that open the post-dated cheque slip and report screens, receipt
' and payment imports, the cash/bank and all-ledger lists, and the day, selected and journal
' books. Every handler first checks shortClick; when it is 1, the handler only labels
' Shortcut_ButtonForm and stores its own handler name in butpat, then returns without opening
' anything. Otherwise the handler either routes a refused user to StopForm behind WaitShadow, or
' disables this form and opens a child form. Most child forms are stored in shared arrays at
' counters (pdcIndexPost, ledIndex, alIndex, spIndex, IndexShadow) that are raised just before
' use. Each child is handed Me through meCallFrom, meLoadFrom or meFocusTo.
Imports WelsaVel.AI
Partial Friend Class mainform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the cheque receipt slip. A PDCpostForm is set up in "pdcpost" mode with "REC", book
    ''' "R" and group "C1", then shown but disabled, so the ledger form opened for the same "C1"
    ''' group takes input first.
    ''' </summary>
    Public Sub menuChequeReceiptDepositeSlip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuChequeReceiptDepositeSlip.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "PDC SLIP"
            butpat = "menuChequeReceiptDepositeSlip_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' A ReceiptNew value of "N" or "H" refuses the user. This check comes before Me.Enabled =
        ' False, so the main form stays enabled on the refused path.
        If UserPower.AccountsMenu.ReceiptNew = "N" Or UserPower.AccountsMenu.ReceiptNew = "H" Then
            ' WaitShadow is closed and shown again so it is freshly displayed. Then StopForm gets
            ' its back-references to this form before ShadoAlign places it.
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(My.Forms.StopForm)
            Exit Sub
        End If
        Me.Enabled = False

        ' The counter is raised before the slot is filled, so it always points at the newest form.
        ' Starting from 0, the first form lands in slot 1. Nothing in these handlers lowers
        ' pdcIndexPost.
        pdcIndexPost = pdcIndexPost + 1
        newPDCpostForm(pdcIndexPost) = New PDCpostForm()
        newPDCpostForm(pdcIndexPost).meCallFrom = Me
        newPDCpostForm(pdcIndexPost).meFocusTo = Me
        newPDCpostForm(pdcIndexPost).meNewModify = "pdcpost"
        newPDCpostForm(pdcIndexPost).meLoadAs = "MainForm"

        newPDCpostForm(pdcIndexPost).meAsPDC = "REC"
        newPDCpostForm(pdcIndexPost).meVoucherBook = "R"
        newPDCpostForm(pdcIndexPost).myCBgroup = "C1"

        newPDCpostForm(pdcIndexPost).Show()
        ' Disabled after Show so the form stays visible behind the ledger form that is opened
        ' next.
        newPDCpostForm(pdcIndexPost).Enabled = False
        newPDCpostForm(pdcIndexPost).Focus()
        ' The shared variable real carries the same "C1" group that myCBgroup was given. It is
        ' passed trimmed to saveformload, which loads the ledger form for that group.
        real = "C1"
        ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform()
        newLedgerForm(ledIndex).meLoadAs = "pdcpost_CB"
        ' The shared ShadowForm is closed and shown again, then aligned to the new ledger form
        ' before that form loads its data and its grid gets focus.
        ShadowForm.Close()
        ShadowForm.Show()
        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        newLedgerForm(ledIndex).saveformload(Trim(real))
        newLedgerForm(ledIndex).DGV.Focus()
    End Sub

    ''' <summary>
    ''' Same setup as the receipt slip, except meNewModify is "pdcreport", so the PDC form opens in
    ''' its report mode.
    ''' </summary>
    Public Sub menuChequeReceiptDepositeReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuChequeReceiptDepositeReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "PDC REPORT"
            butpat = "menuChequeReceiptDepositeReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        If UserPower.AccountsMenu.ReceiptNew = "N" Or UserPower.AccountsMenu.ReceiptNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(My.Forms.StopForm)
            Exit Sub
        End If
        Me.Enabled = False

        pdcIndexPost = pdcIndexPost + 1
        newPDCpostForm(pdcIndexPost) = New PDCpostForm()
        newPDCpostForm(pdcIndexPost).meCallFrom = Me
        newPDCpostForm(pdcIndexPost).meFocusTo = Me
        newPDCpostForm(pdcIndexPost).meNewModify = "pdcreport"
        newPDCpostForm(pdcIndexPost).meLoadAs = "MainForm"
        newPDCpostForm(pdcIndexPost).meAsPDC = "REC"
        newPDCpostForm(pdcIndexPost).meVoucherBook = "R"
        newPDCpostForm(pdcIndexPost).myCBgroup = "C1"


        newPDCpostForm(pdcIndexPost).Show()
        newPDCpostForm(pdcIndexPost).Enabled = False
        newPDCpostForm(pdcIndexPost).Focus()
        real = "C1"
        ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform()
        newLedgerForm(ledIndex).meLoadAs = "pdcpost_CB"
        ShadowForm.Close()
        ShadowForm.Show()
        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        newLedgerForm(ledIndex).saveformload(Trim(real))
        newLedgerForm(ledIndex).DGV.Focus()
    End Sub

    ''' <summary>
    ''' Payment counterpart of the slip handler. It uses "PAY" and book "P" with the same "C1"
    ''' ledger group and the same ledger form opened on top.
    ''' </summary>
    Public Sub menuChequePaymentSlip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuChequePaymentSlip.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "PDC SLIP"
            butpat = "menuChequePaymentSlip_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Gated on the same ReceiptNew permission value as the receipt handlers.
        If UserPower.AccountsMenu.ReceiptNew = "N" Or UserPower.AccountsMenu.ReceiptNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(My.Forms.StopForm)
            Exit Sub
        End If
        Me.Enabled = False

        pdcIndexPost = pdcIndexPost + 1
        newPDCpostForm(pdcIndexPost) = New PDCpostForm()
        newPDCpostForm(pdcIndexPost).meCallFrom = Me
        newPDCpostForm(pdcIndexPost).meFocusTo = Me
        newPDCpostForm(pdcIndexPost).meNewModify = "pdcpost"
        newPDCpostForm(pdcIndexPost).meLoadAs = "MainForm"
        newPDCpostForm(pdcIndexPost).meAsPDC = "PAY"
        newPDCpostForm(pdcIndexPost).meVoucherBook = "P"
        newPDCpostForm(pdcIndexPost).myCBgroup = "C1"

        newPDCpostForm(pdcIndexPost).Show()
        newPDCpostForm(pdcIndexPost).Enabled = False
        newPDCpostForm(pdcIndexPost).Focus()
        real = "C1"
        ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform()
        newLedgerForm(ledIndex).meLoadAs = "pdcpost_CB"
        ShadowForm.Close()
        ShadowForm.Show()
        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        newLedgerForm(ledIndex).saveformload(Trim(real))
        newLedgerForm(ledIndex).DGV.Focus()
    End Sub

    ''' <summary>
    ''' Payment report variant, combining "pdcreport" mode with "PAY" and book "P". Apart from those
    ''' values, the steps match the other three PDC handlers.
    ''' </summary>
    Public Sub menuChequePaymentReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuChequePaymentReport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "PDC REPORT"
            butpat = "menuChequePaymentReport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        If UserPower.AccountsMenu.ReceiptNew = "N" Or UserPower.AccountsMenu.ReceiptNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(My.Forms.StopForm)
            Exit Sub
        End If
        Me.Enabled = False

        pdcIndexPost = pdcIndexPost + 1
        newPDCpostForm(pdcIndexPost) = New PDCpostForm()
        newPDCpostForm(pdcIndexPost).meCallFrom = Me
        newPDCpostForm(pdcIndexPost).meFocusTo = Me
        newPDCpostForm(pdcIndexPost).meNewModify = "pdcreport"
        newPDCpostForm(pdcIndexPost).meLoadAs = "MainForm"
        newPDCpostForm(pdcIndexPost).meAsPDC = "PAY"
        newPDCpostForm(pdcIndexPost).meVoucherBook = "P"
        newPDCpostForm(pdcIndexPost).myCBgroup = "C1"
        newPDCpostForm(pdcIndexPost).Show()
        newPDCpostForm(pdcIndexPost).Enabled = False
        newPDCpostForm(pdcIndexPost).Focus()
        real = "C1"
        ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform()
        newLedgerForm(ledIndex).meLoadAs = "pdcpost_CB"
        ShadowForm.Close()
        ShadowForm.Show()

        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        newLedgerForm(ledIndex).saveformload(Trim(real))
        newLedgerForm(ledIndex).DGV.Focus()
    End Sub
    ''' <summary>
    ''' Opens the import screen for receipts. It uses the single default JobImportExportForm instead
    ''' of an indexed array, so repeated calls reuse that one form.
    ''' </summary>
    Private Sub menuImportReceiptFromApp_Click(sender As System.Object, e As System.EventArgs) Handles menuImportReceiptFromApp.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Receipt Import"
            butpat = "menuImportReceiptFromApp_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Disabled before the company-type check, so the refused path also leaves the main form
        ' disabled. From there, StopForm is left to return focus through meFocusTo.
        Me.Enabled = False
        'Unload Frame
        If comptype = "PERSONAL ACCOUNTENT" Then
            ' On the refused path, unloadframe runs and StopForm gets its three message lines
            ' filled before it is shown and aligned.
            unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"

            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"

            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(My.Forms.StopForm)
            Exit Sub
        End If
        ' meLoadAs "import" and myDataType pick the import mode and record kind. The payment
        ' handler differs only in passing "payment".
        JobImportExportForm.meLoadAs = "import"
        JobImportExportForm.myDataType = "receipt"
        JobImportExportForm.meLoadFrom = Me
        JobImportExportForm.Show()
        JobImportExportForm.DGV.Focus()
    End Sub

    ''' <summary>
    ''' Same flow as the receipt import. Only the myDataType value differs.
    ''' </summary>
    Private Sub menuImportPaymentFromApp_Click(sender As System.Object, e As System.EventArgs) Handles menuImportPaymentFromApp.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Payment Import"
            butpat = "menuImportPaymentFromApp_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        'Unload Frame
        If comptype = "PERSONAL ACCOUNTENT" Then
            unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"

            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"

            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(My.Forms.StopForm)
            Exit Sub
        End If
        JobImportExportForm.meLoadAs = "import"
        JobImportExportForm.myDataType = "payment"
        JobImportExportForm.meLoadFrom = Me
        JobImportExportForm.Show()
        JobImportExportForm.DGV.Focus()
    End Sub
    ''' <summary>
    ''' Opens the ledger list filtered to "CashBank" records. The list is filled with updateAlllist
    ''' before it is shown, so emptiness can be tested on the loaded grid.
    ''' </summary>
    Private Sub menucashbankbook_Click(sender As Object, e As EventArgs) Handles menucashbankbook.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Cash Bank Book"
            butpat = "menucashbankbook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False

        ' The slot index is raised first. If the list turns out to be empty, the index is taken
        ' back so the next call reuses the same slot.
        alIndex = alIndex + 1
        newAllLedgerForm(alIndex) = New AllLedgerFormNew()
        newAllLedgerForm(alIndex).myRecord = "CashBank"
        newAllLedgerForm(alIndex).Refresh()
        newAllLedgerForm(alIndex).updateAlllist()

        ' With zero rows, the form is closed and alIndex drops back by one. The main form is then
        ' re-enabled and refocused here, because no child form remains to do it.
        If Not newAllLedgerForm(alIndex).DGV.Rows.Count > 0 Then
            MsgBox("NO RECORD FOUND")
            newAllLedgerForm(alIndex).Close()
            alIndex = alIndex - 1
            Me.Enabled = True
            Activate()
            Focus()
        Else
            newAllLedgerForm(alIndex).Show()
            newAllLedgerForm(alIndex).DGV.Focus()
            ' The selection handler is invoked by hand after Show. That way, whatever it updates
            ' matches the grid's starting selection without waiting for the user to move.
            newAllLedgerForm(alIndex).DGV_SelectionChanged(newAllLedgerForm(alIndex).DGV, New EventArgs())
            ' unloadframe runs only on the success path, after the list is on screen.
            unloadframe()
        End If
    End Sub
    ''' <summary>
    ''' Same flow as the cash/bank book, except myRecord is "All" so every ledger is listed. It also
    ''' shares the empty-grid rollback of alIndex.
    ''' </summary>
    Public Sub menuallledgers_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuallledgers.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "All Ledger"
            butpat = "menuallledgers_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False

        alIndex = alIndex + 1
        newAllLedgerForm(alIndex) = New AllLedgerFormNew()
        newAllLedgerForm(alIndex).myRecord = "All"
        newAllLedgerForm(alIndex).Refresh()
        newAllLedgerForm(alIndex).updateAlllist()


        If Not (newAllLedgerForm(alIndex).DGV.Rows.Count > 0) Then
            MsgBox("NO RECORD FOUND")
            newAllLedgerForm(alIndex).Close()
            alIndex = alIndex - 1
            Me.Enabled = True
            Activate()
            Focus()
        Else
            newAllLedgerForm(alIndex).Show()
            newAllLedgerForm(alIndex).DGV.Focus()
            newAllLedgerForm(alIndex).DGV_SelectionChanged(newAllLedgerForm(alIndex).DGV, New EventArgs())
            unloadframe()
        End If
    End Sub

    ''' <summary>
    ''' Opens the period selection form for the day book, with "ALL" entry types. myWork "entrybook"
    ''' tells the form what to run once a period is chosen.
    ''' </summary>
    Private Sub DayBookToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DayBookToolStripMenuItem.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Day Book"
            butpat = "DayBookToolStripMenuItem_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False

        ' Each book opens its own Selectperiodform in a new spIndex slot. The form is not shown
        ' directly here; it appears through the ShadoAlign step below.
        spIndex = spIndex + 1
        newSelectPeriodForm(spIndex) = New Selectperiodform
        newSelectPeriodForm(spIndex).TypeOfBook = "ALL"
        newSelectPeriodForm(spIndex).TypeofCD = "ALL"
        newSelectPeriodForm(spIndex).BookName = "Day Book"
        newSelectPeriodForm(spIndex).meLoadAs = "all"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        ' A new ShadowForm instance is created per call under its own IndexShadow counter, instead
        ' of reusing the shared ShadowForm the PDC handlers use.
        IndexShadow = IndexShadow + 1
        newShadowForm(IndexShadow) = New ShadowForm()
        newShadowForm(IndexShadow).Show()
        ' Both date boxes start at the financial year bounds, written as two-digit day and month
        ' and a four-digit year separated by hyphens.
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        ' The dates are filled before the shadow aligns and shows the period form, so it appears
        ' already filled in.
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' Selected book variant. It uses TypeOfBook "Selected", debit side "Dr" and load mode
    ''' "selected", with the same financial-year defaults.
    ''' </summary>
    Private Sub SelectedBookMenu_Click(sender As System.Object, e As System.EventArgs) Handles SelectedBookMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Selected Book"
            butpat = "SelectedBookMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If


        Me.Enabled = False

        spIndex = spIndex + 1
        newSelectPeriodForm(spIndex) = New Selectperiodform
        newSelectPeriodForm(spIndex).TypeOfBook = "Selected"
        newSelectPeriodForm(spIndex).TypeofCD = "Dr"
        newSelectPeriodForm(spIndex).BookName = "Selected Book"
        newSelectPeriodForm(spIndex).meLoadAs = "selected"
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
    ''' Journal book variant. It uses book type "J" with "Dr" and load mode "single", and otherwise
    ''' follows the day book steps.
    ''' </summary>
    Public Sub journalbook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles journalbook.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Journal Book"
            butpat = "journalbook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False

        spIndex = spIndex + 1
        newSelectPeriodForm(spIndex) = New Selectperiodform
        newSelectPeriodForm(spIndex).TypeOfBook = "J"
        newSelectPeriodForm(spIndex).TypeofCD = "Dr"
        newSelectPeriodForm(spIndex).BookName = "Journal Book"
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

End Class
