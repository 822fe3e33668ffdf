' Handles keyboard input for the ledger entry form. On the main fields, Enter or Ctrl+X moves
' focus along a fixed chain: transport, ledger type, rate, credit terms, weekday flags, format,
' discounts, TCS, salesman, godown, group, then the note field, where Enter saves. Several fields
' pass the key and a comma-separated option list to ChangeTextForAll. Numeric fields swallow any
' character that is not a digit, a period or backspace. In lookup fields, a Space disables this
' form and opens a picker form aligned over a shadow form; ledger pickers are created fresh in the
' shared newLedgerForm and newShadowForm arrays after ledIndex and IndexShadow are each advanced
' by one. The SMS/e-mail and bank tab boxes share handlers that recolour the focused box and
' handle Esc, Ctrl+S, Enter, Up and PageDown, and most of their save paths first check that
' MyOrdno is non-blank.
Partial Friend Class addledgerform
    Inherits System.Windows.Forms.Form


    Private Sub txtTransport_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTransport.KeyPress
        ' Asc gives the typed character's code. In this file 13 is Enter and 24 is Ctrl+X, and
        ' both mean "go to the next field".
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Exit Sub keeps an Enter from reaching the Space lookup test below.
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtLedgerType.Focus()
            Exit Sub
        End If
        ' The lookup opens only when the box is empty after trimming. A Space typed after existing
        ' text, for example between two words, stays ordinary input.
        If KeyAscii = Keys.Space And Me.txtTransport.Text.Trim.Length = 0 Then
            ' Disabling this form leaves the transporter list as the only place to type. The list
            ' form gets this form's name as both meLoadAs and meLoadFrom.
            Me.Enabled = False
            TransporterListForm.meLoadAs = Me.Name
            TransporterListForm.meLoadFrom = Me.Name
            ' Close before Show resets WaitShadow in case it is still open from an earlier lookup.
            ' ShadoAlign is then given the list form to align with.
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(TransporterListForm)
            ' Focus goes to the list's grid so the user can pick a row straight away.
            TransporterListForm.DGV.Focus()
        End If
    End Sub
    Private Sub txtLedgerType_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLedgerType.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Focus moves but the handler does not return, so ChangeTextForAll still receives key 13
        ' together with the option list.
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtRate.Focus()
        End If

        ' The list holds the five accepted ledger types, which are passed to the shared helper
        ' with the key and the box.
        Call ChangeTextForAll(Me, KeyAscii, Me.txtLedgerType, "Retailer,Stockist,Distributor,Others,Pay Mode")

    End Sub
    Private Sub txtRate_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRate.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtHikeRate.Focus()
        End If

        ' Thirteen rate choices are offered, from Default through the lettered rates to M.R.P.,
        ' Pur.Rate and Cost.
        Call ChangeTextForAll(Me, KeyAscii, Me.txtRate, "Default,A-Rate,B-Rate,C-Rate,D-Rate,E-Rate,F-Rate,G-Rate,H-Rate,I-Rate,M.R.P.,Pur.Rate,Cost")

    End Sub

    Private Sub txtHikeRate_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHikeRate.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' No key filter follows, so txtHikeRate accepts any character.
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtCreditDays.Focus()
        End If
    End Sub
    Private Sub txtCreditDays_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCreditDays.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtIntrest.Focus()
        End If
        ' The filter keeps digits 48 to 57, period 46 and backspace 8, and zeroes every other
        ' code. For example, '7' (55) passes and 'k' (107) is blocked. Enter (13) is also blocked
        ' after focus has moved, so no carriage return lands in the box.
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 46 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        ' Zeroing KeyAscii only marks the key as rejected in this local copy. Setting Handled =
        ' True is what actually stops the character.
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtIntrest_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIntrest.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtLimitAmt.Focus()
        End If
        ' Same digit, period and backspace filter as credit days. Only the next field differs.
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 46 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtLimitAmt_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimitAmt.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtLimitBills.Focus()
        End If
        ' Credit limit amount uses the same numeric filter before handing on to the bill limit.
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 46 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtLimitBills_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimitBills.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtLimitDays.Focus()
        End If
        ' Same filter. A period is accepted here as well, so a value such as 2.5 can be typed.
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 46 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtLimitDays_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimitDays.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtCondition.Focus()
        End If
        ' Same filter, with Enter handing on to txtCondition.
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 46 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtCondition_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCondition.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtStatus.Focus()
        End If

        ' Three billing-condition choices are offered to the helper.
        Call ChangeTextForAll(Me, KeyAscii, Me.txtCondition, "Only Indicate,Follow Strictly,Stop Billing")

    End Sub
    Private Sub txtStatus_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtStatus.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtMonDay.Focus()
        End If

        ' Status choices: Default, CASH, CREDIT and SPLIT.
        Call ChangeTextForAll(Me, KeyAscii, Me.txtStatus, "Default,CASH,CREDIT,SPLIT")

    End Sub
    Private Sub txtMonDay_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMonDay.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtTueDay.Focus()

        End If

        ' Each weekday box from Monday to Sunday offers the same Yes,No list and passes focus to
        ' the next day. Sunday passes on to txtFormat.
        Call ChangeTextForAll(Me, KeyAscii, Me.txtMonDay, "Yes,No")

    End Sub
    Private Sub txtTueDay_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTueDay.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtWedDay.Focus()
        End If

        Call ChangeTextForAll(Me, KeyAscii, Me.txtTueDay, "Yes,No")

    End Sub
    Private Sub txtwedDay_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtWedDay.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtThuDay.Focus()
        End If

        Call ChangeTextForAll(Me, KeyAscii, Me.txtWedDay, "Yes,No")

    End Sub
    Private Sub txtThuDay_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtThuDay.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtFriDay.Focus()
        End If

        Call ChangeTextForAll(Me, KeyAscii, Me.txtThuDay, "Yes,No")

    End Sub
    Private Sub txtFriDay_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFriDay.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtSatDay.Focus()
        End If

        Call ChangeTextForAll(Me, KeyAscii, Me.txtFriDay, "Yes,No")

    End Sub
    Private Sub txtSatDay_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSatDay.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtSunDay.Focus()
        End If

        Call ChangeTextForAll(Me, KeyAscii, Me.txtSatDay, "Yes,No")

    End Sub
    Private Sub txtSunDay_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSunDay.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtFormat.Focus()
        End If

        Call ChangeTextForAll(Me, KeyAscii, Me.txtSunDay, "Yes,No")

    End Sub

    Private Sub txtFormat_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFormat.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            ' txtFormat leads into the cmbFormat combo, which only forwards Enter or Ctrl+X to the
            ' first discount box.
            Me.cmbFormat.Focus()

        End If

        Call ChangeTextForAll(Me, KeyAscii, Me.txtFormat, "Defaults,Selected")

    End Sub
    Private Sub cmbFormat_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbFormat.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtBdis1.Focus()
        End If

    End Sub
    Private Sub txtBdis1_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBdis1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtBdis2.Focus()
        End If
        ' The four discount boxes share the numeric filter and chain Bdis1, Bdis2, Idis1, Idis2.
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 46 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtBdis2_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBdis2.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtIdis1.Focus()
        End If
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 46 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtIdis1_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdis1.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            Me.txtIdis2.Focus()
        End If
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 46 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtIdis2_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdis2.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            ' The last discount box hands focus to the TCS yes/no field.
            TxtOthersTCS.Focus()
        End If
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 46 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub TxtOthersTCS_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtOthersTCS.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' ChangeTextForAll runs before the Enter test, so the Text = "YES" comparison below sees
        ' whatever the helper left in the box. The comparison is exact and case-sensitive.
        Call ChangeTextForAll(Me, KeyAscii, Me.TxtOthersTCS, "YES,NO")

        If KeyAscii = 13 Or KeyAscii = 24 Then
            If TxtOthersTCS.Text = "YES" Then
                ' When the answer is YES and a ledger name is already present, focus goes straight
                ' to that name. Only an empty name opens the ledger picker.
                If TxtOtherLedgerName.Text.Trim.Length > 0 Then
                    TxtOtherLedgerName.Focus()
                Else
                    Me.Enabled = False
                    real = "All"
                    ' The counters are increased before use, so each new picker takes the next
                    ' slot. For example, ledIndex 2 becomes 3 and the new ledgerform is stored at
                    ' newLedgerForm(3); IndexShadow advances the same way for its shadow.
                    ledIndex = ledIndex + 1
                    newLedgerForm(ledIndex) = New ledgerform
                    newLedgerForm(ledIndex).meLoadAs = Me.Name
                    ' "SetTcsLedger" tags the picker's request, while meLoadAs carries this form's
                    ' name.
                    newLedgerForm(ledIndex).meLoadFrom = "SetTcsLedger"
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newLedgerForm(ledIndex))
                    ' saveformload is called with "All". Trim leaves that value unchanged.
                    newLedgerForm(ledIndex).saveformload(Trim(real))

                    newLedgerForm(ledIndex).DGV.Focus()
                End If
            Else
                ' Any answer other than YES, including NO or an empty box, skips the TCS ledger
                ' name and percentage fields.
                txtSalMan.Focus()
            End If

        End If
    End Sub

    Private Sub TxtOtherLedgerName_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtOtherLedgerName.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Or KeyAscii = 24 Then
            TxtOtherTcsPer.Focus()

        ElseIf KeyAscii = Keys.Space Then
            Me.Enabled = False
            real = "All"
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = Me.Name
            newLedgerForm(ledIndex).meLoadFrom = "SetTcsLedger"
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))

            newLedgerForm(ledIndex).DGV.Focus()
        End If
    End Sub

    Private Sub TxtOtherTcsPer_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtOtherTcsPer.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtSalMan.Focus()
        End If
        ' The TCS percentage filter also allows minus (45), so a value such as -1.5 can be typed.
        If (KeyAscii < 48 Or KeyAscii > 57) And KeyAscii <> 45 And KeyAscii <> 46 And KeyAscii <> 8 Then
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtSalMan_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSalMan.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Exit Sub after Enter keeps the key from falling into the salesman lookup.
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtHideLedger.Focus()
            Exit Sub
        End If
        If KeyAscii = Keys.Space Then
            Me.Enabled = False
            Me.Focus()
            ' ShadowForm3 is closed and reshown so a shadow left over from a previous lookup is
            ' reset before it is aligned with SalesManForm.
            ShadowForm3.Close()
            ShadowForm3.Show()
            SalesManForm.meLoadAs = Me.Name
            ShadowForm3.ShadoAlign(SalesManForm)

            ' The typed Space is placed in the salesman form's lblSearch before DirectSerch runs,
            ' so the search starts from that character.
            SalesManForm.lblSearch.Text = eventArgs.KeyChar
            SalesManForm.DirectSerch()
            SalesManForm.DGV.Focus()
            Exit Sub
        End If

    End Sub

    Private Sub txtHideLedger_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHideLedger.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Call ChangeTextForAll(Me, KeyAscii, Me.txtHideLedger, "YES,NO")

        If KeyAscii = 13 Or KeyAscii = 24 Then
            ' The next field depends on visibility: the godown box first, then the group of
            ' account box, otherwise the note. Hidden boxes are skipped.
            If txtGodwon.Visible = True Then
                txtGodwon.Focus()
            ElseIf txtGroupOfAccount.Visible = True Then
                txtGroupOfAccount.Focus()
            Else
                txtNote.Focus()
            End If
        End If
    End Sub

    Private Sub txtGodwon_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGodwon.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            ' The same visibility test as in txtHideLedger decides whether the group box or the
            ' note comes next.
            If txtGroupOfAccount.Visible = True Then
                txtGroupOfAccount.Focus()
            Else
                txtNote.Focus()
            End If

        End If
        ' Space opens MultiStoreForm. It receives this form in meCallTo and txtGodwon in
        ' meFocusTo, giving it a form and a box to return to.
        If KeyAscii = Keys.Space Then
            Me.Enabled = False
            Me.Focus()
            ShadowForm3.Close()
            ShadowForm3.Show()
            MultiStoreForm.meLoadAs = Me.Name
            MultiStoreForm.meCallTo = Me
            MultiStoreForm.meFocusTo = txtGodwon
            ShadowForm3.ShadoAlign(MultiStoreForm)
            MultiStoreForm.DGV.Focus()

            Exit Sub
        End If
    End Sub


    Private Sub txtGroupOfAccounts_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGroupOfAccount.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Or KeyAscii = 24 Then
            txtNote.Focus()
        End If

        If KeyAscii = Keys.Space Then
            Me.Enabled = False
            real = "All"
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = Me.Name
            newLedgerForm(ledIndex).meLoadFrom = "SetGroupOfAccounts"
            ' In edit mode, or when lastkeycode is 114, the current ledger id is passed as
            ' LedgerCode_DontShow wrapped in single quotes. For example, MyLedgerId 57 becomes
            ' '57'.
            If meLoadAs = "edit" Or lastkeycode = 114 Then
                newLedgerForm(ledIndex).LedgerCode_DontShow = "'" & MyLedgerId & "'"
            End If
            ' The shadow slot is advanced only after the ledger form is set up, in the same order
            ' as the TCS ledger lookup.
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))

            newLedgerForm(ledIndex).DGV.Focus()
        End If
    End Sub

    Private Sub txtNote_KeyPress(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNote.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Only Enter saves here. Ctrl+X does nothing, and no MyOrdno check is made before
        ' SaveChanges.
        If KeyAscii = 13 Then
            SaveChanges()
        End If
    End Sub
#Region " Textbox Enter Handler | Change backcolor of control when received focus "
    Private Sub txtAll_tabSmsEmail_Enter(Sender As System.Object, eventArgs As System.EventArgs) Handles txtMob4.Enter, txtMob3.Enter, txtEmail4.Enter, txtEmail3.Enter, txtMob2.Enter, txtEmail2.Enter, txtExRem9.Enter, txtExRem8.Enter, txtExRem7.Enter, txtExRem6.Enter, txtExRem5.Enter, txtExRem4.Enter, txtExRem3.Enter, txtExRem2.Enter, txtExRem1.Enter, txtSendSMS.Enter
        ' Sender is typed as Object, so BackColor and ForeColor are set by late binding on
        ' whichever box raised Enter.
        Sender.BackColor = colorMybaseSelectedBack
        Sender.ForeColor = colorMybaseSelectedFore

    End Sub
#End Region
#Region " Textbox Leave Handler | Change backcolor of control when lost focus "
    Private Sub txtAll_tabSmsEmail_Leave(Sender As System.Object, eventArgs As System.EventArgs) Handles txtMob4.Leave, txtMob3.Leave, txtEmail4.Leave, txtEmail3.Leave, txtMob2.Leave, txtEmail2.Leave, txtExRem9.Leave, txtExRem8.Leave, txtExRem7.Leave, txtExRem6.Leave, txtExRem5.Leave, txtExRem4.Leave, txtExRem3.Leave, txtExRem2.Leave, txtExRem1.Leave, txtSendSMS.Leave
        ' On Leave the box gets a shade ten units darker per channel than colorMybaseBack. For
        ' example, (240, 235, 220) becomes (230, 225, 210). RGB packs the three values into an
        ' integer and FromOle turns it back into a Color.
        Sender.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        Sender.ForeColor = colorMybaseTextFore
    End Sub
#End Region
#Region " KeyPress Handler | Esc closes the form, Ctrl+S saves all changes "
    Private Sub txtAll_tabSmsEmail_KeyPress(eventSender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtMob4.KeyPress, txtMob3.KeyPress, txtEmail4.KeyPress, txtEmail3.KeyPress, txtMob2.KeyPress, txtEmail2.KeyPress, txtExRem9.KeyPress, txtExRem8.KeyPress, txtExRem7.KeyPress, txtExRem6.KeyPress, txtExRem5.KeyPress, txtExRem4.KeyPress, txtExRem3.KeyPress, txtExRem2.KeyPress, txtExRem1.KeyPress, txtSendSMS.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' Code 27 is Esc, which leaves through ExitFromMe before any other key is examined.
        If KeyAscii = 27 Then
            ExitFromMe()
            Exit Sub
        End If

        'Save Changes
        If KeyAscii = 19 Then
            ' Concatenating with String.Empty turns Nothing into "", so Trim works even when
            ' MyOrdno was never set. A blank value means no account group has been chosen yet.
            If (MyOrdno & String.Empty).Trim.Length > 0 Then
                SaveChanges()
                Exit Sub
            Else
                MsgBox("Please select a A/C. Group ")
                ' The user is sent back to the first tab and the account group box to supply the
                ' missing group.
                TabContol1.SelectedIndex = 0
                txtAcGroup.Focus()
                Exit Sub
            End If


        End If

    End Sub
#End Region
    Private Sub txtAll_tabSmsEmail_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtMob4.KeyDown, txtMob3.KeyDown, txtEmail4.KeyDown, txtEmail3.KeyDown, txtMob2.KeyDown, txtEmail2.KeyDown, txtExRem9.KeyDown, txtExRem8.KeyDown, txtExRem7.KeyDown, txtExRem6.KeyDown, txtExRem5.KeyDown, txtExRem4.KeyDown, txtExRem3.KeyDown, txtExRem2.KeyDown, txtExRem1.KeyDown, txtSendSMS.KeyDown

        'If user presses [Enter] set focus to next control.
        'If user presses [Up Arrow] set fucos to previous control.
        'If user presses [Page Down] then save all changes

        If e.KeyCode = Keys.Enter Then 'Enter key is down

            ' Enter on the control whose TabIndex is 14 saves directly, without the MyOrdno check
            ' that Ctrl+S and PageDown use. Any other box tabs forward.
            If sender.TabIndex = 14 Then
                SaveChanges()
            Else
                SendKeys.Send("{Tab}")

            End If

        ElseIf e.KeyCode = Keys.Up Then 'Up arrow key is down
            ' Up arrow moves back one control by sending Shift+Tab.
            SendKeys.Send("+{Tab}")

        ElseIf e.KeyCode = Keys.PageDown Then 'PageDown key is down

            ' PageDown saves from any box on this tab, but only when an account group is present.
            If (MyOrdno & String.Empty).Trim.Length > 0 Then
                SaveChanges()
            Else
                MsgBox("Please select a A/C. Group ")
                TabContol1.SelectedIndex = 0
                txtAcGroup.Focus()
            End If

        End If

    End Sub
    ''' <summary>
    ''' txtSendSMS is also wired to the shared tab handlers above, so its keys reach both those
    ''' handlers and this one.
    ''' </summary>
    Private Sub txtSendSMS_KeyPress(eventSender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtSendSMS.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        Call ChangeTextForAll(Me, KeyAscii, Me.txtSendSMS, "YES,NO")

    End Sub
#Region " Textbox Enter Handler | Change backcolor of control when received focus "
    Private Sub txtAll_tabBank_Enter(Sender As System.Object, eventArgs As System.EventArgs) Handles txtBankN.Enter, txtBankB.Enter, TxtBankAccountNo.Enter, TxtBankChequeSer.Enter, TxtBankUPI.Enter, TxtBankIFSC.Enter
        Sender.BackColor = colorMybaseSelectedBack
        Sender.ForeColor = colorMybaseSelectedFore

    End Sub
#End Region
#Region " Textbox Leave Handler | Change backcolor of control when lost focus "
    Private Sub txtAll_tabBank_Leave(Sender As System.Object, eventArgs As System.EventArgs) Handles txtBankN.Leave, txtBankB.Leave, TxtBankAccountNo.Leave, TxtBankChequeSer.Leave, TxtBankUPI.Leave, TxtBankIFSC.Leave
        ' Same darker shade as the SMS/e-mail tab, restored when a bank box loses focus.
        Sender.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        Sender.ForeColor = colorMybaseTextFore
    End Sub
#End Region
#Region " KeyPress Handler | Esc closes the form, Ctrl+S saves all changes "
    Private Sub txtAll_tabBank_KeyPress(eventSender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtBankN.KeyPress, txtBankB.KeyPress, TxtBankAccountNo.KeyPress, TxtBankChequeSer.KeyPress, TxtBankUPI.KeyPress, TxtBankIFSC.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' Esc leaves the form from any bank box, exactly as on the SMS/e-mail tab.
        If KeyAscii = 27 Then
            ExitFromMe()
            Exit Sub
        End If

        'Save Changes
        If KeyAscii = 19 Then

            If (MyOrdno & String.Empty).Trim.Length > 0 Then
                SaveChanges()
                Exit Sub
            Else
                MsgBox("Please select a A/C. Group ")
                TabContol1.SelectedIndex = 0
                txtAcGroup.Focus()
                Exit Sub
            End If

        End If

    End Sub
#End Region
    Private Sub txtAll_tabBank_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBankN.KeyDown, txtBankB.KeyDown, TxtBankAccountNo.KeyDown, TxtBankChequeSer.KeyDown, TxtBankUPI.KeyDown, TxtBankIFSC.KeyDown
        'If user presses [Enter] on the last control then save all changes.
        'If user presses [Up Arrow] set fucos to previous control.
        'If user presses [Page Down] then save all changes

        If e.KeyCode = Keys.Enter Then 'Enter key is down
            ' On the bank tab, Enter acts only on the control whose TabIndex is 5, and saves after
            ' the MyOrdno check. Enter in the other bank boxes does nothing in this handler, so it
            ' neither tabs forward nor saves.
            If sender.TabIndex = 5 Then

                If (MyOrdno & String.Empty).Trim.Length > 0 Then
                    SaveChanges()
                Else
                    MsgBox("Please select a A/C. Group ")
                    TabContol1.SelectedIndex = 0
                    txtAcGroup.Focus()
                End If

            End If
        ElseIf e.KeyCode = Keys.Up Then 'Up arrow key is down
            ' Up arrow moves back by sending Shift+Tab. There is no Enter-to-tab step on this tab.
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.PageDown Then 'PageDown key is down
            ' PageDown from any bank box saves after the same account group check.
            If (MyOrdno & String.Empty).Trim.Length > 0 Then
                SaveChanges()
            Else
                MsgBox("Please select a A/C. Group ")
                TabContol1.SelectedIndex = 0
                txtAcGroup.Focus()
            End If


        End If

    End Sub
End Class
