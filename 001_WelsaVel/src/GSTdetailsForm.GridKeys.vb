' Handles keys pressed in the detail grid and overlays the row editor text boxes on the grid.
' Enter either reopens a filled row (one with a non-empty hsncode) for editing, or opens a ledger
' or HSN/SAC picker window over a shadow form. End moves on to the party amount, or for RC and RV
' books posts the reverse charge voucher. PageUp sends focus back to the header fields. TextUpDown
' must run before the editors are shown, so they sit on the current row.
Imports MaterialSkin
Partial Public Class GSTdetailsForm
    Inherits System.Windows.Forms.Form

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown


        ' Enter only acts when the grid has rows. A filled row is edited in place, and any other
        ' row falls through to a picker.
        If e.KeyCode = Keys.Enter Then
            If DGV.Rows.Count > 0 Then
                If DGV.Rows(DGV.CurrentRow.Index).Cells("hsncode").Value IsNot Nothing Then
                    If DGV.Rows(DGV.CurrentRow.Index).Cells("hsncode").Value.ToString.Trim.Length > 0 Then


                        ' mySrno is the 1-based serial of the current row, so row index 3 gives 4.
                        mySrno = DGV.CurrentRow.Index + 1
                        TextUpDown()
                        VisibleText(True)
                        ModifyDGV()

                        If lblAccountHead.Visible Then
                            txtAccount.Focus()
                        Else
                            txtHsnSac.Focus()
                        End If
                        e.Handled = True
                        ' Exiting here keeps a filled row from also opening the picker below.
                        Exit Sub
                    End If
                End If
            End If
            If DGV.Rows.Count > 0 Then

                mySrno = DGV.CurrentRow.Index + 1
                TextUpDown()

                ' This form stays disabled while the picker window is open.
                Me.Enabled = False


                If lblAccountHead.Visible Then


                    ' Each counter is incremented before use, so every new picker window gets a
                    ' fresh slot in its array.
                    real = "AE"
                    ledIndex = ledIndex + 1
                    newLedgerForm(ledIndex) = New ledgerform
                    newLedgerForm(ledIndex).meLoadAs = Me.Name

                    ShadowForm.Close()
                    ShadowForm.Show()
                    ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                    newLedgerForm(ledIndex).saveformload("AE")

                    newLedgerForm(ledIndex).DGV.Focus()

                Else


                    ' The party and account are cleared before an HSN/SAC code is chosen.
                    myPartyCode = "0"
                    myPartyName = ""
                    txtAccount.Text = ""
                    VisibleText(True)
                    hsnIndex = hsnIndex + 1
                    newHSNSACList(hsnIndex) = New HsnSacListForm

                    newHSNSACList(hsnIndex).meCallFrom = Me.Name
                    newHSNSACList(hsnIndex).loadFor = "select"
                    IndexShadow = IndexShadow + 1
                    newShadowForm(IndexShadow) = New ShadowForm
                    newShadowForm(IndexShadow).Show()
                    newShadowForm(IndexShadow).ShadoAlign(newHSNSACList(hsnIndex))
                    newHSNSACList(hsnIndex).Show()
                    newHSNSACList(hsnIndex).load_HSNLIST()

                    newHSNSACList(hsnIndex).DGV.Focus()

                End If
                e.Handled = True
            End If
        ElseIf e.KeyCode = Keys.End Then
            DGV.Enabled = False
            ' For RC and RV books, End posts the reverse charge voucher and skips party amount
            ' entry.
            If newVchForm(VFindex).myBook = "RC" Or newVchForm(VFindex).myBook = "RV" Then
                Update_Voucher_ReverseCharge()
                Exit Sub

            End If
            txtPartyAmount.Enabled = True
            txtPartyAmount.Focus()
        ElseIf e.KeyCode = Keys.PageUp Then
            DGV.Enabled = False
            modifyHeader = True
            txtType.Enabled = True
            txtEntryNo.Enabled = True
            txtType.Focus()
        End If
    End Sub

    Private Sub TextUpDown()
        ' The row's offset from the first visible row is multiplied by 22 pixels, so current row 5
        ' with first visible row 2 gives a Top of 66.
        Dim myHt As Double = (DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 22
        txtCgst.Top = myHt
        txtSgst.Top = myHt
        txtTaxable.Top = myHt
        txtAmount.Top = myHt
        txtUnit.Top = myHt
        txtQty.Top = myHt
        txtTax.Top = myHt
        txtTaxType.Top = myHt
        txtHsnSac.Top = myHt
        txtAccount.Top = myHt


    End Sub

End Class
