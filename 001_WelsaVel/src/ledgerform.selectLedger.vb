' Closes a multiselect ledger pick and hands the chosen ledgers to whichever form started it. The
' chosen ids are gathered from the grid and the list closes first. A Select on meLoadFrom then
' stores the id list in that form's own field, and either runs its report or picks a control to
' focus. A final step re-enables the owning form and focuses that control.
Partial Friend Class ledgerform

    ''' <summary>
    ''' Ends a multiselect pick: the ticked ledgers (or, with none ticked, the current one) go to
    ''' the form named by meLoadFrom as a quoted id list, "'12','15'", the form its lists are
    ''' built for. The daily party and supplier reports then run; the other forms get their
    ''' focus back (meFocusTo where the caller set it). This list closes as the other branches of
    ''' Enter close it: newLedgerForm(ledIndex), ledIndex down by one, and its shadow.
    ''' </summary>
    Private Sub selectLedger()
        ' Any single quote inside an id is doubled, so each entry stays one quoted literal when
        ' the entries are joined by commas.
        Dim ids As New List(Of String)
        For s As Integer = 0 To DGV.Rows.Count - 1
            ' A row counts as ticked only when its check cell holds True; a cell whose value is
            ' Nothing is skipped before the comparison.
            If DGV.Item("check", s).Value IsNot Nothing AndAlso DGV.Item("check", s).Value = True Then
                ids.Add("'" & Replace(DGV.Item("id", s).Value & String.Empty, "'", "''") & "'")
            End If
        Next
        ' With no row ticked, only the current row is sent, e.g. the cursor on id 15 gives "'15'".
        If ids.Count = 0 Then
            ids.Add("'" & Replace(DGV.Item("id", DGV.CurrentRow.Index).Value & String.Empty, "'", "''") & "'")
        End If
        Dim idList As String = String.Join(",", ids)
        ' Both idList and currentName are read from the grid before the list is closed below.
        Dim currentName As String = DGV.Item("lname", DGV.CurrentRow.Index).Value & String.Empty

        newLedgerForm(ledIndex).Close()
        ledIndex = ledIndex - 1
        ShadowForm.Close()

        Dim focusTo As Control = Nothing
        ' The three daily report branches run Do_Report and leave with Exit Sub, so they skip the
        ' focus step at the end and ignore meFocusTo.
        Select Case meLoadFrom
            Case "DailyPartyReportForm"
                DailyPartyReportForm.myPartyId = idList
                DailyPartyReportForm.Enabled = True
                DailyPartyReportForm.Do_Report()
                Exit Sub
            Case "DailyPartyCashAnalysisForm"
                DailyPartyCashAnalysisForm.myPartyId = idList
                DailyPartyCashAnalysisForm.Enabled = True
                DailyPartyCashAnalysisForm.Do_Report()
                Exit Sub
            Case "DailySupplierReportForm"
                DailySupplierReportForm.myPartyId = idList
                DailySupplierReportForm.Enabled = True
                DailySupplierReportForm.Do_Report()
                Exit Sub
            Case "modifyTransactionform"
                modTranForm(mTFind).myPartyCodeList = idList
                focusTo = modTranForm(mTFind).txtFiltCity
            Case "modifyTransactionformReport"
                modTranForm(mTFind).myPartyCodeListReport = idList
                focusTo = modTranForm(mTFind).txtCityReport
            Case "Entrybookform"
                Entrybookform.PartyList = idList
                focusTo = Entrybookform.txtFiltCity
            Case "DailyDayMonthBillWiseReportForm"
                DailyDayMonthBillWiseReportForm.myPartyCodeList = idList
                focusTo = DailyDayMonthBillWiseReportForm.txtCityReport
            Case "DailyDiscountStatementForm"
                DailyDiscountStatementForm.myPartyCodeList = idList
                focusTo = DailyDiscountStatementForm.txtCityReport
            Case "SalePurchaseRegisterPrintForm"
                SalePurchaseRegisterPrintForm.myPartyCodeList = idList
                focusTo = SalePurchaseRegisterPrintForm.txtCityReport
            Case "SecondarySalesReportForm"
                SecondarySalesReportForm.myPartyCodeList = idList
                focusTo = SecondarySalesReportForm.txtCityReport
            Case "StockSalesAnalysisForm"
                StockSalesAnalysisForm.myPartyCodeList = idList
                focusTo = StockSalesAnalysisForm.txtCity
            Case "DailyListReportForm"
                DailyListReportForm.myPartyCodeList = idList
                focusTo = DailyListReportForm.txtAcGroup
            ' The outstanding form in slot OutIndex is re-enabled and refilled at once with the
            ' new list before its grid is chosen for focus.
            Case "OutStandingForm"
                newOutStandingForm(OutIndex).myPartyCodeList = idList
                newOutStandingForm(OutIndex).Enabled = True
                newOutStandingForm(OutIndex).Fill()
                focusTo = newOutStandingForm(OutIndex).DGV
            ' This case compares meLoadFrom with the form's Name property rather than with a
            ' literal string.
            Case OpticalJobListForm.Name
                OpticalJobListForm.myRepPartyCodeList = idList
                focusTo = OpticalJobListForm.txtPartyReport
            ' These loan, meter reading and payroll branches set no focusTo and only re-enable
            ' their form, so focus moves only when meFocusTo holds a control.
            Case "LoanListForm"
                LoanListForm.myPartyCodeList = idList
                LoanListForm.Enabled = True
            Case "LoanListFormReport"
                LoanListForm.myPartyCodeListReport = idList
                LoanListForm.Enabled = True
            Case "MetreReadingModifyFormReport"
                MetreReadingModifyForm.myPartyCodeListReport = idList
                MetreReadingModifyForm.Enabled = True
            Case "SingleItemLedgerForm"
                newSingleItemLedgerForm(silIndex).myPartyCodeListReport = idList
                focusTo = newSingleItemLedgerForm(silIndex).txtFiltCity
            Case DataImportExportForm.Name
                DataImportExportForm.myPartyCodeList = idList
                focusTo = DataImportExportForm.txtTfPurchase
            Case "FacultySalaryReportForm"
                FacultySalaryReportForm.myFacultyCodeList = idList
                focusTo = FacultySalaryReportForm.txtCourse
            ' Unlike the other branches, this one ignores the id list and passes only the current
            ' row's name, even when several rows are ticked.
            Case "NearExpiryStockReportForm"
                ' This report filters its supplier by name.
                NearExpiryStockReportForm.txtSupplier.Text = currentName
                focusTo = NearExpiryStockReportForm.btnPreviewReport
            Case "FacultyPayrolListFormReport"
                FacultyPayrolListForm.myPartyCodeListReport = idList
                FacultyPayrolListForm.Enabled = True
        End Select

        ' The caller's own focus target (meFocusTo) wins over the default one above.
        If meFocusTo IsNot Nothing AndAlso TypeOf meFocusTo Is Control Then focusTo = meFocusTo
        ' FindForm finds the form that owns the focus control, and that form is re-enabled before
        ' Focus. A control on a disabled form cannot take focus.
        If focusTo IsNot Nothing Then
            Dim caller As Form = focusTo.FindForm()
            If caller IsNot Nothing Then caller.Enabled = True
            focusTo.Focus()
        End If
    End Sub
End Class
