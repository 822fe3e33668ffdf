' Handles focus, formatting and keyboard navigation for the text boxes of the batch entry form,
' and decides where control goes when the form is finished. Enter and Leave swap highlight colours
' and reformat rate and tax text. On a new entry, entering an empty size or colour field opens
' SizeAndColorForm over ShadowForm3. Two KeyDown handlers share the same controls: one reacts to
' Escape and Up, the other to PageDown, Enter and Down. Both branch on meLoadAs, meLoadFrom and
' meLoadFor to find the calling form, then close this form and ShadowForm2 and re-enable and
' refocus the caller, with or without calling update_batch first.
Partial Class batchaddform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' eventSender is typed Object, so BackColor, ForeColor and Name are resolved by late binding
    ''' at run time; every listed text box gets the selected colours while it has focus.
    ''' </summary>
    Private Sub txtAll_Enter(eventSender As Object, eventArgs As EventArgs) Handles txtMrp.Enter, txtPRate.Enter, txtLpRate.Enter, txtRateA.Enter, txtRateB.Enter, txtRateC.Enter, txtRateD.Enter, txtRateE.Enter, txtRateF.Enter, txtRateG.Enter, txtRateH.Enter, txtRateI.Enter, txtSalType.Enter, txtSalTax.Enter, txtSalInEx.Enter, txtPurType.Enter, txtPurTax.Enter, txtPurInEx.Enter, txtContinue.Enter, txtBarcode.Enter, txtBatch.Enter, txtPacking.Enter, txtUnit.Enter, txtSmsCode.Enter, txtConv.Enter, txtUnit2.Enter, txtExp.Enter, txtMfd.Enter, txtDecimal.Enter, txtAdd.Enter, txtAxis.Enter, txtCyl.Enter, txtMax.Enter, txtMin.Enter, txtSph.Enter, txtWidth.Enter, txtHeight.Enter, txtRack.Enter, txtStock.Enter, TxtBarcodeCompany.Enter, TxtBestBefore.Enter, TxtBestBeforeType.Enter
        eventSender.BackColor = colorMybaseSelectedBack
        eventSender.ForeColor = colorMybaseSelectedFore
        ' The picker opens only for a new batch, only when the field is still empty, and only when
        ' both settings are "Y". txtCyl asks for a SIZE and txtAxis for a COLOR.
        If eventSender.Name = txtCyl.Name AndAlso meLoadAs = "new" Then
            If txtCyl.Text.Trim.Length = 0 Then
                If setting.ShoeDistributorsWorking = "Y" AndAlso setting.SizeFromSizeMaster = "Y" Then
                    Me.Focus()
                    ' This form is disabled so keystrokes go only to the picker while it is open.
                    Me.Enabled = False

                    ' Closing ShadowForm3 before Show dismisses any copy already on screen before
                    ' the shadow is shown again behind the picker.
                    ShadowForm3.Close()
                    ShadowForm3.Show()
                    ' meLoadAs gets this form's name so SizeAndColorForm can tell who called it,
                    ' and meLoadFor tells it which list to show.
                    My.Forms.SizeAndColorForm.meLoadAs = Me.Name
                    My.Forms.SizeAndColorForm.meLoadFor = "SIZE"
                    ShadowForm3.ShadoAlign(My.Forms.SizeAndColorForm)
                    My.Forms.SizeAndColorForm.DGV.Focus()
                End If
            End If

        ElseIf eventSender.Name = txtAxis.Name AndAlso meLoadAs = "new" Then
            If txtAxis.Text.Trim.Length = 0 Then
                If setting.ShoeDistributorsWorking = "Y" AndAlso setting.SizeFromSizeMaster = "Y" Then
                    Me.Focus()
                    Me.Enabled = False

                    ShadowForm3.Close()
                    ShadowForm3.Show()
                    My.Forms.SizeAndColorForm.meLoadAs = Me.Name
                    My.Forms.SizeAndColorForm.meLoadFor = "COLOR"
                    ShadowForm3.ShadoAlign(My.Forms.SizeAndColorForm)
                    My.Forms.SizeAndColorForm.DGV.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the normal colours on leaving any field, then reformats only the tax and rate
    ''' boxes; all other fields keep their text as typed.
    ''' </summary>
    Private Sub txtAll_Leave(eventSender As Object, eventArgs As EventArgs) Handles txtMrp.Leave, txtPRate.Leave, txtLpRate.Leave, txtRateA.Leave, txtRateB.Leave, txtRateC.Leave, txtRateD.Leave, txtRateE.Leave, txtRateF.Leave, txtRateG.Leave, txtRateH.Leave, txtRateI.Leave, txtSalType.Leave, txtSalTax.Leave, txtSalInEx.Leave, txtPurType.Leave, txtPurTax.Leave, txtPurInEx.Leave, txtContinue.Leave, txtBarcode.Leave, txtBatch.Leave, txtPacking.Leave, txtUnit.Leave, txtSmsCode.Leave, txtConv.Leave, txtUnit2.Leave, txtExp.Leave, txtMfd.Leave, txtDecimal.Leave, txtAdd.Leave, txtAxis.Leave, txtCyl.Leave, txtMax.Leave, txtMin.Leave, txtSph.Leave, txtWidth.Leave, txtHeight.Leave, txtRack.Leave, txtStock.Leave, TxtBarcodeCompany.Leave, TxtBestBefore.Leave, TxtBestBeforeType.Leave
        eventSender.BackColor = colorMybaseBack
        eventSender.ForeColor = colorMybaseTextFore
        If eventSender.Name = "txtSalTax" Or eventSender.Name = "txtPurTax" Then
            ' Val reads the leading number, so "5" becomes "5.00" and non-numeric text becomes
            ' "0.00".
            eventSender.Text = Format(Val(eventSender.Text), "0.00")
        ElseIf eventSender.Name = "txtMrp" Or eventSender.Name = "txtPRate" Or eventSender.Name = "txtLpRate" Or eventSender.Name = "txtRateA" Or eventSender.Name = "txtRateB" Or eventSender.Name = "txtRateC" Or eventSender.Name = "txtRateD" Or eventSender.Name = "txtRateE" Or eventSender.Name = "txtRateF" Or eventSender.Name = "txtRateG" Or eventSender.Name = "txtRateH" Or eventSender.Name = "txtRateI" Then

            ' The decimal count comes from setting.Deci. With Deci = 3 the mask is "0.000", so
            ' "12.5" becomes "12.500".
            eventSender.Text = Format(Val(eventSender.Text), "0." & New String("0", setting.Deci))
        End If

    End Sub

    ''' <summary>
    ''' Despite its name this handles KeyDown. Escape leaves the form and Up moves back one field.
    ''' </summary>
    Private Sub txtAll_KeyPress(sender As Object, e As KeyEventArgs) Handles txtMrp.KeyDown, txtPRate.KeyDown, txtLpRate.KeyDown, txtRateA.KeyDown, txtRateB.KeyDown, txtRateC.KeyDown, txtRateD.KeyDown, txtRateE.KeyDown, txtRateF.KeyDown, txtRateG.KeyDown, txtRateH.KeyDown, txtRateI.KeyDown, txtSalType.KeyDown, txtSalTax.KeyDown, txtSalInEx.KeyDown, txtPurType.KeyDown, txtPurTax.KeyDown, txtPurInEx.KeyDown, txtContinue.KeyDown, txtBarcode.KeyDown, txtBatch.KeyDown, txtPacking.KeyDown, txtUnit.KeyDown, txtSmsCode.KeyDown, txtConv.KeyDown, txtUnit2.KeyDown, txtExp.KeyDown, txtMfd.KeyDown, txtDecimal.KeyDown, txtAdd.KeyDown, txtAxis.KeyDown, txtCyl.KeyDown, txtMax.KeyDown, txtMin.KeyDown, txtSph.KeyDown, txtWidth.KeyDown, txtHeight.KeyDown, txtRack.KeyDown, txtStock.KeyDown, TxtBarcodeCompany.KeyDown, TxtBestBefore.KeyDown, TxtBestBeforeType.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Returning to BarcodePrintForm on Escape saves nothing; it only re-enables that form
            ' and its grid.
            If meLoadFrom = "BarcodePrintForm" Then
                My.Forms.BarcodePrintForm.Enabled = True
                My.Forms.BarcodePrintForm.DGV.Enabled = True
                My.Forms.BarcodePrintForm.DGV.Focus()
                Me.Close()
                ShadowForm2.Close()
                Exit Sub
            ElseIf meLoadAs = "edit" And meLoadFrom = My.Forms.transactionform.Name Then
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).DGV.Enabled = True
                newTranForm(TFindex).DGV.Focus()
                Me.Close()
                ShadowForm2.Close()
                Exit Sub
            ElseIf meLoadAs = "edit" Or meLoadFrom & String.Empty = My.Forms.Batchform.Name Then
                My.Forms.Batchform.Enabled = True
                My.Forms.Batchform.DGV.Focus()
                Me.Close()
                ShadowForm2.Close()
                Exit Sub
            ElseIf meLoadAs = "new" AndAlso meLoadFrom = My.Forms.Batchform.Name Then
                update_batch()
                Me.Close()
                ShadowForm2.Close()
                My.Forms.Batchform.Enabled = True
                My.Forms.Batchform.meBalanceOnly = "no"
                My.Forms.Batchform.BatchList_grid()
                My.Forms.Batchform.DGV.Focus()
                Exit Sub
            ElseIf meLoadAs = "new" And meLoadFor = "StockOpening" Then
                My.Forms.Batchform.Enabled = True
                My.Forms.Batchform.DGV.Focus()
                Me.Close()
                ShadowForm2.Close()
                Exit Sub
            End If
            ' For the rent system on a "P" or "D" transaction, one batch row is generated per
            ' unit.
            If comptype = "READYMADE GARMENTS (SIZE WISE) RENT SYSTEM" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D") Then
                ' The typed batch text is kept as the base, because txtBatch is overwritten with
                ' base-barcode on each pass.
                myBatch = txtBatch.Text
                ' The loop runs qty + free times; if both are 0 it does not run and update_batch
                ' is not called in this branch. Rows(t - 1) addresses the row just added only if
                ' AutoBatchTable starts empty.
                For t = 1 To Val(newTranForm(TFindex).txtItemQty.Text) + Val(newTranForm(TFindex).txtItemQtyFree.Text)
                    txtBatch.Text = myBatch & "-" & txtBarcode.Text
                    newTranForm(TFindex).AutoBatchTable.Rows.Add()
                    newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("batch") = CType(txtBatch.Text, String)
                    newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("code") = myItemCode
                    ' Paid units come first. For qty 3 and free 1, rows 0 to 2 get qty "1" free
                    ' "0" and row 3 gets qty "0" free "1".
                    If t <= Val(newTranForm(TFindex).txtItemQty.Text) Then
                        newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("qty") = "1"
                        newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("free") = "0"
                    Else
                        newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("qty") = "0"
                        newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("free") = "1"
                    End If
                    update_batch()
                    ' The barcode is advanced after update_batch, so each saved unit uses its own
                    ' number. With base "B1" and barcode "100", batches are B1-100, B1-101 and so
                    ' on. Val drops leading zeros, so "0007" becomes "8".
                    txtBarcode.Text = Val(txtBarcode.Text) + 1
                Next
            ElseIf comptype = "SIZE WISE" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D") And (setting.ProductKeyGenerate = "Y" Or setting.ProductKeyGenerate = "A") Then
                ' Same per-unit expansion, but for "SIZE WISE" companies with ProductKeyGenerate
                ' "Y" or "A".
                For t = 1 To Val(newTranForm(TFindex).txtItemQty.Text) + Val(newTranForm(TFindex).txtItemQtyFree.Text)
                    ' In this branch each unit's batch comes from NewUniqueBatchNo() instead of base-barcode.
                    txtBatch.Text = NewUniqueBatchNo()
                    newTranForm(TFindex).AutoBatchTable.Rows.Add()
                    newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("batch") = CType(txtBatch.Text, String)
                    newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("code") = myItemCode
                    If t <= Val(newTranForm(TFindex).txtItemQty.Text) Then
                        newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("qty") = "1"
                        newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("free") = "0"
                    Else
                        newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("qty") = "0"
                        newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("free") = "1"
                    End If
                    update_batch()
                    txtBarcode.Text = Val(txtBarcode.Text) + 1
                Next
            Else
                ' Any other company type saves the single batch as typed.
                update_batch()
            End If

            ' When rates come from the batch, the MRP entered here is copied to the transaction
            ' line using the same decimal mask as the Leave handler.
            If setting.RatesFrom = "B" Then
                newTranForm(TFindex).txtItemDetailMrp.Text = Format(Val(txtMrp.Text), "0." & New String("0", setting.Deci))
            End If
            ' This form and its shadow are closed before the transaction form is refreshed and
            ' refocused.
            Me.Close()
            ShadowForm2.Close()

            ' SaveItemInDis(True) is called only for the two per-unit branches above; the
            ' single-batch path skips it.
            If comptype = "READYMADE GARMENTS (SIZE WISE) RENT SYSTEM" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D") Then
                newTranForm(TFindex).SaveItemInDis(True)
            ElseIf comptype = "SIZE WISE" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D") And (setting.ProductKeyGenerate = "Y" Or setting.ProductKeyGenerate = "A") Then
                newTranForm(TFindex).SaveItemInDis(True)
            End If
            update_StockTempDis(newTranForm(TFindex).dtDis, 0, True)
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).list1_refresh("1")
            ' Moves the cursor to the billname cell of the row after RowIndex, so that row must
            ' already exist in the grid.
            newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).RowIndex + 1).Cells("billname")
            newTranForm(TFindex).DGV.Focus()
            ' Clears the transaction form's pending batch once the entry is done.
            newTranForm(TFindex).MyBatch = ""
        ElseIf e.KeyCode = Keys.Up Then
            ' Shift+Tab moves focus to the previous control in tab order.
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    ''' <summary>
    ''' Key code 34 is Keys.PageDown and 13 is Enter. PageDown from any field commits, and so do
    ''' Enter or Down on txtRateI, the last rate field. Enter or Down on other fields moves to the
    ''' next field.
    ''' </summary>
    Private Sub txtAll_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMrp.KeyDown, txtPRate.KeyDown, txtLpRate.KeyDown, txtRateA.KeyDown, txtRateB.KeyDown, txtRateC.KeyDown, txtRateD.KeyDown, txtRateE.KeyDown, txtRateF.KeyDown, txtRateG.KeyDown, txtRateH.KeyDown, txtRateI.KeyDown, txtSalType.KeyDown, txtSalTax.KeyDown, txtSalInEx.KeyDown, txtPurType.KeyDown, txtPurTax.KeyDown, txtPurInEx.KeyDown, txtContinue.KeyDown, txtBarcode.KeyDown, txtBatch.KeyDown, txtPacking.KeyDown, txtUnit.KeyDown, txtSmsCode.KeyDown, txtConv.KeyDown, txtUnit2.KeyDown, txtExp.KeyDown, txtMfd.KeyDown, txtDecimal.KeyDown, txtAdd.KeyDown, txtAxis.KeyDown, txtCyl.KeyDown, txtMax.KeyDown, txtMin.KeyDown, txtSph.KeyDown, txtWidth.KeyDown, txtHeight.KeyDown, txtRack.KeyDown, txtStock.KeyDown, TxtBarcodeCompany.KeyDown, TxtBestBefore.KeyDown, TxtBestBeforeType.KeyDown
        Dim kascod As Integer
        kascod = e.KeyCode

        If kascod = 34 Or (sender.Name = "txtRateI" And (kascod = 13 Or e.KeyCode = Keys.Down)) Then
            ' From BarcodePrintForm the batch is saved and that form reloads its items so the new
            ' batch appears.
            If meLoadFrom = "BarcodePrintForm" Then
                update_batch()
                Me.Close()
                ShadowForm2.Close()

                My.Forms.BarcodePrintForm.Enabled = True
                My.Forms.BarcodePrintForm.loadItems()
                My.Forms.BarcodePrintForm.DGV.Focus()
                Exit Sub
            ElseIf meLoadAs = "edit" And meLoadFrom = My.Forms.transactionform.Name Then


                ' An edit opened from the transaction form is saved and control returns to its
                ' grid without touching the bill lines.
                update_batch()
                Me.Close()
                ShadowForm2.Close()
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).DGV.Enabled = True
                newTranForm(TFindex).DGV.Focus()
                Exit Sub
            ElseIf meLoadAs = "edit" Then
                update_batch()
                Me.Close()
                ShadowForm2.Close()
                My.Forms.Batchform.Enabled = True
                My.Forms.Batchform.BatchList_grid()
                My.Forms.Batchform.DGV.Focus()
                Exit Sub
            ElseIf meLoadAs = "new" AndAlso meLoadFrom = My.Forms.Batchform.Name Then
                update_batch()
                Me.Close()
                ShadowForm2.Close()
                My.Forms.Batchform.Enabled = True
                My.Forms.Batchform.meBalanceOnly = "no"
                My.Forms.Batchform.BatchList_grid()
                My.Forms.Batchform.DGV.Focus()
                Exit Sub
            ElseIf meLoadAs = "new" And meLoadFor = "StockOpening" Then
                ' For stock opening, committing from a rate field only moves to txtStock; the save
                ' happens on Enter or Down there.
                txtStock.Focus()
                Exit Sub
            End If
            ' This path repeats the rent-system per-unit expansion used on Escape. The "SIZE WISE"
            ' expansion has no counterpart here, so those items fall to the single update_batch
            ' call.
            If comptype = "READYMADE GARMENTS (SIZE WISE) RENT SYSTEM" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D") Then
                myBatch = txtBatch.Text
                For t = 1 To Val(newTranForm(TFindex).txtItemQty.Text) + Val(newTranForm(TFindex).txtItemQtyFree.Text)
                    txtBatch.Text = myBatch & "-" & txtBarcode.Text
                    newTranForm(TFindex).AutoBatchTable.Rows.Add()
                    newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("batch") = CType(txtBatch.Text, String)
                    newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("code") = myItemCode
                    If t <= Val(newTranForm(TFindex).txtItemQty.Text) Then
                        newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("qty") = "1"
                        newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("free") = "0"
                    Else
                        newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("qty") = "0"
                        newTranForm(TFindex).AutoBatchTable.Rows(t - 1)("free") = "1"
                    End If
                    update_batch()
                    txtBarcode.Text = Val(txtBarcode.Text) + 1
                Next
            Else
                update_batch()
            End If
            If setting.RatesFrom = "B" Then
                newTranForm(TFindex).txtItemDetailMrp.Text = Format(Val(txtMrp.Text), "0." & New String("0", setting.Deci))
            End If
            Me.Close()
            ShadowForm2.Close()

            ' Here only the rent system calls SaveItemInDis(True) before the temporary stock table
            ' is updated.
            If comptype = "READYMADE GARMENTS (SIZE WISE) RENT SYSTEM" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D") Then
                newTranForm(TFindex).SaveItemInDis(True)
            End If
            update_StockTempDis(newTranForm(TFindex).dtDis, 0, True)
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).list1_refresh("1")
            newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).RowIndex + 1).Cells("billname")
            newTranForm(TFindex).DGV.Focus()
            newTranForm(TFindex).MyBatch = ""
        ElseIf sender.Name = "txtStock" And (kascod = 13 Or e.KeyCode = Keys.Down) And meLoadAs = "new" And meLoadFor = "StockOpening" Then
            update_batch()
            Me.Close()
            ShadowForm2.Close()
            My.Forms.Batchform.Enabled = True
            My.Forms.Batchform.BatchList_grid()
            My.Forms.Batchform.DGV.Focus()
            Exit Sub

        ElseIf kascod = 13 Or e.KeyCode = Keys.Down Then
            ' Enter or Down on any other field acts like Tab and moves to the next control.
            SendKeys.Send("{Tab}")
        End If
    End Sub


    ''' <summary>
    ''' The typed character is passed as its character code with the option list "Yes,No" to a
    ''' shared helper that sets this box's text.
    ''' </summary>
    Private Sub txtContinue_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtContinue.KeyPress
        Dim keyAscii As Integer = Asc(e.KeyChar)
        setupmodule.ChangeTextForAll(Me, keyAscii, txtContinue, "Yes,No")
    End Sub

End Class
