' Keyboard-driven entry of voucher lines: selecting the voucher type row, confirming or changing
' the voucher number, choosing Dr or Cr for each grid row, loading that row's party, and accepting
' an amount. Enter moves focus from txtVchNo to txtCD, then txtParty, then txtDebit or txtCredit,
' and Escape steps back while clearing the amount editors. The handlers share form-level state:
' the grid row index di, the cached party fields (myPartyCode, myPartyName, myPartyGroup and the
' rest), and the myBook/myType codes. Those codes decide whether a GST details form or the
' outstanding adjustment form opens instead of posting directly.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports WelsaVel.transactionmodule
Imports WelsaVel.setupmodule
Imports WelsaVel.mainmodule
Imports ZXing

Partial Class VoucherEntryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps the text in txtVchType to a fixed row of DGV_Type, rows 0 through 18 in the order of
    ''' the branches. It relies on the grid holding at least 19 rows in exactly that order. Text
    ''' that matches no branch leaves the selection unchanged.
    ''' </summary>
    Private Sub VchtypeIndex()
        If txtVchType.Text = "RECEIPT" Then
            DGV_Type.Rows(0).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(0).Cells("typ") : txtVchType.Text = "RECEIPT"
        ElseIf txtVchType.Text = "PAYMENT" Then
            DGV_Type.Rows(1).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(1).Cells("typ") : txtVchType.Text = "PAYMENT"
        ElseIf txtVchType.Text = "JOURNAL" Then
            DGV_Type.Rows(2).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(2).Cells("typ") : txtVchType.Text = "JOURNAL"
        ElseIf txtVchType.Text = "CONTRA" Then
            DGV_Type.Rows(3).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(3).Cells("typ") : txtVchType.Text = "CONTRA"
        ElseIf txtVchType.Text = "FEES" Then
            DGV_Type.Rows(4).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(4).Cells("typ") : txtVchType.Text = "FEES"
        ElseIf txtVchType.Text = "SALES" Then
            DGV_Type.Rows(5).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(5).Cells("typ") : txtVchType.Text = "SALES"
        ElseIf txtVchType.Text = "PURCHASE" Then
            DGV_Type.Rows(6).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(6).Cells("typ") : txtVchType.Text = "PURCHASE"
        ElseIf txtVchType.Text = "DEBIT NOTE" Then
            DGV_Type.Rows(7).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(7).Cells("typ") : txtVchType.Text = "DEBIT NOTE"
        ElseIf txtVchType.Text = "CREDIT NOTE" Then
            DGV_Type.Rows(8).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(8).Cells("typ") : txtVchType.Text = "CREDIT NOTE"
        ElseIf txtVchType.Text = "TDS JOURNAL" Then
            DGV_Type.Rows(9).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(9).Cells("typ") : txtVchType.Text = "TDS JOURNAL"
        ElseIf txtVchType.Text = "INTEREST JOURNAL" Then
            DGV_Type.Rows(10).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(10).Cells("typ") : txtVchType.Text = "INTEREST JOURNAL"
        ElseIf txtVchType.Text = "INPUT GST" Then
            DGV_Type.Rows(11).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(11).Cells("typ") : txtVchType.Text = "INPUT GST"
        ElseIf txtVchType.Text = "OUTPUT GST" Then
            DGV_Type.Rows(12).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(12).Cells("typ") : txtVchType.Text = "OUTPUT GST"

        ElseIf txtVchType.Text = "DEBIT NOTE SALES" Then
            DGV_Type.Rows(13).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(13).Cells("typ") : txtVchType.Text = "DEBIT NOTE SALES"
        ElseIf txtVchType.Text = "DEBIT NOTE PURCHASE" Then
            DGV_Type.Rows(14).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(14).Cells("typ") : txtVchType.Text = "DEBIT NOTE PURCHASE"
        ElseIf txtVchType.Text = "CREDIT NOTE SALES" Then
            DGV_Type.Rows(15).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(15).Cells("typ") : txtVchType.Text = "CREDIT NOTE SALES"
        ElseIf txtVchType.Text = "CREDIT NOTE PURCHASE" Then
            DGV_Type.Rows(16).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(16).Cells("typ") : txtVchType.Text = "CREDIT NOTE PURCHASE"
        ElseIf txtVchType.Text = "GST REVERSE CHARGE" Then
            DGV_Type.Rows(17).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(17).Cells("typ") : txtVchType.Text = "GST REVERSE CHARGE"
        ElseIf txtVchType.Text = "GST REVERSAL" Then
            DGV_Type.Rows(18).Selected = True : DGV_Type.CurrentCell = DGV_Type.Rows(18).Cells("typ") : txtVchType.Text = "GST REVERSAL"
        End If
    End Sub
    ''' <summary>
    ''' The key is stored in myVchKey before any branch runs. Escape leaves through
    ''' funExittoledgers("direct"). Enter takes one of two paths: an unchanged number goes straight
    ''' on to Dr/Cr entry, and a changed number is first checked against existing vouchers and then
    ''' confirmed by the user.
    ''' </summary>
    Private Sub txtVchNo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtVchNo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        myVchKey = KeyAscii
        If KeyAscii = 27 Then
            funExittoledgers("direct")
        End If

        If KeyAscii = 13 Then
            ' Concatenating String.Empty lets Trim work when vchno is Nothing. For example, a
            ' stored "105" and a typed " 105 " both trim to "105", so this counts as an unchanged
            ' number.
            If Trim(vchno & String.Empty) = Trim(txtVchNo.Text) Then
                ' With auto-load on, the first ledger row is loaded directly and the Dr/Cr editor
                ' below is skipped.
                If myAutoLoad_Ledger = True Then
                    AutoLoadLedger_FirstRow()
                    Exit Sub
                End If

                ' For this book/type pair, the voucher form is disabled and a GSTdetailsForm is
                ' created in the next gIndex slot with blank party labels. The method returns
                ' before txtCD is shown.
                If (myBook = "RC" Or myBook = "RV") And myType = "Y" Then
                    newVchForm(VFindex).Enabled = False
                    gIndex += 1
                    newGSTDetailForm(gIndex) = New GSTdetailsForm
                    newGSTDetailForm(gIndex).txtType.Text = "LOCAL"
                    newGSTDetailForm(gIndex).txtEntryNo.Focus()
                    newGSTDetailForm(gIndex).myPartyCodeFromVoucher = ""
                    newGSTDetailForm(gIndex).lblPartyName.Text = ""
                    newGSTDetailForm(gIndex).lblAdd.Text = ""
                    newGSTDetailForm(gIndex).lblContact.Text = ""
                    newGSTDetailForm(gIndex).lblPhone.Text = ""
                    newGSTDetailForm(gIndex).Show()
                    newGSTDetailForm(gIndex).txtType.Enabled = True
                    newGSTDetailForm(gIndex).txtType.Focus()
                    Exit Sub
                End If
                ' The Dr/Cr editor is prefilled from the grid's cd column, using row di when it is
                ' above zero and row 0 otherwise. A grid with one row or fewer gets no prefill.
                txtCD.Visible = True : txtCD.Focus()
                If DGV.Rows.Count > 1 Then
                    If di > 0 Then
                        txtCD.Text = DGV.Item("cd", di).Value
                    Else
                        txtCD.Text = DGV.Item("cd", 0).Value
                    End If
                End If
                ' A blank number skips vchValidate and locks the header at once. A non-blank
                ' number must pass vchValidate, or txtCD is hidden and focus returns to the number
                ' box.
                If txtVchNo.Text.Trim.Length > 0 Then
                    If vchValidate Then
                        panelTop.Enabled = False
                        txtCD.Visible = True
                    Else
                        txtCD.Visible = False
                        txtVchNo.Focus()
                    End If
                Else
                    panelTop.Enabled = False : txtCD.Visible = True
                End If
                ' The copy step runs only after the header has been handled above.
                If meAsDuplicate Then FunUpdate_Copy()
            Else
                ' A blank number skips the CheckOldRecord lookup, so retval stays False and the
                ' user is asked to confirm. A True result means the number is already in
                ' vouchers.vchno.
                Dim retval As Boolean = False
                If txtVchNo.Text.Trim.Length > 0 Then
                    retval = CheckOldRecord("vouchers", "vchno", txtVchNo.Text, 1)
                End If
                If Not retval Then
                    If MsgBox("WANT TO CHANGE VOUCHER NO.", vbYesNo + vbDefaultButton1, "Voucher no. Changed") = MsgBoxResult.Yes Then
                        ' Storing the new number in vchno means the next Enter in this box takes
                        ' the unchanged-number path.
                        myVchChange = True : vchno = Trim(txtVchNo.Text)
                        If myAutoLoad_Ledger = True Then
                            AutoLoadLedger_FirstRow()
                            Exit Sub
                        End If

                        txtCD.Visible = True : txtCD.Focus()
                        If DGV.Rows.Count > 1 Then
                            ' Unlike the unchanged-number path, this branch always prefills from
                            ' row 0 and ignores di.
                            txtCD.Text = DGV.Item("cd", 0).Value
                        End If
                        If txtVchNo.Text.Trim.Length > 0 Then
                            If vchValidate Then
                                panelTop.Enabled = False
                                txtCD.Visible = True
                            Else
                                txtCD.Visible = False
                                txtVchNo.Focus()
                            End If
                        Else
                            panelTop.Enabled = False : txtCD.Visible = True
                        End If
                        If meAsDuplicate Then FunUpdate_Copy()
                    Else
                        ' Declining restores the previously accepted number.
                        txtVchNo.Text = vchno : Exit Sub
                    End If
                Else
                    MsgBox("No. allready exist! Duplicate not allow") : txtVchNo.Text = vchno : txtVchNo.Focus() : Exit Sub
                End If
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' JetLoad_KeyDown sees each key before the checks below. Down moves to the next row, and when
    ''' the row's cd is blank it defaults to the side that balances the totals. For example, Dr 500
    ''' and Cr 200 give 300 &gt; 0, so the default is "Cr". On the last row, focus moves to the
    ''' remarks only when the Dr and Cr totals are equal.
    ''' </summary>
    Private Sub txtCD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCD.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        JetLoad_KeyDown(KeyCode, sender, Me)
        If KeyCode = System.Windows.Forms.Keys.Down Then
            If DGV.Rows.Count >= 2 Then
                If di < DGV.Rows.Count - 1 Then
                    di = di + 1
                    DGV.CurrentCell = DGV.Rows(di).Cells("cd")
                    DGV_SelectionChanged()
                    txtCD.Visible = True : txtCD.Text = DGV.Item("cd", di).Value
                    If txtCD.Text.Length = 0 Then
                        If Val(lblTotalDr.Text) - Val(lblTotalCr.Text) > 0 Then txtCD.Text = "Cr" Else txtCD.Text = "Dr"
                    End If
                    txtCD.Focus()
                ElseIf Val(lblTotalDr.Text) = Val(lblTotalCr.Text) Then
                    txtCD.Visible = False : txtRemark1.Enabled = True : txtRemark2.Enabled = True : txtRemark1.Focus()
                End If
            End If
        End If
        If KeyCode = System.Windows.Forms.Keys.Up Then
            If di > 0 Then
                di = di - 1
                DGV.CurrentCell = DGV.Rows(di).Cells("cd")
                DGV_SelectionChanged()
                txtCD.Text = DGV.Item("cd", di).Value
                txtCD.Visible = True : txtCD.Focus()
            End If
        End If
        ' With more than one row, Escape clears the amount editors and exits through
        ' funExittoledgers("loop"). Otherwise it unlocks the header and returns to the date box.
        If KeyCode = System.Windows.Forms.Keys.Escape Then
            If DGV.Rows.Count > 1 Then
                txtDebit.Text = "0.00" : txtCredit.Text = "0.00" : lblBalance.Text = "" : txtParty.Text = ""
                txtDebit.Visible = False : txtCredit.Visible = False : lblBalance.Visible = False : txtParty.Visible = False
                funExittoledgers("loop")
            Else
                panelTop.Enabled = True : txtDate.Focus() : txtCD.Visible = False : Exit Sub
            End If
        End If

        ' After ChangeTextForAll has run with the "Dr,Cr" list, key codes 67 (C) and 68 (D) force
        ' the side directly.
        ChangeTextForAll(Me, KeyCode, txtCD, "Dr,Cr")
        If KeyCode = 67 Then
            txtCD.Text = "Cr"
        ElseIf KeyCode = 68 Then
            txtCD.Text = "Dr"
        End If

        If KeyCode = System.Windows.Forms.Keys.Enter Then

            ' rep is reset before modifyvoucherentry(di) runs; if rep ends up True, loading the
            ' row's party and amounts is skipped.
            rep = False : myCurDrCr = txtCD.Text : modifyvoucherentry(di)
            If Not rep Then
                txtParty.Visible = True
                txtParty.Text = DGV.Item("pname", di).Value
                ' Grid values are joined with an empty string so the cached party fields are
                ' assigned as text.
                myPartyCode = DGV.Item("pcode", di).Value : myPartyGroup = DGV.Item("ordno", di).Value & ""
                myPartyName = DGV.Item("pname", di).Value
                myPartyCity = DGV.Item("city", di).Value & String.Empty
                myPartyMobile = DGV.Item("mobile", di).Value & String.Empty
                myPartyContact = DGV.Item("confir", di).Value & String.Empty
                myPartyBalancingMethod = DGV.Item("byb", di).Value & String.Empty
                ' Setting.Deci sets the decimal count of the format pattern; for example, Deci 2
                ' gives "0.00", so 1234.5 shows as "1234.50".
                txtDebit.Text = Format(Val(DGV.Item("debit", di).Value), "0." & New String("0", Setting.Deci))
                txtCredit.Text = Format(Val(DGV.Item("credit", di).Value), "0." & New String("0", Setting.Deci))
                lblBalance.Text = Format(Val(DGV.Item("lbal", di).Value), "0." & New String("0", Setting.Deci)) & " " & Trim(DGV.Item("lbalt", di).Value)
                OldChq = DGV.Item("chqno", di).Value & ""
                txtCheque.Text = DGV.Item("chqno", di).Value & ""
                txtBankName.Text = DGV.Item("bankn", di).Value & ""
                txtBankBranch.Text = DGV.Item("bankb", di).Value & ""
                lblBalance.Visible = True
                ' A row with no party opens the ledger picker first. If the row's cd is still
                ' blank, the matching amount box is prefilled with the difference that balances
                ' the totals. For example, ctot 800 and dtot 500 on a Dr row give mybal 300, so
                ' txtDebit shows "300.00". A difference of zero or less leaves the box as loaded.
                If Trim(txtParty.Text) = "" Then
                    CallLedgerForm(myCurDrCr, di)
                    If myCurDrCr = "Dr" Then
                        txtDebit.Visible = True
                        If DGV.Item("cd", di).Value = String.Empty Then Dim mybal As Double = ctot - dtot : If mybal > 0 Then txtDebit.Text = Format(mybal, "0.00")
                    End If
                    If myCurDrCr = "Cr" Then
                        txtCredit.Visible = True
                        If DGV.Item("cd", di).Value = String.Empty Then Dim mybal As Double = dtot - ctot : If mybal > 0 Then txtCredit.Text = Format(mybal, "0.00")
                    End If
                Else
                    ' A row that already has a party puts focus on the party box and reveals the
                    ' amount box for its side without any prefill.
                    txtParty.Focus()
                    If myCurDrCr = "Dr" Then
                        txtDebit.Visible = True

                    End If
                    If myCurDrCr = "Cr" Then
                        txtCredit.Visible = True
                    End If


                End If

            End If

        End If

        ' The record at the grid's current index is removed from dtVoucher, which assumes the
        ' table's rows line up with the grid rows. The list is rebuilt through funListUpdate while
        ' any rows remain; once the last one is gone, the grid row itself is removed.
        If e.KeyCode = Keys.Delete Then
            dtVoucher.Rows.RemoveAt(DGV.CurrentRow.Index)
            If dtVoucher.Rows.Count > 0 Then
                funListUpdate("1")
            Else
                DGV.Rows.RemoveAt(DGV.CurrentRow.Index)
            End If
        End If
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Escape clears the amount editors and returns to txtCD. Enter opens the amount box chosen by
    ''' txtCD, where anything other than "Dr" selects credit. Space reopens the ledger picker and is
    ''' still passed on to the box, because KeyAscii is not zeroed.
    ''' </summary>
    Private Sub txtParty_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtParty.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            txtDebit.Text = "0.00" : txtCredit.Text = "0.00" : lblBalance.Text = "" : txtParty.Text = ""
            txtDebit.Visible = False : txtCredit.Visible = False : lblBalance.Visible = False : txtParty.Visible = False
            txtCD.Focus()
        End If
        If KeyAscii = 13 Then
            If txtCD.Text = "Dr" Then txtDebit.Visible = True : txtDebit.Focus() Else txtCredit.Visible = True : txtCredit.Focus()
        End If
        If KeyAscii = 32 Then
            CallLedgerForm(myCurDrCr, di)
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Debit and credit boxes share this KeyDown handler, so both pass keys on to JetLoad_KeyDown.
    ''' </summary>
    Private Sub txtDebit_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDebit.KeyDown, txtCredit.KeyDown
        Dim KeyCode As Integer = e.KeyCode
        JetLoad_KeyDown(KeyCode, sender, Me)
    End Sub
    Private Sub txtDebit_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDebit.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then
            txtDebit.Text = "0.00" : txtCredit.Text = "0.00" : lblBalance.Text = "" : txtParty.Text = ""
            txtDebit.Visible = False : txtCredit.Visible = False : lblBalance.Visible = False : txtParty.Visible = False
            txtCD.Focus()
        End If
        If KeyAscii = 13 Then
            ' These book/type pairs open a GSTdetailsForm loaded with the current party instead of
            ' posting. The voucher form stays disabled while that form is shown.
            If ((myBook = "I" Or myBook = "O") AndAlso myType = "K") Or ((myBook = "DS" Or myBook = "CS") AndAlso myType = " S") Or _
                   ((myBook = "DP" Or myBook = "CP") AndAlso myType = " P") Then
                Me.Enabled = False
                gIndex += 1
                newGSTDetailForm(gIndex) = New GSTdetailsForm
                newGSTDetailForm(gIndex).myPartyCodeFromVoucher = myPartyCode
                newGSTDetailForm(gIndex).lblPartyName.Text = myPartyName
                newGSTDetailForm(gIndex).lblAdd.Text = myPartyAddress
                newGSTDetailForm(gIndex).lblContact.Text = ""
                newGSTDetailForm(gIndex).lblPhone.Text = myPartyContact & myPartyPhone
                newGSTDetailForm(gIndex).VisibleText(True)
                newGSTDetailForm(gIndex).Show()
                newGSTDetailForm(gIndex).DGV.Focus()
            ElseIf Val(txtDebit.Text) > 0 Then
                Dim retval As Boolean = False
                ' The cash check applies only when the setting is not "Y", the group is exactly
                ' "C2" and the amount is strictly above 10000. A setting of "I" only warns and
                ' continues, while any other value blocks the entry. For example, with setting
                ' "N", 15000 is blocked and 10000 passes.
                If Setting.VoucherGreater20Allowed <> "Y" And myPartyGroup = "C2" And Val(txtDebit.Text) > 10000 Then
                    If Setting.VoucherGreater20Allowed = "I" Then
                        MsgBox("Cash Voucher Limit Crossed")
                    Else
                        MsgBox("Cash Voucher > 10000 Not Allowed") : retval = True
                    End If
                End If
                If retval = False Then
                    txtDebit.Text = Format(Val(txtDebit.Text), "0.00")
                    ' Groups starting with C1 or G1 go to cheque entry with the party's bank name
                    ' and branch prefilled.
                    If Mid(myPartyGroup, 1, 2) = "C1" Or Mid(myPartyGroup, 1, 2) = "G1" Then
                        Shadow("cheque") : txtBankName.Text = myPartyBankN & String.Empty : txtBankBranch.Text = myPartyBankB & String.Empty : txtCheque.Focus()
                    ElseIf myPartyBalancingMethod = "B" And (Mid(myPartyGroup, 1, 2) = "C6" Or Mid(myPartyGroup, 1, 3) = "D31" Or myPartyLedgerType = "Student") Then
                        Me.Enabled = False
                        Get_OutStanding(myPartyCode)
                        ShadowForm3.Close()
                        ShadowForm3.Show()
                        OutstandingAdjustForm.meLoadAs = "adj" : OutstandingAdjustForm.meLoadFrom = Me.Name : OutstandingAdjustForm.myPartyCode = myPartyCode
                        OutstandingAdjustForm.myPartyGroup = myPartyGroup
                        OutstandingAdjustForm.myPartyMr = myPartyMr : OutstandingAdjustForm.myPartyArea = myPartyArea : OutstandingAdjustForm.myPartyRout = myPartyRout
                        OutstandingAdjustForm.entVch = myVoucherNo : OutstandingAdjustForm.myDrCr = txtCD.Text
                        OutstandingAdjustForm.lblPartyName.Text = myPartyName
                        OutstandingAdjustForm.lblAdd.Text = myPartyAddress & "," & myPartyCity
                        OutstandingAdjustForm.lblContact.Text = myPartyContact
                        OutstandingAdjustForm.lblPhone.Text = myPartyPhone
                        OutstandingAdjustForm.lblAmount.Text = Format(Val(txtDebit.Text), "0." & New String("0", Setting.Deci))
                        ShadowForm3.ShadoAlign(OutstandingAdjustForm)
                        OutstandingAdjustForm.DGV.Focus()
                    Else
                        ' Every other case posts the line through funUpdate, refreshing the
                        ' outstanding items first whenever myDt holds rows.
                        If myDt.Rows.Count <> 0 Then
                            Get_OutStanding(myPartyCode) : funUpdate()
                        Else
                            funUpdate()
                        End If
                    End If
                Else
                    ' A blocked cash amount clears the amount, party and both remarks before focus
                    ' returns to txtCD.
                    txtDebit.Text = "0.00" : txtCredit.Text = "0.00" : lblBalance.Text = "" : txtRemark1.Text = "" : txtRemark2.Text = "" : txtParty.Text = ""
                    txtDebit.Visible = False : txtCredit.Visible = False : lblBalance.Visible = False : txtParty.Visible = False
                    txtCD.Focus()

                End If
            Else
                txtDebit.Text = "0.00" : txtCredit.Text = "0.00" : lblBalance.Text = "" : txtRemark1.Text = "" : txtRemark2.Text = "" : txtParty.Text = ""
                txtDebit.Visible = False : txtCredit.Visible = False : lblBalance.Visible = False : txtParty.Visible = False
                txtCD.Focus()
            End If
        End If
        ' Only digits (48 to 57), the period (46) and backspace (8) survive this filter. Enter and
        ' Escape are also zeroed after their actions have run, and a letter such as 'a' (97)
        ' becomes 0 and is marked handled.
        If KeyAscii < 48 Or KeyAscii > 57 Then
            If KeyAscii <> 46 And KeyAscii <> 8 Then
                KeyAscii = 0
            End If
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

End Class
