Partial Friend Class singleledgerform

    ''' <summary>
    ''' The ledger for the interest period set by InterestForm (myInterestDateFrom to
    ''' myInterestDateTo), loaded as the plain ledger view, with the interest on its running
    ''' balance added to the totals: each balance bears myInterestRate % a year for the days it
    ''' stands (days / 365). With myInterestCreditDaysFromBill "YES" a debit starts to bear interest
    ''' myInterestCreditDays after its date. Interest on a Dr balance is receivable
    ''' (MyInterestRec), on a Cr balance payable (MyInterestPay); TDS at myInterestTDSrate % is
    ''' shown on each, taken out of it when myInterestTDSinclusive is "YES".
    ''' </summary>
    Public Sub loadVoucherOf_Single_ledger_Interest()
        myFromDate = myInterestDateFrom
        myToDate = myInterestDateTo
        loadVoucherOf_Single_ledger()

        ' Each row moves the balance (Dr positive) from its effective date on.
        Dim moves As New List(Of KeyValuePair(Of Date, Double))
        Dim formats As String() = {"dd-MM-yy", "dd-MMM-yy", "dd-MM-yyyy"}
        For Each row As DataGridViewRow In DGV.Rows
            Dim d As Date
            If Not Date.TryParseExact(row.Cells("colDate").Value & String.Empty, formats, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Continue For
            Dim debit As Double = Val(row.Cells("colDebit").Value & String.Empty)
            Dim credit As Double = Val(row.Cells("colCredit").Value & String.Empty)
            If debit <> 0 Then
                Dim fromDate As Date = If(myInterestCreditDaysFromBill = "YES", d.AddDays(myInterestCreditDays), d)
                moves.Add(New KeyValuePair(Of Date, Double)(fromDate, debit))
            End If
            If credit <> 0 Then moves.Add(New KeyValuePair(Of Date, Double)(d, -credit))
        Next
        moves.Sort(Function(a, b) a.Key.CompareTo(b.Key))

        MyInterestRec = 0
        MyInterestPay = 0
        Dim balance As Double = 0
        Dim since As Date = myInterestDateFrom
        For i As Integer = 0 To moves.Count
            Dim upto As Date = If(i < moves.Count, moves(i).Key, myInterestDateTo.AddDays(1))
            If upto > myInterestDateTo.AddDays(1) Then upto = myInterestDateTo.AddDays(1)
            Dim days As Double = (upto - since).TotalDays
            If days > 0 Then
                Dim interest As Double = Math.Abs(balance) * myInterestRate * days / 36500
                If balance > 0 Then MyInterestRec += interest Else MyInterestPay += interest
                since = upto
            End If
            If i < moves.Count Then balance += moves(i).Value
        Next

        Dim fmt As String = "0." & New String("0", Setting.Deci)
        For Each line As KeyValuePair(Of String, Double) In {New KeyValuePair(Of String, Double)("Interest Receivable", MyInterestRec),
                                                             New KeyValuePair(Of String, Double)("Interest Payable", MyInterestPay)}
            If line.Value <= 0 Then Continue For
            Dim tds As Double
            If myInterestTDSinclusive = "YES" Then
                tds = line.Value * myInterestTDSrate / (100 + myInterestTDSrate)
            Else
                tds = line.Value * myInterestTDSrate / 100
            End If
            DGV_TOTAL.Rows.Add()
            With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                .Cells("colTotHed").Value = line.Key & " @ " & myInterestRate & "%"
                .Cells("colTotColon").Value = ":"
                .Cells("colTotValue").Value = Format(line.Value, fmt) & "     "
            End With
            If tds > 0 Then
                DGV_TOTAL.Rows.Add()
                With DGV_TOTAL.Rows(DGV_TOTAL.Rows.Count - 1)
                    .Cells("colTotHed").Value = "TDS @ " & myInterestTDSrate & "%"
                    .Cells("colTotColon").Value = ":"
                    .Cells("colTotValue").Value = Format(tds, fmt) & "     "
                End With
            End If
        Next
    End Sub
End Class
