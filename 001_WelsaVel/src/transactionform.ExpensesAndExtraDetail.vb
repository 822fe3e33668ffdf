' Handles keys and focus for the item-wise expenses panel and the item detail fields of the
' transaction form, and opens the sub-forms that collect extra detail for one item. Escape in any
' expenses field closes the panel and its shadow, clears textsOfItems, calls disabletext and
' returns focus to the grid cell named by RowIndex and myDgvCurrentCellName. Enter moves through
' the fields; Enter in the last amount field picks the next step from settings, ending in
' SaveItemInDis or a discard. Call_ExtraDetail and Call_ExtraDetailWeight hand dtSubDis and the
' current row to a sub-form and disable this form. Update_ExtraDetail then turns the matching sub
' rows into batches, and the shared focus handlers recolour fields and reformat numbers on leave.
Partial Friend Class transactionform
    Inherits Form

#Region "ItemDetailDesign"

    ''' <summary>
    ''' First amount field: Escape (27) closes the panel, Enter (13) moves to the second amount
    ''' field, and the last block lets only digits, '.' and Backspace reach the box.
    ''' </summary>
    Private Sub txtExpensesItem1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtExpensesItem1.KeyPress
        Dim KeyAsc As Short = Asc(e.KeyChar)
        If KeyAsc = 27 Then
            panelExpensesItemWise.Visible = False
            panelShadow.Visible = False
            textsOfItems = False
            Call Me.disabletext()
            DGV.Enabled = True
            ' RowIndex and myDgvCurrentCellName must still hold the row and column the user left,
            ' so focus goes back to the same grid cell.
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName) : DGV.Focus()
        End If
        If KeyAsc = 13 Then
            txtExpensesItem2.Focus()
        End If
        ' Example: 'a' is 97, above 57 and neither 46 nor 8, so e.Handled is set and the box never
        ' gets it; '.' (46) passes. Escape and Enter are outside 48 to 57 as well, so they are
        ' also marked handled after their action runs.
        If KeyAsc < 48 Or KeyAsc > 57 Then
            If KeyAsc = 46 Or KeyAsc = 8 Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Type field for the second amount: the key, the box and the choice list "LumSum,UnitWise,No"
    ''' go to ChangeTextForAll, and no digit filter is applied here. Enter moves on to the second
    ''' amount.
    ''' </summary>
    Private Sub txtExpensesItemType2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtExpensesItemType2.KeyPress
        Dim KeyAsc As Short = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAsc, txtExpensesItemType2, "LumSum,UnitWise,No")
        If KeyAsc = 27 Then
            panelExpensesItemWise.Visible = False
            panelShadow.Visible = False
            textsOfItems = False
            Call Me.disabletext()
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName) : DGV.Focus()
        End If
        If KeyAsc = 13 Then
            txtExpensesItem2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same Escape handling and digit filter as the first amount field; Enter moves to the third
    ''' amount.
    ''' </summary>
    Private Sub txtExpensesItem2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtExpensesItem2.KeyPress
        Dim KeyAsc As Short = Asc(e.KeyChar)
        If KeyAsc = 27 Then
            panelExpensesItemWise.Visible = False
            panelShadow.Visible = False
            textsOfItems = False
            Call Me.disabletext()
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName) : DGV.Focus()
        End If
        If KeyAsc = 13 Then
            txtExpensesItem3.Focus()
        End If
        If KeyAsc < 48 Or KeyAsc > 57 Then
            If KeyAsc = 46 Or KeyAsc = 8 Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Type field for the third amount, handled like the second; Enter moves to the third amount.
    ''' </summary>
    Private Sub txtExpensesItemType3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtExpensesItemType3.KeyPress
        Dim KeyAsc As Short = Asc(e.KeyChar)
        ChangeTextForAll(Me, KeyAsc, txtExpensesItemType3, "LumSum,UnitWise,No")
        If KeyAsc = 27 Then
            panelExpensesItemWise.Visible = False
            panelShadow.Visible = False
            textsOfItems = False
            Call Me.disabletext()
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName) : DGV.Focus()
        End If
        If KeyAsc = 13 Then
            txtExpensesItem3.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Last field of the panel: Enter ends the expenses entry and decides what happens next to the
    ''' item.
    ''' </summary>
    Private Sub txtExpensesItem3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtExpensesItem3.KeyPress
        Dim KeyAsc As Short = Asc(e.KeyChar)
        If KeyAsc = 27 Then
            panelExpensesItemWise.Visible = False
            panelShadow.Visible = False
            textsOfItems = False
            Call Me.disabletext()
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName) : DGV.Focus()
        End If
        If KeyAsc = 13 Then
            panelShadow.Visible = False
            panelExpensesItemWise.Visible = False
            ' Branches are tried in order and only the first match runs, so with
            ' TestReportItemWise = "A" the salesman, remark, rate-change and save steps are all
            ' skipped at this point.
            If Setting.TestReportItemWise = "A" Then
                ShadowForm.Close()
                ' ITRindex is raised before use so each report gets its own slot in
                ' newTestReportWiseForm.
                ITRindex += 1
                newTestReportWiseForm(ITRindex) = New ItemWiseTestReportForm
                newTestReportWiseForm(ITRindex).myDt = Me.testRptDt
                newTestReportWiseForm(ITRindex).myReportType = "1 Report"
                newTestReportWiseForm(ITRindex).myVoucherNo = MyVoucherNo
                newTestReportWiseForm(ITRindex).myPartyCode = MyPartyCode
                newTestReportWiseForm(ITRindex).myItemCode = MyItemCode
                ' Grid rows start at zero, so row index 0 is sent as item serial 1.
                newTestReportWiseForm(ITRindex).myItemSrno = RowIndex + 1
                newTestReportWiseForm(ITRindex).myItemName = Me.myItemName
                newTestReportWiseForm(ITRindex).myItemCodeName = Me.myItemCodeName
                newTestReportWiseForm(ITRindex).myItemBatch = Me.myItemBatch
                ShadowForm.Show() : ShadowForm.ShadoAlign(newTestReportWiseForm(ITRindex))
                newTestReportWiseForm(ITRindex).txtReportType.Focus()
                ' This form is disabled so input goes only to the opened report form.
                Me.Enabled = False
            ElseIf Setting.SalManItemWise = "B" Or (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R") And Setting.SalManItemWise = "I" Or mdistype(TFindex) = "P" And Setting.SalManItemWise = "R" Then
                Call shado("itemwise")
                Me.txtItemWiseSalMan.Focus()
            ElseIf Setting.AutoRemark <> "N" Then
                Call shado("ItemTaxDetail")
            ElseIf Setting.RateChangeSave = "Y" And Val(Me.txtItemRate.Text) <> Me.MyItemSrate Then
                Call shado("ratechange")
            ElseIf Val(Me.txtItemQty.Text) <> 0 Or Val(Me.txtItemQty1.Text) <> 0 Or Val(Me.txtItemQtyFree.Text) <> 0 Or mdistype(TFindex) = "D" And MyPartyCode = "176" Then
                Call SaveItemInDis(False)
            Else
                ' Nothing to save: checknewbatch is reset and the item fields are handed to
                ' disabletext.
                checknewbatch = 0 : Call disabletext()
            End If
        End If
        ' Same digit filter as the other amount fields.
        If KeyAsc < 48 Or KeyAsc > 57 Then
            If KeyAsc = 46 Or KeyAsc = 8 Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the sub-form for per-unit design detail of the current item; MyBatch is set to "new"
    ''' before it opens.
    ''' </summary>
    Friend Sub Call_ExtraDetail()
        MyBatch = "new"
        ' this form is not use as sub form on request b'cause of Many form links for U/s TP.1148
        ' therefore this form will be use on All three Flow Testing Form New Form Values Save After Throuh 
        ' SaveIteminDis Method function "20Nov2010"
        WaitShadow.Close()
        ' WaitShadow is closed and shown again so the shadow is fresh before the sub-form is
        ' aligned on it.
        WaitShadow.Show()
        ' myListModify picks whether the sub-form loads as "new" or "modify".
        If Me.myListModify = False Then
            SubDisForm.meLoadas = "new" ' 5 june 2010
        Else
            SubDisForm.meLoadas = "modify" ' 5 june 2010
        End If
        SubDisForm.myDt = dtSubDis
        SubDisForm.meLoadFrom = Me  ' 5 june 2010
        SubDisForm.myItemCode = MyItemCode
        ' myDisNo uses the same RowIndex + 1 key that Update_ExtraDetail filters on, so both sides
        ' point at the same sub rows.
        SubDisForm.myDisNo = RowIndex + 1
        SubDisForm.fname = "ITEM"
        SubDisForm.ftype = "DESIGN"
        SubDisForm.meTop = Me.panelItemDetail.Top
        ' Val gives 0 for empty or non-numeric quantity text.
        SubDisForm.myRow = Val(txtItemQty.Text)
        WaitShadow.ShadoAlign(SubDisForm)
        SubDisForm.DGV.Focus()
        ' Disabled last, after focus is placed in the sub-form grid.
        Me.Enabled = False
    End Sub
    ''' <summary>
    ''' Saves the item, then for each sub row of this item and row, sorted by sno, uses info1 as
    ''' batch and barcode, adds an AutoBatchTable row and calls update_batch. Example: three sub
    ''' rows give three batches, each qty 1 and free 0. The item is saved again with True, and the
    ''' calling form gets focus on the next row's billname cell.
    ''' </summary>
    Public Sub Update_ExtraDetail()
        Try
            SaveItemInDis(False)
            Call ShadowForm2.Close() : batchaddform.Visible = False
            ' Builds a DataTable filter; item code 101 on row index 2 gives "code=101 and
            ' disno=3". The code is joined without quotes, so it is read as a number.
            Dim MySelect As String = "code=" & MyItemCode & " and disno=" & RowIndex + 1
            Dim myFilterRows() As DataRow = Me.dtSubDis.Select(MySelect, "sno")
            For Each thisRow As DataRow In myFilterRows
                batchaddform.txtBatch.Text = thisRow.Item("info1")
                batchaddform.txtBarcode.Text = thisRow.Item("info1")
                ' Each new row is the last one, so Rows.Count - 1 addresses it for the four fields
                ' set below.
                Me.AutoBatchTable.Rows.Add()
                Me.AutoBatchTable.Rows(Me.AutoBatchTable.Rows.Count - 1).Item("batch") = thisRow.Item("info1")
                Me.AutoBatchTable.Rows(Me.AutoBatchTable.Rows.Count - 1).Item("code") = MyItemCode
                Me.AutoBatchTable.Rows(Me.AutoBatchTable.Rows.Count - 1).Item("qty") = "1"
                Me.AutoBatchTable.Rows(Me.AutoBatchTable.Rows.Count - 1).Item("free") = "0"
                batchaddform.update_batch()
            Next thisRow
            batchaddform.Close()
            Call SaveItemInDis(True)
            Call ShadowForm2.Close() : Call batchaddform.Close()
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).RowIndex + 1).Cells("billname")
            newTranForm(TFindex).DGV.Focus()
            ' MyBatch is cleared so the next item does not start in "new" batch mode.
            newTranForm(TFindex).MyBatch = ""

        Catch ex As Exception
            ' Any failure is shown with its message; steps that already ran are not rolled back.
            MsgBox("Error in Updating extra detail" & vbNewLine & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Weight variant of Call_ExtraDetail: fills MandiBagQtyForm the same way but disables this
    ''' form first and titles the sub-form with the item name.
    ''' </summary>
    Friend Sub Call_ExtraDetailWeight()
        ' this form is not use as sub form on request b'cause of Many form links for U/s TP.1148
        ' therefore this form will be use on All three Flow Testing Form New Form Values Save After 
        ' SaveIteminDis Method function "20Nov2010"
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        If Me.myListModify = False Then
            MandiBagQtyForm.meLoadas = "new" ' 5 june 2010
        Else
            MandiBagQtyForm.meLoadas = "modify" ' 5 june 2010
        End If
        MandiBagQtyForm.myDt = dtSubDis
        MandiBagQtyForm.meLoadFrom = Me  ' 5 june 2010
        MandiBagQtyForm.myItemCode = MyItemCode
        MandiBagQtyForm.myDisNo = RowIndex + 1
        MandiBagQtyForm.fname = "ITEM"
        MandiBagQtyForm.ftype = "DESIGN"
        MandiBagQtyForm.meTop = Me.panelItemDetail.Top
        MandiBagQtyForm.myRow = Val(txtItemQty.Text)
        MandiBagQtyForm.lblTitle.Text = "WEIGHT: " & txtItemName.Text
        WaitShadow.ShadoAlign(MandiBagQtyForm)
        ' Starts entry in the first row's second column, so the sub-form grid needs at least one
        ' row and two columns here.
        MandiBagQtyForm.DGV.CurrentCell = MandiBagQtyForm.DGV.Rows(0).Cells(1)
        MandiBagQtyForm.DGV.Focus()
    End Sub
    ''' <summary>
    ''' Sender is typed Object, so BackColor and ForeColor are resolved at run time through late
    ''' binding.
    ''' </summary>
    Private Sub Text10_Enter(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtItemName.Enter, txtItemCode.Enter
        Sender.BackColor = colorMybaseSelectedBack : Sender.ForeColor = colorMybaseSelectedFore
    End Sub
    ''' <summary>
    ''' Highlights the focused item field; most fields hook GotFocus, while the size fields hook
    ''' Enter.
    ''' </summary>
    Private Sub TextOfItems_Enter(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtItemQty.GotFocus, txtItemQtyFree.GotFocus, txtItemRate.GotFocus, txtItemDis1.GotFocus, txtItemAmount.GotFocus, txtItemDis2.GotFocus, txtItemQty1.GotFocus, txtItemExpMonth.GotFocus, txtItemMfgMonth.GotFocus, txtItemBatch.GotFocus, txtAdd.GotFocus, txtAxis.GotFocus, txtCyl.GotFocus, txtSph.GotFocus, txtVDis2.GotFocus, txtVDis1.GotFocus, txtLength.Enter, txtHeight.Enter, txtWidth.Enter, txtPcs.Enter, txtItemWiseSalMan.GotFocus, txtVDisType1.GotFocus, txtVDisType2.GotFocus, txtExpensesItem3.GotFocus, txtExpensesItemType3.GotFocus, txtExpensesItem2.GotFocus, txtExpensesItemType2.GotFocus, txtExpensesItemType1.GotFocus, txtExpensesItem1.GotFocus, txtItemBatchMRP.GotFocus, txtItemCost.GotFocus
        Sender.BackColor = colorMybaseSelectedBack : Sender.ForeColor = colorMybaseSelectedFore
    End Sub
    ''' <summary>
    ''' Restores base colours for name, code, lens and size fields without reformatting their text.
    ''' </summary>
    Private Sub txtItemCodeANDName_Leave(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtItemName.Leave, txtItemCode.Leave, txtAdd.Leave, txtAxis.Leave, txtCyl.Leave, txtSph.Leave, txtLength.Leave, txtHeight.Leave, txtWidth.Leave, txtPcs.Leave, txtItemWiseSalMan.Leave
        Sender.BackColor = colorMybaseBack : Sender.ForeColor = colorMybaseTextFore
    End Sub
    ''' <summary>
    ''' Restores colours, clears lblInformation and reformats numeric fields; batch, month,
    ''' discount-type and expense-type fields keep their text.
    ''' </summary>
    Private Sub Text5_Leave(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles txtItemQty.LostFocus, txtItemQtyFree.LostFocus, txtItemDis1.LostFocus, txtItemAmount.LostFocus, txtItemDis2.LostFocus, txtItemQty1.LostFocus, txtItemExpMonth.LostFocus, txtItemMfgMonth.LostFocus, txtItemBatch.LostFocus, txtVDis2.LostFocus, txtVDis1.LostFocus, txtVDisType1.LostFocus, txtVDisType2.LostFocus, txtExpensesItem3.LostFocus, txtExpensesItemType3.LostFocus, txtExpensesItem2.LostFocus, txtExpensesItemType2.LostFocus, txtExpensesItemType1.LostFocus, txtExpensesItem1.LostFocus, txtItemBatchMRP.LostFocus
        Sender.BackColor = colorMybaseBack : Sender.ForeColor = colorMybaseTextFore
        lblInformation.Text = ""
        If Not (Sender.name = "txtItemBatch" Or Sender.name = "txtItemBatchColor" Or Sender.name = "txtItemExpMonth" Or Sender.name = "txtItemExpYear" _
        Or Sender.name = "txtItemMfgMonth" Or Sender.name = "txtItemMfgYear" Or Sender.name = "txtVDisType1" Or Sender.name = "txtVDisType2" Or Sender.name = txtExpensesItemType1.Name Or Sender.name = txtExpensesItemType2.Name Or Sender.name = txtExpensesItemType3.Name) Then
            If Sender.name = "txtItemQty" Or Sender.Name = "txtItemQty1" Or Sender.Name = "txtItemQtyFree" Then
                ' Quantities are reformatted only for decimal items; with DeciStock 3, "2" becomes
                ' "2.000".
                If myItemDecimal = "Yes" Then
                    Sender.Text = Format(Val(Sender.Text), "0." & New String("0", Setting.DeciStock))
                End If
            ElseIf Sender.name = "txtItemDis1" Or Sender.Name = "txtItemDis2" Then
                ' Discounts use myDecimalDiscount places; every other numeric field uses
                ' Setting.Deci.
                Sender.Text = Format(Val(Sender.Text), "0." & New String("0", myDecimalDiscount))
            Else : Sender.text = Format(Val(Sender.Text), "0." & New String("0", Setting.Deci))
            End If
        End If
        ' With Withitemintransaction = "M" the batch text is treated as a number and formatted to
        ' Setting.Deci places.
        If Sender.name = "txtItemBatch" And Setting.Withitemintransaction = "M" Then
            Sender.Text = Format(Val(Sender.Text), "0." & New String("0", Setting.Deci))
        End If
        If Sender.name = "txtItemExpMonth" And Sender.Text.Trim.Length > 0 Or Sender.name = "txtItemMfgMonth" And Sender.Text.Trim.Length > 0 Then
        End If
        ' Volume discount fields take the panel's background, overriding the base colour set at
        ' the top of this handler.
        txtVDis1.BackColor = panelVolumeDis.BackColor : txtVDis2.BackColor = panelVolumeDis.BackColor
        txtVDisType1.BackColor = panelVolumeDis.BackColor : txtVDisType2.BackColor = panelVolumeDis.BackColor

        ' A pending Insert is consumed once: PageDown is sent, the flag is cleared and
        ' KeyBoardNumber is hidden.
        If PressInsert = True Then
            SendKeys.Send("{Pgdn}") : PressInsert = False
            KeyBoardNumber.Visible = False
        End If
    End Sub

#End Region

End Class
