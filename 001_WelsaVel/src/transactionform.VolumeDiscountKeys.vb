' Handles keystrokes in the volume-discount boxes and the item-wise salesman box during item
' entry, and decides which follow-up step opens after an item's discount is entered. Escape in a
' discount box abandons the entry and returns to the grid cell recorded in RowIndex and
' myDgvCurrentCellName. Enter walks a fixed priority chain set by Setting values and the voucher
' type in mdistype(TFindex): second volume discount, item-wise expenses, test report form,
' salesman prompt, shado("ItemTaxDetail"), rate-change prompt, and then SaveItemInDis or a reset.
' Each step that opens another panel or form ends the handler there. txtItemWiseSalMan_KeyDown
' resumes the chain after the salesman prompt.
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the typed character's code once into KeyAsc, acts on Escape (27), Enter (13) and 38,
    ''' and then filters what may reach the box.
    ''' </summary>
    Private Sub txtVDis1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtVDis1.KeyPress
        Dim KeyAsc As Short = 0
        KeyAsc = Asc(e.KeyChar)
        ' Escape cancels the item: it hides both overlays, clears textsOfItems, runs disabletext
        ' and puts the grid back on its saved cell. That restore needs RowIndex to be a valid row
        ' of DGV and myDgvCurrentCellName an existing column, or the DataGridView indexer throws.
        If KeyAsc = 27 Then
            panelVolumeDis.Visible = False
            panelShadow.Visible = False
            textsOfItems = False
            disabletext()
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()
        ElseIf KeyAsc = 13 Then
            ' With a second volume discount enabled, Enter only moves to txtVDis2, and the rest of
            ' the chain runs from that box's Enter. Otherwise the expenses panel opens when
            ' ItemWiseExpensesAsk matches this voucher type: "S" only for type S, "I" for S, R, W,
            ' O or L, "P" only for P, and "R" for P, B, Q, C or D.
            If Setting.VolumeDis2 <> "N" Then
                shado("Volume")
                panelVolumeDis.Visible = True
                txtVDis2.Focus()
            ElseIf Setting.ItemWiseExpensesAsk <> "N" And (Setting.ItemWiseExpensesAsk = "Y" Or
            (Setting.ItemWiseExpensesAsk = "S" And mdistype(TFindex) = "S") Or
            (Setting.ItemWiseExpensesAsk = "I" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or
            (Setting.ItemWiseExpensesAsk = "P" And mdistype(TFindex) = "P") Or
            (Setting.ItemWiseExpensesAsk = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D"))) Then
                ' Hides the volume panel and its shadow before handing over to the expenses step.
                panelVolumeDis.Visible = False
                panelShadow.Visible = False
                shado("expensesItemWise")
                txtExpensesItem1.Focus()
            Else
                panelShadow.Visible = False
                panelVolumeDis.Visible = False
                ' Mode "A" opens a new ItemWiseTestReportForm for this line. ITRindex is raised
                ' first, so the form goes into a fresh slot of newTestReportWiseForm. myItemSrno
                ' turns the zero-based grid row into a one-based serial, so RowIndex 2 gives item
                ' 3. The transaction form stays disabled while the report form has focus.
                If Setting.TestReportItemWise = "A" Then
                    ShadowForm.Close()
                    ITRindex += 1
                    newTestReportWiseForm(ITRindex) = New ItemWiseTestReportForm
                    newTestReportWiseForm(ITRindex).myDt = testRptDt
                    newTestReportWiseForm(ITRindex).myReportType = "1 Report"
                    newTestReportWiseForm(ITRindex).myVoucherNo = MyVoucherNo
                    newTestReportWiseForm(ITRindex).myPartyCode = MyPartyCode
                    newTestReportWiseForm(ITRindex).myItemCode = MyItemCode
                    newTestReportWiseForm(ITRindex).myItemSrno = RowIndex + 1
                    newTestReportWiseForm(ITRindex).myItemName = myItemName
                    newTestReportWiseForm(ITRindex).myItemCodeName = myItemCodeName
                    newTestReportWiseForm(ITRindex).myItemBatch = myItemBatch
                    ShadowForm.Show()
                    ShadowForm.ShadoAlign(newTestReportWiseForm(ITRindex))
                    newTestReportWiseForm(ITRindex).txtReportType.Focus()
                    Me.Enabled = False
                ElseIf Setting.SalManItemWise = "B" Or ((mdistype(TFindex) = "S" Or mdistype(TFindex) = "R") And Setting.SalManItemWise = "I") Or (mdistype(TFindex) = "P" And Setting.SalManItemWise = "R") Then
                    shado("itemwise")
                    txtItemWiseSalMan.Focus()
                ElseIf Setting.AutoRemark <> "N" Then
                    shado("ItemTaxDetail")
                ElseIf Setting.RateChangeSave = "Y" And Not Val(txtItemRate.Text) = MyItemSrate Then
                    shado("ratechange")
                ElseIf Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Or (mdistype(TFindex) = "D" And MyPartyCode = "176") Then
                    ' A line is saved only when at least one of the three quantities is non-zero,
                    ' or for voucher type "D" with party "176". Val reads blank or
                    ' non-numeric text as 0.
                    SaveItemInDis(False)
                Else
                    ' With nothing to save, checknewbatch is reset to 0 and disabletext runs.
                    checknewbatch = 0
                    disabletext()
                End If
            End If
        ElseIf KeyAsc = 38 Then
            ' Code 38 moves focus back to txtVDisType1.
            txtVDisType1.Focus()
        End If
        ' This runs after the branches above, so Enter and Escape are also swallowed once they are
        ' handled. Only 0-9 (Keys.D0 to Keys.D9 equal character codes 48 to 57), '.' (46) and
        ' Backspace get through. For example, 'a' (97) becomes 0, and e.Handled keeps it out of
        ' the box.
        If (KeyAsc < Keys.D0 Or KeyAsc > Keys.D9) And KeyAsc <> 46 And KeyAsc <> Keys.Back Then KeyAsc = 0
        If KeyAsc = 0 Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Passes each key to ChangeTextForAll with the choices LumSum, UnitWise and No before acting
    ''' on it. Unlike the amount boxes, this box has no digit filter.
    ''' </summary>
    Private Sub txtVDisType2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtVDisType2.KeyPress
        Dim KeyAsc As Short = 0
        KeyAsc = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAsc, txtVDisType2, "LumSum,UnitWise,No")
        If KeyAsc = 27 Then
            panelVolumeDis.Visible = False
            panelShadow.Visible = False
            textsOfItems = False
            disabletext()
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()
        ElseIf KeyAsc = 13 Then
            txtVDis2.Focus()
        ElseIf KeyAsc = 38 Then
            ' Going back from the second type box lands on the first volume-type box when it is
            ' enabled. Otherwise it lands on the last enabled item discount box according to
            ' ItemDisc ("2" or "1"), or else on the rate box.
            If Setting.VolumeDis1 <> "N" Then
                txtVDisType1.Focus()
            Else
                If Setting.ItemDisc = "2" Then
                    txtItemDis2.Focus()
                ElseIf Setting.ItemDisc = "1" Then
                    txtItemDis1.Focus()
                Else
                    txtItemRate.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub txtVDis2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtVDis2.KeyPress
        Dim KeyAsc As Short = 0
        KeyAsc = Asc(e.KeyChar)
        ' Escape here does the same as in txtVDis1. The Enter test below is a separate If, so 27
        ' falls through to the filter and is swallowed.
        If KeyAsc = 27 Then
            panelVolumeDis.Visible = False
            panelShadow.Visible = False
            textsOfItems = False
            disabletext()
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If
        ' Enter runs the same chain as in txtVDis1, without the step into the second discount.
        If KeyAsc = 13 Then
            ' "Y" asks for every voucher type.
            If Setting.ItemWiseExpensesAsk <> "N" And (Setting.ItemWiseExpensesAsk = "Y" Or
            (Setting.ItemWiseExpensesAsk = "S" And mdistype(TFindex) = "S") Or
            (Setting.ItemWiseExpensesAsk = "I" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or
            (Setting.ItemWiseExpensesAsk = "P" And mdistype(TFindex) = "P") Or
            (Setting.ItemWiseExpensesAsk = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D"))) Then
                panelShadow.Visible = False
                panelVolumeDis.Visible = False
                shado("expensesItemWise")
                txtExpensesItem1.Focus()
            Else
                panelShadow.Visible = False
                panelVolumeDis.Visible = False
                If Setting.TestReportItemWise = "A" Then
                    ShadowForm.Close()
                    ITRindex += 1
                    newTestReportWiseForm(ITRindex) = New ItemWiseTestReportForm
                    newTestReportWiseForm(ITRindex).myDt = testRptDt
                    newTestReportWiseForm(ITRindex).myReportType = "1 Report"
                    newTestReportWiseForm(ITRindex).myVoucherNo = MyVoucherNo
                    newTestReportWiseForm(ITRindex).myPartyCode = MyPartyCode
                    newTestReportWiseForm(ITRindex).myItemCode = MyItemCode
                    newTestReportWiseForm(ITRindex).myItemSrno = RowIndex + 1
                    newTestReportWiseForm(ITRindex).myItemName = myItemName
                    newTestReportWiseForm(ITRindex).myItemCodeName = myItemCodeName
                    newTestReportWiseForm(ITRindex).myItemBatch = myItemBatch
                    ShadowForm.Show()
                    ShadowForm.ShadoAlign(newTestReportWiseForm(ITRindex))
                    newTestReportWiseForm(ITRindex).txtReportType.Focus()
                    Me.Enabled = False
                ElseIf Setting.SalManItemWise = "B" Or ((mdistype(TFindex) = "S" Or mdistype(TFindex) = "R") And Setting.SalManItemWise = "I") Or (mdistype(TFindex) = "P" And Setting.SalManItemWise = "R") Then
                    shado("itemwise")
                    txtItemWiseSalMan.Focus()
                ElseIf Setting.AutoRemark <> "N" Then
                    shado("ItemTaxDetail")
                ElseIf Setting.RateChangeSave = "Y" And Not Val(txtItemRate.Text) = MyItemSrate Then
                    shado("ratechange")
                ElseIf Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Or (mdistype(TFindex) = "D" And MyPartyCode = "176") Then
                    SaveItemInDis(False)
                Else
                    checknewbatch = 0
                    disabletext()
                End If
            End If
        ElseIf KeyAsc = 38 Then
            txtVDisType2.Focus()
        End If
        ' Same digit, '.' and Backspace filter as in txtVDis1.
        If (KeyAsc < Keys.D0 Or KeyAsc > Keys.D9) And KeyAsc <> 46 And KeyAsc <> Keys.Back Then KeyAsc = 0
        If KeyAsc = 0 Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Works on KeyDown with Keys values instead of character codes. The "YES" test is an exact
    ''' match, so any other text, including "NO" or a blank box, opens the salesman picker instead
    ''' of continuing.
    ''' </summary>
    Private Sub txtItemWiseSalMan_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItemWiseSalMan.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtItemWiseSalMan, "YES,NO")
        If e.KeyCode = Keys.Enter Then
            ' "YES" continues with the steps after the salesman prompt. The branches that open
            ' another form or prompt exit at once and leave panelItemWise visible.
            If txtItemWiseSalMan.Text = "YES" Then
                If Setting.TestReportItemWise = "A" Then
                    ShadowForm.Close()
                    ITRindex += 1
                    newTestReportWiseForm(ITRindex) = New ItemWiseTestReportForm
                    newTestReportWiseForm(ITRindex).myDt = testRptDt
                    newTestReportWiseForm(ITRindex).myReportType = "1 Report"
                    newTestReportWiseForm(ITRindex).myVoucherNo = MyVoucherNo
                    newTestReportWiseForm(ITRindex).myPartyCode = MyPartyCode
                    newTestReportWiseForm(ITRindex).myItemCode = MyItemCode
                    newTestReportWiseForm(ITRindex).myItemSrno = RowIndex + 1
                    newTestReportWiseForm(ITRindex).myItemName = myItemName
                    newTestReportWiseForm(ITRindex).myItemCodeName = myItemCodeName
                    newTestReportWiseForm(ITRindex).myItemBatch = myItemBatch
                    ShadowForm.Show()
                    ShadowForm.ShadoAlign(newTestReportWiseForm(ITRindex))
                    newTestReportWiseForm(ITRindex).txtReportType.Focus()
                    Me.Enabled = False
                    Exit Sub
                ElseIf Setting.AutoRemark <> "N" Then
                    shado("ItemTaxDetail")
                    Exit Sub
                ElseIf Setting.RateChangeSave = "Y" And Not Val(txtItemRate.Text) = MyItemSrate Then
                    shado("ratechange")
                    Exit Sub
                ElseIf Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Or (mdistype(TFindex) = "D" And MyPartyCode = "176") Then
                    SaveItemInDis(False)
                Else
                    checknewbatch = 0
                    disabletext()
                End If
                ' Reached only after a save or a reset; it hides the salesman panel and returns
                ' focus to the grid.
                panelItemWise.Visible = False
                panelShadow.Visible = False
                DGV.Focus()
            Else
                ' The picker opens through ShadowForm3 with meLoadAs set to "transactionItemWise",
                ' and the transaction form is disabled while it is shown.
                Me.Enabled = False
                Me.Focus()
                ShadowForm3.Close()
                ShadowForm3.Show()
                SalesManForm.meLoadAs = "transactionItemWise"
                ShadowForm3.ShadoAlign(SalesManForm)
                SalesManForm.DGV.Focus()
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape skips the salesman choice but still runs the later steps. It has no
            ' AutoRemark step and no exception for voucher type "D" with party "176", so here a
            ' line with all three quantities at zero is not saved.
            If Setting.TestReportItemWise = "A" Then
                ShadowForm.Close()
                ITRindex += 1
                newTestReportWiseForm(ITRindex) = New ItemWiseTestReportForm
                newTestReportWiseForm(ITRindex).myDt = testRptDt
                newTestReportWiseForm(ITRindex).myReportType = "1 Report"
                newTestReportWiseForm(ITRindex).myVoucherNo = MyVoucherNo
                newTestReportWiseForm(ITRindex).myPartyCode = MyPartyCode
                newTestReportWiseForm(ITRindex).myItemCode = MyItemCode
                newTestReportWiseForm(ITRindex).myItemSrno = RowIndex + 1
                newTestReportWiseForm(ITRindex).myItemName = myItemName
                newTestReportWiseForm(ITRindex).myItemCodeName = myItemCodeName
                newTestReportWiseForm(ITRindex).myItemBatch = myItemBatch
                ShadowForm.Show()
                ShadowForm.ShadoAlign(newTestReportWiseForm(ITRindex))
                newTestReportWiseForm(ITRindex).txtReportType.Focus()
                Me.Enabled = False
                Exit Sub
            ElseIf Setting.RateChangeSave = "Y" And Not Val(txtItemRate.Text) = MyItemSrate Then
                shado("ratechange")
                Exit Sub
            ElseIf Val(txtItemQty.Text) <> 0 Or Val(txtItemQty1.Text) <> 0 Or Val(txtItemQtyFree.Text) <> 0 Then
                SaveItemInDis(False)
            Else
                checknewbatch = 0
                disabletext()
            End If
            panelItemWise.Visible = False
            panelShadow.Visible = False
            ' Unlike the Enter path, Escape re-enables DGV before focusing it.
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

End Class
