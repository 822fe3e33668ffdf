' Runs the totals and save step of the bill form. The totals text boxes get arrow-key navigation,
' highlighting while focused, and number formatting plus a recalculation of bill and net amounts
' when focus leaves them. Going_ToSave decides between three outcomes: asking for the driver's
' mobile in the other-details form, opening a cash advisor control over the form, or showing the
' save panel. The load-bill-detail panel steps through a Yes/No choice, a rate choice and a tax
' choice with Enter and Up, and Escape closes it. All of these share the form's grid DGV, the
' Setting values and the payment fields.
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    Private Sub txtTotalAmount_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBillDis1Amount.KeyDown, txtBillDis2Amount.KeyDown, txtBillDis1Per.KeyDown, txtBillDis2Per.KeyDown, txtOther1Amount.KeyDown, txtOther2Amount.KeyDown, txtOther3Amount.KeyDown, txtRoundOff.KeyDown
        ' JetLoad_KeyDown runs for every key first. The Up-arrow chain below then walks backwards
        ' through the discount and other-charge boxes.
        JetLoad_KeyDown(e.KeyCode, sender, Me)
        If e.KeyCode = Keys.Up Then
            If sender.Name = "txtBillDis1Amount" Then
                txtBillDis1Per.Focus()
            ElseIf sender.Name = "txtBillDis2Per" Then
                txtBillDis1Amount.Focus()
            ElseIf sender.Name = "txtBillDis2Amount" Then
                txtBillDis2Per.Focus()
            ElseIf sender.Name = "txtOther1Amount" Then
                ' Which box comes before Other1 depends on how many bill discounts are configured.
                ' The value "2" goes to the second discount amount, and any other value goes to
                ' the first.
                If Setting.BillDisHowMany = "2" Then
                    txtBillDis2Amount.Focus()
                Else
                    txtBillDis1Amount.Focus()
                End If
            ElseIf sender.Name = "txtOther2Amount" Then
                txtOther1Amount.Focus()
            ElseIf sender.Name = "txtOther3Amount" Then
                txtOther2Amount.Focus()
            ElseIf sender.Name = txtRoundOff.Name Then
                txtOther3Amount.Focus()

            End If
        End If

    End Sub
    Public Sub Going_ToSave()
        Dim MyDriveMobile As Boolean = False
        ' MyDriveMobile becomes True only when a driver mobile is required and the stored one has
        ' nine characters or fewer after trimming. For example, "98765" gives True and sends the
        ' user to the other-details form, while a ten-character number lets saving continue.
        If Setting.DriverMobileInSale = "Y" Then
            If MyTranOtherDetails.MyDrvMobile.Trim.Length <= 9 Then
                MyDriveMobile = True
            End If
        End If

        If MyDriveMobile = False Then
            txtOther3Amount.Focus()

            Dim MyCountRows As Integer = 0
            Dim myTaxBadCount As Boolean = False
            For Each dr As DataGridViewRow In DGV.Rows
                ' A row counts unless its rate cell reads "DELETE" or "CANCEL". A row whose rate
                ' cell is Nothing also counts.
                If dr.Cells("rate").Value Is Nothing Or (dr.Cells("rate").Value IsNot Nothing AndAlso dr.Cells("rate").Value.ToString <> "DELETE" AndAlso dr.Cells("rate").Value.ToString <> "CANCEL") Then
                    MyCountRows = MyCountRows + 1
                    ' A counted row whose tax cell is painted red blocks saving.
                    If dr.Cells("sstatax").Style.BackColor = Color.Red Then
                        myTaxBadCount = True
                    End If
                End If

            Next

            ' VB's And binds tighter than Or, so for type "S" the payment test reads
            ' (AskCashInBill "Y" And status CASH) Or status SPLIT. For example, a SPLIT bill
            ' always opens the advisor, while a CASH bill opens it only when the setting is "Y".
            ' Any existing pay-mode rows open it whatever the type.
            If MyCountRows > 1 AndAlso myTaxBadCount = False AndAlso ((mdistype(TFindex) = "S" AndAlso (Setting.AskCashInBill = "Y" And txtStatus.Text = "CASH" Or txtStatus.Text = "SPLIT")) Or (myDtPayModes.Rows.Count > 0)) Then
                CashAdvisor_Show()
            ElseIf MyCountRows > 1 AndAlso myTaxBadCount = False Then
                PaymentStatus = True
                ' For the listed origins, the save panel is narrowed to 260 and the
                ' challan-to-bill button is hidden.
                If MyCheckTransaction = "new" Or MyCheckTransaction = "modify" Or MyCheckTransaction = "modify_fromNew" Or MyCheckTransaction = "Ledger" Or MyCheckTransaction = "DayBook" Or MyCheckTransaction = "ItemLedger" Or MyCheckTransaction = "GrossProfit" Or MyCheckTransaction = "OutStanding" Or MyCheckTransaction = SalePurchaseRegisterForm.Name Then
                    panelSave.Width = 260
                    btnChallanToBill.Visible = False
                    If MeAsChallan = True Then
                    End If
                End If

                ' Shows the save panel and locks the totals panel so focus stays on the save
                ' button.
                End_PGDN = "no"
                panelSave.Visible = True
                panelTotals.Enabled = False
                shado("Save")
                btnSaveBill.Focus()
            Else
                ' Too few counted rows fall through here silently. Only a bad tax cell gets a
                ' message.
                If myTaxBadCount = True Then
                    MsgBox("Please Feed Correct Tax")
                End If
            End If
        Else
            ' The form and grid stay disabled until the other-details form returns focus and
            ' enabled state to DGV, which it receives as meEnabledTo and meFocusTo.
            Me.Enabled = False
            Me.Focus()
            DGV.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()
            transaction_OtherDetailform.meLoadAs = "transaction"
            transaction_OtherDetailform.myVoucher = MyVoucherNo
            transaction_OtherDetailform.myEntryno = txtBillNo.Text
            ' Convert.ToDateTime throws if the bill date text does not parse under DateCulture.
            transaction_OtherDetailform.myDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)

            transaction_OtherDetailform.meChallan = MeAsChallan
            transaction_OtherDetailform.meEnabledTo = DGV
            transaction_OtherDetailform.meFocusTo = DGV
            ShadowForm.ShadoAlign(transaction_OtherDetailform)
            transaction_OtherDetailform.panelMain.Enabled = True
            transaction_OtherDetailform.TxtDrvMobile.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each call builds a new advisor control and loads it with the party, bill status, payment
    ''' amounts and voucher details. PaymentStatus is set to False while the advisor is in use.
    ''' </summary>
    Public Sub CashAdvisor_Show()
        PaymentStatus = False
        DGV.Enabled = False
        MyCashAdvisor = New CashAdvisorUserControl()
        MyCashAdvisor.MyTfIndex = TFindex
        MyCashAdvisor.meLoadFrom = Me
        MyCashAdvisor.myLedgerId = MyPartyCode
        MyCashAdvisor.myBillStatus = txtStatus.Text
        ' Val stops at a comma, so commas are removed first. For example, "1,250.50" becomes
        ' 1250.5.
        MyCashAdvisor.myBillAmount = Val(Replace(lblNetAmount.Text, ",", ""))
        MyCashAdvisor.myVoucherUpdate = MyVoucherNo
        MyCashAdvisor.myVcnNo = txtBillNo.Text
        MyCashAdvisor.myMdisUpdate = "no"
        MyCashAdvisor.myCashReceived = myCashReceived
        MyCashAdvisor.myCard1Amount = myCard1Amount
        MyCashAdvisor.myCard2Amount = myCard2Amount
        MyCashAdvisor.myCheque = myChequeAmount
        MyCashAdvisor.myCashReturn = MyCashReceivedReturn
        MyCashAdvisor.myCashFromChallan = CashFromJob
        ' DataTable.Copy gives the advisor its own copy of the pay-mode table, with the same
        ' structure and rows.
        MyCashAdvisor.myDtPayModes = myDtPayModes.Copy
        ' The control is added to the form's Controls and brought to the front so it covers the
        ' disabled grid.
        Me.Controls.Add(MyCashAdvisor)
        MyCashAdvisor.Show()
        MyCashAdvisor.Visible = True
        MyCashAdvisor.BringToFront()
        MyCashAdvisor.DGV.Focus()

    End Sub
    Private Sub txtOF_Totals_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBillDis1Amount.Enter, txtBillDis2Amount.Enter, txtBillDis1Per.Enter, txtOtherAddLess1Per.Enter, txtBillDis2Per.Enter, txtTotalVat.Enter, txtOther1Amount.Enter, txtOther2Amount.Enter, txtOther3Amount.Enter, txtOtherAddLess2Per.Enter, txtOtherAddLess3Per.Enter

        eventSender.BackColor = colorMybaseSelectedBack
        eventSender.ForeColor = colorMybaseSelectedFore

        ' Home then Shift+End selects the whole text, so typing replaces the old value.
        SendKeys.Send("{Home}+{End}")

    End Sub
    Private Sub txtOF_Totals_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBillDis1Amount.Leave, txtBillDis2Amount.Leave, txtBillDis1Per.Leave, txtOtherAddLess1Per.Leave, txtBillDis2Per.Leave, txtTotalVat.Leave, txtOther1Amount.Leave, txtOther2Amount.Leave, txtOther3Amount.Leave, txtOtherAddLess2Per.Leave, txtOtherAddLess3Per.Leave
        eventSender.BackColor = colorMybaseBack
        eventSender.ForeColor = colorMybaseTextFore
        ' Percentage boxes are formatted to three decimals, so "5" becomes "5.000". Amount boxes
        ' go through formatofnumbers instead.
        If eventSender.Name = txtOtherAddLess1Per.Name Or eventSender.Name = txtOtherAddLess2Per.Name Or eventSender.Name = txtOtherAddLess3Per.Name Or eventSender.Name = txtBillDis1Per.Name Or eventSender.Name = txtBillDis2Per.Name Then
            eventSender.Text = Format(Val(eventSender.Text), "0.000")
        Else
            formatofnumbers(eventSender)
        End If

        ' Totals are recalculated on every leave, so a changed discount or charge shows in the net
        ' amount right away.
        Bill_Calculations()
        Update_Netamounts()

    End Sub
    Private Sub txtOF_OthersName_Enter(Sender As Object, eventArgs As EventArgs) Handles txtRoundOff.Enter, txtOther1Name.Enter, txtOther2Name.Enter, txtOther3Name.Enter
        Sender.BackColor = colorMybaseSelectedBack
        Sender.ForeColor = colorMybaseSelectedFore

    End Sub
    Private Sub txtOF_OthersName_Leave(Sender As Object, eventArgs As EventArgs) Handles txtRoundOff.Leave, txtOther1Name.Leave, txtOther2Name.Leave, txtOther3Name.Leave
        Sender.BackColor = colorMybaseBack
        Sender.ForeColor = colorMybaseTextFore
    End Sub

    Private Sub Text28_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter (ASCII 13) moves focus to the item quantity box. The key character is written back
        ' unchanged.
        If KeyAscii = 13 Then
            txtItemQty.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub txtLoadRate_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtLoadRate.KeyPress, txtRate.KeyPress, txtCalculation.KeyPress, txtLoadTax.KeyPress

        ' Keys.Escape has the value 27, which matches the Escape character. Escape closes the
        ' panel and its shadow, then gives the grid back its enabled state and focus.
        If Asc(e.KeyChar) = Keys.Escape Then
            panelLoadBillDetail.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    Private Sub txtLoadRate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLoadRate.KeyDown
        ' ChangeTextForAll is given the "Yes,No" choices for this box. On Enter, "Yes" enables the
        ' rate choice, and anything else disables it and skips straight to tax.
        ChangeTextForAll(Me, e.KeyCode, txtLoadRate, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            If txtLoadRate.Text = "Yes" Then
                txtRate.Enabled = True
                txtRate.Focus()
            Else
                txtRate.Enabled = False
                txtLoadTax.Focus()
            End If
        End If

    End Sub
    Private Sub txtRate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRate.KeyDown
        ' The rate choices are given as one comma-separated list.
        ChangeTextForAll(Me, e.KeyCode, txtRate, "A-Rate,B-Rate,C-Rate,D-Rate,E-Rate,F-Rate,G-Rate,H-Rate,I-Rate,M.R.P.,Pur.Rate")
        If e.KeyCode = Keys.Enter Then

            txtLoadTax.Focus()

        End If

    End Sub

    Private Sub txtLoadTax_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLoadTax.KeyDown
        ' Enter moves on to the calculation box, and Up goes back to the first choice of the
        ' panel.
        ChangeTextForAll(Me, e.KeyCode, txtLoadTax, "Yes,No")
        If e.KeyCode = Keys.Enter Then
            txtCalculation.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            txtLoadRate.Focus()
        End If
    End Sub

End Class
