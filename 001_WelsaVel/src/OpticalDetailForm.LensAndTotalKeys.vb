' Drives keyboard entry on an optical job form. Each handler moves focus forward on Enter (13) and
' back on Escape (27) through a fixed chain: doctor, right lens, left lens, optional frame,
' remark, discount, advance, then Save. Along the way, handlers work out each line amount as
' quantity times rate and keep the discount percent and amount in step against
' subTotalForDiscount. Lookups open shared pop-ups (newItemListForm(ifIndex), DoctorListForm,
' DoctorCreateForm, a new ledgerform) and disable this form while they are up. Each pop-up's
' meLoadAs is set to this form's name plus a suffix such as LenseR, LenseL, Frame or Advance.
' Setting flags choose between branches: F9 group search, power-based rates, same-power check,
' frame section.
Partial Class OpticalDetailForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter goes to txtRefNo when a doctor name is present, otherwise to the right lens name if
    ''' one is already chosen, and otherwise opens the right-lens item list. Escape re-enables
    ''' panelEntryMain and returns to txtPatMobile.
    ''' </summary>
    Private Sub txtDoctName_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDoctName.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            If txtDoctName.Text <> "" Then
                txtRefNo.Focus()
                Exit Sub
            End If

            If txtItemNameR.Text.Length > 0 Then
                txtItemNameR.Focus()
                Exit Sub
            End If

            ' Focus is moved to this form before the pop-up is shown. The pop-up is tagged with
            ' the suffix LenseR and given the party rate.
            Me.Focus()
            newItemListForm(ifIndex).meLoadAs = Me.Name & "LenseR"
            newItemListForm(ifIndex).myLoadRate = myPartyRate
            newItemListForm(ifIndex).Show()
            newItemListForm(ifIndex).AlignMe_TransactionFrom()
            newItemListForm(ifIndex).ItemList_grid()
            newItemListForm(ifIndex).DGV.Focus()

            ' The grid was just focused, so the F9 sent here reaches the item list rather than
            ' this form when group-first search is on.
            If Setting.GroupBeforeItemListInJob = "Y" Then
                SendKeys.Send("{F9}")
            Else
                newItemListForm(ifIndex).lblSearch.Text = ""
            End If

            ' This handler never re-enables the form. Until something else does, keystrokes can
            ' only go to the pop-up.
            Me.Enabled = False
            Exit Sub
        End If

        If KeyAscii = 27 Then
            panelEntryMain.Enabled = True
            txtPatMobile.Focus()
            Exit Sub
        End If


        ' In VB, And binds tighter than Or, so this reads (Space And name empty) Or 'r'. Space
        ' opens the doctor list only on an empty name, but 'r' (114) opens it every time.
        If KeyAscii = 32 And txtDoctName.Text.Trim.Length = 0 Or KeyAscii = 114 Then
            Me.Enabled = False
            ' IndexShadow is bumped before a new ShadowForm is stored, so each doctor pop-up gets
            ' its own shadow slot in newShadowForm.
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm()
            newShadowForm(IndexShadow).Show()
            DoctorListForm.meCallFrom = Me.Name
            newShadowForm(IndexShadow).ShadoAlign(DoctorListForm)
            DoctorListForm.load_DoctorList()
            Exit Sub
        End If

        ' 'q' (113) opens DoctorCreateForm in "new" mode with this form as meLoadFrom, inside a
        ' fresh shadow slot.
        If KeyAscii = 113 Then
            Me.Enabled = False
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm()
            newShadowForm(IndexShadow).Show()

            DoctorCreateForm.meLoadAs = "new"
            DoctorCreateForm.meLoadFrom = Me
            newShadowForm(IndexShadow).ShadoAlign(DoctorCreateForm)
            DoctorCreateForm.txtCode.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter moves to txtAddDoct and Escape returns to the doctor name. No key is blocked.
    ''' </summary>
    Private Sub txtRefNo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRefNo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            txtAddDoct.Focus()
        End If

        If KeyAscii = 27 Then
            panelEntryMain.Enabled = True
            txtDoctName.Focus()
        End If

        ' KeyAscii is not changed in this handler, so this writes back the same character. Handled
        ' is set only for a NUL character. The same tail ends most handlers below.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter does the same as txtDoctName's Enter path without the doctor-name check: it moves to
    ''' the right lens name or opens the LenseR item list.
    ''' </summary>
    Private Sub txtAddDoct_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAddDoct.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            If txtItemNameR.Text.Length > 0 Then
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

        If KeyAscii = 27 Then
            panelEntryMain.Enabled = True
            txtDoctName.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Escape here wipes both the right and the left lens selection (codes to 0, names and SMS
    ''' codes to empty). It then backs up to the first visible of txtAddDoct, txtPatAdd and
    ''' txtPartyName.
    ''' </summary>
    Private Sub txtItemNameR_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtItemNameR.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            myItemR_Code = 0
            myItemR_Name = ""
            myItemR_SmsCode = ""
            txtItemNameR.Text = ""

            myItemL_Code = 0
            myItemL_Name = ""
            myItemL_SmsCode = ""
            txtItemNameL.Text = ""

            If txtAddDoct.Visible = True Then
                txtAddDoct.Focus()
            ElseIf txtPatAdd.Visible = True Then
                txtPatAdd.Focus()
            Else
                txtPartyName.Focus()
            End If
            Exit Sub
        End If

        ' Enter moves on only when a lens name is already filled. It goes to the diameter box when
        ' that is shown, otherwise straight to sphere.
        If KeyAscii = 13 And txtItemNameR.Text.Length > 0 Then
            If txtDiaR.Visible = True Then
                txtDiaR.Focus()
            Else
                txtR_sph.Focus()
            End If
            Exit Sub
        End If

        ' Any other key reaches here, including Enter on an empty box, and opens the LenseR item
        ' list. Unlike the doctor-name path, this branch has no F9 group-search option.
        Me.Focus()
        newItemListForm(ifIndex).meLoadAs = Me.Name & "LenseR"
        newItemListForm(ifIndex).myLoadRate = myPartyRate
        newItemListForm(ifIndex).Show()
        newItemListForm(ifIndex).AlignMe_TransactionFrom()
        newItemListForm(ifIndex).ItemList_grid()
        newItemListForm(ifIndex).DGV.Focus()
        newItemListForm(ifIndex).lblSearch.Text = ""
        Me.Enabled = False

    End Sub
    ''' <summary>
    ''' Diameter sits between the right lens name and its sphere. It is only reached when txtDiaR is
    ''' visible.
    ''' </summary>
    Private Sub txtDiaR_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDiaR.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            txtItemNameR.Focus()
        End If

        If KeyAscii = 13 Then
            txtR_sph.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Escape mirrors the forward path: back to diameter when it is visible, otherwise to the lens
    ''' name.
    ''' </summary>
    Private Sub txtR_sph_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtR_sph.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            If txtDiaR.Visible = True Then
                txtDiaR.Focus()
            Else
                txtItemNameR.Focus()
            End If
        End If

        If KeyAscii = 13 Then
            txtR_cyl.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtR_cyl_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtR_cyl.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            txtR_sph.Focus()
        End If
        If KeyAscii = 13 Then
            txtR_axis.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtR_axis_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtR_axis.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            txtR_cyl.Focus()
        End If
        If KeyAscii = 13 Then
            txtR_add.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter ends the right-eye power fields. Batch availability is checked with the item code and
    ''' the four power texts as typed, before focus moves to quantity.
    ''' </summary>
    Private Sub txtR_add_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtR_add.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            txtR_axis.Focus()
        End If
        If KeyAscii = 13 Then
            'Batch related code
            getBatchAvailable(myItemR_Code, txtR_sph.Text, txtR_cyl.Text, txtR_axis.Text, txtR_add.Text)
            txtR_qty.Focus()

            ' Power-based rates are fetched after focus has moved to txtR_qty, and only when
            ' JobRateOnPowerBase is "Y".
            If Setting.JobRateOnPowerBase = "Y" Then
                GetRatesOnPowerBases("R")
            End If
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtR_qty_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtR_qty.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            txtR_add.Focus()
        End If
        If KeyAscii = 13 Then
            ' The amount is refreshed before the rate is edited. Val gives 0 for blank or
            ' non-numeric text, so an empty rate shows 0.00. For example, qty "2" and rate "150"
            ' give "300.00".
            lblR_amount.Text = Format(Val(txtR_qty.Text) * Val(txtR_rate.Text), "0.00")
            txtR_rate.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' The apostrophe key (39) also steps back, the same as Escape.
    ''' </summary>
    Private Sub txtR_rate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtR_rate.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Or KeyAscii = 39 Then
            txtR_qty.Focus()
        End If
        If KeyAscii = 13 Then
            ' The rate is rewritten to two decimals first, so the amount uses the value shown. For
            ' example, rate "99.5" becomes "99.50", and with qty 2 the amount is "199.00". Focus
            ' then goes to the left lens.
            txtR_rate.Text = Format(Val(txtR_rate.Text), "0.00")
            lblR_amount.Text = Format(Val(txtR_qty.Text) * Val(txtR_rate.Text), "0.00")
            txtItemNameL.Focus()

        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Escape clears only the left lens selection and goes back to the right-eye rate, unlike the
    ''' right-lens Escape, which clears both.
    ''' </summary>
    Private Sub txtItemNameL_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtItemNameL.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            myItemL_Code = 0
            myItemL_Name = ""
            myItemL_SmsCode = ""
            txtItemNameL.Text = ""

            txtR_rate.Focus()
            Exit Sub
        End If

        If KeyAscii = 13 And txtItemNameL.Text.Length > 0 Then
            If txtDiaL.Visible = True Then
                txtDiaL.Focus()
            Else
                txtL_sph.Focus()
            End If
            Exit Sub
        End If

        ' Any key other than Escape, or Enter with text, opens the item list tagged LenseL.
        Me.Focus()
        newItemListForm(ifIndex).meLoadAs = Me.Name & "LenseL"
        newItemListForm(ifIndex).myLoadRate = myPartyRate
        newItemListForm(ifIndex).Show()
        newItemListForm(ifIndex).AlignMe_TransactionFrom()
        newItemListForm(ifIndex).ItemList_grid()
        newItemListForm(ifIndex).DGV.Focus()
        newItemListForm(ifIndex).lblSearch.Text = ""
        Me.Enabled = False

    End Sub
    Private Sub txtDiaL_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDiaL.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            txtItemNameL.Focus()
        End If

        If KeyAscii = 13 Then
            txtL_sph.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtL_sph_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtL_sph.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            If txtDiaL.Visible = True Then
                txtDiaL.Focus()
            Else
                txtItemNameL.Focus()
            End If
        End If
        If KeyAscii = 13 Then
            txtL_cyl.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtL_cyl_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtL_cyl.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            txtL_sph.Focus()
        End If
        If KeyAscii = 13 Then
            txtL_axis.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtL_axis_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtL_axis.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            txtL_cyl.Focus()
        End If
        If KeyAscii = 13 Then
            txtL_add.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same as the right-eye add field, but for the left lens and with "L" passed to
    ''' GetRatesOnPowerBases.
    ''' </summary>
    Private Sub txtL_add_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtL_add.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            txtL_axis.Focus()
        End If
        If KeyAscii = 13 Then
            'Batch related code
            getBatchAvailable(myItemL_Code, txtL_sph.Text, txtL_cyl.Text, txtL_axis.Text, txtL_add.Text)
            txtL_qty.Focus()

            If Setting.JobRateOnPowerBase = "Y" Then
                GetRatesOnPowerBases("L")
            End If
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtL_qty_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtL_qty.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            txtL_add.Focus()
        End If
        ' Same amount refresh as the right eye. The same-power check runs only when both
        ' FindSamePowerRequired and FindSamePowerPlaySound are "Y".
        If KeyAscii = 13 Then
            lblL_amount.Text = Format(Val(txtL_qty.Text) * Val(txtL_rate.Text), "0.00")
            txtL_rate.Focus()

            If Setting.FindSamePowerRequired = "Y" And Setting.FindSamePowerPlaySound = "Y" Then
                FindSamePower()

            End If
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' JobFrame decides what follows the left rate: the frame name when "Y", otherwise the discount
    ''' percent. Both branches format the rate and amount the same way.
    ''' </summary>
    Private Sub txtL_rate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtL_rate.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Or KeyAscii = 39 Then
            txtL_qty.Focus()
        End If

        If KeyAscii = 13 Then
            If Setting.JobFrame = "Y" Then
                txtL_rate.Text = Format(Val(txtL_rate.Text), "0.00")
                lblL_amount.Text = Format(Val(txtL_qty.Text) * Val(txtL_rate.Text), "0.00")
                txtF_name.Focus()
            Else
                txtL_rate.Text = Format(Val(txtL_rate.Text), "0.00")
                lblL_amount.Text = Format(Val(txtL_qty.Text) * Val(txtL_rate.Text), "0.00")
                txtDisPer.Focus()
            End If
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Escape goes to the remark and Enter to the discount amount.
    ''' </summary>
    Private Sub txtGrossTotal_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtGrossTotal.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            txtRemark.Focus()
        End If

        If KeyAscii = 13 Then
            txtDisAmo.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Escape jumps back to the remark. Enter turns the percent into an amount against
    ''' subTotalForDiscount. For example, subtotal 1000 and "10" give "10.00" and "100.00".
    ''' </summary>
    Private Sub txtDisPer_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDisPer.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            txtRemark.Focus()
        End If
        If KeyAscii = 13 Then
            txtDisPer.Text = Format(Val(txtDisPer.Text), "0.00")
            txtDisAmo.Text = Format(subTotalForDiscount * Val(txtDisPer.Text) / 100, "0.00")
            txtDisAmo.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' On Error Resume Next lets any failing statement below skip ahead to the next one instead of
    ''' raising.
    ''' </summary>
    Private Sub txtDisAmo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDisAmo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        On Error Resume Next
        If KeyAscii = 27 Then
            txtDisPer.Focus()
        End If
        If KeyAscii = 13 Then
            ' This is a round trip from amount to percent and back, so the kept amount matches the
            ' two-decimal percent. For example, subtotal 1000 and "33.333" give amount "33.33",
            ' percent "3.33", then amount "33.30".
            txtDisAmo.Text = Format(Val(txtDisAmo.Text), "0.00")
            txtDisPer.Text = Format((Val(txtDisAmo.Text)) / subTotalForDiscount * 100, "0.00")
            txtDisAmo.Text = Format(subTotalForDiscount * Val(txtDisPer.Text) / 100, "0.00")
            ' Only a SPLIT status routes to the advance box. Any other status goes straight to
            ' Save.
            If (txtStatus.Text = "SPLIT") Then
                txtAdvance.Focus()
            Else
                btnSave.Focus()
            End If
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Escape goes to the discount percent and Enter to Save.
    ''' </summary>
    Private Sub txtNetAmo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNetAmo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            txtDisPer.Focus()
        End If
        If KeyAscii = 13 Then
            btnSave.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' This handler uses KeyDown and key codes instead of characters. A positive advance calls
    ''' call_OtherLedger(1), which first sends focus to TxtAdvanceName unless that already reads
    ''' "Advance In". A zero or blank advance skips to Save.
    ''' </summary>
    Private Sub txtAdvance_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAdvance.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtAdvance.Text = Format(Val(txtAdvance.Text), "0.00")
            If Val(txtAdvance.Text) > 0 Then
                call_OtherLedger(1)
            Else
                btnSave.Focus()
            End If
        End If

        If e.KeyCode = Keys.Escape Then
            txtDisAmo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Space fills the name with "Advance In" before calling call_OtherLedger(1), so its guard
    ''' passes and the ledger pop-up opens. Enter goes to Save, and Escape keeps focus here.
    ''' </summary>
    Private Sub TxtAdvanceName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtAdvanceName.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSave.Focus()

        ElseIf e.KeyCode = Keys.Space Then
            TxtAdvanceName.Text = "Advance In"
            call_OtherLedger(1)

        End If

        If e.KeyCode = Keys.Escape Then
            TxtAdvanceName.Focus()
        End If
    End Sub
    ''' <summary>
    ''' With oth = 1, a positive advance and a name other than "Advance In", this only moves focus
    ''' to the name box. Otherwise it disables the form, opens a new ledger form in "PayModes" mode,
    ''' and tags it with meTransOtherAddLess and the Advance suffix.
    ''' </summary>
    Private Sub call_OtherLedger(ByVal oth As Integer)

        If oth = 1 And Val(txtAdvance.Text) > 0 And TxtAdvanceName.Text <> "Advance In" Then
            TxtAdvanceName.Focus()
            Exit Sub
        End If

        Me.Enabled = False
        Me.Focus()
        real = "PayModes"
        ' This uses the default ShadowForm instance, closed and shown again, not a slot in
        ' newShadowForm like the doctor pop-ups.
        ShadowForm.Close()
        ShadowForm.Show()
        ' ledIndex is bumped before the new ledgerform is stored, so each call fills a fresh slot
        ' in newLedgerForm.
        ledIndex = ledIndex + 1
        newLedgerForm(ledIndex) = New ledgerform()
        newLedgerForm(ledIndex).meTransOtherAddLess = oth
        newLedgerForm(ledIndex).meLoadAs = Me.Name & "Advance"
        ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
        newLedgerForm(ledIndex).saveformload(Trim(real))

        ' Unless the name is "OTHER ADD/LESS", the search text is cleared and the grid is moved to
        ' JobAdvanceCode by its "id" column before it takes focus.
        If oth = 1 And TxtAdvanceName.Text <> "OTHER ADD/LESS" Then
            newLedgerForm(ledIndex).lblSearch.Text = ""
            newLedgerForm(ledIndex).DGV_DirectSeek(JobAdvanceCode, "id")
        End If
        newLedgerForm(ledIndex).DGV.Focus()

    End Sub
#Region "Frame Related Code"
    ''' <summary>
    ''' Escape returns to the left rate and greys the frame name with RGB(130, 130, 130). Enter goes
    ''' to the remark. Any other key opens the item list tagged Frame.
    ''' </summary>
    Private Sub txtFrameName_keyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtF_name.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Then
            txtL_rate.Focus()
            txtF_name.ForeColor = ColorTranslator.FromOle(RGB(130, 130, 130))
            Exit Sub
        End If

        If KeyAscii = 13 Then
            txtRemark.Focus()
            Exit Sub
        End If

        Me.Focus()
        newItemListForm(ifIndex).meLoadAs = Me.Name & "Frame"
        newItemListForm(ifIndex).myLoadRate = myPartyRate
        newItemListForm(ifIndex).Show()
        newItemListForm(ifIndex).AlignMe_TransactionFrom()
        newItemListForm(ifIndex).ItemList_grid()
        newItemListForm(ifIndex).DGV.Focus()
        newItemListForm(ifIndex).lblSearch.Text = ""
        Me.Enabled = False
    End Sub
    ''' <summary>
    ''' Enter here also normalises the rate to two decimals before working out the frame amount, so
    ''' the amount matches what txtF_rate shows.
    ''' </summary>
    Private Sub txtFrameQty_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtF_qty.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Or KeyAscii = 39 Then
            txtF_name.Focus()
        End If

        If KeyAscii = 13 Then
            txtF_rate.Text = Format(Val(txtF_rate.Text), "0.00")
            lblF_amount.Text = Format(Val(txtF_qty.Text) * Val(txtF_rate.Text), "0.00")
            txtF_rate.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' This follows the same pattern as the lens rates. The formatted rate times the quantity gives
    ''' the frame amount, and focus then goes to the remark.
    ''' </summary>
    Private Sub txtFrameRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtF_rate.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Or KeyAscii = 39 Then
            txtF_qty.Focus()
        End If

        If KeyAscii = 13 Then
            txtF_rate.Text = Format(Val(txtF_rate.Text), "0.00")
            lblF_amount.Text = Format(Val(txtF_qty.Text) * Val(txtF_rate.Text), "0.00")
            txtRemark.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Escape or apostrophe always go to the frame rate, even when JobFrame is not "Y". Enter goes
    ''' to the order number if it is shown, otherwise to the discount percent. This handler leaves
    ''' KeyChar untouched.
    ''' </summary>
    Private Sub txtRemark_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRemark.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Or KeyAscii = 39 Then
            txtF_rate.Focus()
        End If
        If KeyAscii = 13 Then
            If txtOrderNo.Visible = True Then
                txtOrderNo.Focus()
            Else
                txtDisPer.Focus()
            End If
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Escape or apostrophe go back to the frame rate, and Enter continues to the discount percent.
    ''' </summary>
    Private Sub txtOrderNo_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles txtOrderNo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 27 Or KeyAscii = 39 Then
            txtF_rate.Focus()
        End If
        If KeyAscii = 13 Then
            txtDisPer.Focus()
        End If

    End Sub


End Class
