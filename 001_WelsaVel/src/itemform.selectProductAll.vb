Partial Friend Class itemform

    ''' <summary>
    ''' Ends a multiselect item pick (Enter): the codes of the ticked items (or, with none ticked,
    ''' of the current one) go as "12,15" to the report named by meCallFrom, the one that opened
    ''' this list after its group pick, and that report runs; the modify-transaction report gets
    ''' its item filter and its focus back. This list and its shadow close, as Escape closes them.
    ''' </summary>
    Private Sub selectProductAll()
        Dim codes As New List(Of String)
        For i As Integer = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", i).Value IsNot Nothing AndAlso DGV.Item("check", i).Value = True Then
                codes.Add(CStr(Val(DGV.Item("code", i).Value & String.Empty)))
            End If
        Next
        If codes.Count = 0 AndAlso DGV.CurrentRow IsNot Nothing Then codes.Add(CStr(Val(DGV.Item("code", DGV.CurrentRow.Index).Value & String.Empty)))
        Dim codeList As String = String.Join(",", codes)

        Me.Close()
        ShadowForm.Close()
        mainform.Refresh()
        If meCallFrom = "productpartywise" Then
            DailyGroupReportForm.myProductCode = codeList
            DailyGroupReportForm.Do_Report()
        ElseIf meCallFrom = "DailyPartyReportForm" Then
            DailyPartyReportForm.myItemCodeList = codeList
            DailyPartyReportForm.Do_Report()
        ElseIf meCallFrom = "DailySupplierReportForm" Then
            DailySupplierReportForm.myItemCodeList = codeList
            DailySupplierReportForm.Do_Report()
        ElseIf meCallFrom = DoctorReportForm.Name Then
            DoctorReportForm.myItemCodeList = codeList
            DoctorReportForm.Do_Report()
        ElseIf meCallFrom = "DailyDiscountStatementForm" Then
            DailyDiscountStatementForm.myItemCodeList = codeList
            DailyDiscountStatementForm.Enabled = True
            DailyDiscountStatementForm.Report(DailyDiscountStatementForm.print)
        ElseIf meCallFrom = modifyTransactionform.Name Then
            modTranForm(mTFind).MyItemCodeListReport = codeList
            modTranForm(mTFind).Enabled = True
            modTranForm(mTFind).txtRemarkCond.Focus()
        ElseIf meCallFrom = PetrolPumpDayWiseRatesForm.Name Then
            PetrolPumpDayWiseRatesForm.myItemCodeList = codeList
            PetrolPumpDayWiseRatesForm.Do_Report()
        End If
    End Sub
End Class
