' Menu handlers on the main form that open stock-status reports and the sales and purchase modify
' books. Every handler first checks shortClick: when it is 1, it only stores a caption and its own
' handler name in butpat for the shortcut-button form, and nothing else runs. Otherwise it
' disables the main form and tells a report form which list to build through myLoadList or
' meLoadAs. It then opens a store chooser when Setting.Store is not "01", or an item-group chooser
' when it is. The book handlers instead put a new modifyTransactionform into the next slot of
' shared arrays indexed by mTFind, then fill its dates and run its accept step.
Imports System.Data.Odbc
Imports Microsoft.Win32
Imports Ionic.Zip
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports System.Net.Mail
Imports System.Windows.Forms
Imports System.Net.Http
Imports Newtonsoft.Json
Imports System.Security.Cryptography

Partial Class mainform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the available-batch stock report, using the shoe distributor matrix form when
    ''' Setting.ShoeDistributorsWorking is "Y" and the general stock status form otherwise.
    ''' </summary>
    Private Sub AvailableBatchStockMenu_Click(sender As Object, e As EventArgs) Handles AvailableBatchStockMenu.Click
        ' Shortcut-assignment mode: the caption and the handler name in butpat are handed to
        ' Shortcut_ButtonForm instead of opening the report, and the sub leaves at once.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Batch Stock"
            butpat = "AvailableBatchStockMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
            ' The main form stays disabled while the report and its chooser are open; it is passed
            ' on below as meCallTo and meFocusTo so the chooser has a form to return to.
            Me.Enabled = False
            ' Only the exact value "Y" selects the shoe matrix path; any other value, including an
            ' empty one, takes the StockStatusForm path.
            If Setting.ShoeDistributorsWorking = "Y" Then
                ' Any store code other than "01" must first pick a store, so the matrix form is
                ' shown but kept disabled until the chooser is done.
                If Setting.Store <> "01" Then
                    ShoeDistributorStockMatrixForm.meLoadFrom = Me
                    ShoeDistributorStockMatrixForm.myLoadList = "available_batch"
                    ShoeDistributorStockMatrixForm.Show()
                    ShoeDistributorStockMatrixForm.Enabled = False
                    ' Closing the shadow before showing it means a shadow left open by an earlier
                    ' call is not reused as it stands.
                    ShadowForm3.Close()
                    ShadowForm3.Show()
                    MultiStoreForm.meLoadAs = "multi_StockStatusShoe"
                    MultiStoreForm.meCallTo = Me
                    MultiStoreForm.meFocusTo = Me
                    ' ShadoAlign places the chooser over the shadow; the "multi_StockStatusShoe"
                    ' mode tells it that the caller is the shoe matrix and not StockStatusForm.
                    ShadowForm3.ShadoAlign(MultiStoreForm)
                    MultiStoreForm.DGV.Focus()
                    ' With no stores to list, the chooser and its shadow are closed straight away,
                    ' so the user is not left facing an empty grid.
                    If MultiStoreForm.DGV.Rows.Count <= 0 Then
                        ShadowForm3.Close()
                        MultiStoreForm.Close()
                    End If
                Else
                    ' Store "01" gets the "whole_total" list directly, with no chooser, and the
                    ' matrix form is left enabled.
                    ShoeDistributorStockMatrixForm.meLoadFrom = Me
                    ShoeDistributorStockMatrixForm.myLoadList = "whole_total"
                    ShoeDistributorStockMatrixForm.Show()
                End If
            Else
                ' The general report is shown before any chooser and disabled until a store or
                ' group is picked.
                StockStatusForm.myLoadList = "available_batch"
                StockStatusForm.Show()
                StockStatusForm.Enabled = False
                ' Same rule as the shoe path: a store code other than "01" goes through the
                ' multi-store chooser, and "01" goes through item-group selection.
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
                    End If
                Else
                    ' The group chooser gets loadFor "selectgroup" and meCallFrom "stockstatus",
                    ' so the group it picks can be routed back to the stock status report.
                    ShadowForm2.Close()
                    ShadowForm2.Show()
                    ItemGroupListForm.loadFor = "selectgroup"
                    ItemGroupListForm.meCallFrom = "stockstatus"
                    ShadowForm2.ShadoAlign(ItemGroupListForm)
                    ItemGroupListForm.DGV.Focus()
                    ' An empty group list closes the chooser at once.
                    If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                        ItemGroupListForm.Close()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stock valuation over all stock. Unlike the other stock handlers, store "01" gets no group
    ''' chooser and opens a value filter on the report itself.
    ''' </summary>
    Private Sub ValuationTotalStockMenu_Click(sender As Object, e As EventArgs) Handles ValuationTotalStockMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Total Stock"
            butpat = "ValuationTotalStockMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
            Me.Enabled = False
            ' Stores other than "01" pick a store first, while the report waits disabled.
            If Setting.Store <> "01" Then
                StockStatusForm.myLoadList = "value_total"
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
                End If
            Else
                ' For store "01" the report stays enabled, because the user types straight into
                ' its filter panel.
                StockStatusForm.myLoadList = "value_total"
                StockStatusForm.Show()
                ' The filter panel is made visible, Shadow("value") is called on the report, and
                ' the cursor goes to the stock-value date box, so input starts there.
                StockStatusForm.panelFilter.Visible = True
                StockStatusForm.Shadow("value")
                StockStatusForm.txtStockValueOn.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stock valuation by group; it uses the "value_group" list and the same store-or-group chooser
    ''' logic as the available-batch report.
    ''' </summary>
    Private Sub ValuationGroupStockMenu_Click(sender As Object, e As EventArgs) Handles ValuationGroupStockMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Group Stock"
            butpat = "ValuationGroupStockMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
            Me.Enabled = False
            StockStatusForm.myLoadList = "value_group"
            StockStatusForm.Show()
            StockStatusForm.Enabled = False
            ' A store code other than "01" leads to the store chooser; "01" leads to the
            ' item-group chooser.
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
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stock valuation by batch; the only difference from the group valuation handler is the
    ''' "value_batch" list key.
    ''' </summary>
    Private Sub ValuationBatchStockMenu_Click(sender As Object, e As EventArgs) Handles ValuationBatchStockMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Batch Stock"
            butpat = "ValuationBatchStockMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
            Me.Enabled = False
            StockStatusForm.myLoadList = "value_batch"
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
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tax-wise stock valuation; there is no store check, so every store code goes to the
    ''' item-group chooser.
    ''' </summary>
    Private Sub ValuationTaxStockMenu_Click(sender As Object, e As EventArgs) Handles ValuationTaxStockMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Batch Stock"
            butpat = "ValuationTaxStockMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
            ' The report is shown disabled first, so the group chosen next has an open report to
            ' go to.
            Me.Enabled = False
            StockStatusForm.myLoadList = "value_tax"
            StockStatusForm.Show()
            StockStatusForm.Enabled = False
            ' ShadowForm2 is the backdrop for the group chooser, while ShadowForm3 is only used
            ' with the store chooser.
            ShadowForm2.Close()
            ShadowForm2.Show()
            ItemGroupListForm.loadFor = "selectgroup"
            ItemGroupListForm.meCallFrom = "stockstatus"
            ShadowForm2.ShadoAlign(ItemGroupListForm)
            ItemGroupListForm.DGV.Focus()
            If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                ItemGroupListForm.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Minimum-stock report; the "minimum" key selects the list, and store routing matches the
    ''' other stock reports.
    ''' </summary>
    Private Sub MinimumTotalStockMenu_Click(sender As Object, e As EventArgs) Handles MinimumTotalStockMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Group Stock"
            butpat = "MinimumTotalStockMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
            Me.Enabled = False
            StockStatusForm.myLoadList = "minimum"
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
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maximum-stock report; it is the same as the minimum handler except for the "maximum" key.
    ''' </summary>
    Private Sub MaximumTotalStockMenu_Click(sender As Object, e As EventArgs) Handles MaximumTotalStockMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Group Stock"
            butpat = "MaximumTotalStockMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
            Me.Enabled = False
            StockStatusForm.myLoadList = "maximum"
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
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stock comparison report, routed through the same store-or-group choosers as the other stock
    ''' reports.
    ''' </summary>
    Private Sub menuStockComparisonEVSANO_Click(sender As Object, e As EventArgs) Handles menuStockComparisonEVSANO.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Stock Comapre"
            butpat = "menuStockComparisonEVSANO_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
            Me.Enabled = False
            ' The report mode key is "Evsano", spelled as it stands.
            StockStatusForm.myLoadList = "Evsano"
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
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the sales invoice book for modification, covering the whole financial year, after a
    ''' permission check.
    ''' </summary>
    Private Sub SalesInvoiceInventoryMenu_Click(sender As Object, e As EventArgs) Handles SalesInvoiceInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sale Book Invoice"
            butpat = "SalesInvoiceInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
            Me.Enabled = False
            ' Access is refused when comptype is "PERSONAL ACCOUNTENT" or the user's
            ' SaleBillModify right is "H"; either condition alone is enough.
            If (comptype = "PERSONAL ACCOUNTENT") Or (UserPower.TransactionMenu.SaleBillModify = "H") Then
                ' On refusal the open frame is unloaded and StopForm shows the three-line message
                ' over WaitShadow, with focus sent back to the main form.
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
                ' Each opening takes the next slot. If mTFind was 2, the new window, its heading
                ' and its type "S" all go into slot 3 of the three parallel arrays. This code only
                ' ever moves the counter forward and never frees a slot.
                mTFind = mTFind + 1
                modifyTranHeading(mTFind) = " SALES BOOK"
                modMDIStype(mTFind) = "S"
                ' meChallan False selects invoices; the challan handler uses the same form class
                ' with True.
                modTranForm(mTFind) = New modifyTransactionform
                modTranForm(mTFind).meChallan = False
                modTranForm(mTFind).Show()
                ' The dates are set after Show, so any values the form puts in these boxes while
                ' loading are replaced by the financial-year range in dd-MM-yyyy form.
                modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")

                modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

                ' btnAccept_Click is called directly with the form's own button as sender, so the
                ' book loads for these dates without the user pressing Accept.
                modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the sales challan book with the same slot, date and auto-accept steps as the invoice
    ''' book; no permission check runs first.
    ''' </summary>
    Private Sub SalesChallanInventoryMenu_Click(sender As Object, e As EventArgs) Handles SalesChallanInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sales Challan Book"
            butpat = "SalesChallanInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
            Me.Enabled = False
            ' The slot counter is shared with the other book handlers, so sales and purchase
            ' windows opened in any order each get their own index.
            mTFind = mTFind + 1
            modifyTranHeading(mTFind) = " SALES BOOK CHALLAN"
            modMDIStype(mTFind) = "S"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = True
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")

            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")

            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Opens the purchase book with type "P" and meChallan False, filled with the whole
    ''' financial-year range.
    ''' </summary>
    Private Sub PurchaseInvoiceInventoryMenu_Click(sender As Object, e As EventArgs) Handles PurchaseInvoiceInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Purchase Modify"
            butpat = "PurchaseInvoiceInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
            Me.Enabled = False
            mTFind = mTFind + 1
            modifyTranHeading(mTFind) = " PURCHASE BOOK"
            modMDIStype(mTFind) = "P"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = False
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            ' The date boxes must be filled before this call, because the accept step runs on
            ' whatever range they hold.
            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If
    End Sub
End Class
