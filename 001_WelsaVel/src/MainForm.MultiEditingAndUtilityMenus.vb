' Menu click handlers on the main form open utility and bulk-editing screens: bill checks,
' duplicate ledgers, carry balance, entry date, sync and online setup, office import and export,
' item and ledger multi-editing, and bill or voucher renumbering. Each handler first tests
' shortClick; when it is 1, the click only stores a caption in Shortcut_ButtonForm.Text1 and the
' handler's tag in butpat, then exits without opening anything. Otherwise the handler disables the
' main form, usually calls unloadframe, and sets mode strings on the target form before showing
' it. The target is either shown directly or centred with ShadoAlign over a shadow form
' (ShadowForm, ShadowForm2, ReportShadowForm or WaitShadow) that is first closed and reshown. Most
' paths leave the main form disabled; only the add-on failure paths and the empty GSTIN list
' re-enable it here.
Imports System.Web
Imports System.Web.HttpUtility
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json

Partial Friend Class mainform
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Opens a fresh bills book in wrong-date mode. The form is stored in the next slot of the
    ''' shared modTranForm array, and its heading and type are kept at the same index. It is shown
    ''' before its date and party fields are written, and it is disabled before Fill runs with an
    ''' empty argument.
    ''' </summary>
    Private Sub menuWrongDateInventoryBills_Click(sender As Object, e As EventArgs) Handles menuWrongDateInventoryBills.Click
        ' Shortcut-assignment mode: the caption and the butpat tag record this menu item in the
        ' shortcut form, and the method returns before any screen opens.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Wrong Entry"
            butpat = "menuWrongDateInventoryBills_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        Call unloadframe()
        Me.Enabled = False
        ' mTFind is shared by every handler that opens a transaction form and is only incremented
        ' here. For example, with two forms already open it becomes 3, and the heading, type and
        ' form all go to index 3.
        mTFind += 1
        modifyTranHeading(mTFind) = "ALL BILLS BOOK"
        modMDIStype(mTFind) = "ALL"
        modTranForm(mTFind) = New modifyTransactionform
        modTranForm(mTFind).meChallan = False
        modTranForm(mTFind).meWrongDate = True
        modTranForm(mTFind).Show()

        ' The financial-year bounds are written as two-digit day, two-digit month and four-digit
        ' year separated by hyphens, the same pattern for both ends of the range.
        modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

        ' The party filter is set to the literal text "Selected" before the list is filled.
        modTranForm(mTFind).txtFiltParty.Text = "Selected"
        modTranForm(mTFind).Enabled = False
        modTranForm(mTFind).Fill("")
    End Sub
    ''' <summary>
    ''' Follows the same steps as the wrong-date handler. Both use the "ALL BILLS BOOK" heading and
    ''' the "ALL" type, so only meBillsNotHaveItems (set instead of meWrongDate) tells the two
    ''' screens apart.
    ''' </summary>
    Private Sub menuBillNotSaveProperItems_Click(sender As Object, e As EventArgs) Handles menuBillNotSaveProperItems.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Improper Bills"
            butpat = "menuBillNotSaveProperItems_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        Call unloadframe()
        Me.Enabled = False
        mTFind += 1
        modifyTranHeading(mTFind) = "ALL BILLS BOOK"
        modMDIStype(mTFind) = "ALL"
        modTranForm(mTFind) = New modifyTransactionform
        modTranForm(mTFind).meChallan = False
        modTranForm(mTFind).meBillsNotHaveItems = True
        modTranForm(mTFind).Show()

        modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

        modTranForm(mTFind).txtFiltParty.Text = "Selected"
        modTranForm(mTFind).Enabled = False
        modTranForm(mTFind).Fill("")
    End Sub
    ''' <summary>
    ''' Opens a new ledgerform in "del" mode and passes it the trimmed value of real, which is set
    ''' to "Duplicate" first. Unlike most handlers here, it does not call unloadframe.
    ''' </summary>
    Private Sub MenuDuplicateLedgers_Click(sender As Object, e As EventArgs) Handles MenuDuplicateLedgers.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "duplicate Ledgers"
            butpat = "MenuDuplicateLedgers_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        real = "Duplicate"
        ' Closing and then showing the shadow form gives a fresh overlay for ShadoAlign to centre
        ' the new ledger form on.
        ShadowForm.Close()
        ShadowForm.Show()
        ' ledIndex picks the next slot of the shared newLedgerForm array; the new form lives at
        ' that index.
        ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform
        newLedgerForm(ledIndex).meLoadAs = "del"
        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        newLedgerForm(ledIndex).saveformload(Trim(real))
        newLedgerForm(ledIndex).DGV.Focus()
    End Sub
    ''' <summary>
    ''' Check_Carry_Balance decides the branch. When it is true, CreateNewFinancialYear opens in
    ''' "carry" mode with its finance-detail panel hidden. When it is false, StopForm shows a
    ''' two-line message over WaitShadow.
    ''' </summary>
    Private Sub menuCarryBalance_Click(sender As Object, e As EventArgs) Handles menuCarryBalance.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Carry Balance"
            butpat = "menuCarryBalance_Click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        If Check_Carry_Balance() Then
            Me.Enabled = False
            Call unloadframe()
            ShadowForm.Close()
            ShadowForm.Show()
            CreateNewFinancialYear.meLoadAs = "carry"
            ShadowForm.ShadoAlign(CreateNewFinancialYear)
            CreateNewFinancialYear.PanelFinanceDetail.Visible = False
            ' When meAtLastYear is set, the carry form is disabled and LastYearMessage receives
            ' the form and its closing-balance text box.
            If meAtLastYear = True Then
                CreateNewFinancialYear.Enabled = False
                LastYearMessage(CreateNewFinancialYear, CreateNewFinancialYear.txtLedgerClosingbal)
            End If
        Else
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblMsg1.Text = "Previus Year Not Found"
            StopForm.lblMsg2.Text = "Use in Next Year"
            ' StopForm receives the main form both as its source and as the form to focus when it
            ' finishes.
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
        End If
    End Sub
    ''' <summary>
    ''' DateEditForm receives the main form's Name as a string, not the form object, and "entryDate"
    ''' as its work mode. Focus starts in the from-date box.
    ''' </summary>
    Private Sub menuEntryDate_Click(sender As Object, e As EventArgs) Handles menuEntryDate.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Entry Date"
            butpat = "menuEntryDate_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        Call unloadframe()
        ShadowForm.Close()
        ShadowForm.Show()
        DateEditForm.meLoadFrom = Me.Name
        DateEditForm.myWork = "entryDate"
        ShadowForm.ShadoAlign(DateEditForm)
        DateEditForm.txtDateFrom.Focus()
    End Sub
    Private Sub menuSync_Click(sender As Object, e As EventArgs) Handles MenuUploadDataToServer.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sync"
            butpat = "menuSync_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' AddOnn_VariFication returns a count for the syncApp add-on. The sync form opens only if
        ' that count is above zero and ServInfo.dType equals "OFFLINE". Otherwise the app settings
        ' form opens: for example, a count of 3 with any other dType goes to settings.
        Dim countAddOn = AddOnn_VariFication("syncApp", "customer")
        If countAddOn > 0 AndAlso ServInfo.dType = "OFFLINE" Then
            Call unloadframe()
            ShadowForm.Close()
            ShadowForm.Show()
            WavesSyncForm.meLoadAs = "carry"
            ShadowForm.ShadoAlign(WavesSyncForm)
            WavesSyncForm.txtInventory.Focus()
        Else
            ' The settings form is shown directly, without unloadframe or a shadow overlay.
            Me.Enabled = False
            WavesAppSettingForm.Show()
            WavesAppSettingForm.txtUpi.Focus()
        End If
    End Sub
    Private Sub menuOnlineCustomerSetup_Click(sender As Object, e As EventArgs) Handles menuOnlineCustomerSetup.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sync"
            butpat = "menuOnlineCustomerSetup_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' The count is read against a threshold of more than one. A result of 0 shows the purchase
        ' message, exactly 1 (or any negative value) shows the connection message, and 2 or more
        ' opens the online customers form.
        Dim myCustCount = AddOnn_VariFication("syncApp", "customer")
        If myCustCount > 1 Then
            Call unloadframe()
            WavesOnlineCustomersForm.meLoadFrom = Me
            WavesOnlineCustomersForm.meLoadFor = "customer"
            ' The form receives the count and loads its customers through getCustomers before
            ' Show, so its grid is filled when it first appears.
            WavesOnlineCustomersForm.myCustCount = myCustCount
            WavesOnlineCustomersForm.getCustomers()
            WavesOnlineCustomersForm.Show()
            WavesOnlineCustomersForm.DGV.Focus()
        Else
            If myCustCount = 0 Then
                MsgBox("Purchase Required for this AddOn" & Chr(13) & Chr(10) & "Please Call +91 555 0100100 for More Detail")
            Else
                MsgBox("Please check your Internet Connection" & Chr(13) & Chr(10) & "Please Call +91 555 0100100 for More Detail")
            End If
            ' Only the failure paths re-enable the main form, because no other window was opened.
            Me.Enabled = True
        End If
    End Sub
    Private Sub menuOnlineSalesManSetup_Click(sender As Object, e As EventArgs) Handles menuOnlineSalesManSetup.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sync"
            butpat = "menuOnlineSalesManSetup_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' Mirrors the customer setup but uses "salesman" for both the add-on check and meLoadFor,
        ' so the same form lists salesmen. The shortcut caption is still "Sync"; only butpat tells
        ' these handlers apart.
        Dim myCustCount = AddOnn_VariFication("syncApp", "salesman")
        If myCustCount > 1 Then
            Call unloadframe()
            WavesOnlineCustomersForm.meLoadFrom = Me
            WavesOnlineCustomersForm.meLoadFor = "salesman"
            WavesOnlineCustomersForm.myCustCount = myCustCount
            WavesOnlineCustomersForm.getCustomers()
            WavesOnlineCustomersForm.Show()
            WavesOnlineCustomersForm.DGV.Focus()
        Else
            If myCustCount = 0 Then
                MsgBox("Purchase Required for this AddOn" & Chr(13) & Chr(10) & "Please Call +91 555 0100100 for More Detail")
            Else
                MsgBox("Please check your Internet Connection" & Chr(13) & Chr(10) & "Please Call +91 555 0100100 for More Detail")
            End If
            Me.Enabled = True
        End If
    End Sub
    Private Sub menuCustomerLoginDetails_Click(sender As Object, e As EventArgs) Handles menuCustomerLoginDetails.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sync"
            butpat = "menuCustomerLoginDetails_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' myCustCount is set here rather than taken from AddOnn_VariFication, so the log book
        ' branch follows.
        Dim myCustCount = 2
        If myCustCount > 1 Then
            Call unloadframe()
            ' The log book form receives the main form's Name and the task key "userkey01".
            ' Refresh repaints the form after Show, and then LoadDGV runs before LoadLogBook.
            CustomerOnlineLogBookForm.meLoadFrom = Me.Name
            CustomerOnlineLogBookForm.myTask = "userkey01"
            CustomerOnlineLogBookForm.Show()
            CustomerOnlineLogBookForm.Refresh()
            CustomerOnlineLogBookForm.LoadDGV()
            CustomerOnlineLogBookForm.LoadLogBook()
            CustomerOnlineLogBookForm.DGV.Focus()
        Else
            If myCustCount = 0 Then
                MsgBox("Purchase Required for this AddOn" & Chr(13) & Chr(10) & "Please Call +91 555 0100100 for More Detail")
            Else
                MsgBox("Please check your Internet Connection" & Chr(13) & Chr(10) & "Please Call +91 555 0100100 for More Detail")
            End If
            Me.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' The export and import handlers share DataImportExportForm over ReportShadowForm, and only
    ''' myReportType ("export" or "import") differs. Neither calls unloadframe.
    ''' </summary>
    Private Sub menuExportHO_Click(sender As Object, e As EventArgs) Handles menuExportHO.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Export HO"
            butpat = "menuExportHO_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ReportShadowForm.Close()
        ReportShadowForm.Show()
        DataImportExportForm.myReportType = "export"
        ReportShadowForm.ShadoAlign(DataImportExportForm)
        DataImportExportForm.txtDateFrom.Focus()
    End Sub
    Private Sub menuImportBO_Click(sender As Object, e As EventArgs) Handles menuImportBO.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import BO"
            butpat = "menuImportBO_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ReportShadowForm.Close()
        ReportShadowForm.Show()
        DataImportExportForm.myReportType = "import"
        ReportShadowForm.ShadoAlign(DataImportExportForm)
        DataImportExportForm.txtDateFrom.Focus()
    End Sub
    Private Sub menuMultiEditing_ItemMaster_Click(sender As Object, e As EventArgs) Handles menuMultiEditing_ItemMaster.Click
    End Sub
    ''' <summary>
    ''' The company and category handlers share ItemWiseCompanyForm. meLoadFor is "company" here and
    ''' "categary" in the next handler, and these strings are passed exactly as spelled.
    ''' </summary>
    Private Sub menuMultiEditing_ItemWiseCompany_Click(sender As Object, e As EventArgs) Handles menuMultiEditing_ItemWiseCompany.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Item Wise Company"
            butpat = "menuMultiEditing_ItemWiseCompany_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        Call unloadframe()
        ItemWiseCompanyForm.meLoadFor = "company"
        ItemWiseCompanyForm.Show()
        ItemWiseCompanyForm.DGV.Focus()
    End Sub
    Private Sub menuMultiEditing_ItemWiseCategary_Click(sender As Object, e As EventArgs) Handles menuMultiEditing_ItemWiseCategary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Item Wise Category"
            butpat = "menuMultiEditing_ItemWiseCategary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        Call unloadframe()
        ItemWiseCompanyForm.meLoadFor = "categary"
        ItemWiseCompanyForm.Show()
        ItemWiseCompanyForm.DGV.Focus()
    End Sub
    ''' <summary>
    ''' Opens SaltListForm in "multiediting" mode and passes the main form's Name as its source.
    ''' </summary>
    Private Sub menuMultiEditing_SaltWiseSchedule_Click(sender As Object, e As EventArgs) Handles menuMultiEditing_SaltWiseSchedule.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Salt Wise Schedule"
            butpat = "menuMultiEditing_SaltWiseSchedule_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        Call unloadframe()
        SaltListForm.meLoadAs = "multiediting"
        SaltListForm.meLoadFrom = Me.Name
        SaltListForm.Show()
        SaltListForm.DGV.Focus()
    End Sub
    Private Sub menuMultiEditing_GSTHSN_Click(sender As Object, e As EventArgs) Handles menuMultiEditing_GSTHSN.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Multi Edit HSN"
            butpat = "menuMultiEditing_GSTHSN_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' The rate list's modes ("all" and "gst") are set before the form is shown, and
        ' load_RateList runs after Show. This path shows no shadow form and does not call
        ' unloadframe.
        RateListform.meLoadAs = "all"
        RateListform.meLoadAsWork = "gst"
        Me.Enabled = False
        RateListform.Show()
        RateListform.load_RateList()
        RateListform.DGV.Focus()
    End Sub
    Private Sub menuMultiEditing_ItemWisePacking_Click(sender As Object, e As EventArgs) Handles menuMultiEditing_ItemWisePacking.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Multi Edit Packing"
            butpat = "menuMultiEditing_ItemWisePacking_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' The packing and unit handlers call unloadframe before disabling the main form, which is
        ' the reverse of the other handlers' order. Both open ItemGroupListForm in "selectgroup"
        ' mode, and meCallFrom names the edit that follows.
        Call unloadframe()
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        ItemGroupListForm.loadFor = "selectgroup"
        ItemGroupListForm.meCallFrom = "itemwisepacking"
        ShadowForm2.ShadoAlign(ItemGroupListForm)
        ItemGroupListForm.DGV.Focus()
        ' If the group grid has no rows once the form is aligned and focused, the list is closed
        ' straight away.
        If ItemGroupListForm.DGV.Rows.Count <= 0 Then ItemGroupListForm.Close()
    End Sub
    Private Sub menuMultiEditing_ItemWiseUnit_Click(sender As Object, e As EventArgs) Handles menuMultiEditing_ItemWiseUnit.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Multi Edit Unit"
            butpat = "menuMultiEditing_ItemWiseUnit_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Call unloadframe()
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        ItemGroupListForm.loadFor = "selectgroup"
        ' meCallFrom is "itemwiseunit" here; everything else matches the packing handler.
        ItemGroupListForm.meCallFrom = "itemwiseunit"
        ShadowForm2.ShadoAlign(ItemGroupListForm)
        ItemGroupListForm.DGV.Focus()
        If ItemGroupListForm.DGV.Rows.Count <= 0 Then ItemGroupListForm.Close()
    End Sub
    ''' <summary>
    ''' Public, unlike the other handlers. It builds a new AllLedgerFormNew in "gstin" mode in the
    ''' next newAllLedgerForm slot, and calls Refresh and updateAlllist before the form is shown so
    ''' the row count can be checked first.
    ''' </summary>
    Public Sub menuMultiEditing_PartyGSTIN_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles menuMultiEditing_PartyGSTIN.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Multi Edit GSTIN of Ledger"
            butpat = "menuMultiEditing_PartyGSTIN_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        alIndex = alIndex + 1
        newAllLedgerForm(alIndex) = New AllLedgerFormNew
        newAllLedgerForm(alIndex).myRecord = "gstin"
        newAllLedgerForm(alIndex).Refresh()
        newAllLedgerForm(alIndex).updateAlllist()
        If newAllLedgerForm(alIndex).DGV.Rows.Count > 0 Then
            newAllLedgerForm(alIndex).Show()
            newAllLedgerForm(alIndex).DGV.Focus()
            ' DGV_SelectionChanged is called by hand with the grid as sender, so the first
            ' selected row is processed without user input. unloadframe runs only after the form
            ' is showing.
            newAllLedgerForm(alIndex).DGV_SelectionChanged(newAllLedgerForm(alIndex).DGV, New System.EventArgs())
            Call unloadframe()
        Else
            MsgBox("NO RECORD FOUND")
            ' With no rows, the form is closed and alIndex is stepped back so the slot is reused.
            ' For example, 4 becomes 5 and then returns to 4. The main form is then re-enabled,
            ' activated and focused.
            newAllLedgerForm(alIndex).Close()
            alIndex = alIndex - 1
            Me.Enabled = True
            Me.Activate()
            Me.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The bill and voucher handlers share ReArrangeBillNoForm over ReportShadowForm, and only
    ''' meLoadas ("bill" or "voucher") differs. Both shortcut captions read "Re-Arrange", so butpat
    ''' is what distinguishes them.
    ''' </summary>
    Private Sub menuReArrangeBillNo_Click(sender As Object, e As EventArgs) Handles menuReArrangeBillNo.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Re-Arrange"
            butpat = "menuReArrangeBillNo_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        Call unloadframe()
        ReportShadowForm.Close()
        ReportShadowForm.Show()
        ReArrangeBillNoForm.meLoadas = "bill"
        ReportShadowForm.ShadoAlign(ReArrangeBillNoForm)
        ReArrangeBillNoForm.txtTask.Focus()
    End Sub
    Private Sub menuReArrangeVoucherNo_Click(sender As Object, e As EventArgs) Handles menuReArrangeVoucherNo.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Re-Arrange"
            butpat = "menuReArrangeVoucherNo_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        Call unloadframe()
        ReportShadowForm.Close()
        ReportShadowForm.Show()
        ReArrangeBillNoForm.meLoadas = "voucher"
        ReportShadowForm.ShadoAlign(ReArrangeBillNoForm)
        ReArrangeBillNoForm.txtTask.Focus()
    End Sub
End Class
