' Menu click handlers on the main form either record a menu action for a shortcut button or open
' the matching screen: purchase edit and delete, price lists, opening balances, members and water
' works reports. Each handler first checks the shared shortClick flag. When it is 1, the handler
' only puts a caption into Shortcut_ButtonForm.Text1 and stores its own name in the shared butpat
' string. Otherwise the main form is disabled and the target form is opened, and nothing here
' re-enables it. Several handlers test a UserPower.MasterMenu flag and show StopForm over
' WaitShadow when refused. Setup fields such as meLoadAs, meLoadFrom and meCallTo are set before
' Show or ShadoAlign, and loader and focus calls follow.
Imports System.Data.OleDb

Imports Newtonsoft.Json
Imports Newtonsoft.Json.JsonConvert
Imports Newtonsoft.Json.Formatting
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports System.Xml.Serialization
Imports System.Net.Http

Partial Friend Class mainform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens SalePurchaseLedgerListForm over ShadowForm3 in edit mode for purchases.
    ''' </summary>
    Private Sub menuPurchaesEdit_Click(sender As Object, e As EventArgs) Handles menuPurchaesEdit.Click
        ' A shortClick of 1 means a shortcut is being assigned. The caption goes into Text1,
        ' butpat gets this handler's name, and Text1 is made visible after the shortcut form is
        ' activated.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Edit Sales"
            butpat = "menuPurchaesEdit_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            ' The main form is disabled first and stays disabled when this handler returns.
            ' unloadframe runs before the shadow is reopened.
            Me.Enabled = False
            unloadframe()

            ' Closing ShadowForm3 before showing it reopens the shadow even if an earlier screen
            ' left it open, so ShadoAlign is given a shadow that has just been shown.
            ShadowForm3.Close()
            ShadowForm3.Show()
            ' All three load fields are set before ShadoAlign receives the list form, so the list
            ' already carries edit mode, purchase and its caller when it is aligned.
            SalePurchaseLedgerListForm.meLoadFrom = "mainform"
            SalePurchaseLedgerListForm.meLoadAs = "edit"
            SalePurchaseLedgerListForm.meLoadFor = "purchase"
            ShadowForm3.ShadoAlign(SalePurchaseLedgerListForm)
            SalePurchaseLedgerListForm.DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same sequence as the edit handler. Only meLoadAs "delete" and the recorded
    ''' handler name differ; the caption placed in Text1 is the same.
    ''' </summary>
    Private Sub menuPurchaseDelete_Click(sender As Object, e As EventArgs) Handles menuPurchaseDelete.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Edit Sales"
            butpat = "menuPurchaseDelete_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else


            Me.Enabled = False
            unloadframe()

            ShadowForm3.Close()
            ShadowForm3.Show()
            SalePurchaseLedgerListForm.meLoadFrom = "mainform"
            SalePurchaseLedgerListForm.meLoadAs = "delete"
            SalePurchaseLedgerListForm.meLoadFor = "purchase"
            ShadowForm3.ShadoAlign(SalePurchaseLedgerListForm)
            SalePurchaseLedgerListForm.DGV.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Opens the full price list, choosing the screen by company type, or refuses unless
    ''' GeneralPrice is exactly "Y".
    ''' </summary>
    Private Sub menuPriceListAllItem_Click(sender As Object, e As EventArgs) Handles menuPriceListAllItem.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Price List"
            butpat = "menuPriceListAllItem_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            ' Only the exact value "Y" grants access here. Any other value, such as "N" or "H",
            ' falls to the refusal branch.
            If UserPower.MasterMenu.GeneralPrice = "Y" Then
                ' InStr returns the 1-based position of the substring, or 0 when it is absent. A
                ' company type like "FOREIGN WINE STORE" gives 9 and takes the wine-store branch;
                ' a type without that text uses RateListform.
                If InStr(comptype, "WINE STORE") > 0 Then
                    Me.Enabled = False
                    ' Both meLoadAs and myDataType are set to "rate", and meLoadFrom gets the form
                    ' object itself, all before Show. get_Rates runs after Show and before the
                    ' grid takes focus.
                    WineStoreParchaForm.meLoadAs = "rate"
                    WineStoreParchaForm.myDataType = "rate"
                    WineStoreParchaForm.meLoadFrom = Me
                    WineStoreParchaForm.Show()
                    WineStoreParchaForm.get_Rates()
                    WineStoreParchaForm.DGV.Focus()
                Else
                    ' Unlike the wine-store branch, this path uses no shadow form. meLoadAs "all"
                    ' is set first and load_RateList runs after Show.
                    RateListform.meLoadAs = "all"
                    Me.Enabled = False
                    RateListform.Show()
                    RateListform.load_RateList()
                    RateListform.DGV.Focus()
                End If
            Else
                ' This is the refusal path that every permission check in this file uses.
                ' WaitShadow is reopened, StopForm is given the main form as both meLoadFrom and
                ' meFocusTo, and StopForm is then aligned over the shadow.
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = Me
                WaitShadow.ShadoAlign(StopForm)
            End If
        End If
    End Sub

    ''' <summary>
    ''' RateListform is shown without calling load_RateList. An item-group picker is then aligned
    ''' over ShadowForm2 with loadFor "selectgroup" and meCallFrom "pricelist".
    ''' </summary>
    Private Sub menuPriceListCompany_Click(sender As Object, e As EventArgs) Handles menuPriceListCompany.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Company Price List"
            butpat = "menuPriceListCompany_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            If UserPower.MasterMenu.GeneralPrice = "Y" Then
                RateListform.meLoadAs = "all"
                Me.Enabled = False

                RateListform.Show()

                ShadowForm2.Close()
                ShadowForm2.Show()
                ItemGroupListForm.loadFor = "selectgroup"
                ItemGroupListForm.meCallFrom = "pricelist"
                ShadowForm2.ShadoAlign(ItemGroupListForm)
                ItemGroupListForm.DGV.Focus()
                ' When the group grid has no rows, the picker closes straight away. RateListform
                ' stays shown and the main form stays disabled.
                If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                    ItemGroupListForm.Close()
                End If
            Else
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = Me
                WaitShadow.ShadoAlign(StopForm)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gated by DateWisePrice instead of GeneralPrice. It reuses RateListform with meLoadAs
    ''' "datewise", so one form serves both the all-items and the date-wise lists.
    ''' </summary>
    Public Sub menuRateListDate_Click(eventSender As Object, eventArgs As EventArgs) Handles menuRateListDate.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Price List Date Wise"
            butpat = "menuRateListDate_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            If UserPower.MasterMenu.DateWisePrice = "Y" Then
                RateListform.meLoadAs = "datewise"
                Me.Enabled = False

                RateListform.Show()
                RateListform.load_RateList()
                RateListform.DGV.Focus()
            Else
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = Me
                WaitShadow.ShadoAlign(StopForm)
            End If
        End If
    End Sub


    Private Sub PartyWisePriceListMenu_Click(sender As Object, e As EventArgs) Handles PartyWisePriceListMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Party Price List"
            butpat = "PartyWisePriceListMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            If UserPower.MasterMenu.PartyWisePrice = "Y" Then
                ' partyPriceListForm is shown but disabled, so the ledger form aligned over
                ' ShadowForm next is the enabled window.
                Me.Enabled = False
                partyPriceListForm.Show()

                partyPriceListForm.Enabled = False
                ' The code passed to saveformload is the fixed string "C6", and Trim leaves it
                ' unchanged.
                Dim aliAC As String = "C6"
                ' ledIndex is incremented before use, so each opening stores its new ledgerform in
                ' the next slot and leaves lower slots untouched. The newLedgerForm array must
                ' already reach the new index, or the assignment throws.
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "PartyPriceList"
                ShadowForm.Close()
                ShadowForm.Show()
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                ' saveformload runs only after ShadoAlign has placed the ledger form over the
                ' shadow, and focus moves to its grid last.
                newLedgerForm(ledIndex).saveformload(Trim(aliAC))
                newLedgerForm(ledIndex).DGV.Focus()
            Else
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = Me
                WaitShadow.ShadoAlign(StopForm)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gated by QtyWisePrice. Load_QtyWiseRates runs after Show, with no shadow form involved.
    ''' </summary>
    Private Sub QtyWisePriceListMenu_Click(sender As Object, e As EventArgs) Handles QtyWisePriceListMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Qty wise Price List"
            butpat = "QtyWisePriceListMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            If UserPower.MasterMenu.QtyWisePrice = "Y" Then
                Me.Enabled = False
                PriceListQtyWise.Show()
                PriceListQtyWise.Load_QtyWiseRates()
            Else
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = Me
                WaitShadow.ShadoAlign(StopForm)
            End If
        End If
    End Sub
    ''' <summary>
    ''' No permission flag is read here. meLoadFromForm gets the main form's Name as a string before
    ''' Show, and Load_FormulaList runs afterwards.
    ''' </summary>
    Private Sub menuSetOfItems_Click(sender As Object, e As EventArgs) Handles menuSetOfItems.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Set of Items"
            butpat = "menuSetOfItems_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            setofItemsForm.meLoadFromForm = Me.Name
            setofItemsForm.Show()
            setofItemsForm.Load_FormulaList()
        End If
    End Sub


    ''' <summary>
    ''' The shortcut branch is tested first, so in shortcut mode no permission is consulted.
    ''' </summary>
    Private Sub menuaccountgroupadd_Click(sender As Object, e As EventArgs) Handles menuaccountgroupadd.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "New AcGroup"
            butpat = "menuaccountgroupadd_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

        ElseIf UserPower.MasterMenu.AcGroupAdd = "N" Or UserPower.MasterMenu.AcGroupAdd = "H" Then

            ' Refusal is checked negatively: only "N" or "H" deny. Any other AcGroupAdd value
            ' opens the group list in "new" mode.
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
        Else
            Me.Enabled = False
            accountgrouplistform.meLoadAs = "new"
            accountgrouplistform.Show()
        End If

    End Sub

    ''' <summary>
    ''' Opens the same accountgrouplistform with meLoadAs "modify" and reads no permission flag,
    ''' unlike the add handler.
    ''' </summary>
    Private Sub menuaccountgroupedit_Click(sender As Object, e As EventArgs) Handles menuaccountgroupedit.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Edit AcGroup"
            butpat = "menuaccountgroupedit_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            accountgrouplistform.meLoadAs = "modify"
            accountgrouplistform.Show()
        End If
    End Sub

    ''' <summary>
    ''' Shows the ledger opening balance form with no setup fields and no permission check.
    ''' </summary>
    Public Sub menuLedgerOpening_Click(eventSender As Object, eventArgs As EventArgs) Handles menuLedgerOpening.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Ledger Opening"
            butpat = "menuLedgerOpening_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ledgeropeningbalanceform.Show()
        End If
    End Sub

    ''' <summary>
    ''' Plain stock opening. No StockOpening flag is checked here, unlike the barcode handler below.
    ''' </summary>
    Private Sub menuStockOpening_Click(sender As Object, e As EventArgs) Handles menuStockOpening.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Stock Opening"
            butpat = "menuStockOpening_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ' Any Store setting other than "01" goes through MultiStoreForm first.
            ' ItemOpeningBalanceForm is shown but disabled behind it, and the picker's meLoadAs
            ' carries the opening form's Name.
            If Setting.Store <> "01" Then
                ItemOpeningBalanceForm.Show()
                ItemOpeningBalanceForm.Enabled = False
                ShadowForm3.Close()
                ShadowForm3.Show()

                MultiStoreForm.meLoadAs = ItemOpeningBalanceForm.Name
                MultiStoreForm.meCallTo = Me
                MultiStoreForm.meFocusTo = Me
                ShadowForm3.ShadoAlign(MultiStoreForm)
                MultiStoreForm.DGV.Focus()

                ' An empty store grid closes both ShadowForm3 and the picker, leaving
                ' ItemOpeningBalanceForm shown but disabled.
                If MultiStoreForm.DGV.Rows.Count <= 0 Then
                    ShadowForm3.Close()
                    MultiStoreForm.Close()
                End If


            Else
                ' With Store "01" the store picker is skipped, and ItemList_grid is called
                ' directly after Show.
                ItemOpeningBalanceForm.Show()
                ItemOpeningBalanceForm.ItemList_grid()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Barcode-wise stock opening. After the shortcut check, StockOpening refuses only for "N" or
    ''' "H".
    ''' </summary>
    Private Sub menuStockOpeningBarcode_Click(sender As Object, e As EventArgs) Handles menuStockOpeningBarcode.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Stock Opening: BARCODE"
            butpat = "menuStockOpeningBarcode_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            If UserPower.MasterMenu.StockOpening = "N" Or UserPower.MasterMenu.StockOpening = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                ' On refusal, StopForm sends focus to Buttons.Button0 instead of back to the main
                ' form as the other handlers do.
                StopForm.meFocusTo = Buttons.Button0
                WaitShadow.ShadoAlign(StopForm)
            Else
                Me.Enabled = False
                ' meAsBarcodeWise is set before the store test, so both the multi-store and the
                ' single-store paths open the form with it set.
                ItemOpeningBalanceForm.meAsBarcodeWise = True
                If Setting.Store <> "01" Then
                    ItemOpeningBalanceForm.Show()
                    ItemOpeningBalanceForm.Enabled = False
                    ShadowForm3.Close()
                    ShadowForm3.Show()

                    ' The picker's meLoadAs is the form Name with "BarcodeWise" appended. A Name
                    ' of "ItemOpeningBalanceForm" gives "ItemOpeningBalanceFormBarcodeWise", which
                    ' differs from the value the plain stock opening sends.
                    MultiStoreForm.meLoadAs = ItemOpeningBalanceForm.Name + "BarcodeWise"
                    MultiStoreForm.meCallTo = Me
                    MultiStoreForm.meFocusTo = Me
                    ShadowForm3.ShadoAlign(MultiStoreForm)
                    MultiStoreForm.DGV.Focus()

                    If MultiStoreForm.DGV.Rows.Count <= 0 Then
                        ShadowForm3.Close()
                        MultiStoreForm.Close()
                    End If
                Else
                    ItemOpeningBalanceForm.Show()
                    ' In the single-store path, the grid is disabled, CreateBarcodeDt and
                    ' Shadow("barcode") run, and focus lands on TxtBarcode, in that order.
                    ItemOpeningBalanceForm.DGV.Enabled = False
                    ItemOpeningBalanceForm.CreateBarcodeDt()
                    ItemOpeningBalanceForm.Shadow("barcode")
                    ItemOpeningBalanceForm.TxtBarcode.Focus()
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' No permission check here. meLoadFrom takes the main form's Name as a string, and
    ''' Load_Members runs after Show.
    ''' </summary>
    Private Sub menuMembers_Click(sender As Object, e As EventArgs) Handles menuMembers.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Members"
            butpat = "menuMembers_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            PersonalDirectoryListForm.meLoadFrom = Me.Name
            PersonalDirectoryListForm.meLoadAs = "members"
            PersonalDirectoryListForm.Show()
            PersonalDirectoryListForm.Load_Members()
        End If
    End Sub

    Private Sub menuMembersGroup_Click(sender As Object, e As EventArgs) Handles menuMembersGroups.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Member Group"
            butpat = "menuMembersGroup_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ' The group list gets the main form's Name in meLoadAs and the form object itself in
            ' meLoadFrom, the reverse of how the member list above receives them.
            PersonalDirectoryGroupListForm.meLoadAs = Me.Name
            PersonalDirectoryGroupListForm.meLoadFrom = Me
            PersonalDirectoryGroupListForm.Show()
            PersonalDirectoryGroupListForm.Load_Group()
        End If
    End Sub


    ''' <summary>
    ''' Each water works handler closes and reshows the shared ReportShadowForm, aligns its own
    ''' report form over it, and then focuses one input field of that form, txtFormatReport here.
    ''' </summary>
    Private Sub menuWWMR4_Click(sender As Object, e As EventArgs) Handles menuWWMR4.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "MR-4"
            butpat = "menuWWMR4_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            ReportShadowForm.ShadoAlign(WaterWorksMr4ReportForm)
            WaterWorksMr4ReportForm.txtFormatReport.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Same shadow sequence for the ledger report, with focus going to txtFrom.
    ''' </summary>
    Private Sub menuWWledgers_Click(sender As Object, e As EventArgs) Handles menuWWledgers.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Ledgers"
            butpat = "menuWWledgers_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            ReportShadowForm.ShadoAlign(WaterWorksLedgerReportForm)
            WaterWorksLedgerReportForm.txtFrom.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same shadow sequence for the outstanding report, with focus going to txtAmount.
    ''' </summary>
    Private Sub menuWWOutStanding_Click(sender As Object, e As EventArgs) Handles menuWWOutStanding.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "OutStanding"
            butpat = "menuWWOutStanding_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            ReportShadowForm.ShadoAlign(WaterWorksOutStandigReportForm)
            WaterWorksOutStandigReportForm.txtAmount.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same shadow sequence for the bill generator, with focus going to txtDeposite.
    ''' </summary>
    Private Sub menuWWBillGenerator_Click(sender As Object, e As EventArgs) Handles menuWWBillGenerator.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Bills"
            butpat = "menuWWBillGenerator_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            ReportShadowForm.ShadoAlign(WaterWorksBillGeneratorForm)
            WaterWorksBillGeneratorForm.txtDeposite.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same shadow sequence for WaterWorksDoubleRecForm, with focus going to txtFormatReport.
    ''' </summary>
    Private Sub menuWWDuplicateRecd_Click(sender As Object, e As EventArgs) Handles menuWWDuplicateRecd.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Double Rec"
            butpat = "menuWWDuplicateRecd_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ReportShadowForm.Close()
            ReportShadowForm.Show()
            ReportShadowForm.ShadoAlign(WaterWorksDoubleRecForm)
            WaterWorksDoubleRecForm.txtFormatReport.Focus()
        End If
    End Sub

End Class
