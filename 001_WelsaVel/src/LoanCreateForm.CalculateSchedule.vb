' Builds a loan repayment schedule in the DGV grid, one row per installment, from the form's text
' boxes when btnCalculate is clicked. Numeric inputs are read with Val on every use, so blank or
' non-numeric text counts as zero. txtPeriodType picks month or day stepping for the dates, and
' txtIntType picks interest on the running balance ("Reducing") or, for any other text, a fixed
' interest on the original loan amount. Each branch first writes the rounded installment to
' txtEmiAmount and then reads it back for every row. Each row's ending balance is read back from
' its cell to become the next row's opening balance, and the interest total and row count are
' written after the loop.
Partial Public Class LoanCreateForm
    Inherits System.Windows.Forms.Form

    Private Sub btnCalculate_Click(sender As Object, e As EventArgs) Handles btnCalculate.Click

        ' The button stays disabled while the grid is filled. The Finally block re-enables it on
        ' every exit, including when an exception is thrown, for example by Convert.ToDateTime on
        ' text it cannot parse.
        btnCalculate.Enabled = False
        Try

        ' The schedule is rebuilt from scratch on each click, so old rows must go before the loops
        ' start appending.
        DGV.Rows.Clear()
        ' Installments planned: Day mode, or Month with Reducing, takes txtYear as the count
        ' itself, while every other case multiplies it by txtEMIperYear. For example, Year mode
        ' with 2 and 12 gives 24.
        txtEMInumber.Text = If(txtPeriodType.Text = "Day" Or (txtPeriodType.Text = "Month" And txtIntType.Text = "Reducing"), Val(txtYear.Text), Val(txtYear.Text) * Val(txtEMIperYear.Text))
        ' Provisional value only; the count of rows actually generated replaces it after the loop.
        txtActEmiNumner.Text = Val(txtYear.Text) * Val(txtEMIperYear.Text)
        ' Used only for the opening-balance cell, which shows the amount with no decimals and
        ' digit grouping. That cell becomes a string, while the other cells hold numbers.
        Dim formatstring As String = "##,##,##,##,##,##0"

        ' Running balance carried between rows. A loan amount of zero or less skips every loop,
        ' leaving an empty grid, a total interest of 0 and a row count of 0.
        Dim rem_amnt As Double ' remaining amount
        rem_amnt = Val(txtLoanAmount.Text)

        Dim intr_pymt As Double = 0.0 ' interest payment 
        Dim intr_tot As Double = 0.0 ' total intrest pymts till date
        Dim EMIno As Integer = 1 ' emi no
        ' Difference between the whole-unit installment and the same installment rounded to 2
        ' decimals. The closing tests multiply it by the row number to allow for the drift that
        ' the rounding builds up.
        Dim err_amt As Double = 0.0

        ' Exact text match. If none of "Year", "Month" or "Day" matches, no rows are produced and
        ' the totals below come out as 0.
        If txtPeriodType.Text = "Year" Then
            If txtIntType.Text = "Reducing" Then
                ' Pmt returns a negative payment for a positive present value, hence the negation.
                ' Example: 100000 at 12% with 12 per year over 1 year gives a periodic rate of
                ' 0.01 and 12 periods, so Pmt is about 8884.88 and the installment is 8885.
                ' Math.Round rounds midpoints to even.
                txtEmiAmount.Text = Math.Round(-Pmt(Val(txtIntRate.Text) / 100 / Val(txtEMIperYear.Text), Val(txtEMIperYear.Text) * Val(txtYear.Text), Val(txtLoanAmount.Text), 0, DueDate.EndOfPeriod), 0)
                ' With the figures above, Round(8885 − 8884.88, 2) = 0.12.
                err_amt = Math.Round(Val(txtEmiAmount.Text) - Math.Round(-Pmt(Val(txtIntRate.Text) / 100 / Val(txtEMIperYear.Text), Val(txtEMIperYear.Text) * Val(txtYear.Text), Val(txtLoanAmount.Text), 0, DueDate.EndOfPeriod), 2), 2)

                ' The loop ends when the closing branch sets the balance to 0 or when a regular
                ' row drives it to zero or below.
                While rem_amnt > 0
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = EMIno
                        ' The Year and Month branches step whole months from the start date (the Day
                        ' branches whole days), so row 1 falls one period after it.
                        .Cells("pdate").Value = Format(DateAdd(DateInterval.Month, EMIno, Convert.ToDateTime(txtFromDate.Text)), "dd-MMM-yyyy")
                        .Cells("begbal").Value = Format(rem_amnt, formatstring)
                        .Cells("schpymt").Value = Val(txtEmiAmount.Text)
                        ' This case applies only when an extra payment is set and the balance fits
                        ' within installment plus extra. The row then pays exactly the balance,
                        ' and the extra cell is balance − installment, which is negative when the
                        ' balance is below the installment.
                        If rem_amnt <= (Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)) And Val(txtExtraPayment.Text) > 0 Then
                            .Cells("extpymt").Value = rem_amnt - Val(txtEmiAmount.Text)
                            .Cells("totpymt").Value = rem_amnt
                        Else
                            .Cells("extpymt").Value = Val(txtExtraPayment.Text)
                            .Cells("totpymt").Value = Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)
                        End If

                        ' Interest on the current balance at the periodic rate, rounded to whole
                        ' units. Row 1 of the example: 100000 × 0.01 = 1000.
                        intr_pymt = Math.Round(rem_amnt * ((Val(txtIntRate.Text) / 100) / Val(txtEMIperYear.Text)), 0)

                        .Cells("interest").Value = intr_pymt
                        ' The total is read back with Val, so the principal also reflects the
                        ' extra-payment case. Row 1: 8885 − 1000 = 7885.
                        .Cells("principal").Value = Val(.Cells("totpymt").Value) - intr_pymt
                        ' This closes the loan when the balance is within this row's principal
                        ' plus the accumulated rounding, e.g. Abs(Round(0.12 × 12)) = 1 at row 12.
                        ' The cells are then overwritten with the balance as principal and
                        ' intr_pymt as interest, which the running total also adds.
                        If rem_amnt <= ((Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)) - intr_pymt + Math.Abs(Math.Round(err_amt * EMIno, 0))) Then
                            .Cells("principal").Value = rem_amnt
                            .Cells("interest").Value = intr_pymt
                            .Cells("totpymt").Value = rem_amnt + intr_pymt
                            .Cells("endbal").Value = 0
                            intr_tot = intr_tot + intr_pymt
                            .Cells("intcom").Value = intr_tot
                            rem_amnt = 0.0
                        Else
                            ' Row 1: 100000 − 7885 = 92115, which becomes the next row's opening
                            ' balance.
                            .Cells("endbal").Value = rem_amnt - Val(.Cells("principal").Value)
                            intr_tot = intr_tot + intr_pymt
                            .Cells("intcom").Value = intr_tot
                            rem_amnt = Val(.Cells("endbal").Value)
                        End If

                    End With
                    ' The row number drives the serial cell, the date offset and the err_amt
                    ' multiplier in the closing test.
                    EMIno = EMIno + 1
                End While
            Else
                ' Total repayable is the loan plus simple interest over txtYear years, spread
                ' across years × per-year installments. Example: 100000 at 12% for 1 year with 12
                ' per year gives 112000 / 12 = 9333.33, so the installment is 9333.
                txtEmiAmount.Text = Math.Round((Val(txtLoanAmount.Text) + (Val(txtLoanAmount.Text) * Val(txtIntRate.Text) / 100 * Val(txtYear.Text))) / (Val(txtYear.Text) * Val(txtEMIperYear.Text)), 0)
                ' For the example, Round(9333 − 9333.33, 2) = −0.33.
                err_amt = Math.Round(Val(txtEmiAmount.Text) - Math.Round((Val(txtLoanAmount.Text) + (Val(txtLoanAmount.Text) * Val(txtIntRate.Text) / 100 * Val(txtYear.Text))) / (Val(txtYear.Text) * Val(txtEMIperYear.Text)), 2), 2)
                While rem_amnt > 0
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = EMIno
                        .Cells("pdate").Value = Format(DateAdd(DateInterval.Month, EMIno, Convert.ToDateTime(txtFromDate.Text)), "dd-MMM-yyyy")
                        .Cells("begbal").Value = Format(rem_amnt, formatstring)
                        .Cells("schpymt").Value = Val(txtEmiAmount.Text)
                        If rem_amnt <= (Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)) And Val(txtExtraPayment.Text) > 0 Then
                            .Cells("extpymt").Value = rem_amnt - Val(txtEmiAmount.Text)
                            .Cells("totpymt").Value = rem_amnt
                        Else
                            .Cells("extpymt").Value = Val(txtExtraPayment.Text)
                            .Cells("totpymt").Value = Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)
                        End If
                        ' Interest is charged on the original loan amount, not on the balance, so
                        ' every row shows the same figure (1000 in the example), leaving a
                        ' principal of 8333.
                        intr_pymt = Math.Round(Val(txtLoanAmount.Text) * ((Val(txtIntRate.Text) / 100) / Val(txtEMIperYear.Text)), 0)
                        .Cells("interest").Value = intr_pymt
                        .Cells("principal").Value = Val(.Cells("totpymt").Value) - intr_pymt
                        ' The allowance is the installment less interest, plus the accumulated
                        ' rounding, plus a fixed 10. In the example, row 12 opens with 100000 − 11
                        ' × 8333 = 8337. The limit is 8333 + Abs(Round(−3.96)) + 10 = 8347, so
                        ' that row closes with principal 8337 and total 9337.
                        If (rem_amnt <= ((Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)) - intr_pymt) + Math.Abs(Math.Round(err_amt * EMIno, 0)) + 10) Then
                            .Cells("principal").Value = rem_amnt
                            .Cells("totpymt").Value = rem_amnt + intr_pymt
                            .Cells("endbal").Value = 0
                            intr_tot = intr_tot + intr_pymt
                            .Cells("intcom").Value = intr_tot
                            rem_amnt = 0.0
                        Else
                            ' Only this branch rounds the ending balance to 2 decimals before it
                            ' is carried forward.
                            .Cells("endbal").Value = Math.Round(rem_amnt - Val(.Cells("principal").Value), 2)
                            intr_tot = intr_tot + intr_pymt
                            .Cells("intcom").Value = intr_tot
                            rem_amnt = Val(.Cells("endbal").Value)
                        End If

                    End With
                    EMIno = EMIno + 1
                End While
            End If

        ElseIf txtPeriodType.Text = "Month" Then
            If txtIntType.Text = "Reducing" Then
                ' Unlike the Year branch, txtYear is passed directly as the number of periods,
                ' while the rate is still divided by txtEMIperYear.
                txtEmiAmount.Text = Math.Round(-Pmt(Val(txtIntRate.Text) / 100 / Val(txtEMIperYear.Text), Val(txtYear.Text), Val(txtLoanAmount.Text), 0, DueDate.EndOfPeriod), 0)
                err_amt = Math.Round(Val(txtEmiAmount.Text) - Math.Round(-Pmt(Val(txtIntRate.Text) / 100 / Val(txtEMIperYear.Text), Val(txtYear.Text), Val(txtLoanAmount.Text), 0, DueDate.EndOfPeriod), 2), 2)
                While rem_amnt > 0
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = EMIno
                        .Cells("pdate").Value = Format(DateAdd(DateInterval.Month, EMIno, Convert.ToDateTime(txtFromDate.Text)), "dd-MMM-yyyy")
                        .Cells("begbal").Value = Format(rem_amnt, formatstring)
                        .Cells("schpymt").Value = Val(txtEmiAmount.Text)
                        If rem_amnt <= (Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)) And Val(txtExtraPayment.Text) > 0 Then
                            .Cells("extpymt").Value = rem_amnt - Val(txtEmiAmount.Text)
                            .Cells("totpymt").Value = rem_amnt
                        Else
                            .Cells("extpymt").Value = Val(txtExtraPayment.Text)
                            .Cells("totpymt").Value = Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)
                        End If
                        ' The interest is recomputed on the shrinking balance each row, as in the
                        ' Year reducing branch.
                        intr_pymt = Math.Round(rem_amnt * ((Val(txtIntRate.Text) / 100) / Val(txtEMIperYear.Text)), 0)
                        .Cells("interest").Value = intr_pymt
                        .Cells("principal").Value = Val(.Cells("totpymt").Value) - intr_pymt
                        ' This test has no rounding allowance; the last row keeps its computed
                        ' interest and its principal becomes the remaining balance.
                        If (rem_amnt <= ((Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)))) Then
                            .Cells("principal").Value = rem_amnt
                            .Cells("totpymt").Value = rem_amnt + intr_pymt
                            .Cells("endbal").Value = 0
                            intr_tot = intr_tot + intr_pymt
                            .Cells("intcom").Value = intr_tot
                            rem_amnt = 0.0
                        Else
                            .Cells("endbal").Value = rem_amnt - Val(.Cells("principal").Value)
                            intr_tot = intr_tot + intr_pymt
                            .Cells("intcom").Value = intr_tot
                            rem_amnt = Val(.Cells("endbal").Value)
                        End If

                    End With
                    EMIno = EMIno + 1
                End While
            Else
                ' The simple interest uses txtYear / 12 years, which treats txtYear as a month
                ' count, while the installment divisor is still txtYear × txtEMIperYear.
                txtEmiAmount.Text = Math.Round((Val(txtLoanAmount.Text) + (Val(txtLoanAmount.Text) * Val(txtIntRate.Text) / 100 * (Val(txtYear.Text) / 12))) / (Val(txtYear.Text) * Val(txtEMIperYear.Text)), 0)
                err_amt = Math.Round(Val(txtEmiAmount.Text) - Math.Round((Val(txtLoanAmount.Text) + (Val(txtLoanAmount.Text) * Val(txtIntRate.Text) / 100 * (Val(txtYear.Text) / 12))) / (Val(txtYear.Text) * Val(txtEMIperYear.Text)), 2), 2)
                While rem_amnt > 0
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = EMIno
                        .Cells("pdate").Value = Format(DateAdd(DateInterval.Month, EMIno, Convert.ToDateTime(txtFromDate.Text)), "dd-MMM-yyyy")
                        .Cells("begbal").Value = Format(rem_amnt, formatstring)
                        .Cells("schpymt").Value = Val(txtEmiAmount.Text)
                        If rem_amnt <= (Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)) And Val(txtExtraPayment.Text) > 0 Then
                            .Cells("extpymt").Value = rem_amnt - Val(txtEmiAmount.Text)
                            .Cells("totpymt").Value = rem_amnt
                        Else
                            .Cells("extpymt").Value = Val(txtExtraPayment.Text)
                            .Cells("totpymt").Value = Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)
                        End If
                        ' For counts above 12, the divisor (E × Y) / (Y / 12) simplifies to 12 ×
                        ' E, so the interest is loan × rate / (12 × E). Example: 100000 at 12%
                        ' with E = 1 gives 1000, the same as the other branch when E is 1.
                        If (Val(txtYear.Text) > 12) Then
                            intr_pymt = Math.Round(Val(txtLoanAmount.Text) * ((Val(txtIntRate.Text) / 100) / ((Val(txtEMIperYear.Text) * Val(txtYear.Text)) / (Val(txtYear.Text) / 12))), 0)
                        Else
                            intr_pymt = Math.Round(Val(txtLoanAmount.Text) * ((Val(txtIntRate.Text) / 100) / 12), 0)
                        End If
                        .Cells("interest").Value = intr_pymt
                        .Cells("principal").Value = Val(.Cells("totpymt").Value) - intr_pymt
                        ' This uses the same allowance as the Year flat branch, with rounding
                        ' drift and a fixed margin of 10.
                        If rem_amnt <= (Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)) - intr_pymt + Math.Abs(Math.Round(err_amt * EMIno, 0)) + 10 Then
                            .Cells("principal").Value = rem_amnt
                            .Cells("totpymt").Value = rem_amnt + intr_pymt
                            .Cells("endbal").Value = 0
                            intr_tot = intr_tot + intr_pymt
                            .Cells("intcom").Value = intr_tot
                            rem_amnt = 0.0
                        Else
                            .Cells("endbal").Value = rem_amnt - Val(.Cells("principal").Value)
                            intr_tot = intr_tot + intr_pymt
                            .Cells("intcom").Value = intr_tot
                            rem_amnt = Val(.Cells("endbal").Value)
                        End If

                    End With
                    EMIno = EMIno + 1
                End While
            End If


        ElseIf txtPeriodType.Text = "Day" Then
            If txtIntType.Text = "Reducing" Then
                ' Daily dating with the same Pmt formula as the Month reducing branch: txtYear is
                ' the period count and the rate is divided by txtEMIperYear.
                txtEmiAmount.Text = Math.Round(-Pmt(Val(txtIntRate.Text) / 100 / Val(txtEMIperYear.Text), Val(txtYear.Text), Val(txtLoanAmount.Text), 0, DueDate.EndOfPeriod), 0)
                err_amt = Math.Round(Val(txtEmiAmount.Text) - Math.Round(-Pmt(Val(txtIntRate.Text) / 100 / Val(txtEMIperYear.Text), Val(txtYear.Text), Val(txtLoanAmount.Text), 0, DueDate.EndOfPeriod), 2), 2)
                While rem_amnt > 0
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = EMIno
                        ' Dates step whole days here, so row n falls n days after the start date.
                        .Cells("pdate").Value = Format(DateAdd(DateInterval.Day, EMIno, Convert.ToDateTime(txtFromDate.Text)), "dd-MMM-yyyy")
                        .Cells("begbal").Value = Format(rem_amnt, formatstring)
                        .Cells("schpymt").Value = Val(txtEmiAmount.Text)
                        If rem_amnt <= (Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)) And Val(txtExtraPayment.Text) > 0 Then
                            .Cells("extpymt").Value = rem_amnt - Val(txtEmiAmount.Text)
                            .Cells("totpymt").Value = rem_amnt
                        Else
                            .Cells("extpymt").Value = Val(txtExtraPayment.Text)
                            .Cells("totpymt").Value = Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)
                        End If
                        intr_pymt = Math.Round(rem_amnt * ((Val(txtIntRate.Text) / 100) / Val(txtEMIperYear.Text)), 0)
                        .Cells("interest").Value = intr_pymt
                        .Cells("principal").Value = Val(.Cells("totpymt").Value) - intr_pymt
                        ' As in the Month reducing branch, the loan closes once the balance is no
                        ' more than a full installment plus extra, with no rounding allowance.
                        If (rem_amnt <= (Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text))) Then
                            .Cells("principal").Value = rem_amnt
                            .Cells("totpymt").Value = rem_amnt + intr_pymt
                            .Cells("endbal").Value = 0
                            intr_tot = intr_tot + intr_pymt
                            .Cells("intcom").Value = intr_tot
                            rem_amnt = 0.0
                        Else
                            .Cells("endbal").Value = rem_amnt - Val(.Cells("principal").Value)
                            intr_tot = intr_tot + intr_pymt
                            .Cells("intcom").Value = intr_tot
                            rem_amnt = Val(.Cells("endbal").Value)
                        End If

                    End With
                    EMIno = EMIno + 1
                End While
            Else
                ' The rate is treated as per 30 days, and txtYear is the number of daily
                ' installments. Example: 30000 at 3% over 30 days gives interest 30000 × 0.03 / 30
                ' × 30 = 900, so the installment is 30900 / 30 = 1030 and err_amt is 0.
                txtEmiAmount.Text = Math.Round((Val(txtLoanAmount.Text) + (Val(txtLoanAmount.Text) * Val(txtIntRate.Text) / 100 / 30 * Val(txtYear.Text))) / (Val(txtYear.Text)), 0)
                err_amt = Math.Round(Val(txtEmiAmount.Text) - Math.Round((Val(txtLoanAmount.Text) + (Val(txtLoanAmount.Text) * Val(txtIntRate.Text) / 100 / 30 * Val(txtYear.Text))) / (Val(txtYear.Text)), 2), 2)
                While rem_amnt > 0
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = EMIno
                        .Cells("pdate").Value = Format(DateAdd(DateInterval.Day, EMIno, Convert.ToDateTime(txtFromDate.Text)), "dd-MMM-yyyy")
                        .Cells("begbal").Value = Format(rem_amnt, formatstring)
                        .Cells("schpymt").Value = Val(txtEmiAmount.Text)
                        If rem_amnt <= (Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)) And Val(txtExtraPayment.Text) > 0 Then
                            .Cells("extpymt").Value = rem_amnt - Val(txtEmiAmount.Text)
                            .Cells("totpymt").Value = rem_amnt
                        Else
                            .Cells("extpymt").Value = Val(txtExtraPayment.Text)
                            .Cells("totpymt").Value = Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)
                        End If
                        ' Fixed daily interest on the original amount. For the example, 30000 × 3
                        ' / 100 / 30 = 30, so each row's principal is 1000.
                        intr_pymt = Math.Round(Val(txtLoanAmount.Text) * Val(txtIntRate.Text) / 100 / 30, 0)
                        .Cells("interest").Value = intr_pymt
                        .Cells("principal").Value = Val(.Cells("totpymt").Value) - intr_pymt
                        ' Example: row 30 opens with 1000, which is within 1030 − 30 + 0 + 10 =
                        ' 1010, so it closes. Row 29 opens with 2000 and does not close.
                        If (rem_amnt <= ((Val(txtEmiAmount.Text) + Val(txtExtraPayment.Text)) - intr_pymt) + Math.Abs(Math.Round(err_amt * EMIno, 0)) + 10) Then
                            .Cells("principal").Value = rem_amnt
                            .Cells("totpymt").Value = rem_amnt + intr_pymt
                            .Cells("endbal").Value = 0
                            intr_tot = intr_tot + intr_pymt
                            .Cells("intcom").Value = intr_tot
                            rem_amnt = 0.0
                        Else
                            .Cells("endbal").Value = rem_amnt - Val(.Cells("principal").Value)
                            intr_tot = intr_tot + intr_pymt
                            .Cells("intcom").Value = intr_tot
                            rem_amnt = Val(.Cells("endbal").Value)
                        End If

                    End With
                    EMIno = EMIno + 1
                End While
            End If

        End If
        ' Set only when the selected branch finishes without throwing; an exception skips this
        ' line and leaves the flag unchanged.
        createEMI_pendings = True
        ' The total interest is the sum of intr_pymt for each row, as the interest cells show.
        txtTotalInt.Text = intr_tot
        ' EMIno is incremented after every row, so one less than its final value is the number of
        ' rows produced. For example, 12 rows leave it at 13.
        txtActEmiNumner.Text = EMIno - 1
        DGV.Focus()
        Finally
            ' This runs on every exit, so a parse or format exception still re-enables the button
            ' before it propagates.
            btnCalculate.Enabled = True
        End Try
    End Sub


End Class
