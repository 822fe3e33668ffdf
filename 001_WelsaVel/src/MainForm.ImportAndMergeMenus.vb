' Menu click handlers on the main form that lead the user into sale and purchase import, Excel
' voucher import, master-data merge, the operator log book and a message-only entry. Each handler
' with a body first tests shortClick. When it equals 1, nothing runs: the handler writes a caption
' into Shortcut_ButtonForm.Text1 and its own handler name into butpat, activates that form and
' exits. Otherwise most handlers disable the main form, then set mode fields such as meLoadFor or
' meLoadAs on a target form before showing it or aligning it over a shadow form. The Excel imports
' run to the end inside the click and restore the main form themselves.
Imports System.IO.Compression
Imports System.Data.SqlClient
Imports System.Math

Partial Friend Class mainform
    Inherits System.Windows.Forms.Form

#Region "Import SalePurchase"
    ''' <summary>
    ''' Sale import for one source. meLoadFor carries the source key and meLoadAs carries the
    ''' direction, both read by SaleImportForm. The key strings are passed exactly as written, and
    ''' their case varies between handlers, so an edit must keep each spelling unchanged.
    ''' </summary>
    Private Sub menuImportSaleKWALITY_Click(sender As Object, e As EventArgs) Handles menuImportSaleKWALITY.Click
        ' In shortcut mode the click only registers this menu. butpat gets the handler name with a
        ' "_click" suffix, Text1 gets the caption to display, and no import form is opened.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Sale Kwality"
            butpat = "menuImportSaleKWALITY_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' The main form is disabled before the import form appears and is not re-enabled in this
        ' handler. Control therefore remains with SaleImportForm when the click returns.
        Me.Enabled = False
        unloadframe()
        ' Both mode fields are assigned before Show, so they already hold this menu's values when
        ' the form is shown and refreshed.
        SaleImportForm.meLoadFor = "Kwality"
        SaleImportForm.meLoadAs = "sale"
        SaleImportForm.Show()
        SaleImportForm.Refresh()
        ' Shadow is called with "select" after Refresh. Focus then moves to the start-date box, so
        ' the user begins with the date range.
        SaleImportForm.Shadow("select")
        SaleImportForm.txtDateFrom.Focus()
    End Sub
    ''' <summary>
    ''' Same flow as the handler above with source key "HeeraDms". Only meLoadFor and the shortcut
    ''' caption differ.
    ''' </summary>
    Private Sub menuImportSaleHEERADMS_Click(sender As Object, e As EventArgs) Handles menuImportSaleHEERADMS.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Sale Heera DMS"
            butpat = "menuImportSaleHEERADMS_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        SaleImportForm.meLoadFor = "HeeraDms"
        SaleImportForm.meLoadAs = "sale"
        SaleImportForm.Show()
        SaleImportForm.Refresh()
        SaleImportForm.Shadow("select")
        SaleImportForm.txtDateFrom.Focus()
    End Sub
    Private Sub menuImportSalePERFETTI_Click(sender As Object, e As EventArgs) Handles menuImportSalePERFETTI.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Sale Perfetti"
            butpat = "menuImportSalePERFETTI_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        SaleImportForm.meLoadFor = "Perfetti"
        SaleImportForm.meLoadAs = "sale"
        SaleImportForm.Show()
        SaleImportForm.Refresh()
        SaleImportForm.Shadow("select")
        SaleImportForm.txtDateFrom.Focus()
    End Sub
    ''' <summary>
    ''' From here on the shortcut caption is the generic "Import Transaction". Only butpat tells
    ''' these entries apart in shortcut mode.
    ''' </summary>
    Private Sub menuImportSaleUNICHARM_Click(sender As Object, e As EventArgs) Handles menuImportSaleUNICHARM.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Transaction"
            butpat = "menuImportSaleUNICHARM_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        SaleImportForm.meLoadFor = "UNICHARM"
        SaleImportForm.meLoadAs = "sale"
        SaleImportForm.Show()
        SaleImportForm.Refresh()
        SaleImportForm.Shadow("select")
        SaleImportForm.txtDateFrom.Focus()
    End Sub
    ''' <summary>
    ''' Another sale source. Only the key string and butpat differ from the neighbouring handlers.
    ''' </summary>
    Private Sub menuImportSaleBRITANIA_Click(sender As Object, e As EventArgs) Handles menuImportSaleBRITANIA.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Transaction"
            butpat = "menuImportSaleBRITANIA_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        SaleImportForm.meLoadFor = "BRITANIA"
        SaleImportForm.meLoadAs = "sale"
        SaleImportForm.Show()
        SaleImportForm.Refresh()
        SaleImportForm.Shadow("select")
        SaleImportForm.txtDateFrom.Focus()
    End Sub
    Private Sub menuImportSalePEPSICO_Click(sender As Object, e As EventArgs) Handles menuImportSalePEPSICO.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Transaction"
            butpat = "menuImportSalePEPSICO_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        SaleImportForm.meLoadFor = "PEPSICO"
        SaleImportForm.meLoadAs = "sale"
        SaleImportForm.Show()
        SaleImportForm.Refresh()
        SaleImportForm.Shadow("select")
        SaleImportForm.txtDateFrom.Focus()
    End Sub
    ''' <summary>
    ''' Purchase imports reuse SaleImportForm. Setting meLoadAs to "purchase" instead of "sale" is
    ''' the only switch between the two directions.
    ''' </summary>
    Private Sub menuImportPurchaseAMUL_Click(sender As Object, e As EventArgs) Handles menuImportPurchaseAMUL.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Transaction"
            butpat = "menuImportPurchaseAMUL_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        SaleImportForm.meLoadFor = "AMUL"
        SaleImportForm.meLoadAs = "purchase"
        SaleImportForm.Show()
        SaleImportForm.Refresh()
        SaleImportForm.Shadow("select")
        SaleImportForm.txtDateFrom.Focus()
    End Sub
    ''' <summary>
    ''' The key here mixes upper and lower case. It is handed over unchanged, like every other key.
    ''' </summary>
    Private Sub menuImportPurchaseJNJ_Click(sender As Object, e As EventArgs) Handles menuImportPurchaseJNJ.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Transaction"
            butpat = "menuImportPurchaseJNJ_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        SaleImportForm.meLoadFor = "JnJ"
        SaleImportForm.meLoadAs = "purchase"
        SaleImportForm.Show()
        SaleImportForm.Refresh()
        SaleImportForm.Shadow("select")
        SaleImportForm.txtDateFrom.Focus()
    End Sub
    ''' <summary>
    ''' Purchase flow identical to the one above apart from meLoadFor and butpat.
    ''' </summary>
    Private Sub menuImportPurchaseFORUM_Click(sender As Object, e As EventArgs) Handles menuImportPurchaseFORUM.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Transaction"
            butpat = "menuImportPurchaseFORUM_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        SaleImportForm.meLoadFor = "FORUM"
        SaleImportForm.meLoadAs = "purchase"
        SaleImportForm.Show()
        SaleImportForm.Refresh()
        SaleImportForm.Shadow("select")
        SaleImportForm.txtDateFrom.Focus()
    End Sub
    Private Sub menuImportPurchaseGODREJ_Click(sender As Object, e As EventArgs) Handles menuImportPurchaseGODREJ.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Transaction"
            butpat = "menuImportPurchaseGODREJ_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ' This key is all lower case, while most others are upper or mixed case. Keep the exact
        ' spelling when editing.
        SaleImportForm.meLoadFor = "godrej"
        SaleImportForm.meLoadAs = "purchase"
        SaleImportForm.Show()
        SaleImportForm.Refresh()
        SaleImportForm.Shadow("select")
        SaleImportForm.txtDateFrom.Focus()
    End Sub
    ''' <summary>
    ''' Example: this handler and the sale handler for the same source both set the identical
    ''' meLoadFor string. The pair is told apart only by meLoadAs, which is "purchase" here and
    ''' "sale" there.
    ''' </summary>
    Private Sub menuImportPurchasePERFETTI_Click(sender As Object, e As EventArgs) Handles menuImportPurchasePERFETTI.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Transaction"
            butpat = "menuImportPurchasePERFETTI_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        SaleImportForm.meLoadFor = "Perfetti"
        SaleImportForm.meLoadAs = "purchase"
        SaleImportForm.Show()
        SaleImportForm.Refresh()
        SaleImportForm.Shadow("select")
        SaleImportForm.txtDateFrom.Focus()
    End Sub
#End Region
#Region "Import Excel"
    ''' <summary>
    ''' Excel import runs synchronously inside the click. A shadow form and IndexUpdateForm are put
    ''' up, DataTransferAll performs the import, and both forms are then closed and the main form
    ''' restored.
    ''' </summary>
    Private Sub MenuImportReceiptsExcel_Click(sender As Object, e As EventArgs) Handles MenuImportReceiptsExcel.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Receipts: EXCEL"
            butpat = "MenuImportReceiptsExcel_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ' Close comes before Show so that any ShadowForm1 still open from an earlier run is shut
        ' first.
        ShadowForm1.Close()
        ShadowForm1.Show()
        ' IndexUpdateForm's mode is set to "import" before ShadoAlign receives that form.
        IndexUpdateForm.meLoadAs = "import"
        ShadowForm1.ShadoAlign(IndexUpdateForm)
        DataTransferAll.EXCEL_ReceiptsImport_Accounts()
        ' Teardown reverses setup. IndexUpdateForm closes first, then its shadow, then loadframe
        ' balances the earlier unloadframe before the main form is re-enabled, activated and
        ' focused.
        IndexUpdateForm.Close()
        ShadowForm1.Close()
        loadframe()
        Me.Enabled = True
        Me.Activate()
        Me.Focus()
    End Sub

    ''' <summary>
    ''' Same sequence as the receipts import. Only the DataTransferAll method called, the caption
    ''' and butpat differ.
    ''' </summary>
    Private Sub MenuImportPaymentsExcel_Click(sender As Object, e As EventArgs) Handles MenuImportPaymentsExcel.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Payments: EXCEL"
            butpat = "MenuImportPaymentsExcel_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ShadowForm1.Close()
        ShadowForm1.Show()
        IndexUpdateForm.meLoadAs = "import"
        ShadowForm1.ShadoAlign(IndexUpdateForm)
        DataTransferAll.EXCEL_PaymentsImport_Accounts()
        IndexUpdateForm.Close()
        ShadowForm1.Close()
        loadframe()
        Me.Enabled = True
        Me.Activate()
        Me.Focus()
    End Sub
    ''' <summary>
    ''' Journal variant of the same synchronous Excel import, calling EXCEL_JournalsImport_Accounts
    ''' between setup and teardown.
    ''' </summary>
    Private Sub MenuImportJournalsExcel_Click(sender As Object, e As EventArgs) Handles MenuImportJournalsExcel.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Journals: EXCEL"
            butpat = "MenuImportJournalsExcel_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        ShadowForm1.Close()
        ShadowForm1.Show()
        IndexUpdateForm.meLoadAs = "import"
        ShadowForm1.ShadoAlign(IndexUpdateForm)
        DataTransferAll.EXCEL_JournalsImport_Accounts()
        IndexUpdateForm.Close()
        ShadowForm1.Close()
        loadframe()
        Me.Enabled = True
        Me.Activate()
        Me.Focus()
    End Sub
#End Region
#Region "Merge"
    ''' <summary>
    ''' The merge handlers all share WavesMergeForm, with meLoadAs naming the list to merge.
    ''' WaitShadow.ShadoAlign displays the form, and focus goes to txtFrom.
    ''' </summary>
    Private Sub menuMergeAccountsLedger_Click(sender As Object, e As EventArgs) Handles menuMergeAccountsLedger.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Merge Ledger"
            butpat = "menuMergeAccountsLedger_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        WavesMergeForm.meLoadAs = "ledger"
        ' WaitShadow is closed and shown again so that a previous instance is shut before the
        ' merge form is aligned over it.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(WavesMergeForm)
        WavesMergeForm.txtFrom.Focus()
    End Sub
    ''' <summary>
    ''' meLoadAs "acgroup" with the same close, show, align and focus sequence as the ledger merge.
    ''' </summary>
    Private Sub menuMergeAccountsAcGroup_Click(sender As Object, e As EventArgs) Handles menuMergeAccountsAcGroup.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Merge Ac.Group"
            butpat = "menuMergeAccountsAcGroup_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        WavesMergeForm.meLoadAs = "acgroup"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(WavesMergeForm)
        WavesMergeForm.txtFrom.Focus()
    End Sub
    ''' <summary>
    ''' Area merge. The mode key is "area", and the rest is the shared merge sequence.
    ''' </summary>
    Private Sub menuMergeAccountsArea_Click(sender As Object, e As EventArgs) Handles menuMergeAccountsArea.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Merge Area"
            butpat = "menuMergeAccountsArea_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        WavesMergeForm.meLoadAs = "area"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(WavesMergeForm)
        WavesMergeForm.txtFrom.Focus()
    End Sub
    ''' <summary>
    ''' The key "rout" is spelled as in the menu name, and WavesMergeForm receives it exactly like
    ''' that.
    ''' </summary>
    Private Sub menuMergeAccountsRout_Click(sender As Object, e As EventArgs) Handles menuMergeAccountsRout.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Merge Rout"
            butpat = "menuMergeAccountsRout_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        WavesMergeForm.meLoadAs = "rout"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(WavesMergeForm)
        WavesMergeForm.txtFrom.Focus()
    End Sub
    ''' <summary>
    ''' The key "salman" follows the same pattern. Only meLoadAs, the caption and butpat change.
    ''' </summary>
    Private Sub menuMergeAccountsSalMan_Click(sender As Object, e As EventArgs) Handles menuMergeAccountsSalMan.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Merge Sales Man"
            butpat = "menuMergeAccountsSalMan_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        WavesMergeForm.meLoadAs = "salman"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(WavesMergeForm)
        WavesMergeForm.txtFrom.Focus()
    End Sub

    ''' <summary>
    ''' Inventory merges use the same WavesMergeForm as the account merges. They are set apart only
    ''' by their meLoadAs keys.
    ''' </summary>
    Private Sub menuMergeInventoryItem_Click(sender As Object, e As EventArgs) Handles menuMergeInventoryItem.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Merge Item"
            butpat = "menuMergeInventoryItem_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        WavesMergeForm.meLoadAs = "item"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(WavesMergeForm)
        WavesMergeForm.txtFrom.Focus()
    End Sub
    Private Sub menuMergeInventoryBatch_Click(sender As Object, e As EventArgs) Handles menuMergeInventoryBatch.Click
        If shortClick = 1 Then
            ' The caption is built at run time from Setting.BatchHeading, so the shortcut label
            ' follows that setting rather than a fixed word.
            Shortcut_ButtonForm.Text1.Text = "Merge " & Setting.BatchHeading
            butpat = "menuMergeInventoryBatch_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        WavesMergeForm.meLoadAs = "batch"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(WavesMergeForm)
        ' This is the only merge handler that puts focus on txtItem instead of txtFrom.
        WavesMergeForm.txtItem.Focus()
    End Sub

    ''' <summary>
    ''' Group merge with key "group" and the usual starting field txtFrom.
    ''' </summary>
    Private Sub menuMergeInventoryGroup_Click(sender As Object, e As EventArgs) Handles menuMergeInventoryGroup.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Merge Group"
            butpat = "menuMergeInventoryGroup_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        WavesMergeForm.meLoadAs = "group"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(WavesMergeForm)
        WavesMergeForm.txtFrom.Focus()
    End Sub
    ''' <summary>
    ''' The key "categary" matches the spelling in the menu name and is passed exactly as written.
    ''' </summary>
    Private Sub menuMergeInventoryCategary_Click(sender As Object, e As EventArgs) Handles menuMergeInventoryCategary.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Merge Categary"
            butpat = "menuMergeInventoryCategary_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        WavesMergeForm.meLoadAs = "categary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(WavesMergeForm)
        WavesMergeForm.txtFrom.Focus()
    End Sub

    Private Sub UploadItemsToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub
#End Region
    ''' <summary>
    ''' Public, unlike the other handlers. Outside shortcut mode it only shows a message and leaves
    ''' the main form enabled.
    ''' </summary>
    Public Sub nothingtodo_Click(eventSender As Object, eventArgs As EventArgs) Handles nothingtodo.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Nothing to Do"
            butpat = "nothingtodo_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        MsgBox("This menu is not define for any work")
    End Sub
    Private Sub menuOperatorLogBook_Click(sender As Object, e As EventArgs) Handles menuOperatorLogBook.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Log-Book"
            butpat = "menuOperatorLogBook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' The main form is disabled, but unloadframe is not called here, unlike in the import and
        ' merge handlers.
        Me.Enabled = False

        ReportShadowForm.Close()
        ReportShadowForm.Show()
        ' myReportType is set to "LogBook" before ReportShadowForm aligns the report form over
        ' itself. Focus then lands on the start-date box.
        OperatorLogBookForm.myReportType = "LogBook"
        ReportShadowForm.ShadoAlign(OperatorLogBookForm)
        OperatorLogBookForm.txtDateFrom.Focus()
    End Sub
    ''' <summary>
    ''' This sale import bypasses SaleImportForm and sets no mode fields. It opens its own dedicated
    ''' form, and the main form stays disabled after Show.
    ''' </summary>
    Private Sub menuImportSaleAutoMation_Click(sender As Object, e As EventArgs) Handles menuImportSaleAutoMation.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Sale"
            butpat = "menuImportSaleAutoMation_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        unloadframe()
        IOCLpumpBillImportForm.Show()
    End Sub
End Class
