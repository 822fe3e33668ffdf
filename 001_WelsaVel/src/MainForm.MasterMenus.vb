' Menu handlers on the main form open the master-data dialogs for items, item groups, categories,
' stores, HSN/SAC codes, kitchen master, ledgers and sale/purchase ledgers. Each handler first
' checks shortClick, and when it is 1 it only hands a caption and its own handler name to the
' shortcut form. Otherwise it disables the main form, closes and reshows a shared shadow form (or
' creates a new one), sets mode fields such as meLoadAs, loadFor or CheckCategary on the target
' form, passes that form to ShadoAlign and moves focus into it. The add handlers for items,
' groups, categories and ledgers first read a UserPower.MasterMenu field, and when it holds "N" or
' "H" they open StopForm instead. Item, ledger and HSN/SAC lists get a new form instance per click
' in module arrays, while the other handlers reuse one shared form each.
Partial Class mainform
    Inherits System.Windows.Forms.Form

#Region "Item Menu Code"

    Sub itemadd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles itemadd.Click
        ' When shortClick is 1 the click opens nothing: the caption goes into
        ' Shortcut_ButtonForm.Text1, the handler's name is stored in butpat, and the handler
        ' exits. Every handler in this file opens with this same block, each with its own caption
        ' and name.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Add Item"
            butpat = "itemadd_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' A UserPower.MasterMenu.ItemAdd value of "N" or "H" sends the user to StopForm under
        ' WaitShadow instead of the item editor, and any other value opens the editor.
        If UserPower.MasterMenu.ItemAdd = "N" Or UserPower.MasterMenu.ItemAdd = "H" Then
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            ' StopForm gets the main form object both as the form it came from and as the form to
            ' give focus back to.
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
        Else
            Me.Enabled = False
            ' Closing before Show means a shadow left open by an earlier dialog is not reused as
            ' is; for a VB default form instance, a closed form is replaced by a new instance on
            ' its next access.
            ShadowForm.Close()
            ShadowForm.Show()
            ' The editor receives its caller as a name string and its mode as "itemadd", and both
            ' are set before ShadoAlign receives the form.
            itemeditform.meLoadFrom = Me.Name
            itemeditform.meLoadAs = "itemadd"
            ShadowForm.ShadoAlign(itemeditform)
            itemeditform.txtContinue.Focus()
        End If
    End Sub

    Sub itemedit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles itemedit.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Edit Item"
            butpat = "itemedit_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Unlike item add, item edit has no permission check and calls unloadframe before
        ' disabling the main form.
        unloadframe()
        Me.Enabled = False
        ShadowForm.Close()
        ShadowForm.Show()

        ' Each edit or delete click creates a new itemform in the next slot of newItemListForm
        ' instead of reusing a default instance, so several item lists can exist at once; with
        ' ifIndex at 3 the new form goes into slot 4. ifIndex is only ever increased in this file.
        item_module.ifIndex += 1
        item_module.newItemListForm(ifIndex) = New itemform
        item_module.newItemListForm(ifIndex).meLoadAs = "itemedit"
        ShadowForm.ShadoAlign(item_module.newItemListForm(ifIndex))
    End Sub

    Sub itemdelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles itemdelete.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Delete Item"
            butpat = "itemdelete_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        item_module.ifIndex += 1
        item_module.newItemListForm(ifIndex) = New itemform
        item_module.newItemListForm(ifIndex).meLoadAs = "itemdel"
        ShadowForm.Close()
        ShadowForm.Show()
        ShadowForm.ShadoAlign(item_module.newItemListForm(ifIndex))
        ' The grid's row count is read only after ShadoAlign has received the form; with zero rows
        ' the list and its shadow are closed and the main form is enabled again, so no empty
        ' delete list stays open, and with one or more rows the list is shown.
        If item_module.newItemListForm(ifIndex).DGV.Rows.Count < 1 Then
            item_module.newItemListForm(ifIndex).Close()
            ShadowForm.Close()
            Me.Enabled = True
        Else
            item_module.newItemListForm(ifIndex).Show()
        End If
    End Sub

    Private Sub menuImportProductFromServer_Click(sender As Object, e As EventArgs) Handles menuImportProductFromServer.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Item"
            butpat = "menuImportProductFromServer_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        'dont close current form
        Me.Enabled = False
        unloadframe()

        'dont show shadow
        SupplierUploadedItemsForm.meLoadAs = "import"
        ' The main form stays disabled while SupplierUploadedItemsForm is open; this handler never
        ' turns it back on.
        SupplierUploadedItemsForm.Show()
    End Sub

#End Region

#Region "Group Menu Code (ItemGroup)"

    Sub groupaddmenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles groupaddmenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Add Group"
            butpat = "groupaddmenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Groups use the same permission check as items, this time with GroupAdd; when allowed,
        ' newgroupform opens in mode "add" under ShadowForm3 with focus in the group name box.
        If UserPower.MasterMenu.GroupAdd = "N" Or UserPower.MasterMenu.GroupAdd = "H" Then
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
        Else
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            newgroupform.meLoadAs = "add"
            ShadowForm3.ShadoAlign(newgroupform)
            newgroupform.txtGroupName.Focus()
        End If
    End Sub

    Sub groupdeletemenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles groupdeletemenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Delete Groups"
            butpat = "groupdeletemenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        ' Group delete and group edit share ItemGroupListForm and ShadowForm2, and only loadFor
        ' ("delete" or "edit") tells the list which action to take, so it is set before ShadoAlign
        ' receives the list.
        ItemGroupListForm.loadFor = "delete"
        ShadowForm2.ShadoAlign(ItemGroupListForm)
        ItemGroupListForm.DGV.Focus()
    End Sub

    Sub groupeditmenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles groupeditmenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Edit Groups"
            butpat = "groupeditmenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        ItemGroupListForm.loadFor = "edit"
        ShadowForm2.ShadoAlign(ItemGroupListForm)
        ItemGroupListForm.DGV.Focus()
    End Sub

#End Region

#Region "Categary Menu Code (Categary in Item)"

    Sub catgMastAddMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Add Categary"
            butpat = "catgMastAddMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        If UserPower.MasterMenu.CatgAdd = "N" Or UserPower.MasterMenu.CatgAdd = "H" Then
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
        Else
            Me.Enabled = False
            ' CheckCategary carries the category action as a number: 1 for add here, 2 for edit
            ' and 3 for delete in the handlers below.
            CheckCategary = 1
            ShadowForm3.Close()
            ShadowForm3.Show()
        End If
    End Sub

    Sub catgMastDeleteMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Delete Categary"
            butpat = "catgMastDeleteMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        CheckCategary = 3
        ShadowForm2.Close()
        ShadowForm2.Show()
        ShadowForm2.ShadoAlign(categaryListForm)
        ' As with item delete, an empty category list is closed at once and the main form is
        ' enabled again; otherwise focus goes to its grid.
        If categaryListForm.DGV.Rows.Count > 0 Then

            categaryListForm.DGV.Focus()

        Else
            categaryListForm.Close()
            Me.Enabled = True
        End If
    End Sub

    Sub catgMastEditMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles catgMastEditMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Modify Categary"
            butpat = "catgMastEditMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        CheckCategary = 2
        ShadowForm2.Close()
        ShadowForm2.Show()
        ' Category edit, unlike category delete, also sets meLoadAs to "catEdit" on the shared
        ' list form before ShadoAlign receives it.
        categaryListForm.meLoadAs = "catEdit"
        ShadowForm2.ShadoAlign(categaryListForm)
        If categaryListForm.DGV.Rows.Count > 0 Then
            categaryListForm.DGV.Focus()
        Else
            categaryListForm.Close()
            Me.Enabled = True
        End If
    End Sub

    Private Sub menuStoreList_Click(sender As Object, e As EventArgs) Handles menuStoreList.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Store List"
            butpat = "menuStoreList_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        unloadframe()
        Me.Enabled = False
        Me.Focus()
        ShadowForm3.Close()
        ShadowForm3.Show()
        ' MultiStoreForm receives the main form's name as meLoadAs and the main form object itself
        ' as both meCallTo and meFocusTo.
        MultiStoreForm.meLoadAs = Me.Name
        MultiStoreForm.meCallTo = Me
        MultiStoreForm.meFocusTo = Me
        ShadowForm3.ShadoAlign(MultiStoreForm)
        MultiStoreForm.DGV.Focus()
    End Sub

    Private Sub menuHSNSACcodeList_Click(sender As Object, e As EventArgs) Handles menuHSNSACcodeList.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "HSN/SAC List"
            butpat = "menuHSNSACcodeList_Click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        unloadframe()
        Me.Enabled = False
        Me.Focus()

        ' Each HSN/SAC click creates both a new HsnSacListForm and a new ShadowForm in the
        ' newHSNSACList and newShadowForm arrays, and hsnIndex and IndexShadow advance separately;
        ' for example, with hsnIndex 2 and IndexShadow 5 the list goes into slot 3 and its shadow
        ' into slot 6.
        hsnIndex += 1
        newHSNSACList(hsnIndex) = New HsnSacListForm
        newHSNSACList(hsnIndex).meCallFrom = Me.Name
        newHSNSACList(hsnIndex).loadFor = "edit"
        IndexShadow = IndexShadow + 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newShadowForm(IndexShadow).ShadoAlign(newHSNSACList(hsnIndex))
        ' Show comes before load_HSNLIST and DGV.Focus because a WinForms control accepts focus
        ' only while it is visible, so the grid is filled and focused once the form is on screen.
        newHSNSACList(hsnIndex).Show()
        newHSNSACList(hsnIndex).load_HSNLIST()
        newHSNSACList(hsnIndex).DGV.Focus()
    End Sub

    Private Sub MenuKitchenMaster_Click(sender As Object, e As EventArgs) Handles MenuKitchenMaster.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Kitchen Master"
            butpat = "MenuKitchenMaster_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        unloadframe()
        Me.Enabled = False
        Me.Focus()
        ShadowForm3.Close()
        ShadowForm3.Show()
        ' Kitchen master follows the store-list pattern: the caller's name goes into meLoadAs and
        ' the form object into meCallTo and meFocusTo, with the list shown over ShadowForm3.
        KitchenMasterListForm.meLoadAs = Me.Name
        KitchenMasterListForm.meCallTo = Me
        KitchenMasterListForm.meFocusTo = Me
        ShadowForm3.ShadoAlign(KitchenMasterListForm)
        KitchenMasterListForm.DGV.Focus()
    End Sub

#End Region

#Region "Ledger Menu Code"

    Public Sub ledadd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ledadd.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Add Ledger"
            butpat = "ledadd_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Ledger add uses the same permission check with LedgerAdd; when allowed, addledgerform
        ' opens in mode "add" under ShadowForm1 with focus in txtLName.
        If UserPower.MasterMenu.LedgerAdd = "N" Or UserPower.MasterMenu.LedgerAdd = "H" Then
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)

        Else
            Me.Enabled = False
            ShadowForm1.Close()
            ShadowForm1.Show()
            addledgerform.meLoadAs = "add"
            ShadowForm1.ShadoAlign(addledgerform)
            addledgerform.txtLName.Focus()
        End If
    End Sub

    Public Sub leddel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles leddel.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Delete Ledger"
            butpat = "leddel_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' real is a shared value set to "All" just before it is trimmed and passed to
        ' saveformload, so the new ledger list always loads with "All" here.
        real = "All"
        ShadowForm.Close()
        ShadowForm.Show()
        ' Like the item lists, each ledger delete or edit click puts a new ledgerform into the
        ' next newLedgerForm slot, indexed by transactionmodule.ledIndex, and sets its mode before
        ' ShadoAlign and saveformload run.
        transactionmodule.ledIndex += 1
        transactionmodule.newLedgerForm(ledIndex) = New ledgerform
        transactionmodule.newLedgerForm(ledIndex).meLoadAs = "del"
        ShadowForm.ShadoAlign(transactionmodule.newLedgerForm(ledIndex))
        transactionmodule.newLedgerForm(ledIndex).saveformload(Trim(real))
        transactionmodule.newLedgerForm(ledIndex).DGV.Focus()
    End Sub

    Public Sub lededit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lededit.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Edit Ledger"
            butpat = "lededit_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        real = "All"
        ShadowForm.Close()
        ShadowForm.Show()
        transactionmodule.ledIndex += 1
        transactionmodule.newLedgerForm(ledIndex) = New ledgerform
        transactionmodule.newLedgerForm(ledIndex).meLoadAs = "edit"
        ShadowForm.ShadoAlign(transactionmodule.newLedgerForm(ledIndex))
        ' Ledger edit differs from ledger delete only in its mode "edit" and in a Refresh of the
        ' new form before saveformload is called.
        transactionmodule.newLedgerForm(ledIndex).Refresh()
        transactionmodule.newLedgerForm(ledIndex).saveformload(Trim(real))
        transactionmodule.newLedgerForm(ledIndex).DGV.Focus()
    End Sub

#End Region

#Region " Sales/ Purchase Menu Code "

    Private Sub menuSalesAdd_Click(sender As Object, e As EventArgs) Handles menuSalesAdd.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Add Sales"
            butpat = "menuSalesAdd_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ShadowForm1.Close()
        ShadowForm1.Show()
        ' One SalePurchaseLedgerAddForm serves both sales and purchases: meLoadAs holds the kind
        ' ("sale" here, "purchase" in purchase add) and meWorkAs holds the action "add", with
        ' focus in txtShortName.
        SalePurchaseLedgerAddForm.meLoadFrom = "mainform"
        SalePurchaseLedgerAddForm.meLoadAs = "sale"
        SalePurchaseLedgerAddForm.meWorkAs = "add"
        ShadowForm1.ShadoAlign(SalePurchaseLedgerAddForm)
        SalePurchaseLedgerAddForm.txtShortName.Focus()
    End Sub

    Private Sub menuSalesEdit_Click(sender As Object, e As EventArgs) Handles menuSalesEdit.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Edit Sales"
            butpat = "menuSalesEdit_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ShadowForm3.Close()
        ShadowForm3.Show()
        ' On SalePurchaseLedgerListForm the roles are swapped: meLoadAs holds the action ("edit"
        ' or "delete") and meLoadFor holds the kind ("sale"), so settings copied between the add
        ' form and the list form must follow each form's own meaning.
        SalePurchaseLedgerListForm.meLoadFrom = "mainform"
        SalePurchaseLedgerListForm.meLoadAs = "edit"
        SalePurchaseLedgerListForm.meLoadFor = "sale"
        ShadowForm3.ShadoAlign(SalePurchaseLedgerListForm)
        SalePurchaseLedgerListForm.DGV.Focus()
    End Sub

    Private Sub menuSalesDelete_Click(sender As Object, e As EventArgs) Handles menuSalesDelete.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Delete Sales"
            butpat = "menuSalesDelete_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ShadowForm3.Close()
        ShadowForm3.Show()
        SalePurchaseLedgerListForm.meLoadFrom = "mainform"
        SalePurchaseLedgerListForm.meLoadAs = "delete"
        SalePurchaseLedgerListForm.meLoadFor = "sale"
        ShadowForm3.ShadoAlign(SalePurchaseLedgerListForm)
        SalePurchaseLedgerListForm.DGV.Focus()
    End Sub

    Private Sub menuPurchaseAdd_Click(sender As Object, e As EventArgs) Handles menuPurchaseAdd.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Add Purchase"
            butpat = "menuPurchaseAdd_Click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ShadowForm1.Close()
        ShadowForm1.Show()
        ' Purchase add differs from sales add only in its shortcut caption and in meLoadAs being
        ' "purchase".
        SalePurchaseLedgerAddForm.meLoadFrom = "mainform"
        SalePurchaseLedgerAddForm.meLoadAs = "purchase"
        SalePurchaseLedgerAddForm.meWorkAs = "add"
        ShadowForm1.ShadoAlign(SalePurchaseLedgerAddForm)
        SalePurchaseLedgerAddForm.txtShortName.Focus()
    End Sub

#End Region

End Class
