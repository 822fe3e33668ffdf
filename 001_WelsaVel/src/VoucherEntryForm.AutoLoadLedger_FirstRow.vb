Partial Friend Class VoucherEntryForm

    ''' <summary>
    ''' With myAutoLoad_Ledger set, Enter on the voucher number goes straight into the first line:
    ''' its side (the one the row holds, else Cr for a receipt and Dr for any other book) is put in
    ''' txtCD and the ledger picker opens for it, as Enter on txtCD does for a line with no party.
    ''' </summary>
    Private Sub AutoLoadLedger_FirstRow()
        di = 0
        If DGV.Rows.Count > 0 Then
            DGV.CurrentCell = DGV.Rows(0).Cells("cd")
            DGV_SelectionChanged()
            txtCD.Text = DGV.Item("cd", 0).Value & String.Empty
        End If
        If Trim(txtCD.Text).Length = 0 Then txtCD.Text = IIf(meVoucherBook = "RECEIPT", "Cr", "Dr")
        txtCD.Visible = True
        myCurDrCr = txtCD.Text
        txtParty.Visible = True
        CallLedgerForm(myCurDrCr, di)
        If myCurDrCr = "Dr" Then
            txtDebit.Visible = True
        Else
            txtCredit.Visible = True
        End If
    End Sub
End Class
