' Keyboard handling for the three "other add/less" charge rows on the transaction form's totals
' panel, each with a percentage box, an amount box and a name box. A percentage box works out its
' row's amount from the discounted subtotal, with or without VAT, and then moves focus to the
' amount. A non-zero amount opens a ledger picker through call_OtherLedger, while a zero amount
' moves on to the next row. After the third row, control goes to round-off entry, the cash
' advisor, the save panel or Going_ToSave, depending on document type and settings. In every
' handler, Escape disables the totals panel and puts focus back on the last grid row in the column
' named by myDgvCurrentCellName.
Imports System.Data
Imports System.Data.OleDb
Imports Google.Apis.Gmail.v1.Data
Imports WavesWhatsApp

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Tab in the first percentage box fills the first amount. Under setting "B" the base is the
    ''' subtotal less item discount and both bill discounts; any other value also adds txtTotalVat.
    ''' Example: subtotal 1000, item discount 50, bill discounts 0, 5% and Deci 2 give (950*5)/100 =
    ''' "47.50" under "B". With VAT 100 the result is 1050*5/100 = "52.50". A zero or blank
    ''' percentage leaves the amount as it is, but focus still moves.
    ''' </summary>
    Private Sub txtOtherAddLess1Per_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtOtherAddLess1Per.PreviewKeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Tab Then
            If Val(txtOtherAddLess1Per.Text) <> 0 Then
                If Setting.OtherAddLess1PerBeforeAfter = "B" Then
                    txtOther1Amount.Text = Format(((Val(lblTotalSub.Text) - MyTranTotals.Totalitemdisc - MyTranTotals.Totalbilldiscount - MyTranTotals.Totalbilldiscount2) * Val(txtOtherAddLess1Per.Text)) / 100, "0." & New String("0", Setting.Deci))
                Else
                    txtOther1Amount.Text = Format(((Val(lblTotalSub.Text) - MyTranTotals.Totalitemdisc - MyTranTotals.Totalbilldiscount - MyTranTotals.Totalbilldiscount2 + Val(txtTotalVat.Text)) * Val(txtOtherAddLess1Per.Text)) / 100, "0." & New String("0", Setting.Deci))
                End If
            End If
            txtOther1Amount.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter reformats the amount and branches on its value. Non-zero opens the ledger picker for
    ''' row 1; zero skips to row 2, using its percentage box when it is visible and its amount box
    ''' otherwise.
    ''' </summary>
    Private Sub txtOther1Amount_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOther1Amount.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Escape Then
            panelTotals.Enabled = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If
        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            ' Deci sets the number of decimals, so Deci 2 turns "12.5" into "12.50". Non-numeric
            ' text becomes 0 through Val.
            txtOther1Amount.Text = Format(Val(txtOther1Amount.Text), "0." & New String("0", Setting.Deci))
            ' The string is compared with the number 0 by numeric conversion, so "0.00" counts as
            ' zero.
            If txtOther1Amount.Text <> 0 Then
                call_OtherLedger(1)
            Else
                If txtOtherAddLess2Per.Visible Then
                    txtOtherAddLess2Per.Focus()
                Else
                    txtOther2Amount.Focus()
                End If
            End If
        End If
        ' Only digits, '.' (46), backspace (8) and '-' (45) are kept. Every other key, including
        ' the Escape and Enter characters handled above, is marked Handled, so it is not typed
        ' into the box.
        If KeyAscii < Asc("0"c) Or KeyAscii > Asc("9"c) Then
            If KeyAscii <> 46 Then
                If KeyAscii <> 8 Then
                    If KeyAscii <> 45 Then
                        KeyAscii = 0
                    End If
                End If
            End If
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Tab with a non-zero amount opens the row-1 ledger picker. With zero, only the reformatting
    ''' happens and the Tab key moves focus as usual.
    ''' </summary>
    Private Sub txtOther1Amount_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtOther1Amount.PreviewKeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Tab Then
            txtOther1Amount.Text = Format(Val(txtOther1Amount.Text), "0." & New String("0", Setting.Deci))
            If txtOther1Amount.Text <> 0 Then
                call_OtherLedger(1)
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' KeyDown on the row-1 name box. Enter moves to row 2 the same way a zero amount does.
    ''' </summary>
    Private Sub txtOther1Name_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOther1Name.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            panelTotals.Enabled = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
            DGV.Focus()
            Exit Sub
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            If txtOtherAddLess2Per.Visible Then
                txtOtherAddLess2Per.Focus()
                Exit Sub
            End If
            txtOther2Amount.Focus()
            Exit Sub
        End If
        ' Space reopens the picker unless the user's ChangeLedgerOtherAddLess right is "N".
        ' Clearing MyOtherLedCode1 first is needed because call_OtherLedger only focuses the name
        ' box, without opening the picker, while a code is stored and the name is not the
        ' placeholder.
        If e.KeyCode = System.Windows.Forms.Keys.Space Then
            If UserPower.ChangeLedgerOtherAddLess <> "N" Then
                MyOtherLedCode1 = String.Empty
                call_OtherLedger(1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter in the row-2 percentage box works like row 1's Tab handler: it fills txtOther2Amount
    ''' from the same base and uses OtherAddLess2PerBeforeAfter to decide whether VAT is included.
    ''' It also applies the same numeric key filter.
    ''' </summary>
    Private Sub txtOtherAddLess2Per_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherAddLess2Per.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Escape Then
            panelTotals.Enabled = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If
        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            If Val(txtOtherAddLess2Per.Text) <> 0 Then
                If Setting.OtherAddLess2PerBeforeAfter = "B" Then
                    txtOther2Amount.Text = Format(((Val(lblTotalSub.Text) - MyTranTotals.Totalitemdisc - MyTranTotals.Totalbilldiscount - MyTranTotals.Totalbilldiscount2) * Val(txtOtherAddLess2Per.Text)) / 100, "0." & New String("0", Setting.Deci))
                Else
                    txtOther2Amount.Text = Format(((Val(lblTotalSub.Text) - MyTranTotals.Totalitemdisc - MyTranTotals.Totalbilldiscount - MyTranTotals.Totalbilldiscount2 + Val(txtTotalVat.Text)) * Val(txtOtherAddLess2Per.Text)) / 100, "0." & New String("0", Setting.Deci))
                End If
            End If
            txtOther2Amount.Focus()
        End If
        If KeyAscii < Asc("0"c) Or KeyAscii > Asc("9"c) Then
            If KeyAscii <> 46 Then
                If KeyAscii <> 8 Then
                    If KeyAscii <> 45 Then
                        KeyAscii = 0
                    End If
                End If
            End If
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Tab in the row-2 percentage box does the same calculation as Enter does, then moves focus to
    ''' the row-2 amount.
    ''' </summary>
    Private Sub txtOtherAddLess2Per_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtOtherAddLess2Per.PreviewKeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Tab Then
            If Val(txtOtherAddLess2Per.Text) <> 0 Then
                If Setting.OtherAddLess2PerBeforeAfter = "B" Then
                    txtOther2Amount.Text = Format(((Val(lblTotalSub.Text) - MyTranTotals.Totalitemdisc - MyTranTotals.Totalbilldiscount - MyTranTotals.Totalbilldiscount2) * Val(txtOtherAddLess2Per.Text)) / 100, "0." & New String("0", Setting.Deci))
                Else
                    txtOther2Amount.Text = Format(((Val(lblTotalSub.Text) - MyTranTotals.Totalitemdisc - MyTranTotals.Totalbilldiscount - MyTranTotals.Totalbilldiscount2 + Val(txtTotalVat.Text)) * Val(txtOtherAddLess2Per.Text)) / 100, "0." & New String("0", Setting.Deci))
                End If
            End If
            txtOther2Amount.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the row-2 amount box reformats it. Non-zero opens the row-2 picker; zero moves to
    ''' row 3's percentage box if visible, otherwise to its amount box.
    ''' </summary>
    Private Sub txtOther2Amount_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOther2Amount.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Escape Then
            panelTotals.Enabled = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If
        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            txtOther2Amount.Text = Format(Val(txtOther2Amount.Text), "0." & New String("0", Setting.Deci))
            If txtOther2Amount.Text <> 0 Then
                call_OtherLedger(2)
            Else
                If txtOtherAddLess3Per.Visible Then
                    txtOtherAddLess3Per.Focus()
                Else
                    txtOther3Amount.Focus()
                End If
            End If
        End If
        If KeyAscii < Asc("0"c) Or KeyAscii > Asc("9"c) Then
            If KeyAscii <> 46 Then
                If KeyAscii <> 8 Then
                    If KeyAscii <> 45 Then
                        KeyAscii = 0
                    End If
                End If
            End If
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Tab with a non-zero row-2 amount opens its picker. A zero amount lets the normal Tab order
    ''' continue.
    ''' </summary>
    Private Sub txtOther2Amount_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtOther2Amount.PreviewKeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Tab Then
            txtOther2Amount.Text = Format(Val(txtOther2Amount.Text), "0." & New String("0", Setting.Deci))
            If txtOther2Amount.Text <> 0 Then
                call_OtherLedger(2)
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on the row-2 name box goes to row 3. Space clears MyOtherLedCode2 so that
    ''' call_OtherLedger opens the picker again instead of returning early.
    ''' </summary>
    Private Sub txtOther2Name_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOther2Name.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            panelTotals.Enabled = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
            DGV.Focus()
            Exit Sub
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            If txtOtherAddLess3Per.Visible Then
                txtOtherAddLess3Per.Focus()
                Exit Sub
            End If
            txtOther3Amount.Focus()
            Exit Sub
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Space Then
            If UserPower.ChangeLedgerOtherAddLess <> "N" Then
                MyOtherLedCode2 = String.Empty
                call_OtherLedger(2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Row-3 percentage box, handled the same way as row 2 with OtherAddLess3PerBeforeAfter,
    ''' filling txtOther3Amount.
    ''' </summary>
    Private Sub txtOtherAddLess3Per_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOtherAddLess3Per.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Escape Then
            panelTotals.Enabled = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If
        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            If Val(txtOtherAddLess3Per.Text) <> 0 Then
                If Setting.OtherAddLess3PerBeforeAfter = "B" Then
                    txtOther3Amount.Text = Format(((Val(lblTotalSub.Text) - MyTranTotals.Totalitemdisc - MyTranTotals.Totalbilldiscount - MyTranTotals.Totalbilldiscount2) * Val(txtOtherAddLess3Per.Text)) / 100, "0." & New String("0", Setting.Deci))
                Else
                    txtOther3Amount.Text = Format(((Val(lblTotalSub.Text) - MyTranTotals.Totalitemdisc - MyTranTotals.Totalbilldiscount - MyTranTotals.Totalbilldiscount2 + Val(txtTotalVat.Text)) * Val(txtOtherAddLess3Per.Text)) / 100, "0." & New String("0", Setting.Deci))
                End If
            End If
            txtOther3Amount.Focus()
        End If
        If KeyAscii < Asc("0"c) Or KeyAscii > Asc("9"c) Then
            If KeyAscii <> 46 Then
                If KeyAscii <> 8 Then
                    If KeyAscii <> 45 Then
                        KeyAscii = 0
                    End If
                End If
            End If
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Tab in the row-3 percentage box recalculates the row-3 amount exactly as Enter does.
    ''' </summary>
    Private Sub txtOtherAddLess3Per_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtOtherAddLess3Per.PreviewKeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Tab Then
            If Val(txtOtherAddLess3Per.Text) <> 0 Then
                If Setting.OtherAddLess3PerBeforeAfter = "B" Then
                    txtOther3Amount.Text = Format(((Val(lblTotalSub.Text) - MyTranTotals.Totalitemdisc - MyTranTotals.Totalbilldiscount - MyTranTotals.Totalbilldiscount2) * Val(txtOtherAddLess3Per.Text)) / 100, "0." & New String("0", Setting.Deci))
                Else
                    txtOther3Amount.Text = Format(((Val(lblTotalSub.Text) - MyTranTotals.Totalitemdisc - MyTranTotals.Totalbilldiscount - MyTranTotals.Totalbilldiscount2 + Val(txtTotalVat.Text)) * Val(txtOtherAddLess3Per.Text)) / 100, "0." & New String("0", Setting.Deci))
                End If
            End If
            txtOther3Amount.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the last amount box: non-zero opens the row-3 picker; zero picks the next step from
    ''' the document type code.
    ''' </summary>
    Private Sub txtOther3Amount_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOther3Amount.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Escape Then
            panelTotals.Enabled = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If

        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            txtOther3Amount.Text = Format(Val(txtOther3Amount.Text), "0." & New String("0", Setting.Deci))
            If txtOther3Amount.Text <> 0 Then
                call_OtherLedger(3)
            Else
                ' Type codes S, R, W, O, L and V use RoundOffSalesIssue. Codes P, B, Q, C, D and X
                ' use RoundOffPurchRec. Under either setting, "O" and "M" both enable and focus
                ' txtRoundOff, and any other value saves at once. A type code in neither group
                ' does nothing on a zero amount.
                If mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                    If Setting.RoundOffSalesIssue = "O" Then
                        txtRoundOff.Enabled = True
                        txtRoundOff.Focus()
                    ElseIf Setting.RoundOffSalesIssue = "M" Then
                        txtRoundOff.Enabled = True
                        txtRoundOff.Focus()
                    Else
                        Going_ToSave()
                    End If

                ElseIf mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
                    If Setting.RoundOffPurchRec = "O" Then
                        txtRoundOff.Enabled = True
                        txtRoundOff.Focus()
                    ElseIf Setting.RoundOffPurchRec = "M" Then
                        txtRoundOff.Enabled = True
                        txtRoundOff.Focus()
                    Else
                        Going_ToSave()
                    End If
                End If
            End If
        End If
        If KeyAscii < Asc("0"c) Or KeyAscii > Asc("9"c) Then
            If KeyAscii <> 46 Then
                If KeyAscii <> 8 Then
                    If KeyAscii <> 45 Then
                        KeyAscii = 0
                    End If
                End If
            End If
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Tab in the last amount box opens the row-3 picker only when the amount is non-zero and the
    ''' status is not "SPLIT". Otherwise it goes on to payment or save.
    ''' </summary>
    Private Sub txtOther3Amount_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txtOther3Amount.PreviewKeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Tab Then
            txtOther3Amount.Text = Format(Val(txtOther3Amount.Text), "0." & New String("0", Setting.Deci))
            If txtOther3Amount.Text <> 0 And Trim(txtStatus.Text) <> "SPLIT" Then
                call_OtherLedger(3)
                Exit Sub
            Else
                txtOther3Amount.Focus()
                ' And binds tighter than Or, and AndAlso ranks with And. The test therefore reads:
                ' (type "S" AndAlso ((AskCashInBill "Y" And status "CASH") Or status "SPLIT")) Or
                ' at least one pay-mode row. Example: a purchase with one row in myDtPayModes
                ' still shows the cash advisor, while a sale with status "CREDIT", no pay-mode
                ' rows and any AskCashInBill value does not.
                If mdistype(TFindex) = "S" AndAlso (Setting.AskCashInBill = "Y" And txtStatus.Text = "CASH" Or txtStatus.Text = "SPLIT") Or myDtPayModes.Rows.Count > 0 Then
                    CashAdvisor_Show()
                    Exit Sub
                End If

                ' PaymentStatus is set before the save panel is shown.
                PaymentStatus = True
                ' For these MyCheckTransaction values the save panel is narrowed to 260 and the
                ' challan-to-bill button is hidden; any other value leaves both as they are.
                If MyCheckTransaction = "new" Or MyCheckTransaction = "modify" Or
                                            MyCheckTransaction = "modify_fromNew" Or MyCheckTransaction = "Ledger" Or
                                            MyCheckTransaction = "DayBook" Or MyCheckTransaction = "ItemLedger" Or
                                            MyCheckTransaction = "GrossProfit" Or MyCheckTransaction = "OutStanding" Or
                                            MyCheckTransaction = My.Forms.SalePurchaseRegisterForm.Name Then
                    panelSave.Width = 260
                    btnChallanToBill.Visible = False
                End If

                ' Shows the save panel, disables the totals panel and calls shado with "Save". It
                ' then focuses btnSaveBill and sends Shift+Tab, which moves focus one control back
                ' in the tab order from that button.
                panelSave.Visible = True
                panelTotals.Enabled = False
                shado("Save")
                btnSaveBill.Focus()
                SendKeys.Send("+{Tab}")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter on the row-3 name box calls Going_ToSave directly, without the round-off step that a
    ''' zero row-3 amount can lead to.
    ''' </summary>
    Private Sub txtOther3Name_KeyDown(sender As Object, e As KeyEventArgs) Handles txtOther3Name.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            panelTotals.Enabled = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
            DGV.Focus()
            Exit Sub
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            Going_ToSave()
            Exit Sub
        End If
        If e.KeyCode = System.Windows.Forms.Keys.Space Then
            ' Space clears MyOtherLedCode3 so that the row-3 picker opens again, unless the user's
            ' right is "N".
            If UserPower.ChangeLedgerOtherAddLess <> "N" Then
                MyOtherLedCode3 = String.Empty
                call_OtherLedger(3)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter in the round-off box finishes the bill. It uses the same type-code groups and the same
    ''' "O"/"M" settings as the row-3 amount handler.
    ''' </summary>
    Private Sub txtRoundOff_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRoundOff.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = System.Windows.Forms.Keys.Escape Then
            panelTotals.Enabled = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If

        If KeyAscii = System.Windows.Forms.Keys.Enter Then
            If mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                If Setting.RoundOffSalesIssue = "O" Then
                    ' Under "O" the round-off is added to the net amount label, with thousands
                    ' commas removed first so that Val reads the whole number. Example: "1,234.60"
                    ' plus 0.40 with Deci 2 gives "1235.00", shown without a comma.
                    lblNetAmount.Text = Format(Val(Replace(lblNetAmount.Text, ",", "")) + Val(txtRoundOff.Text), "0." & New String("0", Setting.Deci))
                    Going_ToSave()
                ElseIf Setting.RoundOffSalesIssue = "M" Then
                    ' Under "M", Update_Netamounts runs before GetTotalBillValue, and both finish
                    ' before Going_ToSave.
                    Update_Netamounts()
                    GetTotalBillValue()
                    Going_ToSave()
                Else
                    Going_ToSave()
                End If
            ElseIf mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
                If Setting.RoundOffPurchRec = "O" Then
                    lblNetAmount.Text = Format(Val(Replace(lblNetAmount.Text, ",", "")) + Val(txtRoundOff.Text), "0." & New String("0", Setting.Deci))
                    Going_ToSave()
                ElseIf Setting.RoundOffPurchRec = "M" Then
                    Update_Netamounts()
                    GetTotalBillValue()
                    Going_ToSave()
                Else
                    Going_ToSave()
                End If
            End If
        End If

        ' Same numeric filter as the amount boxes, so '-' and '.' are accepted.
        If KeyAscii < Asc("0"c) Or KeyAscii > Asc("9"c) Then
            If KeyAscii <> 46 Then
                If KeyAscii <> 8 Then
                    If KeyAscii <> 45 Then
                        KeyAscii = 0
                    End If
                End If
            End If
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Opens the ledger picker for row oth (1 to 3). Any other value skips the early check and the
    ''' seek, but still opens a picker, with meTransOtherAddLess set to that value.
    ''' </summary>
    Private Sub call_OtherLedger(ByVal oth As Integer)
        If oth = 1 Then
            ' When the row already has a ledger code and its name is not the placeholder "OTHER
            ' ADD/LESS", only the name box gets focus. This is why the Space handlers clear the
            ' code before calling here.
            If MyOtherLedCode1.Length > 0 And txtOther1Name.Text <> "OTHER ADD/LESS" Then
                txtOther1Name.Focus()
                Exit Sub
            End If
        ElseIf oth = 2 Then
            If MyOtherLedCode2.Length > 0 And txtOther2Name.Text <> "OTHER ADD/LESS" Then
                txtOther2Name.Focus()
                Exit Sub
            End If
        ElseIf oth = 3 Then
            If MyOtherLedCode3.Length > 0 And txtOther3Name.Text <> "OTHER ADD/LESS" Then
                txtOther3Name.Focus()
                Exit Sub
            End If
        End If
        ' Disables this form and shows ShadowForm again by closing it first, then shows the picker
        ' aligned over it.
        Me.Enabled = False
        Me.Focus()
        real = "All"

        ShadowForm.Close()
        ShadowForm.Show()

        ' Each call advances ledIndex and stores a new ledgerform in the next newLedgerForm slot.
        ' The row number passed in meTransOtherAddLess and the "transaction" load mode are set
        ' before saveformload runs.
        ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform
        newLedgerForm(ledIndex).meTransOtherAddLess = oth
        newLedgerForm(ledIndex).meLoadAs = "transaction"

        ' The area and route code filter lists are emptied before the picker loads with real =
        ' "All".
        MyLedgerFilterClass.AreaCodeList = ""
        MyLedgerFilterClass.RoutCodeList = ""
        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        newLedgerForm(ledIndex).saveformload(Trim(real))
        ' When the row's name is not the placeholder, the search label is cleared and the picker's
        ' grid is positioned by passing the row's stored ledger code with "id" to DGV_DirectSeek.
        If oth = 1 Then
            If txtOther1Name.Text <> "OTHER ADD/LESS" Then
                newLedgerForm(ledIndex).lblSearch.Text = ""
                newLedgerForm(ledIndex).DGV_DirectSeek(MyOtherLedCode1, "id")
            End If
        ElseIf oth = 2 Then
            If txtOther2Name.Text <> "OTHER ADD/LESS" Then
                newLedgerForm(ledIndex).lblSearch.Text = ""
                newLedgerForm(ledIndex).DGV_DirectSeek(MyOtherLedCode2, "id")
            End If
        ElseIf oth = 3 Then
            If txtOther3Name.Text <> "OTHER ADD/LESS" Then
                newLedgerForm(ledIndex).lblSearch.Text = ""
                newLedgerForm(ledIndex).DGV_DirectSeek(MyOtherLedCode3, "id")
            End If
        End If

        ' Focus ends on the picker's grid.
        newLedgerForm(ledIndex).DGV.Focus()
    End Sub


End Class
