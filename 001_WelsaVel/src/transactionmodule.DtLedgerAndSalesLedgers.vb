' Posts an amount to a ledger account held in two in-memory DataTables, dtLedger and dtLedgerFind,
' applying the same logic to each. The account's debit or credit total grows by the amount, and
' its balance moves on the same side or nets against the opposite side, changing sides when it
' crosses zero. Formatted display columns are then rebuilt from the new balance.
Partial Module transactionmodule

    Sub LedgerBalanceUpdate_dtLedger(codep As String, amt As Double, typ As String)
        ' Every row whose id equals codep is updated, and if none match nothing changes. Any typ
        ' other than "Dr" is posted as a credit.
        For Each dr As DataRow In dtLedger.Select("id='" & codep & "' ")
            If typ = "Dr" Then
                dr("debit") = Val(dr("debit")) + Val(amt)
                If dr("baltype") = "Dr" Then
                    dr("balance") = Val(dr("balance")) + Val(amt)
                Else
                    ' With an opposite-side balance the amount nets against it. For example, Cr
                    ' 300 plus a Dr 100 gives -200, which stays Cr 200, while Cr 300 plus a Dr 500
                    ' gives 200, which becomes Dr 200.
                    dr("balance") = Val(amt) - Val(dr("balance"))
                    If Val(dr("balance")) > 0 Then
                        dr("baltype") = "Dr"
                    Else
                        dr("baltype") = "Cr"
                        dr("balance") = Math.Abs(Val(dr("balance")))
                    End If
                End If
            Else
                dr("credit") = Val(dr("credit")) + Val(amt)
                If dr("baltype") = "Cr" Then
                    dr("balance") = Val(dr("balance")) + Val(amt)
                Else
                    dr("balance") = Val(amt) - Val(dr("balance"))
                    If Val(dr("balance")) > 0 Then
                        dr("baltype") = "Cr"
                    Else
                        dr("baltype") = "Dr"
                        dr("balance") = Math.Abs(Val(dr("balance")))
                    End If
                End If
            End If
            ' Only the column for the balance's own side shows the formatted amount. The other
            ' column, or both when the balance is zero, shows "-".
            dr("debitv") = IIf(dr("baltype") = "Dr", IIf(Val(dr("balance")) > 0, Format(dr("balance"), currencyFormat), "-"), "-")
            dr("creditv") = IIf(dr("baltype") = "Cr", IIf(Val(dr("balance")) > 0, Format(dr("balance"), currencyFormat), "-"), "-")
            ' balance1 and baltype1 are left blank when the balance is zero.
            If Val(dr("balance")) > 0 Then
                dr("balance1") = Format(dr("balance"), currencyFormat)
                dr("baltype1") = dr("baltype")
            Else
                dr("balance1") = String.Empty
                dr("baltype1") = String.Empty
            End If
        Next
        ' Repeats the identical update on dtLedgerFind so both tables hold the same balance for
        ' the account.
        For Each dr As DataRow In dtLedgerFind.Select("id='" & codep & "' ")
            If typ = "Dr" Then
                dr("debit") = Val(dr("debit")) + Val(amt)
                If dr("baltype") = "Dr" Then
                    dr("balance") = Val(dr("balance")) + Val(amt)
                Else
                    dr("balance") = Val(amt) - Val(dr("balance"))
                    If Val(dr("balance")) > 0 Then
                        dr("baltype") = "Dr"
                    Else
                        dr("baltype") = "Cr"
                        dr("balance") = Math.Abs(Val(dr("balance")))
                    End If
                End If
            Else
                dr("credit") = Val(dr("credit")) + Val(amt)
                If dr("baltype") = "Cr" Then
                    dr("balance") = Val(dr("balance")) + Val(amt)
                Else
                    dr("balance") = Val(amt) - Val(dr("balance"))
                    If Val(dr("balance")) > 0 Then
                        dr("baltype") = "Cr"
                    Else
                        dr("baltype") = "Dr"
                        dr("balance") = Math.Abs(Val(dr("balance")))
                    End If
                End If
            End If
            dr("debitv") = IIf(dr("baltype") = "Dr", IIf(Val(dr("balance")) > 0, Format(dr("balance"), currencyFormat), "-"), "-")
            dr("creditv") = IIf(dr("baltype") = "Cr", IIf(Val(dr("balance")) > 0, Format(dr("balance"), currencyFormat), "-"), "-")
            If Val(dr("balance")) > 0 Then
                dr("balance1") = Format(dr("balance"), currencyFormat)
                dr("baltype1") = dr("baltype")
            Else
                dr("balance1") = String.Empty
                dr("baltype1") = String.Empty
            End If
        Next
    End Sub
    Sub update_SalesLedgersfromDis()

    End Sub

End Module
