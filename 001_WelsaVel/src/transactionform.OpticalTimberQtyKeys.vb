Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    Private Sub txtISph_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSph.KeyPress
        ' Asc of the typed character is compared with Keys members because Escape (27), Enter (13)
        ' and Space (32) have the same values as their character codes.
        Select Case Asc(e.KeyChar)
            ' Escape leaves item entry: it clears textsOfItems, lets disabletext close the boxes,
            ' and puts the grid back on the cell it left, at RowIndex and myDgvCurrentCellName.
            Case Keys.Escape
                textsOfItems = False
                disabletext()
                DGV.Enabled = True
                DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
                DGV.Focus()

            Case Keys.Enter
                ' When both shoe settings are "Y", Enter on sph opens the picker for "SIZE"
                ' instead of moving on. When only the first is "Y", it moves on without calling
                ' getBatchAvailable.
                If Setting.ShoeDistributorsWorking = "Y" Then
                    If Setting.SizeFromSizeMaster = "Y" Then
                        Me.Focus()
                        ' The form is disabled while the picker is up. ShadowForm2 is closed and
                        ' then shown again, so it starts fresh each time, and SizeAndColorForm is
                        ' told which form called it and whether to list sizes or colours.
                        Me.Enabled = False
                        ShadowForm2.Close()
                        ShadowForm2.Show()
                        SizeAndColorForm.meLoadAs = Me.Name
                        SizeAndColorForm.meLoadFor = "SIZE"
                        ShadowForm2.ShadoAlign(SizeAndColorForm)
                        SizeAndColorForm.DGV.Focus()
                    Else
                        txtCyl.Focus()
                    End If
                Else
                    getBatchAvailable()
                    txtCyl.Focus()
                End If

        End Select
    End Sub
    Private Sub txtICyl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCyl.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Escape
                textsOfItems = False
                disabletext()
                DGV.Enabled = True
                DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
                DGV.Focus()

            Case Keys.Enter
                ' The same picker pattern as sph, but Enter here asks for "COLOR", while Space
                ' asks for "SIZE".
                If Setting.ShoeDistributorsWorking = "Y" Then
                    If Setting.SizeFromSizeMaster = "Y" Then
                        Me.Focus()
                        Me.Enabled = False
                        ShadowForm2.Close()
                        ShadowForm2.Show()
                        SizeAndColorForm.meLoadAs = Me.Name
                        SizeAndColorForm.meLoadFor = "COLOR"
                        ShadowForm2.ShadoAlign(SizeAndColorForm)
                        SizeAndColorForm.DGV.Focus()
                    Else
                        txtAxis.Focus()
                    End If
                Else
                    getBatchAvailable()
                    txtAxis.Focus()
                End If
            ' Space opens the picker only when both shoe settings are "Y". In any other case the
            ' space simply goes into the box.
            Case Keys.Space
                If Setting.ShoeDistributorsWorking = "Y" Then
                    If Setting.SizeFromSizeMaster = "Y" Then
                        Me.Focus()
                        Me.Enabled = False
                        ShadowForm2.Close()
                        ShadowForm2.Show()
                        SizeAndColorForm.meLoadAs = Me.Name
                        SizeAndColorForm.meLoadFor = "SIZE"
                        ShadowForm2.ShadoAlign(SizeAndColorForm)
                        SizeAndColorForm.DGV.Focus()
                    End If
                End If
        End Select
    End Sub
    Private Sub txtIAxis_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAxis.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Escape
                textsOfItems = False
                disabletext()
                DGV.Enabled = True
                DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
                DGV.Focus()
            ' Axis always moves on to add after getBatchAvailable; only Space can open the picker
            ' here, asking for "COLOR".
            Case Keys.Enter
                getBatchAvailable()
                txtAdd.Focus()
            Case Keys.Space
                If Setting.ShoeDistributorsWorking = "Y" Then
                    If Setting.SizeFromSizeMaster = "Y" Then
                        Me.Focus()
                        Me.Enabled = False
                        ShadowForm2.Close()
                        ShadowForm2.Show()
                        SizeAndColorForm.meLoadAs = Me.Name
                        SizeAndColorForm.meLoadFor = "COLOR"
                        ShadowForm2.ShadoAlign(SizeAndColorForm)
                        SizeAndColorForm.DGV.Focus()
                    End If
                End If
        End Select
    End Sub
    Private Sub txtIAdd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAdd.KeyPress
        ' JetLoad_KeyPress sees every key, Escape and Enter included, before the local handling
        ' below.
        JetLoadModule.JetLoad_KeyPress(Asc(e.KeyChar), sender, Me)

        Select Case Asc(e.KeyChar)
            Case Keys.Escape
                textsOfItems = False
                disabletext()
                DGV.Enabled = True
                DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
                DGV.Focus()
            Case Keys.Enter
                getBatchAvailable()

                ' On a multi-unit bill, WaitOnUnit "1" goes to the main quantity box, and any
                ' other value goes first to the second-unit box txtItemQty1.
                If Setting.MultiUnitBill = "Y" Then
                    If Setting.WaitOnUnit = "1" Then
                        txtItemQty.Focus()
                    Else
                        txtItemQty1.Focus()
                    End If
                Else
                    txtItemQty.Focus()
                End If
        End Select
    End Sub
    Private Sub txtWidth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWidth.KeyPress
        JetLoadModule.JetLoad_KeyPress(Asc(e.KeyChar), sender, Me)

        Select Case Asc(e.KeyChar)
            Case Keys.Escape
                textsOfItems = False
                disabletext()
                DGV.Enabled = True
                DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
                DGV.Focus()
            Case Keys.Enter
                ' Width has no digit filter of its own, unlike height and length.
                txtHeight.Focus()
        End Select
    End Sub
    Private Sub txtHeight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHeight.KeyPress
        JetLoadModule.JetLoad_KeyPress(Asc(e.KeyChar), sender, Me)

        Select Case Asc(e.KeyChar)
            Case Keys.Escape
                textsOfItems = False
                disabletext()
                DGV.Enabled = True
                DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
                DGV.Focus()
            Case Keys.Enter
                txtLength.Focus()

        End Select
        ' Only digits (48 to 57), the point (46) and backspace (8) get through. The filter runs
        ' after the Select, so Escape and Enter are also marked handled once their action has
        ' already run.
        If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) And (Asc(e.KeyChar) <> 46 And Asc(e.KeyChar) <> 8) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtHeight_KeyDwon(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHeight.KeyDown
        Select Case e.KeyCode
            Case Keys.I
                UpdateUserSetting(usid, "mf1", 8, 1, "I")
                uset_TimberHeightType = "I"
                lblHeightHed.Text = "Hgt/In:"
                e.Handled = True

            Case Keys.F
                UpdateUserSetting(usid, "mf1", 8, 1, "F")
                uset_TimberHeightType = "F"
                lblHeightHed.Text = "Hgt/Ft:"
                e.Handled = True

        End Select
    End Sub
    Private Sub txtLength_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLength.KeyPress
        JetLoadModule.JetLoad_KeyPress(Asc(e.KeyChar), sender, Me)

        Select Case Asc(e.KeyChar)
            Case Keys.Escape
                textsOfItems = False
                disabletext()
                DGV.Enabled = True
                DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
                DGV.Focus()
            Case Keys.Enter
                txtPcs.Focus()
        End Select
        If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) And (Asc(e.KeyChar) <> 46 And Asc(e.KeyChar) <> 8) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtLength_KeyDwon(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLength.KeyDown
        ' The same unit switch as height, applied to length, with the "Ln/In:" label text that
        ' txtPcs_KeyPress tests.
        Select Case e.KeyCode
            Case Keys.I
                UpdateUserSetting(usid, "mf1", 7, 1, "I")
                uset_TimberLengthType = "I"
                lblLengthHed.Text = "Ln/In:"
                e.Handled = True

            Case Keys.F
                UpdateUserSetting(usid, "mf1", 7, 1, "F")
                uset_TimberLengthType = "F"
                lblLengthHed.Text = "Ln/Ft:"
                e.Handled = True

        End Select
    End Sub
    Private Sub txtPcs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPcs.KeyPress
        JetLoadModule.JetLoad_KeyPress(Asc(e.KeyChar), sender, Me)

        Select Case Asc(e.KeyChar)
            Case Keys.Escape
                textsOfItems = False
                disabletext()
                DGV.Enabled = True
                DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
                DGV.Focus()
            Case Keys.Enter
                getBatchAvailable()

                ' Height and length in inches are turned into feet by dividing by 12, and width is
                ' used as typed. For example, width 2, height 6 inches (0.5), length 10 feet and 3
                ' pieces give 2 × 0.5 × 10 × 3 = 30, shown as "30.000" when DeciStock is 3.
                Dim myheight As Double = IIf(lblHeightHed.Text = "Hgt/In:", Val(txtHeight.Text) / 12, Val(txtHeight.Text))
                Dim mylength As Double = IIf(lblLengthHed.Text = "Ln/In:", Val(txtLength.Text) / 12, Val(txtLength.Text))
                ' The format pattern is "0." followed by DeciStock zeros, so the quantity is
                ' rounded to that many decimals.
                txtItemQty.Text = Format(Val(txtWidth.Text) * myheight * mylength * Val(txtPcs.Text), "0." & New String("0", Setting.DeciStock))

                txtItemQty.Focus()
        End Select
    End Sub
    Private Sub txtItemQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemQty.KeyPress
        Select Case Asc(e.KeyChar)
            Case Keys.Escape
                textsOfItems = False
                disabletext()
                DGV.Enabled = True
                DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
                DGV.Focus()
            Case Keys.Enter
                ' An empty box does nothing on Enter. A typed value of zero falls to the
                ' multi-unit and DontGoQty branches further down.
                If txtItemQty.TextLength > 0 Then
                    If Val(txtItemQty.Text) <> 0 Then
                        ' Rate on quantity basis is looked up before leaving the box, so that the
                        ' rate box sees the rate chosen for this quantity.
                        If Setting.RateOnQtyBases = "Y" Then
                            getRate_QtyBases(MyItemCode, Val(txtItemQty.Text))
                        End If
                        ' A free-quantity setting of "A" or "S" always sends Enter to the free box
                        ' first. Otherwise WaitAfterQty decides: "A" or "R" goes to rate, "D" goes
                        ' to discount, and any other value saves at once.
                        If Trim(Setting.FreeQty) = "A" Or Trim(Setting.FreeQty) = "S" Then
                            txtItemQtyFree.Focus()
                        Else
                            If Setting.WaitAfterQty = "A" Or Setting.WaitAfterQty = "R" Then
                                txtItemRate.Focus()
                            ElseIf Setting.WaitAfterQty = "D" Then
                                ' With WaitAfterQty "D", a discount type of "P" at TFindex still
                                ' goes through the rate box. Otherwise the discount box is used if
                                ' visible, or the line is saved.
                                If mdistype(TFindex) = "P" Then
                                    txtItemRate.Focus()
                                Else
                                    If txtItemDis1.Visible = True Then
                                        txtItemDis1.Focus()
                                    Else
                                        If Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Then
                                            SaveItemInDis(False)
                                        Else
                                            checknewbatch = 0
                                            disabletext()
                                        End If
                                    End If
                                End If
                            Else
                                If Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Then
                                    SaveItemInDis(False)
                                Else
                                    checknewbatch = 0
                                    disabletext()
                                End If
                            End If
                        End If
                    ElseIf Setting.MultiUnitBill = "Y" Then
                        If Val(txtItemQty1.Text) <> 0 Then
                            If Trim(Setting.FreeQty) = "A" Or Trim(Setting.FreeQty) = "S" Then
                                txtItemQtyFree.Focus()
                            Else
                                txtItemRate.Focus()
                            End If
                        End If
                    Else
                        ' With DontGoQty "N", a zero quantity moves on to the amount box.
                        ' Otherwise a message is shown and focus returns to this box; the TAB hint
                        ' appears only when FreeQty is "A".
                        If Setting.DontGoQty = "N" Then
                            txtItemAmount.Focus()
                        Else
                            MessageForm.meLoadFrom = Me
                            MessageForm.meFocusTo = txtItemQty
                            MessageForm.msg1 = "Sorry !"
                            MessageForm.msg2 = "Qty = 0 not Allowed"
                            If Setting.FreeQty = "A" Then
                                MessageForm.msg3 = "Press TAB key to continue"
                            Else
                                MessageForm.msg3 = ""
                            End If
                            MessageForm.Show()
                        End If
                    End If
                End If
        End Select

        If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) And (Asc(e.KeyChar) <> 46 And Asc(e.KeyChar) <> 8) Then
            e.Handled = True
        End If
        ' For items whose Decimal is "No", a leading 0 is refused only while the box is empty, so
        ' "10" can be typed but "0" cannot. Such items accept no point at all.
        If Asc(e.KeyChar) = 48 And MyItem.Decimal = "No" And txtItemQty.Text.Trim.Length = 0 Then
            e.Handled = True
        ElseIf Asc(e.KeyChar) = 46 And MyItem.Decimal = "No" Then
            e.Handled = True
        ElseIf Asc(e.KeyChar) = 46 And MyItem.Decimal = "Yes" And InStr(txtItemQty.Text, ".") > 0 And txtItemQty.SelectionLength = 0 Then
            e.Handled = True
        End If
        If Asc(e.KeyChar) = 0 Then
            e.Handled = True
        End If

    End Sub
    Private Sub txtItemQty1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemQty1.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)
        Select Case Asc(e.KeyChar)
            Case Keys.Escape
                textsOfItems = False
                disabletext()
                DGV.Enabled = True
                DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
                DGV.Focus()
            Case Keys.Enter
                If Setting.MultiQuantityOnConversionBase = "N" Then
                    ' The second-unit entry is also kept in txtItemDetailRemark5.
                    txtItemDetailRemark5.Text = txtItemQty1.Text ''MULTI QTY
                    ' When the second-unit quantity differs from the grid row's qty1, the main
                    ' quantity is recomputed as qty1 × MyItemPack. For example, 3 packs of 12 give
                    ' 36. An unchanged value keeps whatever quantity was already there.
                    If DGV.Rows(RowIndex).Cells("qty1").Value <> Val(txtItemQty1.Text) Then
                        txtItemQty.Text = Val(txtItemQty1.Text) * MyItemPack
                    End If
                End If
                txtItemQty.Focus()
        End Select
        ' The same digit, point and backspace filter, written by zeroing keyAscii and then marking
        ' the key handled.
        If (keyAscii < 48 Or keyAscii > 57) And (keyAscii <> 46 And keyAscii <> 8) Then
            keyAscii = 0
        End If


        If keyAscii = 0 Then
            e.Handled = True
        End If

    End Sub
    Private Sub txtItemQtyFree_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemQtyFree.KeyPress
        Dim keyAscii As Short = Asc(e.KeyChar)
        Select Case Asc(e.KeyChar)
            Case Keys.Escape
                textsOfItems = False
                disabletext()
                DGV.Enabled = True
                DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
                DGV.Focus()
            Case Keys.Enter
                ' For a sale ("S") entered as a challan with ChallanWithoutRate "Y", the line is
                ' saved straight from the free box and the rate box is skipped.
                If mdistype(TFindex) = "S" And MeAsChallan = True And Setting.ChallanWithoutRate = "Y" Then
                    SaveItemInDis(False)
                Else
                    txtItemRate.Focus()
                End If
        End Select

        If (keyAscii < 48 Or keyAscii > 57) And (keyAscii <> 46 And keyAscii <> 8) Then
            keyAscii = 0
        End If

        If keyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Shared by both quantity boxes. The second-unit quantity is turned into base units when
    ''' MyItemPack is positive on a multi-unit bill, then added to the main and free quantities and
    ''' compared with myItemMaxQty.
    ''' </summary>
    Private Sub txtItemQty_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtItemQty.Validating, txtItemQty1.Validating
        Dim maximumQty As Double = 0
        If MyItemPack > 0 AndAlso Setting.MultiUnitBill = "Y" Then
            maximumQty = Val(txtItemQty1.Text) * MyItemPack
        Else
            maximumQty = Val(txtItemQty1.Text)
        End If
        ' The check is skipped for item names starting with "$$$" and applies only when disType2
        ' at TFindex is "9".
        If Mid(myItemName, 1, 3) <> "$$$" And Setting.StockNegative = "N" Then
            ' For example, with pack 12, qty1 1, quantity 5, free 0 and a maximum of 15, the total
            ' is 12 + 5 = 17, which is over 15. The boxes are then reset to 0, 0.00 and 15.
            If maximumQty + Val(txtItemQty.Text) + Val(txtItemQtyFree.Text) > myItemMaxQty And disType2(TFindex) = "9" Then
                ' Cancel stays False, so focus still leaves the box after the values are reset and
                ' the message is shown.
                e.Cancel = False
                ErrorProvider1.SetError(sender, "Stock Available Only : " & myItemMaxQty)
                txtItemQty1.Text = "0"
                txtItemQtyFree.Text = "0.00"
                txtItemQty.Text = Format(myItemMaxQty, "0." & New String("0", Setting.DeciStock))
                MessageForm.meLoadFrom = Me
                MessageForm.meFocusTo = txtItemQty
                MessageForm.msg1 = "Sorry..!"
                MessageForm.msg2 = "Stock Available Only.. " & myItemMaxQty
                MessageForm.msg3 = "Press Any key to continue"
                MessageForm.Show()
                Exit Sub
            End If
        ElseIf Setting.StockNegativeIndicate <> "N" Then
            If maximumQty + Val(txtItemQty.Text) + Val(txtItemQtyFree.Text) > myItemMaxQty And disType2(TFindex) = "9" Then
                If Setting.StockNegativeIndicate = "I" Then
                    MessageForm.meLoadFrom = Me
                    ' After the warning, focus goes to the main quantity when it came from the
                    ' second-unit box, and to the free box when it came from the main box.
                    If sender.Name = txtItemQty1.Name Then
                        MessageForm.meFocusTo = txtItemQty
                    Else
                        MessageForm.meFocusTo = txtItemQtyFree
                    End If
                    MessageForm.msg1 = "Be CareFul!"
                    MessageForm.msg2 = "Stock Going Negative."
                    MessageForm.msg3 = "Press Any key to continue"
                    MessageForm.Show()
                    Exit Sub
                ElseIf Setting.StockNegativeIndicate = "A" Then
                    ' With "A" the user decides. No cancels the move and resets the boxes to the
                    ' stock limit, while Yes keeps the entered quantities.
                    reply = MsgBox("Be CareFul!" + vbCrLf + "Stock Going Negative." + vbCrLf + "Allow?", MsgBoxStyle.YesNo)
                    If reply = vbNo Then
                        e.Cancel = True
                        txtItemQty1.Text = "0"
                        txtItemQtyFree.Text = "0.00"
                        txtItemQty.Text = Format(myItemMaxQty, "0." & New String("0", Setting.DeciStock))
                        Exit Sub
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Clears the error shown by the Validating handler once the box validates.
    ''' </summary>
    Private Sub txtItemQty_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemQty.Validated, txtItemQty1.Validated
        ErrorProvider1.SetError(sender, "")
    End Sub
    Private Sub txtItemQtyFree_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtItemQtyFree.Validating
        If Mid(myItemName, 1, 3) <> "$$$" And Setting.StockNegative = "N" Then
            ' The free check counts only the main quantity plus the free quantity. Cancel is True
            ' here, so focus stays in the free box.
            If Val(txtItemQty.Text) + Val(txtItemQtyFree.Text) > myItemMaxQty And disType2(TFindex) = "9" Then
                e.Cancel = True
                ' The free quantity is cut to what remains of the stock. For example, a maximum of
                ' 10 with quantity 7 and free 5 gives a total of 12, so free becomes 3. When the
                ' main quantity alone already reaches the maximum, free becomes 0.
                If Val(txtItemQty.Text) < myItemMaxQty Then
                    ErrorProvider1.SetError(sender, "Allowed Upto : " & myItemMaxQty - Val(txtItemQty.Text))
                    txtItemQtyFree.Text = Format(myItemMaxQty - Val(txtItemQty.Text), "0." & New String("0", Setting.DeciStock))
                Else
                    ErrorProvider1.SetError(sender, "Stock Available Only : " & myItemMaxQty)
                    txtItemQtyFree.Text = Format(0, "0." & New String("0", Setting.DeciStock))
                End If
                Exit Sub
            End If
        ElseIf Setting.StockNegativeIndicate <> "N" Then
            If Val(txtItemQty.Text) + Val(txtItemQtyFree.Text) > myItemMaxQty And disType2(TFindex) = "9" Then
                If Setting.StockNegativeIndicate = "I" Then
                    ' With "I" this only warns through a plain message box, and the entered values
                    ' stand.
                    MsgBox("Be CareFul!" + vbCrLf + "Stock Going Negative.")
                    Exit Sub
                ElseIf Setting.StockNegativeIndicate = "A" Then
                    ' No cancels the move, clears the free quantity and sets the main quantity to
                    ' myItemMaxQty. Yes allows the negative stock.
                    reply = MsgBox("Be CareFul!" + vbCrLf + "Stock Going Negative." + vbCrLf + "Allow?", MsgBoxStyle.YesNo)
                    If reply = vbNo Then
                        e.Cancel = True
                        txtItemQtyFree.Text = "0.00"
                        txtItemQty.Text = Format(myItemMaxQty, "0." & New String("0", Setting.DeciStock))
                        Exit Sub
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Clears the free box's error once it validates.
    ''' </summary>
    Private Sub txtItemQtyFree_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemQtyFree.Validated
        ErrorProvider1.SetError(sender, "")
    End Sub

End Class
