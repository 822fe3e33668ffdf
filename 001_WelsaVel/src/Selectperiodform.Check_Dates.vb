Partial Public Class Selectperiodform

    ''' <summary>
    ''' Applies the operator's ledger-view period, as InterestForm does: "CMO" locks the range to
    ''' the calendar month of the last accounts transaction and disables both boxes; otherwise the
    ''' from-date box takes focus.
    ''' </summary>
    Public Sub Check_Dates()
        If UserPower.LedgerViewPeriod = "CMO" Then
            Dim CDt As Date = myLastTransactionDateAccounts
            txtDateFrom.Text = Format(DateSerial(Year(CDt), Month(CDt), 1), "dd-MM-yyyy")
            txtDateTo.Text = Format(DateSerial(Year(CDt), Month(CDt) + 1, 0), "dd-MM-yyyy")
            txtDateFrom.Enabled = False
            txtDateTo.Enabled = False
        Else
            txtDateFrom.Focus()
        End If
    End Sub

End Class
