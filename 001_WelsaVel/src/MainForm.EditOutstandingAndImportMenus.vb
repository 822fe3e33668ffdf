' Menu click handlers on the main form that open tool forms for outstanding editing, difference
' lists, imports, reposts and kitchen or bar displays. All handlers except the batch re-update
' first check shortClick. When it is 1, the click only captions Shortcut_ButtonForm and stores the
' handler's name in butpat; otherwise the tool is opened. Most tools follow one order: disable the
' main form, call unloadframe, close and reshow a shadow form, set mode fields on a target form,
' pass it to ShadoAlign and focus its first control. Several handlers share one target form and
' tell it apart only through string fields such as meLoadAs, meLoadFor or myReportType.
Partial Class mainform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the batch re-update synchronously behind a wait message, and restores the main form
    ''' itself once Re_Update_Batch returns; unlike the other handlers it has no shortcut-assignment
    ''' branch.
    ''' </summary>
    Private Sub menuReUpdateBatch_Click(sender As Object, e As EventArgs) Handles menuReUpdateBatch.Click
        Me.Enabled = False
        unloadframe()
        WaitShadow.Close()
        ' Closing before showing means a wait shadow still open from an earlier call is not left
        ' on screen before it is shown again.
        WaitShadow.Show()

        WaitShadow.ShadoAlign(pleasewaitform)
        ' The heading comes from settings, so with a BatchHeading of Batch the label reads
        ' Creating New Batch.
        pleasewaitform.lblMsg1.Text = "Creating New " & Setting.BatchHeading
        ' Refresh paints the message now, because Re_Update_Batch runs on the UI thread and the
        ' form cannot repaint until that call returns.
        pleasewaitform.Refresh()

        Re_Update_Batch()
        WaitShadow.Close()
        pleasewaitform.Close()
        ' loadframe and re-enabling pair with the unloadframe call and the disable at the start,
        ' and happen only after both wait forms are closed.
        loadframe()
        Me.Enabled = True
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Asks for typed confirmation before reposting item rates; no repost starts here, only the
    ''' confirmation form is configured.
    ''' </summary>
    Private Sub menuRepostItemMasterRate_Click(sender As Object, e As EventArgs) Handles menuRepostItemMasterRate.Click

        ' With shortClick at 1 nothing is opened. butpat receives this handler's name as plain
        ' text, so renaming the handler does not update that string.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Item Rate Repost"
            butpat = "menuRepostItemMasterRate_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            ' The main form stays disabled when this handler returns; the confirmation form is
            ' given Me as meLoadFromForm and meFocusTo.
            Me.Enabled = False
            unloadframe()
            'Party Shadow Loaded
            ShadowForm.Close()
            ShadowForm.Show()
            ' These two strings are all that separate this prompt from the cost repost prompt
            ' below, which sets CostRepostforGP and costRePost on the same form.
            WavesSureForm.meLoadFor = "ReUpdateRateFromBatch"
            WavesSureForm.meLoadAs = "rateRePost"
            WavesSureForm.meLoadFrom = Me.Name
            WavesSureForm.meLoadFromForm = Me
            WavesSureForm.meFocusTo = Me
            ' pwdText holds the same word, SURE, that the displayed instruction asks the user to
            ' type, so the two are kept in agreement.
            WavesSureForm.pwdText = "SURE"
            WavesSureForm.lblTitle.Text = "ITEMS RATE UPDATE"
            WavesSureForm.textToDisplay = "TO PROCEED TYPE {SURE}"
            ShadowForm.ShadoAlign(WavesSureForm)
            WavesSureForm.txtSure.Focus()
        End If

    End Sub
    Private Sub menuCostRepostforGP_Click(sender As Object, e As EventArgs) Handles menuCostRepostforGP.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Cost Repost For GP"
            butpat = "menuCostRepostforGP_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()

            'Party Shadow Loaded
            ShadowForm.Close()
            ShadowForm.Show()
            ' Same confirmation form as the item rate repost, told apart only by these meLoadFor
            ' and meLoadAs values and the title.
            WavesSureForm.meLoadFor = "CostRepostforGP"
            WavesSureForm.meLoadAs = "costRePost"
            WavesSureForm.meLoadFrom = Me.Name
            WavesSureForm.meLoadFromForm = Me
            WavesSureForm.meFocusTo = Me
            WavesSureForm.pwdText = "SURE"
            WavesSureForm.lblTitle.Text = "COST REPOST FOR GP"
            WavesSureForm.textToDisplay = "TO PROCEED TYPE {SURE}"
            ShadowForm.ShadoAlign(WavesSureForm)
            WavesSureForm.txtSure.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Opens a fresh ledger form in multiselect mode. Its meLoadFrom is the outstanding-edit form's
    ''' name even though the click comes from the main form.
    ''' </summary>
    Private Sub menuEOSingleParty_Click(sender As Object, e As EventArgs) Handles menuEOSingleParty.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Edit O/s Single Party"
            butpat = "menuEOSingleParty_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            real = "All"
            ShadowForm.Close()
            ShadowForm.Show()
            ' Each click builds a new ledgerform in the next slot of newLedgerForm, so ledIndex
            ' grows with every opening and the array must be large enough for it.
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "multiselect"
            newLedgerForm(ledIndex).meLoadFrom = OutStandingEditForm.Name
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).Refresh()
            ' real is set to All just above, so Trim passes All unchanged.
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Debtors and creditors both use OutStandingEditForm; meLoadAs C6 here and D31 in the
    ''' creditors handler is the only difference between them.
    ''' </summary>
    Private Sub menuEOSundryDebtors_Click(sender As Object, e As EventArgs) Handles menuEOSundryDebtors.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Edit O/s Debtors"
            butpat = "menuEOSundryDebtors_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            ShadowForm1.Close()
            ShadowForm1.Show()
            OutStandingEditForm.meLoadAs = "C6"
            ' Reset to empty on each open so a party code list set earlier on the same form
            ' instance does not carry into this session.
            OutStandingEditForm.myPartyCodeList = String.Empty
            ShadowForm1.ShadoAlign(OutStandingEditForm)
            ' The form is enabled before txtMethod is focused, since Focus has no effect on a
            ' control whose form is disabled.
            OutStandingEditForm.Enabled = True
            OutStandingEditForm.txtMethod.Focus()
        End If
    End Sub
    Private Sub menuEOSundryCreditors_Click(sender As Object, e As EventArgs) Handles menuEOSundryCreditors.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Edit O/s Creditors"
            butpat = "menuEOSundryCreditors_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            ShadowForm1.Close()
            ShadowForm1.Show()
            OutStandingEditForm.meLoadAs = "D31"
            OutStandingEditForm.myPartyCodeList = String.Empty
            ShadowForm1.ShadoAlign(OutStandingEditForm)
            OutStandingEditForm.Enabled = True
            OutStandingEditForm.txtMethod.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The three difference-list handlers run identical code. ExtraDirectReportForm learns which
    ''' list is wanted only from the clicked item's name, for example menuEOdeferecelistDebtors
    ''' here.
    ''' </summary>
    Private Sub menuEOdeferecelistDebtors_Click(sender As Object, e As EventArgs) Handles menuEOdeferecelistDebtors.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Diffrence List Debtors"
            butpat = "menuEOdeferecelistDebtors_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            ShadowForm1.Close()
            ShadowForm1.Show()
            ' sender is typed Object, so Name is resolved by late binding at run time; renaming
            ' the menu item changes the report type string the form receives.
            ExtraDirectReportForm.myReportType = sender.Name
            ExtraDirectReportForm.meLoadFrom = Me.Name
            ShadowForm1.ShadoAlign(ExtraDirectReportForm)
            ExtraDirectReportForm.Enabled = True
            ExtraDirectReportForm.btnPreviewReport.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same path as the debtors list; myReportType becomes menuEOdeferecelistCreditors.
    ''' </summary>
    Private Sub menuEOdeferecelistCreditors_Click(sender As Object, e As EventArgs) Handles menuEOdeferecelistCreditors.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Diffrence List Creditors"
            butpat = "menuEOdeferecelistCreditors_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            ShadowForm1.Close()
            ShadowForm1.Show()
            ExtraDirectReportForm.myReportType = sender.Name
            ExtraDirectReportForm.meLoadFrom = Me.Name
            ShadowForm1.ShadoAlign(ExtraDirectReportForm)
            ExtraDirectReportForm.Enabled = True
            ExtraDirectReportForm.btnPreviewReport.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Same path again; myReportType becomes menuEOdeferecelistWholeParties.
    ''' </summary>
    Private Sub menuEOdeferecelistWholeParties_Click(sender As Object, e As EventArgs) Handles menuEOdeferecelistWholeParties.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Diffrence List All Parties"
            butpat = "menuEOdeferecelistWholeParties_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            ShadowForm1.Close()
            ShadowForm1.Show()
            ExtraDirectReportForm.myReportType = sender.Name
            ExtraDirectReportForm.meLoadFrom = Me.Name
            ShadowForm1.ShadoAlign(ExtraDirectReportForm)
            ExtraDirectReportForm.Enabled = True
            ExtraDirectReportForm.btnPreviewReport.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Item, party and transaction imports share ImportItemMasterMenuForm and differ only in
    ''' meLoadAs: ITEM, LEDGER or TRANSACTION.
    ''' </summary>
    Private Sub menuImportItemMaster_Click(sender As Object, e As EventArgs) Handles menuImportItemMaster.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Item"
            butpat = "menuImportItemMaster_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            'Party Shadow Loaded
            ShadowForm.Close()
            ShadowForm.Show()
            ImportItemMasterMenuForm.meLoadAs = "ITEM"
            ShadowForm.ShadoAlign(ImportItemMasterMenuForm)
            ImportItemMasterMenuForm.DGV.Focus()
        End If

    End Sub
    Private Sub menuImportPartyMaster_Click(sender As Object, e As EventArgs) Handles menuImportPartyMaster.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Party"
            butpat = "menuImportPartyMaster_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            'Party Shadow Loaded
            ShadowForm.Close()
            ShadowForm.Show()
            ImportItemMasterMenuForm.meLoadAs = "LEDGER"
            ShadowForm.ShadoAlign(ImportItemMasterMenuForm)
            ImportItemMasterMenuForm.DGV.Focus()
        End If
    End Sub
    Private Sub menuImportTransaction_Click(sender As Object, e As EventArgs) Handles menuImportTransaction.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Transaction"
            butpat = "menuImportTransaction_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            'Party Shadow Loaded
            ShadowForm.Close()
            ShadowForm.Show()
            ImportItemMasterMenuForm.meLoadAs = "TRANSACTION"
            ShadowForm.ShadoAlign(ImportItemMasterMenuForm)
            ImportItemMasterMenuForm.DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Each click builds a new KitchenDisplayForm without disabling the main form or calling
    ''' unloadframe, so several displays can be open beside the main form.
    ''' </summary>
    Private Sub menuKitchenDisplay_Click(sender As Object, e As EventArgs) Handles menuKitchenDisplay.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Kitchen Display"
            butpat = "menuKitchenDisplay_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Dim NOxclass = New KitchenDisplayForm
            NOxclass.Show()
        End If
    End Sub
    Private Sub menuKitchenDisplayType2_Click(sender As Object, e As EventArgs) Handles menuKitchenDisplayType2.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Kitchen Display"
            butpat = "menuKitchenDisplayType2_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            ' Like the first kitchen display, a new instance per click that leaves the main form
            ' usable.
            Dim noxClass As New KitchenDisplayFormType2

            ' Placed at the top-left coordinates before Show.
            noxClass.Left = 0
            noxClass.Top = 0

            noxClass.Show()
        End If
    End Sub
    Private Sub MenuAutoPrintKOTS_Click(sender As Object, e As EventArgs) Handles MenuAutoPrintKOTS.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Auto Print KOTs"
            butpat = "MenuAutoPrintKOTS_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            ' Uses the default instance, so repeated clicks show the same PendingKOTPrintForm
            ' rather than creating another.
            PendingKOTPrintForm.Show()
        End If
    End Sub

    Private Sub menuTokenDisplay_Click(sender As Object, e As EventArgs) Handles menuTokenDisplay.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Token Display"
            butpat = "menuTokenDisplay_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            ' Also the default instance, shown without disabling the main form.
            CustomerDisplayForm.Show()
        End If

    End Sub
    Private Sub menuBarStockDiplay_Click(sender As Object, e As EventArgs) Handles menuBarStockDiplay.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Bar Stock Display"
            butpat = "menuBarStockDiplay_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            ' A new bar stock display per click, positioned at the top-left like the second
            ' kitchen display.
            Dim view As New BarStockDisplayForm
            view.Left = 0
            view.Top = 0

            view.Show()
        End If

    End Sub

    ''' <summary>
    ''' Gated by company type: when comptype is exactly PERSONAL ACCOUNTENT, a StopForm refusal is
    ''' shown instead of the import form.
    ''' </summary>
    Private Sub menuImportUploadWineStore_Click(sender As Object, e As EventArgs) Handles menuImportUploadWineStore.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Purchase Import"
            butpat = "menuImportUploadWineStore_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else

            ' The main form is disabled before the check, so both the refusal path and the import
            ' path leave it disabled when this handler returns.
            Me.Enabled = False
            '<<<<<==========     PERSONAL CHECKING    ===========>>>>>

            If comptype = "PERSONAL ACCOUNTENT" Then
                unloadframe()
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.lblInfo1.Text = "Sorry!"
                StopForm.lblMsg1.Text = "You are Not Authorised"
                StopForm.lblMsg2.Text = "To Use This Option"
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = Me
                WaitShadow.ShadoAlign(StopForm)
            Else

                ' Unlike the other import handlers, this path shows JobImportExportForm directly,
                ' without unloadframe or a shadow form, and meLoadFrom is the form object rather
                ' than its name.
                JobImportExportForm.meLoadAs = "import"
                JobImportExportForm.myDataType = "mixImportUpload"
                JobImportExportForm.meLoadFrom = Me
                JobImportExportForm.Show()

                JobImportExportForm.DGV.Focus()

            End If

        End If

    End Sub
    ''' <summary>
    ''' Opens a period selector, not a report. A new Selectperiodform is built in the next slot of
    ''' newSelectPeriodForm, and myWork names the job it is for.
    ''' </summary>
    Private Sub MenuBillNotSaveInventory_Click(sender As Object, e As EventArgs) Handles MenuBillNotSaveInventory.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Report"
            butpat = "MenuBillNotSaveInventory_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            spIndex = spIndex + 1
            newSelectPeriodForm(spIndex) = New Selectperiodform
            newSelectPeriodForm(spIndex).TypeOfBook = "S"
            newSelectPeriodForm(spIndex).TypeofCD = "D"
            newSelectPeriodForm(spIndex).BookName = "Sales Book"
            newSelectPeriodForm(spIndex).meLoadAs = "all"
            newSelectPeriodForm(spIndex).myWork = "billnotsaveininventory"
            newSelectPeriodForm(spIndex).meCallFrom = Me
            ' The shadow array advances on its own index; this shadow is paired with the selector
            ' only by being created in the same click.
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            ' Both dates are prefilled with the financial year bounds as day-month-year text, two
            ' digits each for day and month and four for the year, so the selector starts covering
            ' the whole year.
            newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
            newSelectPeriodForm(spIndex).txtDateFrom.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The five sale imports share SaleImportForm and differ only in meLoadFor, with meLoadAs set
    ''' to sale in every one.
    ''' </summary>
    Private Sub menuImportSaleAMUL_Click(sender As Object, e As EventArgs) Handles menuImportSaleAMUL.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Transaction"
            butpat = "menuImportSaleAMUL_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()

            ' meLoadFor values are passed exactly as written, casing included: AMUL and FORUM in
            ' upper case, godrej in lower case, JnJ and Pidilite in mixed case.
            SaleImportForm.meLoadFor = "AMUL"
            SaleImportForm.meLoadAs = "sale"
            SaleImportForm.Show()
            ' Show and Refresh come before Shadow is called with select, so the form is on screen
            ' and painted when Shadow runs.
            SaleImportForm.Refresh()
            SaleImportForm.Shadow("select")
            SaleImportForm.txtDateFrom.Focus()
        End If


    End Sub
    Private Sub menuImportSaleJnJ_Click(sender As Object, e As EventArgs) Handles menuImportSaleJnJ.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Sale JnJ"
            butpat = "menuImportSaleJnJ_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()

            SaleImportForm.meLoadFor = "JnJ"
            SaleImportForm.meLoadAs = "sale"
            SaleImportForm.Show()
            SaleImportForm.Refresh()
            SaleImportForm.Shadow("select")
            SaleImportForm.txtDateFrom.Focus()
        End If


    End Sub
    Private Sub menuImportSalePidilite_Click(sender As Object, e As EventArgs) Handles menuImportSalePidilite.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Sale Pidilite"
            butpat = "menuImportSalePidilite_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()
            SaleImportForm.meLoadFor = "Pidilite"
            SaleImportForm.meLoadAs = "sale"
            SaleImportForm.Show()
            SaleImportForm.Refresh()
            SaleImportForm.Shadow("select")
            SaleImportForm.txtDateFrom.Focus()
        End If

    End Sub

    Private Sub menuImportSaleForum_Click(sender As Object, e As EventArgs) Handles menuImportSaleForum.Click
        If shortClick = 1 Then
            ' The caption Import Transaction is shared with other handlers, so only butpat tells
            ' these shortcut assignments apart.
            Shortcut_ButtonForm.Text1.Text = "Import Transaction"
            butpat = "menuImportSaleForum_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()

            SaleImportForm.meLoadFor = "FORUM"
            SaleImportForm.meLoadAs = "sale"
            SaleImportForm.Show()
            SaleImportForm.Refresh()
            SaleImportForm.Shadow("select")
            SaleImportForm.txtDateFrom.Focus()
        End If


    End Sub
    Private Sub menuImportSaleGodrej_Click(sender As Object, e As EventArgs) Handles menuImportSaleGodrej.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Transaction"
            butpat = "menuImportSaleGodrej_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            unloadframe()

            ' Lower-case godrej is the only all-lower-case meLoadFor value among the sale imports.
            SaleImportForm.meLoadFor = "godrej"
            SaleImportForm.meLoadAs = "sale"
            SaleImportForm.Show()
            SaleImportForm.Refresh()
            SaleImportForm.Shadow("select")
            SaleImportForm.txtDateFrom.Focus()
        End If


    End Sub

End Class
