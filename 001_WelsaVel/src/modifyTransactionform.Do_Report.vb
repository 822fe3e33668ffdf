' Runs the filter and report actions of the transaction list form. Filter reads the filter date
' and number fields, reloads the list behind a wait overlay, and then either focuses the last row
' or closes the form and returns control to whichever form opened it. btnExportReport_Click either
' opens a single-item ledger form for the chosen vouchers or copies the report fields into the
' rep* members and picks an export routine by format name. Do_Report does the same copying for a
' caller-supplied mode and afterwards resets the party, city, area, route and MR report filters.
' The rep* members are refilled from the report controls just before each Report_* call.
Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    '///filter 15/11/2023
    Public Async Sub [Filter]()

        ' The filter panel and its shadow are hidden first so the grid is visible behind the wait
        ' overlay.
        Me.panelFilter.Visible = False
        Me.panelShadow.Visible = False
        Me.DGV.Visible = True

        ' Both dates are parsed with DateCulture, and text that does not match that culture's
        ' format throws here, before the form is disabled.
        modDateFrom = Convert.ToDateTime(txtFiltDateFrom.Text, DateCulture)
        modDateTo = Convert.ToDateTime(txtFiltDateTo.Text, DateCulture)
        txtDateFrom.Text = txtFiltDateFrom.Text
        txtDateTo.Text = txtFiltDateTo.Text
        Me.Refresh()
        ' The form stays disabled while loading, and a False status from Load_transactionList
        ' exits before the re-enabling and overlay closing further down.
        Me.Enabled = False

        ' Closing and then showing resets an overlay that may still be open, and ShadoAlign is
        ' then called with pleasewaitform.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)

        pleasewaitform.lblMsg1.Text = "Loading" : pleasewaitform.lblMsg2.Text = Me.lblHeading.Text : pleasewaitform.Refresh()
        ' A number range is applied only when both ends are filled in. If either end is blank,
        ' filtNoFromTo is cleared.
        If (txtFiltNoFrom.Text.Length > 0 And txtFiltNoTo.Text.Length > 0) Then
            filtNoFromTo = Me.GET_FromToNo(txtFiltNoFrom.Text, txtFiltNoTo.Text)
        Else
            filtNoFromTo = String.Empty
        End If


        ' Because Filter is an Async Sub, its caller resumes at this await rather than after the
        ' list has finished loading.
        Dim status As Boolean = Await Load_transactionList()
        'EXIT WHEN STATUS IS FALSE
        If status = False Then
            Exit Sub
        End If

        DesignChart()
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True


        If (Me.DGV.Rows.Count > 0) Then
            panelSearch.Enabled = True : panelFooterLeft.Enabled = True : cmbGraphStyle.Enabled = True
            ' Selects the lname cell of the last row, so with 12 rows that is row index 11.
            Me.DGV.CurrentCell = Me.DGV.Rows(Me.DGV.Rows.Count - 1).Cells("lname")
            Me.DGV.Enabled = True
            Me.DGV.Focus()
        Else
            MsgBox("Record not found")
            ' With no rows the form closes itself and hands focus back to the pending challan/bill
            ' form at pcbIndex when it was opened from there, or to the main form otherwise.
            ' mTFind is decremented in both branches.
            If (meLoadFrom = "PendingChallanBillForm") Then
                mTFind = mTFind - 1
                Me.Close()
                newPendingChallanBillForm(pcbIndex).Enabled = True
                newPendingChallanBillForm(pcbIndex).LoadPending_Bill()
                ' meChallan decides which of the opener's two grids receives focus.
                If (Me.meChallan = False) Then
                    newPendingChallanBillForm(pcbIndex).DGV_BILL.Focus()
                Else
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
                End If
            Else
                mTFind = mTFind - 1
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            End If

        End If

    End Sub
    '-----------------------------------------REPORT
    Private Async Sub btnExportReport_Click(sender As System.Object, e As System.EventArgs) Handles btnExportReport.Click
        ' The caption, including its access-key ampersand, switches this button between item
        ' drill-down and report export.
        If (Me.btnExportReport.Text = "&Items") Then
            Dim VList As String = String.Empty
            ' VList is built only in "SELECTED RECORD" mode and stays empty otherwise. For
            ' example, checked vouchers 101 and 105 give "101,105," and the trailing comma is
            ' trimmed to give "101,105".
            If (Me.txtSelected.Text = "SELECTED RECORD") Then
                For Each DGVROW As DataGridViewRow In Me.DGV.Rows
                    If (DGVROW.Cells("check").Value = True) Then
                        VList = VList & DGVROW.Cells("voucher").Value & ","
                    End If
                Next
                If (VList.Length > 0) Then VList = Mid(VList, 1, Len(VList) - 1)
            End If

            Me.Enabled = False
            Me.panelControlReport.Visible = False
            Me.panelShadow.Visible = False
            ' Claims the next slot in the ledger form array. The slot is given back when the
            ' result turns out to be empty.
            silIndex = silIndex + 1
            newSingleItemLedgerForm(silIndex) = New SingleItemLedgerForm()
            ' These dates are parsed with the current culture, not DateCulture.
            newSingleItemLedgerForm(silIndex).myFromDate = Convert.ToDateTime(Me.txtRepDateFrom.Text)
            newSingleItemLedgerForm(silIndex).myToDate = Convert.ToDateTime(Me.txtRepDateTo.Text)
            newSingleItemLedgerForm(silIndex).myStore = ""
            newSingleItemLedgerForm(silIndex).myStoreName = ""
            newSingleItemLedgerForm(silIndex).meLoadForParty = "dispatch"
            newSingleItemLedgerForm(silIndex).myPartyCode = ""
            newSingleItemLedgerForm(silIndex).myItemName = ""
            newSingleItemLedgerForm(silIndex).myItemPack = 0
            newSingleItemLedgerForm(silIndex).myBatchSearch = ""
            newSingleItemLedgerForm(silIndex).myBatch = ""
            newSingleItemLedgerForm(silIndex).myVoucherList = VList
            ' Appending String.Empty turns a Nothing list into "" before it is handed to the new
            ' form.
            newSingleItemLedgerForm(silIndex).myPartyCodeListReport = Me.myPartyCodeListReport + String.Empty
            newSingleItemLedgerForm(silIndex).myCityCodeListReport = Me.myCityCodeListReport + String.Empty 'add on 21/09/2023
            newSingleItemLedgerForm(silIndex).myAreaCodeListReport = Me.myAreaCodeListReport + String.Empty 'add on 21/09/2023
            newSingleItemLedgerForm(silIndex).myRoutCodeListReport = Me.myRoutCodeListReport + String.Empty 'add on 21/09/2023
            newSingleItemLedgerForm(silIndex).myMrCodeListReport = Me.myMrCodeListReport + String.Empty  'add on 18/09/2023
            newSingleItemLedgerForm(silIndex).myGroupCodeListReport = Me.myGroupCodeListReport + String.Empty

            newSingleItemLedgerForm(silIndex).meLoadFrom = Me.Name
            newSingleItemLedgerForm(silIndex).loadVoucherOf_Single_ledgerItem_Grouped(2) 'added on 01/06/2023

            ' The new form's row count, checked right after loading, decides whether it is shown
            ' or discarded.
            If (newSingleItemLedgerForm(silIndex).DGV.Rows.Count > 0) Then
                Me.Enabled = False
                newSingleItemLedgerForm(silIndex).Show()
                newSingleItemLedgerForm(silIndex).DGV.Focus()
            Else
                newSingleItemLedgerForm(silIndex).Close()
                silIndex = silIndex - 1
                MsgBox("No record found")
                Me.Enabled = True
                Me.DGV.Enabled = True
                Me.panelSearch.Enabled = True
                Me.DGV.Focus()
            End If
            Exit Sub
        End If
        ' Export path: the report panel is hidden and the wait overlay is shown with an exporting
        ' message.
        Me.panelControlReport.Visible = False
        Me.panelShadow.Visible = False
        Me.Refresh()

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Exporting Report" : pleasewaitform.Refresh()
        Me.repDateFrom = Convert.ToDateTime(Me.txtRepDateFrom.Text, DateCulture)
        Me.repDateTo = Convert.ToDateTime(Me.txtRepDateTo.Text, DateCulture)
        Me.repNoFrom = Me.txtNumberFrom.Text
        Me.repNoTo = Me.txtNumberTo.Text
        ' Only the start number is checked, so repNoTo is passed on even when it is blank.
        If (Me.repNoFrom.ToString.Length > 0) Then
            Me.repNoFromTO = Me.GET_FromToNo(Me.repNoFrom, Me.repNoTo)
        Else
            Me.repNoFromTO = String.Empty
        End If
        Me.repItem = Me.txtItemsReport.Text
        Me.repStatus = Me.txtCashCreditReport.Text
        Me.repOrder = Me.txtOrderReport.Text
        Me.repTotal = Me.txtTotalReport.Text
        Me.repFormat = Me.txtFormatReport.Text

        ' Export recognises fewer formats than Do_Report. Any format not listed here, such as
        ' "Dispatch Summary", falls through to Report.
        If (repFormat = "Bill-Group-Product Wise") Then
            Me.Report_BillGroupProduct("export")
        ElseIf (repFormat = "Party Summary" Or repFormat = "Party Register") Then
            Call Me.Report_PartySummery("export")
        ElseIf (repFormat = "Transport Details") Then
            Await Me.Report_TransporterDetails("export")
        Else
            Await Me.Report("export")
        End If
repEnd:
        pleasewaitform.Close()
        WaitShadow.Close()
        DGV.Enabled = True
        panelSearch.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' pp is forwarded unchanged as the mode of whichever Report_* routine is chosen, while
    ''' btnExportReport_Click passes "export" instead.
    ''' </summary>
    Public Async Sub Do_Report(pp As String)
        Me.panelControlReport.Visible = False
        Me.panelShadow.Visible = False

        Me.Refresh()
        ' The Finally block closes the overlay and re-enables the grid even if a date parse or a
        ' report routine throws.
        Try

        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)

        pleasewaitform.lblMsg1.Text = "Generating Report" : pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()
        Me.repDateFrom = Convert.ToDateTime(Me.txtRepDateFrom.Text, DateCulture)
        Me.repDateTo = Convert.ToDateTime(Me.txtRepDateTo.Text, DateCulture)
        Me.repNoFrom = Me.txtNumberFrom.Text
        Me.repNoTo = Me.txtNumberTo.Text
        If (Me.repNoFrom.ToString.Length > 0) Then
            Me.repNoFromTO = Me.GET_FromToNo(Me.repNoFrom, Me.repNoTo)
        Else
            Me.repNoFromTO = String.Empty
        End If
        Me.repItem = Me.txtItemsReport.Text
        Me.repStatus = Me.txtCashCreditReport.Text
        Me.repOrder = Me.txtOrderReport.Text
        Me.repTotal = Me.txtTotalReport.Text
        Me.repFormat = Me.txtFormatReport.Text
        ' Matching is on the exact format caption, so both "Summary 2 Col" and any unmatched
        ' caption end up in Report.
        If (repFormat = "Dispatch Summary") Then
            Me.Report_Dispatch(pp)
        ElseIf (repFormat = "Party Summary" Or repFormat = "Party Register") Then
            Call Me.Report_PartySummery(pp)
        ElseIf (repFormat = "Summary with QTY") Then
            Me.Report_SummaryWithQty(pp) ' added on 10/10/2023
        ElseIf (repFormat = "Summary 2 Col") Then
            Await Me.Report(pp)
        ElseIf (repFormat = "Bill-Group-Product Wise") Then
            Me.Report_BillGroupProduct(pp)
        ElseIf (repFormat = "Transport Details") Then
            Await Me.Report_TransporterDetails(pp)
        Else
            Await Me.Report(pp)
        End If

        'Reset report tab
        Me.txtPartyReport.Text = "All"
        ' Reached only when the report call returns without throwing. myGroupCodeListReport is not
        ' reset here and carries over to the next report.
        myPartyCodeListReport = ""

        Me.txtCityReport.Text = "All" 'added 21/09/2023
        myCityCodeListReport = "" 'added 21/09/2023

        Me.txtAreaRerpot.Text = "All" 'added 21/09/2023
        Me.myAreaCodeListReport = "" 'added 21/09/2023

        Me.txtRoutReport.Text = "All" 'added 21/09/2023
        myRoutCodeListReport = "" 'added 21/09/2023

        Me.txtMrReport.Text = "All"
        myMrCodeListReport = ""

        Finally
        ' Runs on every exit from the Try, restoring the grid and search panel that the wait
        ' overlay blocked.
        pleasewaitform.Close()
        WaitShadow.Close()
        DGV.Enabled = True
        panelSearch.Enabled = True
        DGV.Focus()
        End Try
    End Sub

End Class
