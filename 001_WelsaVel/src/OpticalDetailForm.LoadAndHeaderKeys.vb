' Runs the optical job entry form's load and the keyboard flow through its header fields: entry
' number, dates, status, party, salesman, patient mobile, name and address. Load sizes and colours
' the form, reserves the next item-list form slot and proposes an entry number. Enter on a header
' field moves to the next visible field. When no field is left and the right lens item name is
' empty, it opens the reserved item list for the right lens and disables this form. Escape steps
' back a field, or from the entry number or date closes the form and frees the slot. Leave
' handlers restore a darker background, and the quantity and amount fields rerun Job_Calculation.
Partial Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    Private Sub OpticalDetailForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ' The form takes the global main width and height, less one pixel in height, and is
            ' pinned to the top-left corner.
            Me.Width = mainwidth
            Me.Height = mainheight2 - 1

            Me.Left = 0
            Me.Top = 0

            lblTitle.Left = 0
            lblTitle.Top = 0
            lblTitle.Width = Me.Width

            Dim numOpenChildForms As Integer = Application.OpenForms.Cast(Of Form).Count(Function(openForm) openForm.IsMdiChild)

            ' Load_Color_From_ColorMenu fills the shared colour globals. They are copied into
            ' form-level fields here because every Leave handler below derives its restore colour
            ' from colorMybaseBack.
            Load_Color_From_ColorMenu(ColorMenu.Window1)

            colorMybaseBack = ColorFormBack
            colorMybaseLabelFore = ColorLableFore
            colorMybaseTextFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

            Me.BackColor = colorMybaseBack
            panelEntryItem.BackColor = colorMybaseBack
            panelEntryMain.BackColor = colorMybaseBack

            ' Job_NameIndex starts again from zero for each new opening of the form.
            Job_NameIndex = 0

            ' unloadframe here pairs with the loadframe call in the Escape path for non-modify
            ' entries.
            unloadframe()

            ' Each opening of this form reserves the next slot in the shared newItemListForm
            ' array. The Escape path closes that item list and steps ifIndex back before closing
            ' this form.
            ifIndex += 1
            newItemListForm(ifIndex) = New itemform

            ' The proposed number is only a starting value; txtEntryNo_KeyPress asks before a
            ' different number replaces MyTransNo.
            txtEntryNo.Text = GetNewBillNo("J", True, "no", mySeries)

            align()
            myDoctor_LoadinTransactio(True)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub txtEntryDate_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEntryDate.Enter
        Me.txtEntryDate.BackColor = Color.DarkGreen
        Me.txtEntryDate.ForeColor = Color.White
        ' Home puts the caret at the first position of the date so typing overwrites from the day
        ' onward.
        SendKeys.Send("{Home}")
    End Sub

    Private Sub txtDelDate_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDelDate.Enter
        ' sender is a late-bound Object here, so these property sets resolve at run time.
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
        SendKeys.Send("{Home}")
    End Sub

    Private Sub TextBox_Enter(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtEntryNo.Enter, txtPartyName.Enter, txtItemNameL.Enter, txtItemNameR.Enter, txtRemark.Enter, txtStatus.Enter, TxtSalMan.Enter, txtPatName.Enter, _
    txtDoctName.Enter, txtPatMobile.Enter, txtPatAdd.Enter, txtRefNo.Enter, txtAddDoct.Enter, txtDiaL.Enter, txtDiaR.Enter, _
    txtOrderNo.Enter, txtL_sph.Enter, txtL_cyl.Enter, txtL_axis.Enter, txtL_add.Enter, txtL_qty.Enter, txtL_rate.Enter, _
    txtR_sph.Enter, txtR_cyl.Enter, txtR_axis.Enter, txtR_add.Enter, txtR_qty.Enter, txtR_rate.Enter, txtF_name.Enter, txtF_rate.Enter, txtF_qty.Enter, _
    txtDisPer.Enter, txtDisAmo.Enter, txtAdvance.Enter

        Sender.backcolor = Color.DarkGreen
        Sender.forecolor = Color.White
    End Sub

    ''' <summary>
    ''' No Handles clause is attached, so this runs only where it is wired up by hand. It selects
    ''' the whole text so the first key replaces it.
    ''' </summary>
    Private Sub txtNewParty_Enter(ByVal Sender As Object, ByVal eventArgs As System.EventArgs)

        Sender.backcolor = Color.White
        Sender.forecolor = Color.Blue
        SendKeys.Send("{Home}+{End}")
    End Sub

    Private Sub MaskedTextBox1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEntryDate.Leave
        ' An invalid date shows a message and takes focus back, but the colour reset at the end of
        ' this handler still runs.
        If IsDate(txtEntryDate.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtEntryDate.Focus()
            SendKeys.Send("{Home}")
        Else
            ' A date outside the financial year keeps its first six characters (the day, month and
            ' separators of a dd-MM-yyyy text) and takes the year of the other end of the range. A
            ' day before the start therefore gets the end year, and a day after the end gets the
            ' start year.
            If txtEntryDate.Text < financialyearfrom Then
                txtEntryDate.Text = Mid(txtEntryDate.Text, 1, 6) & Year(financialyearto)
            ElseIf txtEntryDate.Text > financialyearto Then
                txtEntryDate.Text = Mid(txtEntryDate.Text, 1, 6) & Year(financialyearfrom)
            End If
            ' Only new entries get a suggested delivery date, which is the entry date plus
            ' Setting.DaysOfDelv days. With 3 days, the 30th of a 30-day month gives the 3rd of
            ' the next month. Modified entries keep their saved date.
            If meLoadAs = "new" Then
                txtDelDate.Text = Format(DateAdd(DateInterval.Day, Setting.DaysOfDelv, CDate(txtEntryDate.Text)), "dd-MM-yyyy")
            End If
        End If
        ' The resting colour is the form background with 10 taken off each channel. For example,
        ' 240,240,240 becomes 230,230,230.
        sender.backcolor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        sender.forecolor = colorMybaseTextFore
    End Sub

    Private Sub MaskedTextBox2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDelDate.Leave
        If IsDate(txtDelDate.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDelDate.Focus()
            SendKeys.Send("{Home}")
        ElseIf CDate(txtDelDate.Text) < CDate(txtEntryDate.Text) Then
            MsgBox("DELIVERY DATE MUST GREATER THEN OR EQUAL TO DATE")
            txtDelDate.Focus()
        End If
        sender.backcolor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        sender.forecolor = colorMybaseTextFore
    End Sub

    Private Sub TextBox_Leave(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtEntryNo.Leave, txtPartyName.Leave, txtItemNameL.Leave, txtItemNameR.Leave, txtRemark.Leave, txtStatus.Leave, TxtSalMan.Leave, txtPatName.Leave, _
    txtDoctName.Leave, txtPatMobile.Leave, txtPatAdd.Leave, txtRefNo.Leave, txtAddDoct.Leave, txtDiaL.Leave, txtDiaR.Leave, _
    txtOrderNo.Leave, txtL_sph.Leave, txtL_cyl.Leave, txtL_axis.Leave, txtL_add.Leave, txtR_sph.Leave, txtR_cyl.Leave, txtR_axis.Leave, txtR_add.Leave, txtL_rate.Leave, txtR_rate.Leave, txtF_name.Leave, txtF_rate.Leave

        ' The fields here only restore colours; the amount-bearing fields are handled by
        ' TextaMO_Leave so totals are recalculated.
        Sender.backcolor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        Sender.forecolor = colorMybaseTextFore
    End Sub

    Private Sub TextaMO_Leave(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtDisPer.Leave, txtDisAmo.Leave, txtL_qty.Leave, txtR_qty.Leave, txtF_qty.Leave, txtAdvance.Leave

        Sender.backcolor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        Sender.forecolor = colorMybaseTextFore
        ' Quantity, discount and advance all feed the job total, so leaving any of them reruns
        ' Job_Calculation.
        Job_Calculation()
    End Sub


    Private Sub txtNewParty_Leave(ByVal Sender As Object, ByVal eventArgs As System.EventArgs)

        ' This resting colour is fixed rather than derived from the form colour.
        Sender.backcolor = ColorTranslator.FromOle(RGB(140, 180, 150))
        Sender.forecolor = Color.White
    End Sub

    Private Sub AllText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDisPer.KeyDown, txtDisAmo.KeyDown, txtL_qty.KeyDown, txtR_qty.KeyDown, txtF_qty.KeyDown, txtAdvance.KeyDown, txtStatus.KeyDown, txtPatName.KeyDown, _
        txtDoctName.KeyDown, txtPatMobile.KeyDown, txtPatAdd.KeyDown, txtRefNo.KeyDown, txtAddDoct.KeyDown, txtDiaL.KeyDown, txtDiaR.KeyDown, _
        txtOrderNo.KeyDown, txtL_sph.KeyDown, txtL_cyl.KeyDown, txtL_axis.KeyDown, txtL_add.KeyDown, txtR_sph.KeyDown, txtR_cyl.KeyDown, txtR_axis.KeyDown, txtR_add.KeyDown, txtL_rate.KeyDown, txtR_rate.KeyDown, txtF_name.KeyDown, txtF_rate.KeyDown, txtDelDate.KeyDown, txtEntryDate.KeyDown, txtPartyName.KeyDown, _
        txtRemark.KeyDown, txtItemNameR.KeyDown, txtItemNameL.KeyDown, TxtSalMan.KeyDown
        ' Up arrow behaves as Shift+Tab and moves to the previous control in tab order. The date
        ' boxes and txtPatName also have their own KeyDown handlers, and both handlers run for the
        ' same key.
        If e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If

    End Sub

    Private Sub MaskedTextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEntryDate.KeyDown
        Select Case e.KeyCode
            ' Key codes 13 and 27 are Enter and Escape.
            Case 13
                txtDelDate.Focus()
            Case 27
                ' In modify mode the job list form opened this one, so control returns there.
                ' Otherwise the shadow form is closed, the frame is restored and the main form is
                ' re-enabled. Both paths close the reserved item list and step ifIndex back.
                If meLoadAs = "modify" Then
                    OpticalJobListForm.Enabled = True
                    OpticalJobListForm.DGV.Focus()
                    newItemListForm(ifIndex).Close()
                    ifIndex -= 1
                    Me.Close()
                Else
                    newItemListForm(ifIndex).Close()
                    ifIndex -= 1
                    ShadowForm.Close()
                    Me.Close()
                    loadframe()
                    mainform.Enabled = True
                    mainform.Buttons.Button0.Focus()
                End If
        End Select
    End Sub

    Private Sub MaskedTextBox2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDelDate.KeyDown
        Select Case e.KeyCode
            Case 13
                txtStatus.Focus()
            Case 27
                ' Escape from the delivery date goes back to the entry date, which has its own
                ' Escape exit.
                txtEntryDate.Focus()
        End Select
    End Sub

    Private Sub txtStatus_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtStatus.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' ChangeTextForAll gets the allowed values as a comma list. KeyAscii is written back to
        ' KeyChar at the end, so a zero code stops the key from reaching the box.
        ChangeTextForAll(Me, KeyAscii, txtStatus, "CASH,CREDIT,SPLIT")
        If KeyAscii = 13 Then
            ' If a party is already chosen, Enter skips the ledger list and goes on to the party
            ' field.
            If txtPartyName.Text.Length > 0 Then
                txtPartyName.Focus()
            Else
                ' With no party, the form is disabled and a fresh ledger form is placed in the
                ' next newLedgerForm slot. meLoadAs carries this form's name so the ledger form
                ' knows who opened it.
                Me.Enabled = False

                real = "C6"
                ' ShadowForm is closed and then shown so it reappears fresh behind the new ledger
                ' form.
                ShadowForm.Close()

                ShadowForm.Show()

                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = Me.Name
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload(Trim(real))
                newLedgerForm(ledIndex).DGV.Focus()
            End If
        End If

        If KeyAscii = 27 Then
            txtDelDate.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtEntryNo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtEntryNo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Escape from the entry number leaves the form by the same two paths as Escape from the
        ' entry date.
        If KeyAscii = 27 Then
            If meLoadAs = "modify" Then
                OpticalJobListForm.Enabled = True
                OpticalJobListForm.DGV.Focus()
                newItemListForm(ifIndex).Close()
                ifIndex -= 1
                Me.Close()
            Else
                newItemListForm(ifIndex).Close()
                ifIndex -= 1
                ShadowForm.Close()
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Buttons.Button0.Focus()
            End If
        End If
        If KeyAscii = 13 Then
            ' A changed number asks for confirmation. Yes stores it and sets MyTransNo_Change, and
            ' No puts the old number back. Either way focus stays, so a second Enter with a
            ' matching number moves on.
            If MyTransNo <> txtEntryNo.Text Then
                reply = MsgBox("Want to Change Entry No.", vbYesNo)
                If reply = vbYes Then
                    MyTransNo = txtEntryNo.Text
                    MyTransNo_Change = True
                Else
                    txtEntryNo.Text = MyTransNo
                End If
            Else
                txtEntryDate.Focus()
            End If
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub


    Private Sub txtPartyName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPartyName.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            ' Escape clears both the stored party code and name, not only the text, so a later
            ' Enter on the status reopens the ledger list.
            myPartyCode = ""
            myPartyName = ""
            txtPartyName.Text = ""
            txtStatus.Focus()
            Exit Sub
        End If

        ' Enter with a name goes to the first visible field among salesman, mobile and doctor.
        ' After that it goes to the right lens item if already filled, and otherwise it opens the
        ' item list.
        If KeyAscii = 13 And txtPartyName.Text.Length > 0 Then
            If TxtSalMan.Visible = True Then
                TxtSalMan.Focus()
            ElseIf txtPatMobile.Visible = True Then
                txtPatMobile.Focus()
            ElseIf txtDoctName.Visible = True Then
                txtDoctName.Focus()
            ElseIf txtItemNameR.Text.Length > 0 Then
                txtItemNameR.Focus()
            Else
                Me.Focus()
                ' The LenseR suffix on this form's name tells the item list which form and which
                ' lens to return its choice to. myLoadRate passes the party's rate.
                newItemListForm(ifIndex).meLoadAs = Me.Name & "LenseR"
                newItemListForm(ifIndex).myLoadRate = myPartyRate
                newItemListForm(ifIndex).Show()
                newItemListForm(ifIndex).AlignMe_TransactionFrom()
                newItemListForm(ifIndex).ItemList_grid()
                newItemListForm(ifIndex).DGV.Focus()

                ' Focus is already on the item list grid, so the F9 key goes to it when the
                ' setting is Y. Otherwise its search label is cleared.
                If Setting.GroupBeforeItemListInJob = "Y" Then
                    SendKeys.Send("{F9}")
                Else
                    newItemListForm(ifIndex).lblSearch.Text = ""
                End If
                ' This form stays disabled until the item list hands control back.
                Me.Enabled = False
            End If
        Else
            ' Any other key, or Enter on an empty party name, opens the ledger list exactly as the
            ' status field does.
            Me.Enabled = False

            real = "C6"
            ShadowForm.Close()

            ShadowForm.Show()

            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = Me.Name
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()
        End If
    End Sub

    Private Sub TxtSalMan_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TxtSalMan.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Escape from the salesman field clears the party, the same as Escape from the party
        ' field, and returns to the status.
        If KeyAscii = 27 Then
            myPartyCode = ""
            myPartyName = ""
            txtPartyName.Text = ""
            txtStatus.Focus()
            Exit Sub
        End If

        If KeyAscii = 13 Then
            ' Enter follows the same routing as the party field, minus the salesman step.
            If txtPatMobile.Visible = True Then
                txtPatMobile.Focus()
            ElseIf txtDoctName.Visible = True Then
                txtDoctName.Focus()
            ElseIf txtItemNameR.Text.Length > 0 Then
                txtItemNameR.Focus()
            Else
                Me.Focus()
                newItemListForm(ifIndex).meLoadAs = Me.Name & "LenseR"
                newItemListForm(ifIndex).myLoadRate = myPartyRate
                newItemListForm(ifIndex).Show()
                newItemListForm(ifIndex).AlignMe_TransactionFrom()
                newItemListForm(ifIndex).ItemList_grid()
                newItemListForm(ifIndex).DGV.Focus()

                If Setting.GroupBeforeItemListInJob = "Y" Then
                    SendKeys.Send("{F9}")
                Else
                    newItemListForm(ifIndex).lblSearch.Text = ""
                End If
                Me.Enabled = False
            End If
        Else
            ' Any other key opens the salesman list with the typed character as its first search
            ' text, and DirectSerch runs at once on that text.
            Me.Enabled = False
            Me.Focus()

            ShadowForm3.Close()
            ShadowForm3.Show()

            SalesManForm.meLoadAs = Me.Name
            ShadowForm3.ShadoAlign(SalesManForm)
            SalesManForm.lblSearch.Text = eventArgs.KeyChar
            SalesManForm.DirectSerch()
            SalesManForm.DGV.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Repeats the salesman Enter routing so the same next field or item list is chosen from
    ''' outside this form.
    ''' </summary>
    Public Sub GofromSalman()

        If txtPatMobile.Visible = True Then
            txtPatMobile.Focus()
        ElseIf txtDoctName.Visible = True Then
            txtDoctName.Focus()
        ElseIf txtItemNameR.Text.Length > 0 Then
            txtItemNameR.Focus()
        Else
            Me.Focus()
            newItemListForm(ifIndex).meLoadAs = Me.Name & "LenseR"
            newItemListForm(ifIndex).myLoadRate = myPartyRate
            newItemListForm(ifIndex).Show()
            newItemListForm(ifIndex).AlignMe_TransactionFrom()
            newItemListForm(ifIndex).ItemList_grid()
            newItemListForm(ifIndex).DGV.Focus()
            If Setting.GroupBeforeItemListInJob = "Y" Then
                SendKeys.Send("{F9}")
            Else
                newItemListForm(ifIndex).lblSearch.Text = ""
            End If
            Me.Enabled = False
        End If
    End Sub

    Private Sub txtMobile_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPatMobile.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            ' The form moves forward only once a patient name exists. Otherwise a typed mobile
            ' number goes to myCustomerLoad, and an empty mobile sends focus to the name field.
            If txtPatName.Text.Trim.Length > 0 Then
                If txtDoctName.Visible = True Then
                    txtDoctName.Focus()
                ElseIf txtItemNameR.Text.Length > 0 Then
                    txtItemNameR.Focus()
                Else
                    Me.Focus()
                    newItemListForm(ifIndex).meLoadAs = Me.Name & "LenseR"
                    newItemListForm(ifIndex).myLoadRate = myPartyRate
                    newItemListForm(ifIndex).Show()
                    newItemListForm(ifIndex).AlignMe_TransactionFrom()
                    newItemListForm(ifIndex).ItemList_grid()
                    newItemListForm(ifIndex).DGV.Focus()

                    If Setting.GroupBeforeItemListInJob = "Y" Then
                        SendKeys.Send("{F9}")
                    Else
                        newItemListForm(ifIndex).lblSearch.Text = ""
                    End If
                    Me.Enabled = False
                End If
            Else
                If txtPatMobile.Text.Trim.Length > 0 Then
                    myCustomerLoad(True)
                Else
                    txtPatName.Focus()
                End If
            End If
        End If
        If KeyAscii = 27 Then
            ' Escape re-enables panelEntryMain before focusing the party field.
            panelEntryMain.Enabled = True
            txtPartyName.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtPatName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPatName.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            ' The address field is visited only when it already holds text; an empty address is
            ' skipped.
            If txtPatAdd.Text <> "" Then
                txtPatAdd.Focus()
            ElseIf txtDoctName.Visible = True Then
                txtDoctName.Focus()
            ElseIf txtItemNameR.Text.Length > 0 Then
                txtItemNameR.Focus()
            Else
                Me.Focus()
                newItemListForm(ifIndex).meLoadAs = Me.Name & "LenseR"
                newItemListForm(ifIndex).myLoadRate = myPartyRate
                newItemListForm(ifIndex).Show()
                newItemListForm(ifIndex).AlignMe_TransactionFrom()
                newItemListForm(ifIndex).ItemList_grid()
                newItemListForm(ifIndex).DGV.Focus()

                If Setting.GroupBeforeItemListInJob = "Y" Then
                    SendKeys.Send("{F9}")
                Else
                    newItemListForm(ifIndex).lblSearch.Text = ""
                End If
                Me.Enabled = False
            End If
        End If

        ' Space on an empty name opens the customer list. txtPatName_KeyDown handles the same key,
        ' so Show and focus run in both handlers.
        If KeyAscii = 32 And txtPatName.Text.Trim.Length = 0 Then

            Me.Enabled = False
            CrmCustomerListForm.meLoadFrom = Me.Name
            CrmCustomerListForm.Show()
            CrmCustomerListForm.DGV.Focus()
        End If

        If KeyAscii = 27 Then
            panelEntryMain.Enabled = True
            txtPatMobile.Focus()

        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtPatName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPatName.KeyDown

        ' F2 opens the customer form in new mode with this form as its origin. Space on an empty
        ' name or F3 opens the customer list instead.
        If e.KeyCode = Keys.F2 Then
            Me.Enabled = False
            ShadowForm3.Close()
            ShadowForm3.Show()
            CrmCustomerNewForm.meLoadAs = "new"
            CrmCustomerNewForm.meLoadFrom = Me.Name
            ShadowForm3.ShadoAlign(CrmCustomerNewForm)
            CrmCustomerNewForm.txtStatus.Focus()
        ElseIf (e.KeyCode = Keys.Space And txtPatName.Text.Trim.Length = 0) Or e.KeyCode = Keys.F3 Then
            Me.Enabled = False
            CrmCustomerListForm.meLoadFrom = Me.Name
            CrmCustomerListForm.Show()
            CrmCustomerListForm.DGV.Focus()
        End If

    End Sub

    Private Sub txtAddPatt_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPatAdd.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            If txtDoctName.Visible = True Then
                txtDoctName.Focus()
            ElseIf txtItemNameR.Text.Length > 0 Then
                txtItemNameR.Focus()
            Else
                Me.Focus()

                newItemListForm(ifIndex).meLoadAs = Me.Name & "LenseR"
                newItemListForm(ifIndex).myLoadRate = myPartyRate
                ' Unlike the other item-list openers, this path also shows ShadowForm behind the
                ' item list.
                ShadowForm.Show()
                newItemListForm(ifIndex).Show()
                newItemListForm(ifIndex).AlignMe_TransactionFrom()
                newItemListForm(ifIndex).ItemList_grid()
                newItemListForm(ifIndex).DGV.Focus()

                If Setting.GroupBeforeItemListInJob = "Y" Then
                    SendKeys.Send("{F9}")
                Else
                    newItemListForm(ifIndex).lblSearch.Text = ""
                End If
                Me.Enabled = False
            End If
        End If
        If KeyAscii = 27 Then
            ' Escape re-enables panelEntryMain and steps back to the patient name.
            panelEntryMain.Enabled = True
            txtPatName.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If


    End Sub

End Class
