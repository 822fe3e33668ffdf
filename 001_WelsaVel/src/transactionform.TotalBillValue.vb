' Recomputes the bill's grand total shown on the transaction form. It starts from an extra
' other-amount and adds or subtracts up to three "other" charges as the settings direct, then adds
' that sum to the net bill amount. It then applies a round-off chosen by document type and
' rounding mode, and, when an existing bill is edited, shows how the new total differs from the
' previously saved amount. MyTranTotals must already hold the discount and net figures, and this
' routine writes OtherTotal and RoundOff back into it.
Imports System.Data.SqlClient

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    Sub GetTotalBillValue()
        Try

            ' Resetting first keeps repeated calls from accumulating other charges on top of the
            ' previous result.
            MyTranTotals.OtherTotal = 0

            If myOtherAmtExtraTotal <> 0 Then
                MyTranTotals.OtherTotal = myOtherAmtExtraTotal
            End If
            'Add Other 1

            If Val(txtOtherAddLess1Per.Text) <> 0 Then
                ' "B" takes the percentage of the subtotal after item and both bill discounts but
                ' before VAT, and any other value includes VAT; e.g. subtotal 1000, item discount
                ' 50, percent 5, Deci 2 gives "47.50", or with VAT 95 in the other branch "52.25".
                If Setting.OtherAddLess1PerBeforeAfter = "B" Then
                    txtOther1Amount.Text = Format((Val(lblTotalSub.Text) - MyTranTotals.Totalitemdisc _
                        - MyTranTotals.Totalbilldiscount - MyTranTotals.Totalbilldiscount2 _
                        ) * Val(txtOtherAddLess1Per.Text) / 100,
                        "0." & New String("0", Setting.Deci))
                Else
                    txtOther1Amount.Text = Format((Val(lblTotalSub.Text) - MyTranTotals.Totalitemdisc _
                        - MyTranTotals.Totalbilldiscount - MyTranTotals.Totalbilldiscount2 + Val(txtTotalVat.Text) _
                        ) * Val(txtOtherAddLess1Per.Text) / 100,
                        "0." & New String("0", Setting.Deci))
                End If
            End If




            ' The percentage above rewrites the Other 1 text even when OthEffect1 is not "Y", but
            ' only "Y" lets it change the total.
            If Setting.OthEffect1 = "Y" Then
                If Setting.OtherAddLess1Negative = "Y" Then
                    MyTranTotals.OtherTotal += Val(txtOther1Amount.Text) * -1
                Else
                    MyTranTotals.OtherTotal += Val(txtOther1Amount.Text)
                End If
            End If

            ' Other 2 has no percentage step, so its typed amount is used as entered.
            If Setting.OthEffect2 = "Y" Then
                If Setting.OtherAddLess2Negative = "Y" Then
                    MyTranTotals.OtherTotal += Val(txtOther2Amount.Text) * -1
                Else
                    MyTranTotals.OtherTotal += Val(txtOther2Amount.Text)
                End If

            End If
            'txtStatus Is used for Discount On Bill through Entry COde

            If Trim(txtStatus.Text) = "SPLIT" Then

                ' A SPLIT status always subtracts Other 3, ignoring OthEffect3 and its negative
                ' flag.
                MyTranTotals.OtherTotal -= Val(txtOther3Amount.Text)
            Else
                If Setting.OthEffect3 = "Y" Then
                    If Setting.OtherAddLess3Negative = "Y" Then
                        MyTranTotals.OtherTotal += Val(txtOther3Amount.Text) * -1
                    Else
                        MyTranTotals.OtherTotal += Val(txtOther3Amount.Text)
                    End If

                End If

            End If

            ' The label now includes other charges but not round-off, and the rounding steps below
            ' read it back with commas stripped.
            lblNetAmount.Text = Format(MyTranTotals.Netbillamount + MyTranTotals.OtherTotal, currencyFormat)
            If myDtPayModes.Rows.Count > 0 Then
                PanelAdjustMent_Design()
            Else
                panelAdjustment.Visible = False
            End If
            ' Sales-side types use RoundOffSalesIssue and purchase-side types use
            ' RoundOffPurchRec, while any other type leaves txtRoundOff as it was.
            If mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Then
                If Setting.RoundOffSalesIssue = "A" Then
                    ' "A" and "O" round to the nearest whole amount with halves away from zero;
                    ' net 1234.56 at Deci 2 gives 1235 - 1234.56 = "0.44".
                    txtRoundOff.Text = Format(Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), 0, MidpointRounding.AwayFromZero) - Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), Setting.Deci, MidpointRounding.AwayFromZero), "0." & New String("0", Setting.Deci))
                ElseIf Setting.RoundOffSalesIssue = "O" Then
                    txtRoundOff.Text = Format(Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), 0, MidpointRounding.AwayFromZero) - Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), Setting.Deci, MidpointRounding.AwayFromZero), "0." & New String("0", Setting.Deci))
                ElseIf Setting.RoundOffSalesIssue = "L" Then
                    ' "L" truncates toward zero, so 1234.56 gives 1234 - 1234.56 = "-0.56", while
                    ' a negative net moves up toward zero instead.
                    txtRoundOff.Text = Format(Fix(Val(Replace(lblNetAmount.Text, ",", ""))) - Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), Setting.Deci, MidpointRounding.AwayFromZero), "0." & New String("0", Setting.Deci))
                ElseIf Setting.RoundOffSalesIssue = "U" Then
                    ' "U" takes the ceiling of the rounded net, so 1234.56 gives "0.44" and
                    ' 1234.00 gives "0.00".
                    txtRoundOff.Text = Format(Math.Ceiling(Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), Setting.Deci, MidpointRounding.AwayFromZero)) - Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), Setting.Deci, MidpointRounding.AwayFromZero), "0." & New String("0", Setting.Deci))
                ElseIf Setting.RoundOffSalesIssue = "M" Then
                    ' "M" keeps the operator's typed round-off, only reformatting it, and zero or
                    ' unreadable input becomes zero.
                    If Val(txtRoundOff.Text) <> 0 Then
                        txtRoundOff.Text = Format(Val(txtRoundOff.Text), "0." & New String("0", Setting.Deci))
                    Else
                        txtRoundOff.Text = Format(0, "0." & New String("0", Setting.Deci))
                    End If
                ElseIf Setting.RoundOffSalesIssue = "N" Then
                    ' "N" clears any round-off.
                    txtRoundOff.Text = Format(0, "0." & New String("0", Setting.Deci))
                End If

            ElseIf mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Then
                ' Purchase-side modes behave exactly like the sales-side modes above.
                If Setting.RoundOffPurchRec = "A" Then
                    txtRoundOff.Text = Format(Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), 0, MidpointRounding.AwayFromZero) - Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), Setting.Deci, MidpointRounding.AwayFromZero), "0." & New String("0", Setting.Deci))
                ElseIf Setting.RoundOffPurchRec = "O" Then
                    txtRoundOff.Text = Format(Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), 0, MidpointRounding.AwayFromZero) - Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), Setting.Deci, MidpointRounding.AwayFromZero), "0." & New String("0", Setting.Deci))
                ElseIf Setting.RoundOffPurchRec = "L" Then
                    txtRoundOff.Text = Format(Fix(Val(Replace(lblNetAmount.Text, ",", ""))) - Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), Setting.Deci, MidpointRounding.AwayFromZero), "0." & New String("0", Setting.Deci))
                ElseIf Setting.RoundOffPurchRec = "U" Then
                    txtRoundOff.Text = Format(Math.Ceiling(Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), Setting.Deci, MidpointRounding.AwayFromZero)) - Math.Round(Val(Replace(lblNetAmount.Text, ",", "")), Setting.Deci, MidpointRounding.AwayFromZero), "0." & New String("0", Setting.Deci))
                ElseIf Setting.RoundOffPurchRec = "M" Then
                    If Val(txtRoundOff.Text) <> 0 Then
                        txtRoundOff.Text = Format(Val(txtRoundOff.Text), "0." & New String("0", Setting.Deci))
                    Else
                        txtRoundOff.Text = Format(0, "0." & New String("0", Setting.Deci))
                    End If
                ElseIf Setting.RoundOffPurchRec = "N" Then
                    txtRoundOff.Text = Format(0, "0." & New String("0", Setting.Deci))
                End If
            End If

            ' A cancelled bill shows a marker instead of an amount, so the round-off is not added
            ' to any figure.
            If isCancel = True Then
                lblNetAmount.Text = "* CANCEL *"
            Else
                lblNetAmount.Text = Format(Val(Replace(lblNetAmount.Text, ",", "")) + Val(txtRoundOff.Text), currencyFormat)
            End If
            ' The round-off is stored from the text box even for a cancelled bill.
            MyTranTotals.RoundOff = Val(txtRoundOff.Text)
            ' This adjustment stays 0 here, so the comparison below is just old amount against new
            ' total.
            Dim oldBillamountadjust As Double = 0
            ' The difference is shown only for an existing, non-cancelled transaction whose total
            ' has changed.
            If oldBillamount <> Val(Replace(lblNetAmount.Text, ",", "")) + oldBillamountadjust And MyCheckTransaction <> "new" And isCancel <> True Then
                ' Old 1000 and new 1050 show "1000.00 (50.00)" in green, while new 950 shows
                ' "1000.00 (-50.00)" in red.
                lblOldBillAmountAmt.Text = Format(oldBillamount, "0." & New String("0", Setting.Deci)) & " (" & Format(Val(Replace(lblNetAmount.Text, ",", "")) - oldBillamount, "0." & New String("0", Setting.Deci)) & ")"
                If (Val(Replace(lblNetAmount.Text, ",", "")) + oldBillamountadjust - oldBillamount) > 0 Then
                    lblOldBillAmountHed.ForeColor = Color.Green
                    lblOldBillAmountAmt.ForeColor = Color.Green

                Else
                    lblOldBillAmountHed.ForeColor = Color.Red
                    lblOldBillAmountAmt.ForeColor = Color.Red

                End If
                lblOldBillAmountHed.Visible = True
                lblOldBillAmountAmt.Visible = True
            Else
                ' Clearing the text and hiding both labels covers new bills, cancelled bills and
                ' unchanged totals.
                lblOldBillAmountAmt.Text = String.Empty
                lblOldBillAmountHed.Visible = False
                lblOldBillAmountAmt.Visible = False
            End If
        Catch ex As Exception
            ' Any exception skips the remaining steps, fields already set keep their new values,
            ' and only this message is shown.
            MsgBox("Error found on Getting Totals")
        End Try


    End Sub

End Class
