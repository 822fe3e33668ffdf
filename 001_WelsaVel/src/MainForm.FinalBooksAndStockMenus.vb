' Menu handlers on the main form that open accounting reports (ledger lists, bank reconciliation,
' trial balance, profit and loss, balance sheet, group summary, form issue/receipt, VAT and GST)
' and stock status views. Most handlers first test shortClick; when it is 1 they only record a
' caption in Shortcut_ButtonForm and the handler's name in butpat, then return without opening
' anything. Otherwise they disable the main form and open the target, either as a shared default
' form instance or in the next slot of an indexed form array whose counter is raised first. The
' stock handlers branch on Setting.Store. When it is not "01", StockStatusForm is shown disabled
' and MultiStoreForm is raised over ShadowForm3 to pick a store. When it is "01", the list either
' loads at once or an item group picker comes first.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Math
Imports System.Media
Imports System.Xml.XPath

Imports Newtonsoft.Json
Imports System.Xml.Serialization
Imports System.Web
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports MimeKit
Imports Google.Apis.Services


Imports TaxProEWB.API
Imports TaxProEInvoice.API


Partial Friend Class mainform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a new ledger list with myRecord "multiprint". It is shown only when its grid has rows;
    ''' otherwise its array slot is given back.
    ''' </summary>
    Public Sub menuMultiPrintingLedger_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuMultiPrintingLedger.Click
        ' With shortClick at 1 the click is being recorded for a shortcut button. The caption goes
        ' to Text1 and the handler name to butpat, and no report opens.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Multi Printing Ledger"
            butpat = "menuMultiPrintingLedger_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

            Exit Sub
        End If
        ' The main form is disabled before the child form opens. This handler re-enables it only
        ' on the empty-result path below.
        Me.Enabled = False
        ' The counter is raised before construction so the form lands in a fresh slot. For
        ' example, with alIndex at 2 the new form is stored at newAllLedgerForm(3).
        alIndex += 1
        newAllLedgerForm(alIndex) = New AllLedgerFormNew()
        newAllLedgerForm(alIndex).myRecord = "multiprint"
        newAllLedgerForm(alIndex).Refresh()
        ' updateAlllist fills DGV, and the row count right after it decides whether the form is
        ' shown or discarded.
        newAllLedgerForm(alIndex).updateAlllist()

        If newAllLedgerForm(alIndex).DGV.Rows.Count > 0 Then

            newAllLedgerForm(alIndex).Show()
            newAllLedgerForm(alIndex).DGV.Focus()

            ' Calls the grid's SelectionChanged handler directly with DGV as sender, so its logic
            ' runs once for the initial selection without waiting for a raised event.
            newAllLedgerForm(alIndex).DGV_SelectionChanged(newAllLedgerForm(alIndex).DGV, New System.EventArgs)
            unloadframe()
            Exit Sub
        Else
            MsgBox("NO RECORD FOUND")
            ' On an empty list the form is closed and alIndex is decremented so the slot is
            ' reused. For example, 3 goes back to 2 and the next open again uses slot 3. The main
            ' form is then re-enabled and refocused.
            newAllLedgerForm(alIndex).Close()
            alIndex -= 1
            Me.Enabled = True
            Me.Activate()
            Me.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the multi printing ledger, but the ledger list is loaded with myRecord "Bank".
    ''' </summary>
    Private Sub menuBankReconciliation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuBankReconciliation.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Bank Reconciliation"
            butpat = "menuBankReconciliation_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

            Exit Sub
        End If
        Me.Enabled = False
        alIndex += 1
        newAllLedgerForm(alIndex) = New AllLedgerFormNew()
        newAllLedgerForm(alIndex).myRecord = "Bank"
        newAllLedgerForm(alIndex).Refresh()
        newAllLedgerForm(alIndex).updateAlllist()

        If newAllLedgerForm(alIndex).DGV.Rows.Count > 0 Then

            newAllLedgerForm(alIndex).Show()
            newAllLedgerForm(alIndex).DGV.Focus()

            newAllLedgerForm(alIndex).DGV_SelectionChanged(newAllLedgerForm(alIndex).DGV, New System.EventArgs)
            unloadframe()
            Exit Sub
        Else
            MsgBox("NO RECORD FOUND")
            newAllLedgerForm(alIndex).Close()
            alIndex -= 1
            Me.Enabled = True
            Me.Activate()
            Me.Focus()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Trial balance calls unloadframe before opening, then stores the new TrialBalanceForm in the
    ''' next newTrialBalanceForm slot by raising tbInd. Its meLoadFrom is set to this form's Name.
    ''' </summary>
    Public Sub menuTrialBalance_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuTrialBalance.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Trial Balance"
            butpat = "menuTrialBalance_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()

        tbInd += 1
        newTrialBalanceForm(tbInd) = New TrialBalanceForm
        newTrialBalanceForm(tbInd).meLoadFrom = Me.Name
        newTrialBalanceForm(tbInd).Show()
    End Sub

    ''' <summary>
    ''' Unlike the trial balance, this handler does not call unloadframe, and it sets meLoadFrom to
    ''' the literal "mainform" instead of Me.Name.
    ''' </summary>
    Public Sub menuPandL_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuPandL.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Profit and Loss"
            butpat = "menuPandL_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

            Exit Sub
        End If
        Me.Enabled = False

        plInd += 1
        newProfitLossForm(plInd) = New ProfitLossForm
        newProfitLossForm(plInd).meLoadFrom = "mainform"
        newProfitLossForm(plInd).Show()
    End Sub


    Public Sub menuBalanceSheet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuBalanceSheet.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Balance Sheet"
            butpat = "menuBalanceSheet_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

            Exit Sub
        End If
        Me.Enabled = False

        bsInd += 1
        newBalanceSheetForm(bsInd) = New BalanceSheetForm
        newBalanceSheetForm(bsInd).meLoadFrom = Me.Name
        ' The expand level setting goes through Val and then CInt. Non-numeric text becomes 0, and
        ' "2.5" becomes 2 under CInt's round-half-to-even rule.
        newBalanceSheetForm(bsInd).ALTkey = CInt(Val(uset_BalanceSheetExpandLavel))
        newBalanceSheetForm(bsInd).Show()
        ' Only the exact value "V" selects the vertical panel and focuses DGV_VERT. Any other
        ' value shows the horizontal panel with DGV_GP focused. Focus is set after Show so the
        ' controls are on screen.
        If uset_BalanceSheetStyle = "V" Then

            newBalanceSheetForm(bsInd).PanelVerticcle.Visible = True
            newBalanceSheetForm(bsInd).DGV_VERT.Focus()

        Else

            newBalanceSheetForm(bsInd).PanelHorizontal.Visible = True
            newBalanceSheetForm(bsInd).DGV_GP.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Opens a group summary in the next newGroupSummeryForm slot after unloadframe, following the
    ''' same pattern as the trial balance.
    ''' </summary>
    Private Sub menuGroupSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuGroupSummary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Group Summery"
            butpat = "menuGroupSummary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()

        gsInd += 1
        newGroupSummeryForm(gsInd) = New GroupSummeryForm
        newGroupSummeryForm(gsInd).meLoadFrom = Me.Name
        newGroupSummeryForm(gsInd).Show()
    End Sub

    Private Sub menuTCSMonthlySummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuTCSMonthlySummary.Click
    End Sub

    ''' <summary>
    ''' Shows the register in "cformisu" mode, disabled, and then opens a period selector in a new
    ''' newSelectPeriodForm slot to collect the date range. The selector's meFocusTo is the
    ''' register's DGVN grid.
    ''' </summary>
    Private Sub menuFormIssRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFormIssRec.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Form Issue/Receipt"
            butpat = "menuFormIssRec_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

            Exit Sub
        End If
        Me.Enabled = False
        SalePurchaseRegisterForm.meLoadAs = "cformisu"
        SalePurchaseRegisterForm.myFormName = "cformisu"
        SalePurchaseRegisterForm.meLoadFrom = Me.Name
        SalePurchaseRegisterForm.Show()
        SalePurchaseRegisterForm.Align_DGV_PurchaseForms()
        SalePurchaseRegisterForm.Refresh()
        ' The register stays disabled while the period selector sits above it, so input goes to
        ' the selector.
        SalePurchaseRegisterForm.Enabled = False

        spIndex += 1
        newSelectPeriodForm(spIndex) = New Selectperiodform
        newSelectPeriodForm(spIndex).myWork = "cformisu"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        newSelectPeriodForm(spIndex).myFormName = "cformisu"
        newSelectPeriodForm(spIndex).meFocusTo = SalePurchaseRegisterForm.DGVN

        ' A new ShadowForm is created in the next newShadowForm slot. Its ShadoAlign is called
        ' only after the selector's date boxes are filled.
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()

        ' The period defaults to the financial year bounds, written as two-digit day, two-digit
        ' month and four-digit year separated by dashes.
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")


        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub


    ''' <summary>
    ''' VAT forms reuse the default VatandSTForm instance in "vat" mode. A new shadow slot is used,
    ''' and focus starts on the state combo.
    ''' </summary>
    Private Sub menuVATFORMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuVATFORMS.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "VAT Forms"
            butpat = "menuVATFORMS_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

            Exit Sub
        End If
        Me.Enabled = False
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()

        VatandSTForm.meLoadAs = "vat"
        newShadowForm(IndexShadow).ShadoAlign(VatandSTForm)
        VatandSTForm.cmbState.Focus()
    End Sub


    Private Sub menuGSTform_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuGSTform.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "GST Returns"
            butpat = "menuGSTform_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

            Exit Sub
        End If
        ' GST calls unloadframe before disabling the main form, while the VAT handler above does
        ' not.
        unloadframe()
        Me.Enabled = False
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()

        VatAndSTListForm.meLoadAs = "gst"
        VatAndSTListForm.myState = ""
        newShadowForm(IndexShadow).ShadoAlign(VatAndSTListForm)
        ' Focus is set on DGVN and then on DGV, so DGV ends up holding focus.
        VatAndSTListForm.DGVN.Focus()
        VatAndSTListForm.DGV.Focus()
    End Sub
    Private Sub MenuStockMovementAnalysis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuStockMovementAnalysis.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Stock Movement"
            butpat = "MenuStockMovementAnalysis_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

            Exit Sub
        End If
        Me.Enabled = False


        ' Any store code other than "01" goes through the store picker. StockStatusForm is shown
        ' with myLoadList "available_total" but disabled, and MultiStoreForm is raised over
        ' ShadowForm3. Both of MultiStoreForm's meCallTo and meFocusTo point back to the main
        ' form.
        If Setting.Store <> "01" Then
            StockStatusForm.myLoadList = "available_total"
            StockStatusForm.Show()
            StockStatusForm.Enabled = False

            ' ShadowForm3 is closed and then shown again, so each opening starts from a freshly
            ' shown shadow instance.
            ShadowForm3.Close()
            ShadowForm3.Show()

            MultiStoreForm.meLoadAs = "multi_StockStatus"
            MultiStoreForm.meCallTo = Me
            MultiStoreForm.meFocusTo = Me

            ShadowForm3.ShadoAlign(MultiStoreForm)
            MultiStoreForm.DGV.Focus()

            ' If the store picker has no rows, the picker and its shadow are closed and the
            ' handler returns without calling updateAlllist on the stock list.
            If MultiStoreForm.DGV.Rows.Count <= 0 Then
                ShadowForm3.Close()
                MultiStoreForm.Close()
                Exit Sub
            End If
        Else
            ' On store "01" no picker is needed, so the stock list loads immediately through
            ' updateAlllist.
            StockStatusForm.myLoadList = "available_total"
            StockStatusForm.Show()
            StockStatusForm.updateAlllist()

        End If
    End Sub
    Private Sub WholeTotalStockMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WholeTotalStockMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Total Stock"
            butpat = "WholeTotalStockMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

            Exit Sub
        End If
        ' Stock views open only when MaintainStockItems is "Y". Any other value opens a new item
        ' list in "itemedit" mode in the next newItemListForm slot instead.
        If Setting.MaintainStockItems = "Y" Then
            Me.Enabled = False

            If Setting.Store <> "01" Then

                StockStatusForm.myLoadList = "whole_total"
                StockStatusForm.Show()
                StockStatusForm.Enabled = False

                ShadowForm3.Close()
                ShadowForm3.Show()

                MultiStoreForm.meLoadAs = "multi_StockStatus"
                MultiStoreForm.meCallTo = Me
                MultiStoreForm.meFocusTo = Me

                ShadowForm3.ShadoAlign(MultiStoreForm)
                MultiStoreForm.DGV.Focus()

                If MultiStoreForm.DGV.Rows.Count <= 0 Then
                    ShadowForm3.Close()
                    MultiStoreForm.Close()
                    Exit Sub
                End If
            Else
                StockStatusForm.myLoadList = "whole_total"
                StockStatusForm.Show()

                StockStatusForm.updateAlllist()

            End If

        Else
            unloadframe()
            Me.Enabled = False

            ' The shared ShadowForm is closed and reshown before ShadoAlign positions the item
            ' list on it.
            ShadowForm.Close()
            ShadowForm.Show()

            ifIndex += 1
            newItemListForm(ifIndex) = New itemform

            newItemListForm(ifIndex).meLoadAs = "itemedit"

            ShadowForm.ShadoAlign(newItemListForm(ifIndex))
        End If
    End Sub
    ''' <summary>
    ''' Group stock disables StockStatusForm before branching, so both paths leave it shown but
    ''' disabled with myLoadList "whole_group".
    ''' </summary>
    Private Sub WholeGroupStockMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WholeGroupStockMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Group Stock"
            butpat = "WholeGroupStockMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

            Exit Sub
        End If
        Me.Enabled = False

        StockStatusForm.myLoadList = "whole_group"
        StockStatusForm.Show()
        StockStatusForm.Enabled = False

        If Setting.Store <> "01" Then
            ShadowForm3.Close()
            ShadowForm3.Show()

            MultiStoreForm.meLoadAs = "multi_StockStatus"
            MultiStoreForm.meCallTo = Me
            MultiStoreForm.meFocusTo = Me

            ShadowForm3.ShadoAlign(MultiStoreForm)
            MultiStoreForm.DGV.Focus()

            If MultiStoreForm.DGV.Rows.Count <= 0 Then
                ShadowForm3.Close()
                MultiStoreForm.Close()
                Exit Sub
            End If
        Else
            ' For store "01" the user picks an item group first. ItemGroupListForm opens in
            ' "selectgroup" mode with meCallFrom "stockstatus", over ShadowForm2.
            ShadowForm2.Close()
            ShadowForm2.Show()

            ItemGroupListForm.loadFor = "selectgroup"
            ItemGroupListForm.meCallFrom = "stockstatus"

            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()

            ' If no groups are listed, only ItemGroupListForm is closed before returning.
            If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                ItemGroupListForm.Close()
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Batch stock follows the group stock flow with myLoadList "whole_batch", including the item
    ''' group picker on store "01".
    ''' </summary>
    Private Sub WholeBatchStockMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WholeBatchStockMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Batch Stock"
            butpat = "WholeBatchStockMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

            Exit Sub
        End If
        Me.Enabled = False
        StockStatusForm.myLoadList = "whole_batch"
        StockStatusForm.Show()
        StockStatusForm.Enabled = False

        If Setting.Store <> "01" Then
            ShadowForm3.Close()
            ShadowForm3.Show()

            MultiStoreForm.meLoadAs = "multi_StockStatus"
            MultiStoreForm.meCallTo = Me
            MultiStoreForm.meFocusTo = Me

            ShadowForm3.ShadoAlign(MultiStoreForm)
            MultiStoreForm.DGV.Focus()

            If MultiStoreForm.DGV.Rows.Count <= 0 Then
                ShadowForm3.Close()
                MultiStoreForm.Close()
                Exit Sub
            End If
        Else
            ShadowForm2.Close()
            ShadowForm2.Show()

            ItemGroupListForm.loadFor = "selectgroup"
            ItemGroupListForm.meCallFrom = "stockstatus"

            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()

            If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                ItemGroupListForm.Close()
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the stock movement handler with "available_total". The caption "Total Stock"
    ''' is shared with the whole-stock menu, and only butpat tells the two apart.
    ''' </summary>
    Private Sub AvailableTotalStockMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AvailableTotalStockMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Total Stock"
            butpat = "AvailableTotalStockMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

            Exit Sub
        End If
        Me.Enabled = False

        If Setting.Store <> "01" Then
            StockStatusForm.myLoadList = "available_total"
            StockStatusForm.Show()

            StockStatusForm.Enabled = False

            ShadowForm3.Close()
            ShadowForm3.Show()

            MultiStoreForm.meLoadAs = "multi_StockStatus"
            MultiStoreForm.meCallTo = Me
            MultiStoreForm.meFocusTo = Me

            ShadowForm3.ShadoAlign(MultiStoreForm)
            MultiStoreForm.DGV.Focus()

            If MultiStoreForm.DGV.Rows.Count <= 0 Then
                ShadowForm3.Close()
                MultiStoreForm.Close()
                Exit Sub
            End If
        Else
            StockStatusForm.myLoadList = "available_total"
            StockStatusForm.Show()

            StockStatusForm.updateAlllist()

        End If

    End Sub
    ''' <summary>
    ''' Available group stock mirrors the whole group flow but sets myLoadList to "available_group".
    ''' It uses the same store picker or item group picker depending on Setting.Store.
    ''' </summary>
    Private Sub AvailableGroupStockMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AvailableGroupStockMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Group Stock"
            butpat = "AvailableGroupStockMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True

            Exit Sub
        End If
        Me.Enabled = False
        StockStatusForm.myLoadList = "available_group"
        StockStatusForm.Show()
        StockStatusForm.Enabled = False

        If Setting.Store <> "01" Then
            ShadowForm3.Close()
            ShadowForm3.Show()

            MultiStoreForm.meLoadAs = "multi_StockStatus"
            MultiStoreForm.meCallTo = Me
            MultiStoreForm.meFocusTo = Me

            ShadowForm3.ShadoAlign(MultiStoreForm)
            MultiStoreForm.DGV.Focus()

            If MultiStoreForm.DGV.Rows.Count <= 0 Then
                ShadowForm3.Close()
                MultiStoreForm.Close()
                Exit Sub
            End If
        Else
            ShadowForm2.Close()
            ShadowForm2.Show()

            ItemGroupListForm.loadFor = "selectgroup"
            ItemGroupListForm.meCallFrom = "stockstatus"

            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()

            If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                ItemGroupListForm.Close()
                Exit Sub
            End If
        End If

    End Sub



End Class
