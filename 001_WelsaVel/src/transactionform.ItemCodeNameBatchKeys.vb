' Handles keyboard navigation through the item-entry text boxes of a transaction form: item code,
' item name, batch, batch MRP, manufacture date and expiry date. In each handler, Escape abandons
' the entry and returns focus to the grid. Enter moves focus to the next field that the Setting
' flags and the transaction type (mdistype(TFindex)) call for, so the order item → batch → MRP →
' mfg → expiry → colour → quantity can be switched piece by piece. On the way, Enter may open the
' item-list or batch-picker forms, look up the code or existing batches, reprice the line from
' MRP, or derive an expiry date. Several boxes also swallow every key except digits, '.' and
' backspace.
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Security.AccessControl
Imports System.Speech.Synthesis
Partial Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter on the code box does one of four things. A "+n" entry sets the last line's quantity.
    ''' If the name box is already filled, focus moves into it. A blank code opens the item list.
    ''' Any other code is looked up. When LimitedItemsInSales is True, the list and lookup branches
    ''' do nothing.
    ''' </summary>
    Private Sub txtItemCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemCode.KeyPress
        Dim myKeyAsciiB As Short = Asc(e.KeyChar)
        If myKeyAsciiB = System.Windows.Forms.Keys.Escape Then
            Me.textsOfItems = False
            disabletext()
            DGV.Enabled = True
            ' Escape here returns to the last grid row, while the other boxes return to RowIndex.
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(Me.myDgvCurrentCellName)
            DGV.Focus()

        End If
        If myKeyAsciiB = System.Windows.Forms.Keys.Enter Then
            ' A "+n" entry with n > 0 overrides the quantity. For example, "+5" writes 5 into qty
            ' of the last dtDis row, then totals and list are refreshed and the grid moves to the
            ' row after RowIndex. "+0" or "+abc" give Val ≤ 0 and fall through to normal handling.
            If Mid$(txtItemCode.Text, 1, 1) = "+" AndAlso Val(Mid$(txtItemCode.Text, 2, 50)) > 0 Then

                ' The bounds give two passes that both write the same last row, so the net effect
                ' is one assignment.
                For i As Integer = dtDis.Rows.Count - 1 To dtDis.Rows.Count
                    dtDis.Rows(dtDis.Rows.Count - 1).Item("qty") = Val(Mid$(txtItemCode.Text, 2, 50))
                Next
                Bill_Calculations()
                list1_refresh("ALL")
                DGV.CurrentCell = DGV.Rows(RowIndex + 1).Cells(Me.myDgvCurrentCellName)
                DGV.Focus()
            Else

                ' A name already present means an item is loaded, so Enter just moves into the
                ' name box.
                If txtItemName.Text <> "" Then

                    txtItemName.Focus()
                Else
                    If LimitedItemsInSales = True Then
                    Else
                        ' For a blank code, the transaction form is disabled and the item list
                        ' opens in "transaction" mode with the party rate and GST flag, so the
                        ' user picks from the list instead.
                        If txtItemCode.Text.Length = 0 Then
                            newTranForm(TFindex).Enabled = False
                            newTranForm(TFindex).Focus()
                            newItemListForm(ifIndex).meLoadAs = "transaction"

                            ' For sales with item-wise store auto-selection, the list is not given
                            ' a store. Otherwise it gets this form's source store.
                            If mdistype(TFindex) = "S" And Setting.StoreItemWise_AutoSelection = "Y" Then
                            Else
                                newItemListForm(ifIndex).myStore = Me.myStoreFrom
                                newItemListForm(ifIndex).myStoreName = txtStoreFrom.Text
                            End If

                            newItemListForm(ifIndex).myLoadRate = MyPartyRate
                            newItemListForm(ifIndex).transactionGST = meAsGst
                            newItemListForm(ifIndex).Show()
                            newItemListForm(ifIndex).AlignMe_TransactionFrom()

                            ' The list grid is loaded immediately only when StoreAsk is "E".
                            If Setting.StoreAsk = "E" Then
                                newItemListForm(ifIndex).ItemList_grid()
                            End If

                            newItemListForm(ifIndex).DGV.Focus()
                            newItemListForm(ifIndex).lblSearch.Text = ""
                        Else
                            ' SeleBRC holds a pending barcode prefix. With DLL barcode reading (or
                            ' the per-computer flag), the prefix is joined onto the code before
                            ' lookup. For example, prefix "AB" and text "123" look up "AB123",
                            ' while mytxt and myBarcodeTemprory keep "123".
                            If SeleBRC <> String.Empty Then
                                If (Setting.BarcodeReadasDLL = "Y" AndAlso barcodeComputerWiseFile = False) Or (barcodeComputerWiseFile = True AndAlso barcodeComputerWise = "Y") Then
                                    mytxt = txtItemCode.Text
                                    myBarcodeTemprory = txtItemCode.Text
                                    txtItemCode.Text = SeleBRC & txtItemCode.Text
                                    SeleBRC = String.Empty
                                    GoTo myskip
                                End If
                            End If


                            ' Otherwise the box keeps the raw code and only myBarcodeTemprory gets
                            ' the prefixed value. The prefix is cleared on every path, so it
                            ' applies to one scan only.
                            If SeleBRC <> String.Empty Then
                                mytxt = txtItemCode.Text
                                myBarcodeTemprory = SeleBRC & txtItemCode.Text
                                SeleBRC = String.Empty

                            Else
                                SeleBRC = String.Empty
                            End If

myskip:
                            ' getCodeItemDetail performs the lookup for whatever text the box now
                            ' holds.
                            getCodeItemDetail(0)


                        End If
                    End If
                End If


            End If
        End If

        ' The key is written back unchanged. Handled is set only for a NUL character.
        e.KeyChar = Chr(myKeyAsciiB)
        If myKeyAsciiB = 0 Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Enter branches on the three-character marker at the start of myItemCodeName. "###" saves the
    ''' line at once, "$$$" jumps to the rate, and "@@@" goes to batch/power or quantity. Other
    ''' items follow the batch settings.
    ''' </summary>
    Private Sub txtItemName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemName.KeyPress

        Dim myKeyAsciiB As Short = Asc(e.KeyChar)
        If myKeyAsciiB = System.Windows.Forms.Keys.Escape Then
            Me.textsOfItems = False
            disabletext()
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(Me.RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()

        End If
        If myKeyAsciiB = System.Windows.Forms.Keys.Enter Then
            ' For "@@@" and "###" items, the typed name is kept as the line's first remark.
            If Mid$(myItemCodeName & String.Empty, 1, 3) = "@@@" Or Mid$(myItemCodeName & String.Empty, 1, 3) = "###" Then
                txtItemDetailRemark1.Text = txtItemName.Text
            End If

            If Mid$(myItemCodeName & String.Empty, 1, 3) = "###" Then
                SaveItemInDis(False)

            ElseIf Mid$(myItemCodeName & String.Empty, 1, 3) = "$$$" Then
                txtItemRate.Focus()
            ElseIf Mid$(myItemCodeName & String.Empty, 1, 3) = "@@@" Then
                ' MyBatch "new" means a batch still has to be typed. Optical companies enter lens
                ' power (Sph) first when that box is shown.
                If newTranForm(TFindex).MyBatch = "new" Then
                    If InStr(comptype, "OPTICAL") > 0 Then
                        If txtSph.Visible = True Then
                            newTranForm(TFindex).txtSph.Focus()
                        Else
                            newTranForm(TFindex).txtItemBatch.Focus()
                        End If
                    Else
                        newTranForm(TFindex).txtItemBatch.Focus()
                    End If

                Else
                    newTranForm(TFindex).txtItemQty.Focus()
                End If

            ElseIf Trim(Setting.Askbatch) = "Y" And
                    (mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" And mdistype(TFindex) <> "v") _
                    Or (Trim(Setting.Askbatch) = "Y" And Setting.BatchInOrder = "Y" And (mdistype(TFindex) = "V" Or mdistype(TFindex) = "X" Or mdistype(TFindex) = "v")) Then
                ' The enclosing condition asks for a batch when Askbatch is "Y" and the type is
                ' not V, X or v. It also asks when Askbatch and BatchInOrder are both "Y" for
                ' those types; And binds tighter than Or, so these are the two alternatives. Items
                ' flagged item-wise not to ask for a batch go straight to quantity. With
                ' multi-unit billing, WaitOnUnit "1" picks the first quantity box and any other
                ' value picks the second.
                If Setting.AskItemWiseBatch = "Y" AndAlso get_ItemBatchAskItemWise(MyItemCode) = "NO" Then
                    If Setting.MultiUnitBill = "Y" Then
                        If Setting.WaitOnUnit = "1" Then
                            txtItemQty.Focus()
                        Else
                            txtItemQty1.Focus()
                        End If
                    Else
                        txtItemQty.Focus()
                    End If
                Else
                    ' The batch lookup runs only when nothing has been entered yet. That means an
                    ' empty batch box for non-optical firms, or all four power fields (Sph, Cyl,
                    ' Axis, Add) empty for optical ones.
                    If (txtItemBatch.TextLength = 0 And InStr(comptype, "OPTICAL") = 0) Or (txtSph.Text.Trim.Length = 0 And txtCyl.Text.Trim.Length = 0 And txtAxis.Text.Trim.Length = 0 And txtAdd.Text.Trim.Length = 0 And InStr(comptype, "OPTICAL") > 0) Then


                        Dim mycon = New OleDb.OleDbConnection
                        mycon.ConnectionString = connectionString
                        Dim ds = New DataSet
                        ' Finally closes and disposes the connection even if the query throws. The
                        ' exception still propagates and the code below is skipped.
                        Try
                        mycon.Open()

                        ' Only whether the code has rows in probat matters here. OleDb binds the
                        ' "?" placeholder by position, so the parameter name is not used for
                        ' matching.
                        Dim strSQL1 = "select code from probat where code=?"

                        Dim cmd1 = New OleDbCommand
                        cmd1 = New OleDbCommand
                        cmd1.Connection = mycon
                        cmd1.CommandText = strSQL1
                        cmd1.Parameters.AddWithValue("@code", MyItemCode)

                        Dim da = New OleDbDataAdapter(cmd1)

                        da.Fill(ds, "batch")

                        Finally
                        mycon.Close()
                        mycon.Dispose()
                        End Try
                        ' When batches exist, this form is disabled and the batch picker opens
                        ' over a shadow form. MyBatch "old" marks the batch as chosen from stock.
                        If ds.Tables("batch").Rows.Count > 0 Then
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
                            Batchform.meLoadFrom = "transaction"
                            ' Types P, B, Q, C and D load the purchase rate into the picker. All
                            ' other types use the party's rate.
                            If mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Then
                                Batchform.myLoadRate = "Pur.Rate"
                            Else
                                Batchform.myLoadRate = MyPartyRate
                            End If

                            ShadowForm1.ShadoAlign(Batchform)
                            Batchform.DGV.Focus()
                        Else
                            Batchform.Close()
                            ShadowForm.Close()

                            newTranForm(TFindex).Enabled = True
                            newTranForm(TFindex).MyItemCode = MyItemCode
                            newTranForm(TFindex).MyItemGroup = MyItem.Gcode
                            newTranForm(TFindex).MyItemCat = MyItemCat
                            newTranForm(TFindex).MyBatch = "new"
                            newTranForm(TFindex).txtItemBatch.Focus()

                        End If

                    ElseIf InStr(comptype, "OPTICAL") <> 0 Then
                        If Setting.OpticalPower = "Y" AndAlso myItemSecondryDetail = "NO" Then
                            txtSph.Focus()
                        Else
                            txtItemQty.Focus()
                        End If
                    Else
                        txtItemBatch.Focus()
                    End If
                End If
            ElseIf Setting.BagWeightInTransaction = "Y" Then
                Call_ExtraDetailWeight()
            Else
                If Setting.MultiUnitBill = "Y" Then

                    If Setting.WaitOnUnit = "1" Then
                        txtItemQty.Focus()
                    Else
                        txtItemQty1.Focus()
                    End If
                Else
                    txtItemQty.Focus()
                End If

            End If
        End If

        ' Space (outside "@@@"/"###" items) opens the item list pre-searched with the typed name.
        ' A non-empty billname on the current row sets myListModify, marking that an existing line
        ' is being replaced.
        If myKeyAsciiB = System.Windows.Forms.Keys.Space And (Mid$(myItemCodeName & String.Empty, 1, 3) <> "@@@" And Mid$(myItemCodeName & String.Empty, 1, 3) <> "###") Then
            If DGV.Rows(RowIndex).Cells("billname").Value <> "" Then
                myListModify = True
            End If

            ' This form stays disabled while the list is open, so keystrokes go to the list.
            Me.Enabled = False
            Me.Focus()

            ShadowForm.Show()
            newItemListForm(ifIndex).meLoadAs = "transaction"
            If mdistype(TFindex) = "S" And Setting.StoreItemWise_AutoSelection = "Y" Then
            Else
                newItemListForm(ifIndex).myStore = myStoreFrom
                newItemListForm(ifIndex).myStoreName = txtStoreFrom.Text
            End If

            newItemListForm(ifIndex).myLoadRate = MyPartyRate
            newItemListForm(ifIndex).transactionGST = meAsGst
            newItemListForm(ifIndex).Show()
            newItemListForm(ifIndex).AlignMe_TransactionFrom()
            newItemListForm(ifIndex).DGV.Focus()
            newItemListForm(ifIndex).lblSearch.Text = txtItemName.Text
            newItemListForm(ifIndex).Item_DirectSearch()
            newItemListForm(ifIndex).DGV.Focus()


        End If

        e.KeyChar = Chr(myKeyAsciiB)
        If myKeyAsciiB = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter checks the batch, then moves to MRP, mfg, expiry or quantity, whichever is enabled
    ''' first.
    ''' </summary>
    Private Sub txtItemBatch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemBatch.KeyPress
        Dim myKeyAscii As Short = Asc(e.KeyChar)
        If myKeyAscii = System.Windows.Forms.Keys.Escape Then
            Me.textsOfItems = False
            disabletext()
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()

        ElseIf myKeyAscii = System.Windows.Forms.Keys.Enter Then

            ' A blank batch is accepted unless BatchIsBlankNotAllowed is "Y". When it is refused,
            ' Enter does nothing and focus stays here.
            If Setting.BatchIsBlankNotAllowed = "N" Or (Setting.BatchIsBlankNotAllowed = "Y" AndAlso txtItemBatch.Text.Trim.Length > 0) Then


                ' Wine stores accept only the batch codes Q, P, N, M or CAN. Any other text leaves
                ' focus in place.
                If comptype <> "WINE STORE" Or (comptype = "WINE STORE" AndAlso (txtItemBatch.Text = "Q" Or txtItemBatch.Text = "P" Or txtItemBatch.Text = "N" Or txtItemBatch.Text = "M" Or txtItemBatch.Text = "CAN")) Then
                    ' getBatchAvailable is called before focus leaves the box.
                    getBatchAvailable()
                    If txtItemBatchMRP.Visible = True Then
                        txtItemBatchMRP.Focus()
                    Else
                        If Setting.AskMfd = "Y" Then
                            txtItemMfgMonth.Focus()
                        ElseIf Setting.AskExp = "Y" Then
                            txtItemExpMonth.Focus()
                        Else
                            If Setting.MultiUnitBill = "Y" Then
                                If Setting.WaitOnUnit = "2" Then
                                    txtItemQty1.Focus()
                                Else
                                    txtItemQty.Focus()
                                End If
                            Else
                                txtItemQty.Focus()
                            End If
                        End If
                    End If
                End If
            End If

        End If

        ' With Withitemintransaction "M", the batch box accepts only digits (48–57), '.' (46) and
        ' backspace (8). Enter and Escape are also marked handled, but only after their actions
        ' above have run.
        If Setting.Withitemintransaction = "M" Then
            If myKeyAscii < 48 Or myKeyAscii > 57 Then
                If myKeyAscii <> 46 Then If myKeyAscii <> 8 Then e.Handled = True
            End If
        End If

    End Sub




    ''' <summary>
    ''' Enter may reprice the line from the batch before moving on. Only lines not being modified
    ''' (myListModify False) are repriced, so editing an existing line keeps its rate.
    ''' </summary>
    Private Sub txtItemBatchMRP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemBatchMRP.KeyPress
        Dim myKeyAscii As Short = Asc(e.KeyChar)
        If myKeyAscii = System.Windows.Forms.Keys.Escape Then
            Me.textsOfItems = False
            disabletext()
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()

        ElseIf myKeyAscii = System.Windows.Forms.Keys.Enter Then
            If Setting.ChangeSaleRateAtTheTimeOfPurchase <> "N" Then
                ' In mode "P", the base is the purchase rate raised by the difference percent and
                ' rounded to Setting.Deci places. For example, rate 100 with difference 20 and
                ' Deci 2 gives 120.00, and a party hike of 5 then gives 126.00.
                If Setting.ChangeSaleRateAtTheTimeOfPurchase = "P" Then
                    If myListModify = False Then

                        Dim myMRPbaseRate As Double = Format(Val(myItemPrate + (myItemPrate) * mySaleRateChangeOnPurchaseMrpBaseDifferenceA / 100), "0." & New String("0", Setting.Deci))
                        ' Sales round with DecimalSales, and types B, Q, O, L and V with
                        ' DecimalIssues. Any other type keeps its current rate.
                        If mdistype(TFindex) = "S" Then
                            txtItemRate.Text = Format(myMRPbaseRate + myMRPbaseRate * MyPartyHikeRate / 100, "0." & New String("0", Setting.DecimalSales))

                        ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                            txtItemRate.Text = Format(myMRPbaseRate + myMRPbaseRate * MyPartyHikeRate / 100, "0." & New String("0", Setting.DecimalIssues))
                        End If
                    End If

                ElseIf Setting.ChangeSaleRateAtTheTimeOfPurchase = "M" Then
                    If myListModify = False Then

                        Dim myMRPbaseRate As Double = Format(Val(Val(txtItemBatchMRP.Text) - Val(txtItemBatchMRP.Text) * mySaleRateChangeOnPurchaseMrpBaseDifferenceA / 100), "0." & New String("0", Setting.Deci))

                        If mdistype(TFindex) = "S" Then
                            txtItemRate.Text = Format(myMRPbaseRate + myMRPbaseRate * MyPartyHikeRate / 100, "0." & New String("0", Setting.DecimalSales))

                        ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                            txtItemRate.Text = Format(myMRPbaseRate + myMRPbaseRate * MyPartyHikeRate / 100, "0." & New String("0", Setting.DecimalIssues))

                        End If



                    End If
                End If
            End If

            ' After any repricing, focus moves to the first field enabled among mfg, expiry and
            ' quantity.
            If Setting.AskMfd = "Y" Then
                txtItemMfgMonth.Focus()
            ElseIf Setting.AskExp = "Y" Then
                txtItemExpMonth.Focus()
            Else
                If Setting.MultiUnitBill = "Y" Then
                    If Setting.WaitOnUnit = "2" Then
                        txtItemQty1.Focus()
                    Else
                        txtItemQty.Focus()
                    End If
                Else
                    txtItemQty.Focus()
                End If
            End If

        End If
        ' Only digits, '.' and backspace reach the MRP box.
        If myKeyAscii < 48 Or myKeyAscii > 57 Then
            If myKeyAscii <> 46 Then If myKeyAscii <> 8 Then e.Handled = True
        End If
    End Sub



    ''' <summary>
    ''' Enter can fill the expiry date from the item's best-before period, then moves to expiry,
    ''' colour or quantity.
    ''' </summary>
    Private Sub txtItemMfgMonth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemMfgMonth.KeyPress
        Dim myKeyAscii As Short = Asc(e.KeyChar)

        If myKeyAscii = System.Windows.Forms.Keys.Escape Then
            Me.textsOfItems = False
            disabletext()
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()

        End If
        If myKeyAscii = System.Windows.Forms.Keys.Enter Then
            If Setting.AskExp = "Y" Then
                ' IsDate guards the conversion. Type "D" adds myItemBestBefore days and "M" adds
                ' months, so type M with 6 gives the mfg date plus six months, written as
                ' dd-MM-yyyy. Any other type leaves the expiry untouched.
                If Setting.BestBeforeDayMonthItemWise = "Y" AndAlso IsDate(txtItemMfgMonth.Text) Then
                    If myItemBestBeforeType = "D" Then
                        txtItemExpMonth.Text = Format(DateAdd(DateInterval.Day, myItemBestBefore, Convert.ToDateTime(txtItemMfgMonth.Text)), "dd-MM-yyyy")
                    ElseIf myItemBestBeforeType = "M" Then
                        txtItemExpMonth.Text = Format(DateAdd(DateInterval.Month, myItemBestBefore, Convert.ToDateTime(txtItemMfgMonth.Text)), "dd-MM-yyyy")
                    End If

                End If
                txtItemExpMonth.Focus()
            ElseIf Setting.AskColor = "Y" Then
                txtItemBatchColor.Focus()
            Else
                If Setting.MultiUnitBill = "Y" Then
                    ' The second quantity box is used only when WaitOnUnit is "2" and that box is
                    ' visible. Otherwise focus goes to the first.
                    If Setting.WaitOnUnit = "2" And txtItemQty1.Visible = True Then
                        txtItemQty1.Focus()
                    Else
                        txtItemQty.Focus()
                    End If

                Else
                    txtItemQty.Focus()
                End If
            End If

        End If

        ' Keys other than digits, '.' and backspace are zeroed here and marked handled below, so
        ' they never reach the box.
        If myKeyAscii < 48 Or myKeyAscii > 57 Then
            If myKeyAscii <> 46 Then If myKeyAscii <> 8 Then myKeyAscii = 0
        End If

        If myKeyAscii = 0 Then
            e.Handled = True
        End If


    End Sub

    ''' <summary>
    ''' Enter moves to colour if that is asked, otherwise to quantity. Keys are filtered as in the
    ''' mfg box.
    ''' </summary>
    Private Sub txtItemExpMonth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtItemExpMonth.KeyPress
        Dim myKeyAscii As Short = Asc(e.KeyChar)
        If myKeyAscii = System.Windows.Forms.Keys.Escape Then
            Me.textsOfItems = False
            disabletext()
            DGV.Enabled = True

            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()

        End If
        If myKeyAscii = System.Windows.Forms.Keys.Enter Then
            If Setting.AskColor = "Y" Then
                txtItemBatchColor.Focus()
            Else
                If Setting.MultiUnitBill = "Y" Then
                    If Setting.WaitOnUnit = "2" Then
                        txtItemQty1.Focus()
                    Else
                        txtItemQty.Focus()
                    End If
                Else
                    txtItemQty.Focus()
                End If
            End If

        End If


        If myKeyAscii < 48 Or myKeyAscii > 57 Then
            If myKeyAscii <> 46 Then If myKeyAscii <> 8 Then myKeyAscii = 0
        End If

        If myKeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Has an empty body and no Handles clause.
    ''' </summary>
    Private Sub txtItemExpYear_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached with AddHandler. It repeats the
    ''' expiry-month navigation and key filter.
    ''' </summary>
    Private Sub txtItemmfgYear_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        Dim myKeyAscii As Short = Asc(e.KeyChar)


        If myKeyAscii = System.Windows.Forms.Keys.Escape Then
            Me.textsOfItems = False
            disabletext()
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(RowIndex).Cells(myDgvCurrentCellName)
            DGV.Focus()

        End If
        If myKeyAscii = System.Windows.Forms.Keys.Enter Then
            If Setting.AskColor = "Y" Then
                txtItemBatchColor.Focus()
            Else
                If Setting.MultiUnitBill = "Y" Then
                    If Setting.WaitOnUnit = "2" Then
                        txtItemQty1.Focus()
                    Else
                        txtItemQty.Focus()
                    End If
                Else
                    txtItemQty.Focus()
                End If
            End If
        End If
        If myKeyAscii < 48 Or myKeyAscii > 57 Then
            If myKeyAscii <> 46 Then If myKeyAscii <> 8 Then myKeyAscii = 0
        End If
        If myKeyAscii = 0 Then
            e.Handled = True
        End If

    End Sub


End Class
