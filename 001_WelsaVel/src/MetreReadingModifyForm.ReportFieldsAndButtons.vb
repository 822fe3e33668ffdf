' Runs the report-options panel from the keyboard and handles the toolbar picture buttons that
' open the print, report and detail views. Each option field's KeyDown handler passes
' ChangeTextForAll a comma-separated list of allowed values, moves focus on Enter and goes back on
' Up, so the fields form a fixed chain from txtItemsReport down to btnPreviewReport. A field left
' at "Selected" opens a multiselect picker over a shadow form and disables this form until that
' picker hands control back. The preview, print and export buttons copy the option texts into the
' shared rep... variables and run the report. Cancel resets the selection fields and their code
' lists.
Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form


    Private Sub txtItemReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItemsReport.KeyDown
        ' The allowed values depend on the report format: with "Party Summary" or "Party Register"
        ' the list is "No,Yes,Batch", and with any other format it is "No,Yes". Both IIf branches
        ' are plain strings, so it does not matter that IIf evaluates both of them.
        ChangeTextForAll(Me, e.KeyCode, txtItemsReport, IIf(Me.txtFormatReport.Text = "Party Summary" Or Me.txtFormatReport.Text = "Party Register", "No,Yes,Batch", "No,Yes"))
        If e.KeyCode = Keys.Enter Then
            txtOrderReport.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtCashCreditReport.Focus()
        End If
    End Sub
    Private Sub txtOrderReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOrderReport.KeyDown
        ' Only the "Dispatch Summary" format adds COMPANY as a fifth ordering choice.
        If Me.txtFormatReport.Text = "Dispatch Summary" Then
            ChangeTextForAll(Me, e.KeyCode, txtOrderReport, "Date,Party,Station,Status,COMPANY")
        Else
            ChangeTextForAll(Me, e.KeyCode, txtOrderReport, "Date,Party,Station,Status")
        End If

        If e.KeyCode = Keys.Enter Then
            txtTotalReport.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtItemsReport.Focus()
        End If
    End Sub
    Private Sub txtTotalReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTotalReport.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtTotalReport, "No,Yes")
        If e.KeyCode = Keys.Enter Then
            txtPartyReport.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtOrderReport.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The Enter test runs before ChangeTextForAll, so it reads the text as it stood when the key
    ''' was pressed.
    ''' </summary>
    Private Sub txtPartyReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPartyReport.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtPartyReport.Text = "Selected" Then
                ' The picker filter depends on the modMDIStype code for mTFind and on
                ' Setting.Realcust. When Realcust is not "Y", both groups of codes end with "All".
                If modMDIStype(mTFind) = "S" Or modMDIStype(mTFind) = "R" Or modMDIStype(mTFind) = "W" Or modMDIStype(mTFind) = "O" Or modMDIStype(mTFind) = "L" Or modMDIStype(mTFind) = "V" Then
                    If Setting.Realcust = "Y" Then
                        real = "C6"
                    Else
                        real = "All"
                    End If
                Else
                    If Setting.Realcust = "Y" Then
                        real = "D31"
                    Else
                        real = "All"
                    End If
                End If
                ' The shadow form is closed and then shown again, so it is reopened before the new
                ' picker is aligned on it.
                ShadowForm.Close()
                ShadowForm.Show()
                ' Each multiselect party picker gets a new slot in newLedgerForm, taken by
                ' advancing ledIndex.
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                newLedgerForm(ledIndex).meLoadFrom = Name.ToString() & "Report"
                ' meFocusTo points at the next field in the chain, txtCityReport, so the picker
                ' knows where focus goes when it is done.
                newLedgerForm(ledIndex).meFocusTo = txtCityReport
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
                ' This form stays disabled while the picker owns the keyboard. Nothing in this
                ' handler enables it again.
                Me.Enabled = False
            Else
                txtCityReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtTotalReport.Focus()
        End If
        ChangeTextForAll(Me, e.KeyCode, txtPartyReport, "All,Selected")
    End Sub
    Private Sub txtCityReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCityReport.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtCityReport.Text = "Selected" Then
                ' The station picker is one shared StationForm instance and is not created anew
                ' like the party picker. It is given txtAreaRerpot as its next field.
                ShadowForm3.Close()
                ShadowForm3.Show()
                StationForm.meLoadAs = "multiselect"
                StationForm.meLoadFrom = Name.ToString() & "Report"
                StationForm.meFocusTo = txtAreaRerpot
                ShadowForm3.ShadoAlign(StationForm)
                StationForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtAreaRerpot.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtPartyReport.Focus()
        End If
        ChangeTextForAll(Me, e.KeyCode, txtCityReport, "All,Selected")
    End Sub
    Private Sub txtAreaReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAreaRerpot.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtAreaRerpot.Text = "Selected" Then
                ' Both the area picker and the route picker below use ShadowForm2 as their
                ' overlay. Neither of them is given a meFocusTo.
                ShadowForm2.Close()
                ShadowForm2.Show()
                AreaListForm.meLoadAs = "multiselect"
                AreaListForm.meLoadFrom = Name.ToString() & "Report"
                ShadowForm2.ShadoAlign(AreaListForm)
                AreaListForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtRoutReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtCityReport.Focus()
        End If
        ChangeTextForAll(Me, e.KeyCode, txtAreaRerpot, "All,Selected")
    End Sub
    Private Sub txtRoutReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRoutReport.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtRoutReport.Text = "Selected" Then
                ShadowForm2.Close()
                ShadowForm2.Show()
                RouteListForm.meLoadAs = "multiselect"
                RouteListForm.meLoadFrom = Name.ToString() & "Report"
                ShadowForm2.ShadoAlign(RouteListForm)
                RouteListForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtMrReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtAreaRerpot.Focus()
        End If
        ChangeTextForAll(Me, e.KeyCode, txtRoutReport, "All,Selected")
    End Sub
    ''' <summary>
    ''' The salesman picker is shown over ShadowForm3, the same overlay the station picker uses.
    ''' </summary>
    Private Sub txtMrReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMrReport.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtMrReport.Text = "Selected" Then
                ShadowForm3.Close()
                ShadowForm3.Show()
                SalesManForm.meLoadAs = "multiselect"
                SalesManForm.meLoadFrom = Name.ToString() & "Report"
                ShadowForm3.ShadoAlign(SalesManForm)
                SalesManForm.DGV.Focus()
                Me.Enabled = False
            Else
                txtCompReport.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtRoutReport.Focus()
        End If
        ChangeTextForAll(Me, e.KeyCode, txtMrReport, "All,Selected")
    End Sub
    Private Sub txtCompReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCompReport.KeyDown
        If e.KeyCode = Keys.Enter Then
            If txtCompReport.Text = "Selected" Then
                ' Here the form is disabled before the group picker opens. This differs from the
                ' other pickers, which disable it afterwards.
                Me.Enabled = False
                ShadowForm2.Close()
                ShadowForm2.Show()
                ItemGroupListForm.loadFor = "selectgroup"
                ItemGroupListForm.meCallFrom = Me.Name
                ShadowForm2.ShadoAlign(ItemGroupListForm)
                ItemGroupListForm.DGV.Focus()
                ' If the group list has no rows, the picker and its shadow are closed and the form
                ' is enabled again, so the user is not left on a disabled form. Focus then goes to
                ' txtDateFrom.
                If ItemGroupListForm.DGV.Rows.Count <= 0 Then
                    ItemGroupListForm.Close()
                    ShadowForm2.Close()
                    Me.Enabled = True
                    Me.txtDateFrom.Focus()
                End If
            Else
                txtRemarkCond.Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            txtMrReport.Focus()
        End If
        ChangeTextForAll(Me, e.KeyCode, txtCompReport, "All,Selected")
    End Sub
    Private Sub txtRemarkCond_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRemarkCond.KeyDown
        ' When the condition is "Not Req.", Enter skips the remark text and goes straight to the
        ' preview button. Any other condition sends focus to txtRemark.
        ChangeTextForAll(Me, e.KeyCode, txtRemarkCond, "Not Req.,Exact,In Start,Any Where,Item Rem")
        If e.KeyCode = Keys.Enter Then
            If Me.txtRemarkCond.Text <> "Not Req." Then
                txtRemark.Focus()
            Else
                btnPreviewReport.Focus()
            End If

        End If
        If e.KeyCode = Keys.Up Then
            txtCompReport.Focus()
        End If
    End Sub
    Private Sub txtRemark_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRemark.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnPreviewReport.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            txtRemarkCond.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The grid and search panel are disabled while the multi-print overlay is open.
    ''' </summary>
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        DGV.Enabled = False
        panelSearch.Enabled = False
        shado("multiPrint")

        ' ********** For print Option 
        If Setting.PrintFormatAsk = "Y" Then
            loadFormatName_Transaction()
        Else
            lblMultiPrintFormatHed.Visible = False
            txtFormatName.Visible = False
        End If
        txtMultiPrint.Focus()
    End Sub
    Private Sub pbReport_Click(sender As Object, e As EventArgs) Handles pbReport.Click
        panelSearch.Enabled = False
        DGV.Enabled = False
        ' The panel is centred on the form. For example, with Width 1000 and a panel 600 wide,
        ' Left = (1000 - 600) / 2 = 200.
        panelControlReport.Left = (Width - panelControlReport.Width) / 2
        panelControlReport.Top = (Height - panelControlReport.Height) / 2
        ' The report dates start out as a copy of the search dates, and the user can edit them
        ' afterwards.
        txtRepDateFrom.Text = txtDateFrom.Text
        txtRepDateTo.Text = txtDateTo.Text
        panelControlReport.Visible = True
        shado("report")
        txtRepDateFrom.Focus()
        ' SendKeys puts {Home} in the input queue, so after focus arrives the caret sits at the
        ' start of the date field.
        SendKeys.Send("{Home}")
    End Sub
    Private Sub pbDetail_Click(sender As Object, e As EventArgs) Handles pbDetail.Click
        ' With no current row there is no voucher to show, so the handler does nothing.
        If DGV.CurrentRow Is Nothing Then Exit Sub
        Me.Focus()
        Me.Enabled = False
        ShadowForm.Close()
        ShadowForm.Show()
        transaction_OtherDetailform.meLoadAs = "ModifyList"
        transaction_OtherDetailform.myVoucher = DGV.Item("voucher", DGV.CurrentRow.Index).Value
        ' meChallan decides which grid columns supply the entry number and date: "challan" and
        ' "chdate" when it is true, "vcn" and "date" when it is false.
        If meChallan = True Then
            transaction_OtherDetailform.myEntryno = DGV.Item("challan", DGV.CurrentRow.Index).Value
            transaction_OtherDetailform.myDate = DGV.Item("chdate", DGV.CurrentRow.Index).Value
        Else
            transaction_OtherDetailform.myEntryno = DGV.Item("vcn", DGV.CurrentRow.Index).Value
            transaction_OtherDetailform.myDate = DGV.Item("date", DGV.CurrentRow.Index).Value
        End If

        transaction_OtherDetailform.meChallan = meChallan

        ShadowForm.ShadoAlign(transaction_OtherDetailform)
        ' The main panel of the detail form is opened read-only, and its button panel is shown
        ' with focus on Modify.
        transaction_OtherDetailform.panelMain.Enabled = False
        transaction_OtherDetailform.panelButton.Visible = True
        transaction_OtherDetailform.panelButton.Enabled = True
        transaction_OtherDetailform.btnModify.Focus()
    End Sub
    Private Sub btnCancelReort_KeyDown(sender As Object, e As KeyEventArgs) Handles btnCancelReort.KeyDown, btnPreviewReport.KeyDown, btnPrintReport.KeyDown, btnExportReport.KeyDown
        ' Pressing Escape on any of the four report buttons has the same effect as clicking
        ' Cancel.
        If e.KeyCode = Keys.Escape Then btnCancelReort_Click(btnCancelReort, New System.EventArgs)
    End Sub
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        Do_Report("view")
    End Sub
    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        Do_Report("print")
    End Sub
    Private Sub btnExportReport_Click(sender As Object, e As EventArgs) Handles btnExportReport.Click
        ' The "&" is the WinForms mnemonic marker. When the button reads "&Items", it opens an
        ' item ledger instead of exporting and then leaves the handler.
        If btnExportReport.Text = "&Items" Then
            Dim tmpVoucher As String = String.Empty
            ' Vouchers are collected only when "SELECTED RECORD" is chosen. Otherwise tmpVoucher
            ' stays empty.
            If txtSelected.Text = "SELECTED RECORD" Then
                For Each R As DataGridViewRow In DGV.Rows
                    If R.Cells("check").Value = True Then
                        tmpVoucher = tmpVoucher & R.Cells("voucher").Value & ","
                    End If
                Next
                ' The trailing comma is removed. Checked vouchers A1 and B2 build "A1,B2," and
                ' this step turns it into "A1,B2".
                If tmpVoucher.Length > 0 Then tmpVoucher = Mid(tmpVoucher, 1, Len(tmpVoucher) - 1)
            End If

            Me.Enabled = False
            panelControlReport.Visible = False
            panelShadow.Visible = False
            ' The ledger gets a new slot in newSingleItemLedgerForm, taken by advancing silIndex.
            silIndex = silIndex + 1
            newSingleItemLedgerForm(silIndex) = New SingleItemLedgerForm

            newSingleItemLedgerForm(silIndex).myFromDate = Convert.ToDateTime(Me.txtRepDateFrom.Text)
            newSingleItemLedgerForm(silIndex).myToDate = Convert.ToDateTime(Me.txtRepDateTo.Text)
            ' Store, party, item, pack and batch are left blank or zero. The ledger is filtered
            ' only by the date range, the voucher list and the selection code lists below.
            newSingleItemLedgerForm(silIndex).myStore = ""
            newSingleItemLedgerForm(silIndex).myStoreName = ""
            newSingleItemLedgerForm(silIndex).meLoadForParty = "dispatch"
            newSingleItemLedgerForm(silIndex).myPartyCode = ""
            newSingleItemLedgerForm(silIndex).myItemName = ""
            newSingleItemLedgerForm(silIndex).myItemPack = 0
            newSingleItemLedgerForm(silIndex).myBatchSearch = ""
            newSingleItemLedgerForm(silIndex).myBatch = ""
            newSingleItemLedgerForm(silIndex).myVoucherList = tmpVoucher

            ' Appending String.Empty turns a Nothing code list into an empty string before it is
            ' passed on.
            newSingleItemLedgerForm(silIndex).myPartyCodeListReport = Me.myPartyCodeListReport & String.Empty
            newSingleItemLedgerForm(silIndex).myCityCodeListReport = Me.myCityCodeListReport & String.Empty
            newSingleItemLedgerForm(silIndex).myAreaCodeListReport = Me.myAreaCodeListReport & String.Empty
            newSingleItemLedgerForm(silIndex).myRoutCodeListReport = Me.myRoutCodeListReport & String.Empty
            newSingleItemLedgerForm(silIndex).myMrCodeListReport = Me.myMrCodeListReport & String.Empty
            newSingleItemLedgerForm(silIndex).myGroupCodeListReport = Me.myGroupCodeListReport & String.Empty
            newSingleItemLedgerForm(silIndex).meLoadFrom = Me.Name
            newSingleItemLedgerForm(silIndex).loadVoucherOf_Single_ledgerItem_Grouped(2)

            ' If the ledger found no rows, it is closed and silIndex is stepped back so its slot
            ' can be used again. The form is then re-enabled with a message.
            If newSingleItemLedgerForm(silIndex).DGV.Rows.Count > 0 Then
                Me.Enabled = False
                newSingleItemLedgerForm(silIndex).Show()
                newSingleItemLedgerForm(silIndex).DGV.Focus()
            Else
                newSingleItemLedgerForm(silIndex).Close()
                silIndex = silIndex - 1
                MsgBox("No record found")
                Me.Enabled = True
                DGV.Enabled = True
                panelSearch.Enabled = True
                DGV.Focus()
            End If
            Exit Sub
        End If

        panelControlReport.Visible = False
        panelShadow.Visible = False
        ' Refresh repaints the form at once, so the hidden panels disappear and the wait message
        ' shows before the long export starts.
        Me.Refresh()
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.Refresh()


        ' The report dates are parsed with DateCulture and not with the current culture.
        repDateFrom = Date.Parse((txtRepDateFrom.Text), DateCulture)
        repDateTo = Date.Parse((txtRepDateTo.Text), DateCulture)

        repNoFrom = txtNumberFrom.Text
        repNoTo = txtNumberTo.Text
        ' A number range is built only when a start number was entered. An empty start number
        ' gives an empty range, whatever the end number is.
        If repNoFrom.ToString.Length > 0 Then
            repNoFromTO = GET_FromToNo(repNoFrom, repNoTo)
        Else
            repNoFromTO = String.Empty
        End If

        repItem = txtItemsReport.Text
        repStatus = txtCashCreditReport.Text
        repOrder = txtOrderReport.Text
        repTotal = txtTotalReport.Text
        repFormat = txtFormatReport.Text


        ' The "Bill-Group-Product Wise" format has its own export routine. Every other format goes
        ' through Report.
        If repFormat = "Bill-Group-Product Wise" Then
            Report_BillGroupProduct("export")
        Else
            Report("export")
        End If

        pleasewaitform.Close()
        WaitShadow.Close()
        DGV.Enabled = True
        panelSearch.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' All five selection fields go back to "All", and their code lists are cleared, so a later
    ''' report does not reuse an earlier selection.
    ''' </summary>
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        txtPartyReport.Text = "All"
        myPartyCodeListReport = ""
        txtCityReport.Text = "All"
        myCityCodeListReport = ""
        txtAreaRerpot.Text = "All"
        myAreaCodeListReport = ""
        txtRoutReport.Text = "All"
        myRoutCodeListReport = ""
        txtMrReport.Text = "All"
        myMrCodeListReport = ""
        panelControlReport.Visible = False
        panelShadow.Visible = False
        panelSearch.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
End Class
