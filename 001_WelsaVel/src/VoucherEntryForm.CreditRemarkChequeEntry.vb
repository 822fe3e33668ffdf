' Handles keyboard entry for a voucher line's credit amount, its two narration boxes and its
' cheque/bank panel. Enter in the credit box first runs the cash-balance and cash-limit checks. It
' then sends the line to the GST detail form, the cheque panel or the outstanding adjustment form,
' or saves it directly through funUpdate. Cheque number changes rewrite a "Cheque No.:" or "D.D.
' No.:" tag in txtRemark1, using OldChq and the chqValid flag set during validation. Pop-ups are
' opened after disabling this form, each shown over a shadow form.
Partial Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    '-- COMMON

    Private Sub txtCredit_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtCredit.KeyPress
        ' KeyAscii is a Short copy of the typed character; the branches below may set it to 0, and
        ' it is written back at the end so a zero suppresses the key.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        JetLoad_KeyPress(KeyAscii, eventSender, Me)

        ' Esc abandons the amount: both amount boxes reset to "0.00", balance and party are
        ' cleared and hidden, and focus returns to the Dr/Cr box txtCD.
        If KeyAscii = 27 Then    ' key esc
            txtDebit.Text = "0.00"
            txtCredit.Text = "0.00"
            lblBalance.Text = ""
            txtParty.Text = ""
            txtDebit.Visible = False
            txtCredit.Visible = False
            lblBalance.Visible = False
            txtParty.Visible = False
            txtCD.Focus()
        End If

        If KeyAscii = 13 Then            'ENTER KEY
            ' The GST detail form opens only when di is 0 and myBook/myType match one of three
            ' pairs; e.g. myBook "DS" with myType " S" qualifies, while "DS" with "K" falls
            ' through to the amount checks.
            If di = 0 AndAlso (((myBook = "I" Or myBook = "O") AndAlso myType = "K") _
                Or ((myBook = "DS" Or myBook = "CS") AndAlso myType = " S") _
                Or ((myBook = "DP" Or myBook = "CP") AndAlso myType = " P")) Then
                ' The form stays disabled while the pop-up is open; each Enter creates a new
                ' GSTdetailsForm in the next slot of newGSTDetailForm by incrementing gIndex.
                Me.Enabled = False
                gIndex += 1
                newGSTDetailForm(gIndex) = New GSTdetailsForm()
                newGSTDetailForm(gIndex).myPartyCodeFromVoucher = myPartyCode
                newGSTDetailForm(gIndex).lblPartyName.Text = myPartyName
                newGSTDetailForm(gIndex).lblAdd.Text = myPartyAddress
                newGSTDetailForm(gIndex).lblContact.Text = ""
                ' Contact and phone are joined into lblPhone, while lblContact is left blank.
                newGSTDetailForm(gIndex).lblPhone.Text = myPartyContact & myPartyPhone
                newGSTDetailForm(gIndex).VisibleText(True)
                newGSTDetailForm(gIndex).Show()
                newGSTDetailForm(gIndex).DGV.Focus()

            ElseIf Val(txtCredit.Text) > 0 Then

                ' blockcashvoucher collects the result of both cash checks; either one can set it,
                ' and only a False value lets the entry go on.
                Dim blockcashvoucher As Boolean = False

                ' Cash checks apply only to party group "C2" when NegativeCashAllowed isn't "Y";
                ' "I" only warns, any other value blocks.
                If Not Setting.NegativeCashAllowed = "Y" And myPartyGroup = "C2" Then
                    ' Balance type and amount are refreshed from the dtLedger row for myPartyCode;
                    ' if no row matches, the values already held are used.
                    For Each ledg As DataRow In dtLedger.Select("id='" & myPartyCode & "'")
                        myPartyBalType = ledg("baltype")
                        myPartyBalance = ledg("balance")
                    Next

                    ' Example: balance 5000 Dr with credit 6000 gives 5000 - 6000 = -1000 < 0, so
                    ' the entry is flagged; a Cr or zero balance is flagged whatever the amount.
                    If myPartyBalType = "Cr" Or myPartyBalance = 0 Or (myPartyBalance - Val(txtCredit.Text)) < 0 Then
                        If Setting.NegativeCashAllowed = "I" Then
                            MsgBox("Cash Going Negative")
                        Else
                            MsgBox("Cash Negative Not Allowed")
                            blockcashvoucher = True
                        End If
                    End If
                End If


                ' Same Y/I/other scheme for C2 credits above 10000: 10000.00 passes, 10000.01 is
                ' flagged.
                If Not Setting.VoucherGreater20Allowed = "Y" And myPartyGroup = "C2" And Val(txtCredit.Text) > 10000 Then
                    If Setting.VoucherGreater20Allowed = "I" Then
                        MsgBox("Cash Voucher Limit Crossed")
                    Else
                        MsgBox("Cash Voucher > 10000 Not Allowed")
                        blockcashvoucher = True
                    End If
                End If

                If blockcashvoucher = False Then


                    ' The amount is normalised to two decimals before routing, e.g. "250" becomes
                    ' "250.00".
                    txtCredit.Text = Format(Val(txtCredit.Text), "0.00")

                    ' The first two characters of myPartyGroup decide the route; C1 or G1 opens
                    ' the cheque panel.
                    If Mid(myPartyGroup, 1, 2) = "C1" Or Mid(myPartyGroup, 1, 2) = "G1" Then
                        Shadow("cheque")
                        ' A next cheque number is fetched only when the box is empty and the
                        ' voucher type is PAYMENT, so a number typed earlier is kept.
                        If txtCheque.Text.Trim.Length = 0 And txtVchType.Text = "PAYMENT" Then
                            txtCheque.Text = Cheque_GetNextNo(myPartyCode, myPartyBankChqSer)
                        End If
                        txtCheque.Focus()


                    ElseIf myPartyBalancingMethod = "B" And (Mid(myPartyGroup, 1, 2) = "C6" Or Mid(myPartyGroup, 1, 3) = "D31" Or myPartyLedgerType = "Student") Then 'party would be customer
                        ' Parties with balancing method "B" in group C6, a D31-prefixed group or
                        ' ledger type Student go to the outstanding adjustment form instead of
                        ' being saved here.
                        Me.Enabled = False
                        ' Outstanding items for the party are loaded before the form opens;
                        ' ShadowForm3 is closed and shown again to sit behind the pop-up.
                        Get_OutStanding(myPartyCode)
                        ShadowForm3.Close()
                        ShadowForm3.Show()

                        ' The adjustment form receives the party details, the voucher number and
                        ' the Dr/Cr side from txtCD.Text through its fields.
                        OutstandingAdjustForm.meLoadAs = "adj"
                        OutstandingAdjustForm.meLoadFrom = Me.Name
                        OutstandingAdjustForm.myPartyCode = myPartyCode
                        OutstandingAdjustForm.myPartyGroup = myPartyGroup
                        OutstandingAdjustForm.myPartyMr = myPartyMr
                        OutstandingAdjustForm.myPartyArea = myPartyArea
                        OutstandingAdjustForm.myPartyRout = myPartyRout
                        OutstandingAdjustForm.entVch = myVoucherNo
                        OutstandingAdjustForm.myDrCr = txtCD.Text

                        OutstandingAdjustForm.lblPartyName.Text = myPartyName
                        OutstandingAdjustForm.lblAdd.Text = myPartyAddress & "," & myPartyCity
                        OutstandingAdjustForm.lblContact.Text = myPartyContact
                        OutstandingAdjustForm.lblPhone.Text = myPartyPhone
                        ' The amount label uses Setting.Deci decimal places, e.g. Deci 3 gives
                        ' format "0.000", so 250 shows as 250.000.
                        OutstandingAdjustForm.lblAmount.Text = Format(Val(txtCredit.Text), "0." & New String("0", Setting.Deci))

                        ShadowForm3.ShadoAlign(OutstandingAdjustForm)
                        OutstandingAdjustForm.DGV.Focus()

                    Else    'party might other than customer
                        ' When myDt has rows, outstanding items are loaded for the party before
                        ' funUpdate; otherwise funUpdate runs alone.
                        If myDt.Rows.Count > 0 Then
                            Get_OutStanding(myPartyCode)
                            funUpdate()
                        Else
                            funUpdate()
                        End If

                    End If
                Else
                    ' A blocked cash entry clears the line as Esc does, and also clears both
                    ' remarks.
                    txtDebit.Text = "0.00"
                    txtCredit.Text = "0.00"
                    lblBalance.Text = ""
                    txtRemark1.Text = ""
                    txtRemark2.Text = ""
                    txtParty.Text = ""
                    txtDebit.Visible = False
                    txtCredit.Visible = False
                    lblBalance.Visible = False
                    txtParty.Visible = False
                    txtCD.Focus()
                End If
            Else
                ' A zero or non-numeric credit, for which Val gives 0, clears the line the same
                ' way without saving.
                txtDebit.Text = "0.00"
                txtCredit.Text = "0.00"
                lblBalance.Text = ""
                txtRemark1.Text = ""
                txtRemark2.Text = ""
                txtParty.Text = ""
                txtDebit.Visible = False
                txtCredit.Visible = False
                lblBalance.Visible = False
                txtParty.Visible = False
                txtCD.Focus()
            End If
        End If
        ' This filter runs after the Enter/Esc handling: only digits, decimal point (46) and
        ' backspace (8) survive, so Enter and Esc also become 0 and are marked handled.
        If KeyAscii < 48 Or KeyAscii > 57 Then                         '0...9  8 = Backspace 46 = Decimal Point
            If KeyAscii <> 46 AndAlso KeyAscii <> 8 Then
                KeyAscii = 0
            End If
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' JetLoad_KeyDown runs first for every key; Down moves to the second remark and F11 opens the
    ''' narration picker.
    ''' </summary>
    Private Sub txtRemark1_KeyDown(Sender As Object, e As KeyEventArgs) Handles txtRemark1.KeyDown
        JetLoad_KeyDown(e.KeyCode, Sender, Me)

        If e.KeyCode = Keys.Down Then
            txtRemark2.Focus()
        ElseIf e.KeyCode = Keys.F11 Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            ' NarrationForm is given the caller's name and the box to return focus to.
            NarrationForm.meCallFrom = Me.Name
            NarrationForm.meFocusTo = txtRemark1
            ShadowForm3.ShadoAlign(NarrationForm)
            NarrationForm.DGV.Focus()
        End If

    End Sub
    Private Sub txtRemark1_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtRemark1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        JetLoad_KeyPress(KeyAscii, eventSender, Me)

        ' Esc puts the grid's current cell back on the "cd" column of row di and calls
        ' DGV_SelectionChanged before showing txtCD again.
        If KeyAscii = 27 Then    ' key esc
            txtDebit.Text = "0.00"
            txtCredit.Text = "0.00"
            txtDebit.Visible = False
            txtCredit.Visible = False
            txtParty.Visible = False
            DGV.CurrentCell = DGV.Rows(di).Cells("cd")
            DGV_SelectionChanged()
            txtCD.Visible = True
            txtCD.Focus()
        End If

        If KeyAscii = 13 Then            'ENTER KEY
            txtRemark2.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtRemark2_KeyDown(eventSender As Object, eventArgs As KeyEventArgs) Handles txtRemark2.KeyDown
        ' KeyAscii holds the KeyCode here, so the tests for 27 and 13 match Keys.Escape and
        ' Keys.Enter.
        Dim KeyAscii As Integer = eventArgs.KeyCode
        JetLoad_KeyDown(eventArgs.KeyCode, eventSender, Me)

        If eventArgs.KeyCode = Keys.Up Then
            txtRemark1.Focus()

        ElseIf eventArgs.KeyCode = Keys.F11 Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            NarrationForm.meCallFrom = Me.Name
            NarrationForm.meFocusTo = txtRemark2
            ShadowForm3.ShadoAlign(NarrationForm)
            NarrationForm.DGV.Focus()

        ElseIf KeyAscii = 27 Then    ' key esc

            txtDebit.Text = "0.00"
            txtCredit.Text = "0.00"
            txtParty.Text = ""
            txtDebit.Visible = False
            txtCredit.Visible = False
            txtParty.Visible = False
            DGV.CurrentCell = DGV.Rows(di).Cells("cd")
            DGV_SelectionChanged()
            txtCD.Visible = True
            txtCD.Focus()

        ElseIf KeyAscii = 13 Then            'ENTER KEY
            ' When dtot equals ctot, or meAsPDC is "Y", the remarks and footer are locked and the
            ' save prompt takes focus.
            If dtot = ctot Or (meAsPDC IsNot Nothing AndAlso meAsPDC = "Y") Then
                txtRemark1.Enabled = False
                txtRemark2.Enabled = False
                panelFooter.Enabled = False
                Shadow("save")
                btnSaveYes.Focus()
            Else
                DGV.Focus()
                ' Otherwise, unless rep is set, a new row is appended with "Dr" when dtot exceeds
                ' ctot, e.g. dtot 500 and ctot 300 give a "Dr" row, else "Cr".
                If Not rep Then
                    If dtot > ctot Then
                        DGV.Rows.Add()
                        DGV.Item("cd", DGV.Rows.Count - 1).Value = "Dr"
                    Else
                        DGV.Rows.Add()
                        DGV.Item("cd", DGV.Rows.Count - 1).Value = "Cr"
                    End If
                End If

                DGV.Focus()
                ' Row di + 1 has to exist here: it is the appended row, or an existing row when
                ' rep is set.
                DGV.CurrentCell = DGV.Rows(di + 1).Cells("cd")

            End If

        ElseIf eventArgs.KeyCode = Keys.F7 Then
            ' F7 opens a new selection list over a new shadow form, each in the next slot of its
            ' array, listing grouped gene1 values from mdis for this party's codep.
            Me.Enabled = False
            sltIndex += 1
            newSelectionListForm(sltIndex) = New SelectionListTemproryForm()
            newSelectionListForm(sltIndex).meLoadAs = Me.Name
            newSelectionListForm(sltIndex).meLoadFrom = Me
            newSelectionListForm(sltIndex).myFieldName = "gene1"
            newSelectionListForm(sltIndex).myTableName = "mdis"
            newSelectionListForm(sltIndex).myGroupBy = "yes"
            newSelectionListForm(sltIndex).myWhereCondition = " and codep='" & myPartyCode & "' "
            newSelectionListForm(sltIndex).meFocusTo = DGV
            newSelectionListForm(sltIndex).lblTitle.Text = "SELECT VEHICLE NO."
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm()
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newSelectionListForm(sltIndex))
            newSelectionListForm(sltIndex).DGV.Focus()
            ' Handled stops the F7 key from reaching the text box.
            eventArgs.Handled = True

        End If
    End Sub
    Private Sub txtRemark2_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtRemark2.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Only JetLoad_KeyPress runs; KeyAscii isn't written back, so this handler leaves the
        ' typed character as it was.
        JetLoad_KeyPress(KeyAscii, eventSender, Me)

    End Sub
    Private Sub txtCheque_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCheque.KeyDown
        ' Enter with a non-empty number may rewrite the narration; Enter on an empty box only
        ' moves to the bank name.
        If e.KeyCode = Keys.Return And txtCheque.Text.Trim.Length > 0 Then

            txtBankName.Focus()
            ' The focus move above runs txtCheque_Validating, so chqValid is current when tested
            ' here.
            If chqValid Then

                ' An existing "D.D." tag is replaced in place; a new number starting "DD" keeps a
                ' D.D. tag with the prefix dropped. Example: OldChq "123" and new "DD456" turn
                ' "D.D. No.:123" into "D.D. No.:456".
                If InStr(txtRemark1.Text, "D.D.") > 0 Then
                    If txtCheque.TextLength > 0 Then
                        txtRemark1.Text = IIf(Mid(txtCheque.Text, 1, 2) = "DD", Replace(txtRemark1.Text, "D.D. No.:" & OldChq, "D.D. No.:" & Mid(txtCheque.Text, 3, 100)), Replace(txtRemark1.Text, "D.D. No.:" & OldChq, "Cheque No.:" & txtCheque.Text))
                    Else
                        txtRemark1.Text = IIf(Mid(txtCheque.Text, 1, 2) = "DD", Replace(txtRemark1.Text, "D.D. No.:" & OldChq, ""), Replace(txtRemark1.Text, "D.D. No.:" & OldChq, ""))
                    End If
                ElseIf InStr(txtRemark1.Text, "Cheq") > 0 Then
                    ' An existing "Cheq" tag is handled the same way: "Cheque No.:123" with new
                    ' "789" becomes "Cheque No.:789".
                    If txtCheque.TextLength > 0 Then
                        txtRemark1.Text = IIf(Mid(txtCheque.Text, 1, 2) = "DD", Replace(txtRemark1.Text, "Cheque No.:" & OldChq, "D.D. No.:" & Mid(txtCheque.Text, 3, 100)), Replace(txtRemark1.Text, "Cheque No.:" & OldChq, "Cheque No.:" & txtCheque.Text))
                    Else
                        txtRemark1.Text = IIf(Mid(txtCheque.Text, 1, 2) = "DD", Replace(txtRemark1.Text, "Cheque No.:" & OldChq, ""), Replace(txtRemark1.Text, "Cheque No.:" & OldChq, ""))
                    End If
                Else
                    ' With no tag yet, one is placed in front of the trimmed remark, e.g. "000111"
                    ' and " rent" give "Cheque No.:000111 rent".
                    If txtCheque.TextLength > 0 Then
                        txtRemark1.Text = IIf(Mid(txtCheque.Text, 1, 2) = "DD", "D.D. No.:" & Mid(txtCheque.Text, 3, 100), "Cheque No.:" & txtCheque.Text) & " " & Trim(txtRemark1.Text)
                    End If
                End If
                txtBankName.Focus()
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.Return Then

            txtBankName.Focus()

        ElseIf e.KeyCode = Keys.Escape Then        ' esc key
            ' Esc clears the number before the rewrite below, so TextLength is 0 and any tag
            ' holding OldChq is removed before funUpdate saves the line.
            txtCheque.Text = ""
            panelChq.Visible = False
            panelShadow.Visible = False

            If InStr(txtRemark1.Text, "D.D.") > 0 Then
                If txtCheque.TextLength > 0 Then
                    txtRemark1.Text = IIf(Mid(txtCheque.Text, 1, 2) = "DD", Replace(txtRemark1.Text, "D.D. No.:" & OldChq, "D.D. No.:" & Mid(txtCheque.Text, 3, 100)), Replace(txtRemark1.Text, "D.D. No.:" & OldChq, "Cheque No.:" & txtCheque.Text))
                Else
                    txtRemark1.Text = IIf(Mid(txtCheque.Text, 1, 2) = "DD", Replace(txtRemark1.Text, "D.D. No.:" & OldChq, ""), Replace(txtRemark1.Text, "D.D. No.:" & OldChq, ""))
                End If
            ElseIf InStr(txtRemark1.Text, "Cheq") > 0 Then
                If txtCheque.TextLength > 0 Then
                    txtRemark1.Text = IIf(Mid(txtCheque.Text, 1, 2) = "DD", Replace(txtRemark1.Text, "Cheque No.:" & OldChq, "D.D. No.:" & Mid(txtCheque.Text, 3, 100)), Replace(txtRemark1.Text, "Cheque No.:" & OldChq, "Cheque No.:" & txtCheque.Text))
                Else
                    txtRemark1.Text = IIf(Mid(txtCheque.Text, 1, 2) = "DD", Replace(txtRemark1.Text, "Cheque No.:" & OldChq, ""), Replace(txtRemark1.Text, "Cheque No.:" & OldChq, ""))
                End If
            Else
                If txtCheque.TextLength > 0 Then
                    txtRemark1.Text = IIf(Mid(txtCheque.Text, 1, 2) = "DD", "D.D. No.:" & Mid(txtCheque.Text, 3, 100), "Cheque No.:" & txtCheque.Text) & " " & Trim(txtRemark1.Text)
                End If
            End If
            funUpdate()
        End If

    End Sub
    ''' <summary>
    ''' Runs as Enter in the cheque box moves to the bank name: the narration takes the number only
    ''' when it differs from the one the line held (OldChq).
    ''' </summary>
    Private Sub txtCheque_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtCheque.Validating
        ' Appending String.Empty turns a Nothing OldChq into "", so the trimmed texts compare;
        ' equal numbers leave chqValid False.
        chqValid = (Trim(txtCheque.Text) <> Trim(OldChq & String.Empty))
    End Sub
    Private Sub txtBankName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBankName.KeyDown
        ' Enter moves to the branch; Esc hides the panel and saves through funUpdate; Up returns
        ' to the cheque number.
        If e.KeyCode = Keys.Return Then
            txtBankBranch.Focus()
        ElseIf e.KeyCode = Keys.Escape Then        ' esc key
            panelChq.Visible = False
            panelShadow.Visible = False
            funUpdate()
        ElseIf e.KeyCode = Keys.Up Then
            txtCheque.Focus()
        End If
    End Sub
    Private Sub txtBankBranch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBankBranch.KeyDown
        ' Enter and Esc both close the cheque panel and call funUpdate, so leaving the branch box
        ' either way saves the line.
        If e.KeyCode = Keys.Return Then
            panelChq.Visible = False
            panelShadow.Visible = False
            funUpdate()
        ElseIf e.KeyCode = Keys.Escape Then        ' esc key
            panelChq.Visible = False
            panelShadow.Visible = False
            funUpdate()
        ElseIf e.KeyCode = Keys.Up Then
            txtBankName.Focus()
        End If
    End Sub


End Class
