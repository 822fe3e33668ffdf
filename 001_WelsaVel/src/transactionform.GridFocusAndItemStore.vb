' Handles mouse, focus and keyboard behaviour for the transaction form's grid and its item-entry
' text boxes. Wheel scrolling moves the grid's first visible row by the system scroll-line count,
' puts the current cell on that row and reruns the selection handler. Entering and leaving the
' grid swap its selection colours and show or hide the command panel. Ask_ItemWiseStore opens the
' store panel when the store settings call for it. One shared key handler moves focus backwards on
' Up, opens the register, tax-detail and batch panels on hotkeys, saves on PageDown, and finally
' passes every key to JetLoad_KeyDown.
Imports System.Data.OleDb
Partial Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only whole notches of +120 or -120 change the index; any other Delta leaves it as is, but
    ''' the current cell and selection handler are still reset. Example: first visible row 10 with 3
    ''' lines per notch, one notch up gives Max(0, 7) = 7; from row 1 it gives Max(0, -2) = 0.
    ''' </summary>
    Private Sub DGV_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV.MouseWheel
        Dim CurRow As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim MouseScrollStep As Integer = SystemInformation.MouseWheelScrollLines
        ' When every row already fits on screen, nothing at all happens, so the current cell stays
        ' where it was.
        If DGV.DisplayedRowCount(True) < DGV.Rows.Count Then
            Select Case e.Delta
                Case 120 '1 Step Scroll Up

                    DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, CurRow - MouseScrollStep)
                Case -120 '1 Step Scroll Down

                    ' The index is clamped to the last row: with 50 rows, first row 48 and 3 lines
                    ' per notch, Min(49, 51) = 49.
                    DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.Rows.Count - 1, CurRow + MouseScrollStep)
            End Select
            ' The current cell follows the top visible row in the column named by
            ' myDgvCurrentCellName, and the selection handler is then called directly so its work
            ' runs for that row.
            DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()
            DGV_SelectionChanged(DGV, New System.EventArgs)
        End If

    End Sub
    ''' <summary>
    ''' While the grid is unfocused, selected cells take the form's background colour and the
    ''' command panel is hidden; DGV_Enter puts the highlight colours back.
    ''' </summary>
    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseTextFore
        panelCommand.Visible = False

    End Sub
    ''' <summary>
    ''' Entering the grid also writes its hotkey list to the MDI status strip.
    ''' </summary>
    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseSelectedFore
        MainMdi.ssCommand.Text = "F2=NEW, F3=MODIFY, F4=PARTY LEDGER, F6=GoP, F10=SUMMERY, Ctrl+L=Load Pending, Ctrl+O=Calcul, Ctrl+T=Other"
        panelCommand.Visible = True

    End Sub
    Private Sub DGV_EnabledChanged(sender As Object, e As EventArgs) Handles DGV.EnabledChanged
        If DGV.Enabled = False And panelHeader.Enabled = True Then
        End If

    End Sub
    ''' <summary>
    ''' Nothing happens unless the store is not "01", StoreAsk is "E", and either auto selection is
    ''' "N" or the document type is not "S". Type "L" with party "165" also shows the destination
    ''' store and keeps any source store already typed. Every other case overwrites the source store
    ''' name and hides the destination field.
    ''' </summary>
    Private Sub Ask_ItemWiseStore()
        If Not Setting.Store = "01" And Setting.StoreAsk = "E" And (Setting.StoreItemWise_AutoSelection = "N" Or Not mdistype(TFindex) = "S") Then
            If mdistype(TFindex) = "L" And MyPartyCode = "165" Then
                shado("Store")
                panelStore.Visible = True
                If txtStoreFrom.Text.Length = 0 Then
                    ' The default comes from UserPower.Godwon unless that is "Z", in which case
                    ' "A" is used; a value already in myStoreFrom is kept across calls.
                    If myStoreFrom = Nothing Then
                        myStoreFrom = CStr(IIf(Not UserPower.Godwon = "Z", UserPower.Godwon, "A"))
                    End If
                    txtStoreFrom.Text = GetStoreName(myStoreFrom)
                End If

                txtStoreFrom.Focus()
                Label21.Visible = True
                txtStoreTo.Visible = True
            Else
                shado("Store")
                panelStore.Visible = True
                If myStoreFrom = Nothing Then
                    myStoreFrom = CStr(IIf(Not UserPower.Godwon = "Z", UserPower.Godwon, "A"))
                End If
                txtStoreFrom.Text = GetStoreName(myStoreFrom)
                txtStoreFrom.Focus()
                Label21.Visible = False
                txtStoreTo.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Many branches compare sender.Name with literal strings such as "txtVDis2", so these literals
    ''' must match the control names exactly for the routing to work.
    ''' </summary>
    Private Sub txtItemText_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItemQty.KeyDown, txtItemQtyFree.KeyDown, txtItemRate.KeyDown, txtItemDis1.KeyDown, txtItemAmount.KeyDown, txtItemDis2.KeyDown, txtItemQty1.KeyDown, txtItemExpMonth.KeyDown, txtItemMfgMonth.KeyDown, txtItemBatch.KeyDown, txtAdd.KeyDown, txtAxis.KeyDown, txtCyl.KeyDown, txtSph.KeyDown, txtVDis2.KeyDown, txtVDis1.KeyDown, txtLength.KeyDown, txtHeight.KeyDown, txtWidth.KeyDown, txtPcs.KeyDown, txtVDisType1.KeyDown, txtVDisType2.KeyDown, txtExpensesItem3.KeyDown, txtExpensesItemType3.KeyDown, txtExpensesItem2.KeyDown, txtExpensesItemType2.KeyDown, txtExpensesItemType1.KeyDown, txtExpensesItem1.KeyDown, txtItemBatchMRP.KeyDown, txtItemCost.KeyDown
        If e.KeyCode = Keys.F4 Then
            ' The box that raised F4 is recorded before the register panel opens and item detail
            ' is disabled.
            Press_F4_Where = sender
            shado("ItemRegister")
            panelItemDetail.Enabled = False
            panelItemRegister.Visible = True
            btnItem_Register_SalesDetail.Focus()
        End If
        ' Up moves focus backwards through the entry order. Where the target depends on settings,
        ' ItemDisc "2" goes to the second discount, "1" to the first, and anything else to the
        ' rate.
        If e.KeyCode = Keys.Up Then
            If sender.Name = txtItemAmount.Name Then
                If setting.ItemDisc = "2" Then
                    txtItemDis2.Focus()
                ElseIf setting.ItemDisc = "1" Then
                    txtItemDis1.Focus()
                Else
                    txtItemRate.Focus()
                End If
            ElseIf sender.Name = txtExpensesItem3.Name Then
                txtExpensesItemType3.Focus()
            ElseIf sender.Name = txtItemCost.Name Then
                txtItemRate.Focus()
            ElseIf sender.Name = txtExpensesItemType3.Name Then
                txtExpensesItem2.Focus()

            ElseIf sender.Name = txtExpensesItem2.Name Then
                txtExpensesItemType2.Focus()
            ElseIf sender.Name = txtExpensesItemType2.Name Then
                txtExpensesItem1.Focus()
            ElseIf sender.Name = txtExpensesItem1.Name Then
                txtExpensesItemType1.Focus()
            ElseIf sender.Name = txtExpensesItemType1.Name Then
                If setting.ItemDisc = "2" Then
                    txtItemDis2.Focus()
                ElseIf setting.ItemDisc = "1" Then
                    txtItemDis1.Focus()
                Else
                    txtItemRate.Focus()
                End If
            ElseIf sender.Name = "txtVDis2" Then
                txtVDisType2.Focus()
            ElseIf sender.Name = "txtVDisType2" Then
                ' The first volume discount is skipped when VolumeDis1 is "N", so focus falls back
                ' to the discount or rate fields.
                If Not setting.VolumeDis1 = "N" Then
                    txtVDis1.Focus()
                ElseIf setting.ItemDisc = "2" Then
                    txtItemDis2.Focus()
                ElseIf setting.ItemDisc = "1" Then
                    txtItemDis1.Focus()
                Else
                    txtItemRate.Focus()
                End If
            ElseIf sender.Name = "txtVDis1" Then
                txtVDisType1.Focus()
            ElseIf sender.Name = "txtVDisType1" Then
                If setting.ItemDisc = "2" Then
                    txtItemDis2.Focus()
                ElseIf setting.ItemDisc = "1" Then
                    txtItemDis1.Focus()
                Else
                    txtItemRate.Focus()
                End If
            ElseIf sender.Name = "txtItemDis2" Then
                txtItemDis1.Focus()
            ElseIf sender.Name = "txtItemDis1" Then
                txtItemRate.Focus()
            ElseIf sender.Name = "txtItemRate" Then
                If txtItemQtyFree.Visible Then
                    txtItemQtyFree.Focus()
                Else
                    txtItemQty.Focus()
                End If
            ElseIf sender.Name = "txtItemQtyFree" Then
                txtItemQty.Focus()
            ElseIf sender.Name = "txtItemQty" Then
                ' From quantity, focus goes to the first available target in this order: second
                ' quantity, optical Add field, timber pieces, expiry, manufacture month, batch.
                ' For an OPTICALS company type with OpticalPower not "Y", focus does not move.
                If txtItemQty1.Visible Then
                    txtItemQty1.Focus()
                ElseIf InStr(comptype, "OPTICALS") > 0 Then
                    If setting.OpticalPower = "Y" Then
                        txtAdd.Focus()
                    End If
                ElseIf comptype = "TIMBER MERCHANT" Then
                    txtPcs.Focus()
                ElseIf txtItemExpMonth.Visible Then
                    txtItemExpMonth.Focus()
                ElseIf txtItemMfgMonth.Visible Then
                    txtItemMfgMonth.Focus()
                ElseIf txtItemBatch.Visible Then
                    txtItemBatch.Focus()
                End If
            ElseIf sender.Name = "txtItemQty1" Then
                If InStr(comptype, "OPTICALS") > 0 Then
                    If setting.OpticalPower = "Y" Then
                        txtAdd.Focus()
                    End If
                ElseIf txtItemExpMonth.Visible Then
                    txtItemExpMonth.Focus()
                ElseIf txtItemMfgMonth.Visible Then
                    txtItemMfgMonth.Focus()
                ElseIf txtItemBatch.Visible Then
                    txtItemBatch.Focus()
                End If
            ElseIf sender.Name = "txtItemBatch" Then
                txtItemName.Focus()
            ElseIf sender.Name = "txtItemMfgMonth" Then
                ' Manufacture month goes back to batch MRP when it is visible, otherwise to batch;
                ' if neither is visible, focus stays.
                If txtItemBatchMRP.Visible Then
                    txtItemBatchMRP.Focus()
                ElseIf txtItemBatch.Visible Then
                    txtItemBatch.Focus()
                End If
            ElseIf sender.Name = txtItemExpMonth.Name Then
                If txtItemMfgMonth.Visible Then
                    txtItemMfgMonth.Focus()
                ElseIf txtItemBatch.Visible Then
                    txtItemBatch.Focus()
                End If
            ElseIf sender.Name = txtItemBatchMRP.Name Then
                If txtItemBatch.Visible Then
                    txtItemBatch.Focus()
                Else
                    txtItemName.Focus()
                End If
            ElseIf sender.Name = "txtAdd" Then
                txtAxis.Focus()
            ElseIf sender.Name = "txtAxis" Then
                txtCyl.Focus()
            ElseIf sender.Name = "txtCyl" Then
                txtSph.Focus()
            ElseIf sender.Name = "txtPcs" Then
                txtLength.Focus()
            ElseIf sender.Name = "txtLength" Then
                txtHeight.Focus()
            ElseIf sender.Name = "txtHeight" Then
                txtWidth.Focus()
            End If
        End If
        ' D or R in a quantity, rate or discount box opens the item tax-detail panel and stores
        ' the originating box's name in myItemTaxDetailModify. D starts at the tax field and R at
        ' the first remark.
        If (e.KeyCode = Keys.D Or e.KeyCode = Keys.R) AndAlso (sender.Name = "txtItemQty" Or sender.Name = "txtItemQty1" Or sender.Name = "txtItemQtyFree" Or sender.Name = "txtItemRate" Or sender.Name = "txtItemDis1" Or sender.Name = "txtItemDis2") Then
            myItemTaxDetailModify = sender.Name
            panelItemTaxDetail.Visible = True
            If e.KeyCode = Keys.D Then
                shado("ItemTaxDetail")
                txtItemDetailTax.Focus()
            Else
                shado("ItemTaxDetailDirectRemark")
                txtItemDetailRemark1.Focus()
            End If
        End If

        ' F3 in the batch box checks whether the current item has any rows in probat. The
        ' parameter is positional because OleDb uses ? placeholders.
        If e.KeyCode = Keys.F3 And sender.Name = "txtItemBatch" Then
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            Dim strsql As String
            strsql = "select code from probat where code=?"
            Dim cmd As New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = strsql
            cmd.Parameters.AddWithValue("?", MyItemCode)
            Dim da_batch As New OleDbDataAdapter(cmd)
            Dim ds_batch As New DataSet
            ' The connection is closed in Finally even if Fill throws; the exception still
            ' propagates to the caller.
            Try
                da_batch.Fill(ds_batch, "batch")
            Finally
                cn.Close()
            End Try
            ' If batches exist, this form is disabled and Batchform is loaded with the item, store
            ' and rate source. It then searches for the typed batch text, the search label is
            ' cleared, and focus goes to its grid. With no batches, the entry is treated as a new
            ' batch and item detail is refreshed with the item's group and category.
            If ds_batch.Tables("batch").Rows.Count > 0 Then
                Me.Enabled = False
                Me.Focus()
                newTranForm(TFindex).MyBatch = "old"
                newTranForm(TFindex).Visible = True
                newTranForm(TFindex).MyItemCode = MyItemCode
                newTranForm(TFindex).myItemName = myItemName
                ShadowForm1.Close()
                ShadowForm1.Show()
                Batchform.myItemCode = MyItemCode
                Batchform.myItemName = myItemName
                Batchform.myStore = myStoreFrom
                Batchform.meBalanceOnly = "no"

                Batchform.meLoadFrom = "transaction"
                ' Document types P, B, Q, C and D load rates as "Pur.Rate"; every other type uses
                ' MyPartyRate.
                If mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Then
                    Batchform.myLoadRate = "Pur.Rate"
                Else
                    Batchform.myLoadRate = MyPartyRate
                End If
                ShadowForm1.ShadoAlign(Batchform)
                Batchform.lblSearch.Text = txtItemBatch.Text
                Batchform.DirectSearch()
                Batchform.lblSearch.Text = ""
                Batchform.DGV.Focus()
            Else
                Batchform.Close()
                ShadowForm.Close()
                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).MyItemCode = MyItemCode
                newTranForm(TFindex).MyItemGroup = MyItem.Gcode
                newTranForm(TFindex).MyItemCat = MyItemCat
                newTranForm(TFindex).MyBatch = "new"
                newTranForm(TFindex).update_itemdetail(False)
            End If
        End If
        ' PageDown in any box except batch saves the item through SaveItemInDis(False). Before
        ' that, if the user may decrease sales rates and the key came from the rate box, focus
        ' moves to the first discount.
        If e.KeyCode = Keys.PageDown And sender.Name <> "txtItemBatch" Then
            If UserPower.UserCanDecreaseSalesRate = "Y" Then
                If sender.Name = "txtItemRate" Then
                    txtItemDis1.Focus()
                End If
            End If
            SaveItemInDis(False)

        End If
        ' Every key, including those handled above, is finally passed to JetLoad_KeyDown along
        ' with this form.
        JetLoad_KeyDown(e.KeyCode, sender, Me)
    End Sub

End Class
