' Adds the item typed into the transaction form's item boxes to the bill as one or more temporary
' lines through Sales_updatetemplist, after checking limits and zero rate. It first works out a
' base quantity from the pack size and the multi-unit settings, parses the expiry and manufacture
' months into ExpDate and MfgDate, and picks a box number. Batch settings and company type then
' decide the path. It can write one line per AutoBatchTable row on a second pass with auto True,
' split the quantity at a special quantity into two lines with different rates, or write a single
' line. A new batch, or a changed purchase rate, opens batchaddform over a disabled form.
' Afterwards it recalculates the bill, moves the grid on, resets the item-wise salesman and can
' show a LOSS stop form, with RowIndex, MyItemPack and AutoBatchTable as form state shared with
' the called methods.
Imports System.Data.OleDb
Imports WavesApiPortal
Imports WelsaVel.TaxProDocuments
Imports WavesWhatsApp

Partial Class transactionform
    Inherits Form

    ''' <summary>
    ''' With auto False this is the normal entry from the item boxes. With auto True it writes the
    ''' lines held in AutoBatchTable, and it skips the grid move and the new-batch form unless
    ''' meAutoReSave is "yes".
    ''' </summary>
    Public Sub SaveItemInDis(Optional auto As Boolean = False)
        Try
            ' A True result from Check_Minimum_Maximum ends the method before anything is written.
            If Check_Minimum_Maximum() Then
                Exit Sub
            End If
            ' Setting "S" blocks a zero rate outright: the form is disabled and StopForm shows the
            ' message over WaitShadow. StopForm is told this form and DGV as the control to focus
            ' afterwards, and the item boxes are disabled, so no line is written.
            If setupmodule.Setting.RateZeroInTransaction = "S" And Val(txtItemRate.Text) = 0 Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.lblInfo1.Text = "RATE 0 (ZERO)"
                StopForm.lblMsg1.Text = "NOT ALLOWED"
                StopForm.lblMsg2.Text = String.Empty
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
                disabletext()
            Else
                Dim question As Boolean = False
                ' Setting "A" only asks. Transaction types X and Y never get the question. The
                ' default button is No, so pressing Enter refuses the zero rate.
                If setupmodule.Setting.RateZeroInTransaction = "A" And Val(txtItemRate.Text) = 0 And mdistype(TFindex) <> "X" And mdistype(TFindex) <> "Y" Then
                    ' Answering No sets question, which skips the whole save below and sends focus
                    ' back to the grid.
                    If WavesMessageBox.Show("Rate = 0 (Zero) is Allowed or Not?", "Important Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        question = True
                        disabletext()
                        DGV.Focus()
                    End If
                End If

                If question = False Then
                    ' For type D with party code 176, the entered quantity is reduced by the value
                    ' StockCurrent_AutoCorrect returns for this item, batch text and source store.
                    If mdistype(TFindex) = "D" And MyPartyCode = "176" Then
                        Dim batchText As String = String.Empty
                        If setupmodule.Setting.Askbatch = "Y" Then
                            ' For optical companies the batch key is built as
                            ' sph;cyl;axis;add;batch; with a trailing separator, so it matches
                            ' only stock stored under that exact joined form.
                            If InStr(CompanyModule.comptype, "OPTICAL") > 0 Then
                                batchText = txtSph.Text + ";" + txtCyl.Text + ";" + txtAxis.Text + ";" + txtAdd.Text + ";" + txtItemBatch.Text + ";"
                            Else
                                batchText = txtItemBatch.Text
                            End If
                        End If
                        Dim qtyToAdd As Double = StockCurrent_AutoCorrect(MyItemCode, batchText, myStoreFrom)
                        If setupmodule.Setting.MultiUnitBill = "Y" Then
                            ' Packs and loose units are folded into units before the subtraction,
                            ' and the pack box is zeroed so they are not counted twice later. For
                            ' example, 2 packs of 12 plus 5 units, less 4, gives 25.
                            txtItemQty.Text = Val(txtItemQty1.Text) * MyItemPack + Val(txtItemQty.Text) - qtyToAdd
                            txtItemQty1.Text = "0"
                        Else
                            txtItemQty.Text = Val(txtItemQty.Text) - qtyToAdd
                        End If
                    End If
                    ' A pack of 0 is treated as 1, so the pack multiplications below do not zero
                    ' the quantity. This also keeps the cost-per-unit division in the loss check
                    ' away from a zero pack.
                    If MyItemPack = 0 Then
                        MyItemPack = 1
                    End If
                    Dim boxNo As String = String.Empty
                    ' Only types S, B, Q, O and L get a box number. Other types pass boxNo empty
                    ' into every line written below.
                    If mdistype(TFindex) = "S" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Then
                        If MyItemBoxNo <> Nothing Then
                            ' A box number already held for the item is reused only when it is
                            ' non-empty and the optical power matrix is on; otherwise BoxNo_Update
                            ' supplies one.
                            If MyItemBoxNo.Length > 0 And setupmodule.Setting.OpticalPowerMatrix = "Y" Then
                                boxNo = MyItemBoxNo
                            Else
                                boxNo = BoxNo_Update()
                            End If
                        Else
                            boxNo = BoxNo_Update()
                        End If
                    End If

                    ' ExtraQty is the base quantity written to the bill line.
                    Dim ExtraQty As Double = 0
                    ' First case: conversion-base multi quantity with multi-unit billing on, for
                    ' types S, R, W, O, L or when purchase multi-unit billing is "Y". The same
                    ' formula also applies to types B, Q, C and D when multi-unit billing is on
                    ' and purchase billing is "N". Packs are converted and added to units: 3 packs
                    ' of 10 plus 4 units gives 34.
                    If (setupmodule.Setting.MultiQuantityOnConversionBase = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or setupmodule.Setting.MultiUnitBillingIn_Purchase = "Y") And setupmodule.Setting.MultiUnitBill = "Y") Or ((mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") And setupmodule.Setting.MultiUnitBill = "Y" And setupmodule.Setting.MultiUnitBillingIn_Purchase = "N") Then
                        ExtraQty = Val(txtItemQty1.Text) * MyItemPack + Val(txtItemQty.Text)
                    ElseIf setupmodule.Setting.MultiQuantityOnConversionBase = "Y" And (mdistype(TFindex) = "P" And setupmodule.Setting.MultiUnitBill = "Y" And (setupmodule.Setting.MultiUnitBillingIn_Purchase = "N" Or setupmodule.Setting.MultiUnitBillingIn_Purchase = "A")) Or ((mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") And setupmodule.Setting.MultiUnitBill = "Y" And setupmodule.Setting.MultiUnitBillingIn_Purchase = "A") Then
                        ExtraQty = Val(txtItemQty.Text) * MyItemPack
                    Else
                        ' Any other setting combination takes the quantity box as units,
                        ' unchanged.
                        ExtraQty = Val(txtItemQty.Text)
                    End If
                    If setupmodule.Setting.AskExp = "Y" Then
                        ' A full date is accepted as typed when the date-format option is on.
                        ' Otherwise "01-" is put in front so a month-and-year entry parses as the
                        ' first day of that month. Text that parses neither way leaves ExpDate as
                        ' Nothing.
                        If setupmodule.Setting.ExpiryInDateFormat = "Y" AndAlso IsDate(txtItemExpMonth.Text) Then
                            ExpDate = Convert.ToDateTime(txtItemExpMonth.Text)
                        ElseIf IsDate("01-" + txtItemExpMonth.Text) Then
                            ExpDate = Convert.ToDateTime("01-" + txtItemExpMonth.Text)
                        Else
                            ExpDate = Nothing
                        End If
                    Else
                        ExpDate = Nothing
                    End If

                    If setupmodule.Setting.AskMfd = "Y" Then
                        ' Manufacture month follows the same rules as expiry, into MfgDate.
                        If setupmodule.Setting.MfdInDateFormat = "Y" AndAlso IsDate(txtItemMfgMonth.Text) Then
                            MfgDate = Convert.ToDateTime(txtItemMfgMonth.Text)
                        ElseIf IsDate("01-" + txtItemMfgMonth.Text) Then
                            MfgDate = Convert.ToDateTime("01-" + txtItemMfgMonth.Text)
                        Else
                            MfgDate = Nothing
                        End If
                    Else
                        MfgDate = Nothing
                    End If

                    ' These locals are filled afresh before every Sales_updatetemplist call. The
                    ' Double ones take text boxes by implicit conversion, which throws on
                    ' non-numeric text and ends in the Catch, unlike the Val calls.
                    Dim sType_1, sType_2, sBillNo As String
                    Dim sBillDate As Date
                    Dim sPcode, sStatus As String
                    Dim sICode As Double
                    Dim sBatch As String
                    Dim sMfgMonth As Date
                    Dim sQty, sFree, sRate, sDis1, sDis2, sVdis1, sVDis2, sMrp, sPack As Double
                    Dim sRowno As Short
                    Dim sBillDis1Per, sBillDis2Per As Double

                    ' This is the new-batch path: the batch is "new" and batches are asked, and
                    ' either item-wise batch asking is off or the item has secondary detail "YES".
                    ' Otherwise the existing-batch path further down runs.
                    If (MyBatch = "new" And setupmodule.Setting.Askbatch = "Y" And setupmodule.Setting.AskItemWiseBatch = "N") Or (MyBatch = "new" And setupmodule.Setting.Askbatch = "Y" And setupmodule.Setting.AskItemWiseBatch = "Y" And myItemSecondryDetail = "YES") Then

                        ' The rent system, or size-wise purchase and D entries with product key
                        ' generation "Y" or "A", write lines only from AutoBatchTable.
                        If CompanyModule.comptype = "READYMADE GARMENTS (SIZE WISE) RENT SYSTEM" Or (CompanyModule.comptype = "SIZE WISE" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D") And (setupmodule.Setting.ProductKeyGenerate = "Y" Or setupmodule.Setting.ProductKeyGenerate = "A")) Then

                            ' On the first pass only the AutoBatchTable columns are reset to
                            ' batch, code, qty and free; no line is written. Lines come from
                            ' whatever rows the table holds when the method runs with auto True.
                            If auto = False Then
                                AutoBatchTable.Columns.Clear()
                                AutoBatchTable.Columns.Add("batch")
                                AutoBatchTable.Columns.Add("code")
                                AutoBatchTable.Columns.Add("qty")
                                AutoBatchTable.Columns.Add("free")
                            Else
                                ' Each table row becomes a line with its own batch, quantity and
                                ' free quantity. All rows share the rate and discounts in the
                                ' boxes. Row numbers run on from RowIndex, so with RowIndex 4 and
                                ' three rows they are 5, 6 and 7.
                                For i As Integer = 0 To AutoBatchTable.Rows.Count - 1 Step 1
                                    sType_1 = Trim(disType1(TFindex))
                                    sType_2 = Trim(disType2(TFindex))
                                    sBillNo = Trim(txtBillNo.Text)
                                    sBillDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
                                    sPcode = Trim(MyPartyCode)
                                    sStatus = Trim(txtStatus.Text)
                                    sICode = Val(MyItemCode)
                                    sBatch = AutoBatchTable.Rows(i)("batch").ToString
                                    sMfgMonth = MfgDate
                                    sQty = Val(AutoBatchTable.Rows(i)("qty").ToString)
                                    sFree = Val(AutoBatchTable.Rows(i)("free").ToString)
                                    sRate = txtItemRate.Text
                                    sDis1 = txtItemDis1.Text
                                    sDis2 = txtItemDis2.Text
                                    sVdis1 = txtVDis1.Text
                                    sVDis2 = txtVDis2.Text
                                    sMrp = Val(MyItemMrp)
                                    sPack = Val(MyItemPack)
                                    sRowno = Val(RowIndex + 1 + i)
                                    sBillDis1Per = Val(txtBillDis1Per.Text)
                                    sBillDis2Per = Val(txtBillDis2Per.Text)
                                    Sales_updatetemplist(sType_1, sType_2, sBillNo, sBillDate, sPcode, sStatus, sICode, sBatch, ExpDate, sMfgMonth, sQty, sFree, sRate, sDis1, sDis2, sVdis1, sVDis2, sMrp, sPack, sRowno, sBillDis1Per, sBillDis2Per, Val(boxNo))
                                Next
                                Bill_Calculations()
                                list1_refresh("ALL")
                                ' Rows are cleared but the columns stay, so the table is empty for
                                ' the next item.
                                AutoBatchTable.Rows.Clear()
                            End If
                        Else
                            ' Extra item detail settings "Y" and "I" apply to every type, and "R"
                            ' only to P and D. The item must also have secondary detail "YES". The
                            ' table is handled in the same two passes as above.
                            If (setupmodule.Setting.AskExtraItemDetail = "Y" Or setupmodule.Setting.AskExtraItemDetail = "I" Or (setupmodule.Setting.AskExtraItemDetail = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D"))) And myItemSecondryDetail = "YES" Then
                                If auto = False Then
                                    AutoBatchTable.Columns.Clear()
                                    AutoBatchTable.Columns.Add("batch")
                                    AutoBatchTable.Columns.Add("code")
                                    AutoBatchTable.Columns.Add("qty")
                                    AutoBatchTable.Columns.Add("free")
                                Else
                                    For i As Integer = 0 To AutoBatchTable.Rows.Count - 1 Step 1
                                        ' The variable names are used in swapped roles here, but
                                        ' the call passes them in matching swapped positions. Each
                                        ' parameter therefore receives the same value as in the
                                        ' size-wise loop.
                                        sBatch = Trim(disType1(TFindex))
                                        sStatus = Trim(disType2(TFindex))
                                        sBillNo = Trim(txtBillNo.Text)
                                        sBillDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
                                        sPcode = Trim(MyPartyCode)
                                        sType_2 = Trim(txtStatus.Text)
                                        sICode = Val(MyItemCode)
                                        sType_1 = AutoBatchTable.Rows(i)("batch").ToString
                                        sMfgMonth = MfgDate
                                        sQty = Val(AutoBatchTable.Rows(i)("qty").ToString)
                                        sFree = Val(AutoBatchTable.Rows(i)("free").ToString)
                                        sRate = txtItemRate.Text
                                        sDis1 = txtItemDis1.Text
                                        sDis2 = txtItemDis2.Text
                                        sVdis1 = txtVDis1.Text
                                        sVDis2 = txtVDis2.Text
                                        sMrp = Val(MyItemMrp)
                                        sPack = Val(MyItemPack)
                                        sRowno = Val(RowIndex + 1 + i)
                                        sBillDis1Per = Val(txtBillDis1Per.Text)
                                        sBillDis2Per = Val(txtBillDis2Per.Text)
                                        Sales_updatetemplist(sBatch, sStatus, sBillNo, sBillDate, sPcode, sType_2, sICode, sType_1, ExpDate, sMfgMonth, sQty, sFree, sRate, sDis1, sDis2, sVdis1, sVDis2, sMrp, sPack, sRowno, sBillDis1Per, sBillDis2Per, Val(boxNo))
                                    Next
                                    Bill_Calculations()
                                    list1_refresh("ALL")
                                    AutoBatchTable.Rows.Clear()
                                End If
                            ElseIf setupmodule.Setting.ExtraQtySplitIfRateOnQtyBases = "Y" And ExtraQty > myItemSpecialQty And myItemSpecialQty > 0 Then

                                ' Quantity-based rate split. When the base quantity exceeds a
                                ' positive special quantity, the first line gets exactly
                                ' myItemSpecialQty at the entered rate. The second line gets the
                                ' rest at myItemSpecialQtyWiseRate. For example, a special
                                ' quantity of 10 and an entry of 25 give 10 at the entered rate
                                ' and 15 at the special rate. Free quantity goes on the first line
                                ' only. RowIndex advances in between, so the two lines get
                                ' consecutive row numbers. The rate box is left showing the
                                ' special rate.
                                sType_1 = Trim(disType1(TFindex))
                                ' The batch comes from the batch box and the quantity argument is
                                ' myItemSpecialQty itself. The first line therefore carries
                                ' exactly the special quantity plus all of the free quantity.
                                sType_2 = Trim(disType2(TFindex))
                                sBillNo = Trim(txtBillNo.Text)
                                sBillDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
                                sPcode = Trim(MyPartyCode)
                                sStatus = Trim(txtStatus.Text)
                                sICode = Val(MyItemCode)
                                sBatch = Trim(txtItemBatch.Text)
                                sMfgMonth = MfgDate
                                sFree = Val(txtItemQtyFree.Text)
                                sRate = txtItemRate.Text
                                sDis1 = txtItemDis1.Text
                                sDis2 = txtItemDis2.Text
                                sVdis1 = txtVDis1.Text
                                sVDis2 = txtVDis2.Text
                                sMrp = Val(MyItemMrp)
                                sPack = Val(MyItemPack)
                                sRowno = Val(RowIndex + 1)
                                sBillDis1Per = Val(txtBillDis1Per.Text)
                                sBillDis2Per = Val(txtBillDis2Per.Text)
                                Sales_updatetemplist(sType_1, sType_2, sBillNo, sBillDate, sPcode, sStatus, sICode, sBatch, ExpDate, sMfgMonth, myItemSpecialQty, sFree, sRate, sDis1, sDis2, sVdis1, sVDis2, sMrp, sPack, sRowno, sBillDis1Per, sBillDis2Per, Val(boxNo))
                                ' The list is refreshed after the first line and RowIndex is
                                ' advanced before the second line is built, so the second line
                                ' gets the next row number.
                                list1_refresh("1")
                                RowIndex += 1
                                txtItemRate.Text = myItemSpecialQtyWiseRate
                                ' The names are swapped again as in the extra-detail loop, and the
                                ' call order matches, so the values reach the same parameters as
                                ' in the first line.
                                sBatch = Trim(disType1(TFindex))
                                sStatus = Trim(disType2(TFindex))
                                sBillNo = Trim(txtBillNo.Text)
                                sBillDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
                                sPcode = Trim(MyPartyCode)
                                sType_2 = Trim(txtStatus.Text)
                                sICode = Val(MyItemCode)
                                sType_1 = Trim(txtItemBatch.Text)
                                sMfgMonth = MfgDate
                                ' The remainder goes on the second line with no free quantity, at
                                ' the special rate now in the rate box.
                                sQty = ExtraQty - myItemSpecialQty
                                sFree = 0
                                sRate = txtItemRate.Text
                                sDis1 = txtItemDis1.Text
                                sDis2 = txtItemDis2.Text
                                sVdis1 = txtVDis1.Text
                                sVDis2 = txtVDis2.Text
                                sMrp = Val(MyItemMrp)
                                sPack = Val(MyItemPack)
                                sRowno = Val(RowIndex + 1)
                                sBillDis1Per = Val(txtBillDis1Per.Text)
                                sBillDis2Per = Val(txtBillDis2Per.Text)
                                Sales_updatetemplist(sBatch, sStatus, sBillNo, sBillDate, sPcode, sType_2, sICode, sType_1, ExpDate, sMfgMonth, sQty, sFree, sRate, sDis1, sDis2, sVdis1, sVDis2, sMrp, sPack, sRowno, sBillDis1Per, sBillDis2Per, Val(boxNo))
                            Else
                                ' Otherwise a single line holds the whole base quantity and the
                                ' free quantity, at row RowIndex + 1.
                                sType_1 = Trim(disType1(TFindex))
                                sType_2 = Trim(disType2(TFindex))
                                sBillNo = Trim(txtBillNo.Text)
                                sBillDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
                                sPcode = Trim(MyPartyCode)
                                sStatus = Trim(txtStatus.Text)
                                sICode = Val(MyItemCode)
                                sBatch = Trim(txtItemBatch.Text)
                                sMfgMonth = MfgDate
                                sQty = ExtraQty
                                sFree = Val(txtItemQtyFree.Text)
                                sRate = txtItemRate.Text
                                sDis1 = txtItemDis1.Text
                                sDis2 = txtItemDis2.Text
                                sVdis1 = txtVDis1.Text
                                sVDis2 = txtVDis2.Text
                                sMrp = Val(MyItemMrp)
                                sPack = Val(MyItemPack)
                                sRowno = Val(RowIndex + 1)
                                sBillDis1Per = Val(txtBillDis1Per.Text)
                                sBillDis2Per = Val(txtBillDis2Per.Text)
                                Sales_updatetemplist(sType_1, sType_2, sBillNo, sBillDate, sPcode, sStatus, sICode, sBatch, ExpDate, sMfgMonth, sQty, sFree, sRate, sDis1, sDis2, sVdis1, sVDis2, sMrp, sPack, sRowno, sBillDis1Per, sBillDis2Per, Val(boxNo))
                            End If
                            ' The bill is recalculated after every non-size-wise branch. For the
                            ' extra-detail pass with auto True this is a second run after the one
                            ' inside the loop branch.
                            Bill_Calculations()
                        End If

                        ' A new batch opens batchaddform in "new" mode over a disabled form,
                        ' passing the item name, code and typed batch. This happens on a normal
                        ' save, or on an automatic pass when meAutoReSave is "yes". The form then
                        ' loads the item master detail and focuses its Continue box.
                        If MyBatch = "new" And (auto = False Or meAutoReSave = "yes") Then
                            Me.Enabled = False
                            Me.Focus()
                            ShadowForm2.Close()
                            ShadowForm2.Show()
                            batchaddform.meLoadAs = "new"
                            batchaddform.meLoadFrom = Me.Name
                            batchaddform.myItemName = txtItemName.Text
                            batchaddform.myBatch = txtItemBatch.Text
                            batchaddform.myItemCode = MyItemCode
                            batchaddform.myItemCodeName = myItemCodeName
                            batchaddform.MyItem = MyItem
                            ShadowForm2.ShadoAlign(batchaddform)
                            batchaddform.getItemMasterDetail(MyItemCode, Nothing)
                            batchaddform.txtContinue.Focus()
                        End If
                    Else
                        ' The existing-batch path uses the same two-line quantity split as the
                        ' new-batch path, with the batch box as batch and the same row advance
                        ' between the lines.
                        If setupmodule.Setting.ExtraQtySplitIfRateOnQtyBases = "Y" And ExtraQty > myItemSpecialQty And myItemSpecialQty > 0 Then
                            sType_1 = Trim(disType1(TFindex))
                            sType_2 = Trim(disType2(TFindex))
                            sBillNo = Trim(txtBillNo.Text)
                            sBillDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
                            sPcode = Trim(MyPartyCode)
                            sStatus = Trim(txtStatus.Text)
                            sICode = Val(MyItemCode)
                            sBatch = Trim(txtItemBatch.Text)
                            sMfgMonth = MfgDate
                            sFree = Val(txtItemQtyFree.Text)
                            sRate = txtItemRate.Text
                            sDis1 = txtItemDis1.Text
                            sDis2 = txtItemDis2.Text
                            sVdis1 = txtVDis1.Text
                            sVDis2 = txtVDis2.Text
                            sMrp = Trim(MyItemMrp)
                            sPack = Val(MyItemPack)
                            sRowno = Val(RowIndex + 1)
                            sBillDis1Per = Val(txtBillDis1Per.Text)
                            sBillDis2Per = Val(txtBillDis2Per.Text)
                            Sales_updatetemplist(sType_1, sType_2, sBillNo, sBillDate, sPcode, sStatus, sICode, sBatch, ExpDate, sMfgMonth, myItemSpecialQty, sFree, sRate, sDis1, sDis2, sVdis1, sVDis2, sMrp, sPack, sRowno, sBillDis1Per, sBillDis2Per, Val(boxNo))
                            list1_refresh("1")
                            RowIndex += 1
                            txtItemRate.Text = myItemSpecialQtyWiseRate
                            sType_1 = Trim(disType1(TFindex))
                            sType_2 = Trim(disType2(TFindex))
                            sBillNo = Trim(txtBillNo.Text)
                            sBillDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
                            sPcode = Trim(MyPartyCode)
                            sStatus = Trim(txtStatus.Text)
                            sICode = Val(MyItemCode)
                            sBatch = Trim(txtItemBatch.Text)
                            sMfgMonth = MfgDate
                            sQty = ExtraQty - myItemSpecialQty
                            sFree = 0
                            sRate = txtItemRate.Text
                            sDis1 = txtItemDis1.Text
                            sDis2 = txtItemDis2.Text
                            sVdis1 = txtVDis1.Text
                            sVDis2 = txtVDis2.Text
                            sMrp = Val(MyItemMrp)
                            sPack = Val(MyItemPack)
                            sRowno = Val(RowIndex + 1)
                            sBillDis1Per = Val(txtBillDis1Per.Text)
                            sBillDis2Per = Val(txtBillDis2Per.Text)
                            Sales_updatetemplist(sType_1, sType_2, sBillNo, sBillDate, sPcode, sStatus, sICode, sBatch, ExpDate, sMfgMonth, sQty, sFree, sRate, sDis1, sDis2, sVdis1, sVDis2, sMrp, sPack, sRowno, sBillDis1Per, sBillDis2Per, Val(boxNo))
                        Else
                            ' Without a split, one line holds the whole base quantity and the free
                            ' quantity.
                            sType_1 = Trim(disType1(TFindex))
                            sType_2 = Trim(disType2(TFindex))
                            sBillNo = Trim(txtBillNo.Text)
                            sBillDate = Convert.ToDateTime(txtBillDate.Text, DateCulture)
                            sPcode = Trim(MyPartyCode)
                            sStatus = Trim(txtStatus.Text)
                            sICode = Val(MyItemCode)
                            sBatch = Trim(txtItemBatch.Text)
                            sMfgMonth = MfgDate
                            sQty = ExtraQty
                            sFree = Val(txtItemQtyFree.Text)
                            sRate = txtItemRate.Text
                            sDis1 = txtItemDis1.Text
                            sDis2 = txtItemDis2.Text
                            sVdis1 = txtVDis1.Text
                            sVDis2 = txtVDis2.Text
                            sMrp = Val(MyItemMrp)
                            sPack = Val(MyItemPack)
                            sRowno = Val(RowIndex + 1)
                            sBillDis1Per = Val(txtBillDis1Per.Text)
                            sBillDis2Per = Val(txtBillDis2Per.Text)
                            Sales_updatetemplist(sType_1, sType_2, sBillNo, sBillDate, sPcode, sStatus, sICode, sBatch, ExpDate, sMfgMonth, sQty, sFree, sRate, sDis1, sDis2, sVdis1, sVDis2, sMrp, sPack, sRowno, sBillDis1Per, sBillDis2Per, Val(boxNo))
                        End If

                        ' For a purchase whose entered rate differs from the item's stored sale
                        ' rate, batchaddform opens in "edit" mode when that setting is on. It
                        ' loads the batch for update instead of the item master.
                        If mdistype(TFindex) = "P" And setupmodule.Setting.ChangeSaleRateOpenBatchWindow = "Y" And Val(txtItemRate.Text) <> MyItemSrate Then '8-04-2022
                            Me.Enabled = False
                            Me.Focus()
                            ShadowForm2.Close()
                            ShadowForm2.Show()
                            batchaddform.meLoadAs = "edit"
                            batchaddform.meLoadFrom = Me.Name
                            batchaddform.myItemName = txtItemName.Text
                            batchaddform.myBatch = txtItemBatch.Text
                            batchaddform.myItemCode = MyItemCode
                            batchaddform.myItemCodeName = myItemCodeName
                            ShadowForm2.ShadoAlign(batchaddform)
                            batchaddform.getBatct_UpdateForm(MyItemCode, Nothing)
                            batchaddform.txtContinue.Focus()
                        End If
                        ' Only a normal save recalculates, refreshes the list and moves the grid
                        ' to row RowIndex + 1 in the column named by myDgvCurrentCellName. A
                        ' missing row there raises an exception that the Catch handles.
                        If auto = False Then
                            Bill_Calculations()
                            list1_refresh("1")
                            DGV.CurrentCell = DGV.Rows(RowIndex + 1).Cells(myDgvCurrentCellName)
                            DGV.Focus()
                        End If
                    End If

                    ' When the loop setting is "B", the item-wise salesman is cleared after each
                    ' item so the next item starts with none. This applies when item-wise salesman
                    ' is "B" for all types, "I" for sales or "R" for purchases.
                    If setupmodule.Setting.SalManItemWiseLoop = "B" And (setupmodule.Setting.SalManItemWise = "B" Or (mdistype(TFindex) = "S" And setupmodule.Setting.SalManItemWise = "I") Or (mdistype(TFindex) = "P" And setupmodule.Setting.SalManItemWise = "R")) Then
                        MyPartyMr = ""
                        txtItemWiseSalMan.Text = "NO"
                        lblItemWiseSalManName.Text = ""
                    End If
                    ' With rate on unit "2", the cost is divided by the pack before comparison. A
                    ' cost of 120 with a pack of 12 gives 10 per unit, so a figure of 9 in
                    ' ItemTotalAmount_LossIndication shows LOSS on a sale.
                    If setupmodule.Setting.RateOnUnit = "2" Then
                        If ((myItemLPRate / MyItemPack) > ItemTotalAmount_LossIndication And setupmodule.Setting.LossIndication = "Y" And mdistype(TFindex) = "S") Then
                            ' The warning appears only when meAutoReSave is exactly "no".
                            If meAutoReSave = "no" Then
                                Me.Enabled = False
                                WaitShadow.Close()
                                WaitShadow.Show()
                                StopForm.lblInfo1.Text = "LOSS"
                                ' The format has Deci zeros after the point, so with Deci 2 a cost
                                ' of 12.5 shows as 12.50.
                                StopForm.lblMsg1.Text = "Cost : " + Format(myItemLPRate, "0." + New String("0"c, setupmodule.Setting.Deci))
                                StopForm.lblMsg2.Text = "Rate : " + Format(ItemTotalAmount_LossIndication, "0." + New String("0"c, setupmodule.Setting.Deci))
                                StopForm.meLoadFrom = Me
                                StopForm.meFocusTo = DGV
                                WaitShadow.ShadoAlign(StopForm)
                            End If
                        End If
                    Else
                        ' Here the full cost is compared without dividing by the pack. The warning
                        ' also shows when meAutoReSave is Nothing, not only when it is "no".
                        If myItemLPRate > ItemTotalAmount_LossIndication And setupmodule.Setting.LossIndication = "Y" And mdistype(TFindex) = "S" AndAlso (meAutoReSave Is Nothing Or meAutoReSave = "no") Then
                            Me.Enabled = False
                            WaitShadow.Close()
                            WaitShadow.Show()
                            StopForm.lblInfo1.Text = "LOSS"
                            StopForm.lblMsg1.Text = "P.Cost : " + Format(myItemLPRate, "0." + New String("0"c, setupmodule.Setting.Deci))
                            StopForm.lblMsg2.Text = "S.Cost : " + Format(ItemTotalAmount_LossIndication, "0." + New String("0"c, setupmodule.Setting.Deci))
                            StopForm.meLoadFrom = Me
                            StopForm.meFocusTo = DGV
                            WaitShadow.ShadoAlign(StopForm)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any failure along the way shows only this fixed message. The exception detail is not
            ' shown, and lines or form changes made before the failure are not undone here.
            MsgBox("Error on Saving item in Dis")
        End Try
    End Sub

End Class
