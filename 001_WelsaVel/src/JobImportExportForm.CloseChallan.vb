' Turns records from an import database into saved entries by filling this program's entry forms
' from code, then flags the source rows so they are not taken again. CloseChallan walks the grid
' and selects each chosen row's records from myDt. By myDataType, it fills a transactionform, a
' VoucherEntryForm or OpticalDetailForm, calls that form's save handler, and writes a mark and the
' saved net amount back through ieConn. Forms sit in the shared newTranForm and newVchForm arrays
' at TFindex and VFindex, which are raised before a record and lowered after it. Most branches
' open ieConn with a plain Open, so it has to be closed between records.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Ionic.Zip

Partial Public Class JobImportExportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Imports each selected grid row of the current myDataType. For each one it fills and saves
    ''' the matching entry form, then marks the source rows in the import database. Returns False
    ''' only when a job-card write-back fails; otherwise it returns True.
    ''' </summary>
    Private Async Function CloseChallan() As Task(Of Boolean)

        ' The saves below are awaited, which lets this form take input in between. Keeping it
        ' disabled stops the grid and buttons from being used while rows are imported.
        Me.Enabled = False

        ' Stock types and job cards go through the grid row by row, with each record on its own
        ' form. Receipts and payments take the Else branch near the end, where a single voucher
        ' form serves every ticked row. A myDataType that matches none of the stock names tested
        ' below, an empty one included, falls through to the job-card branch at the bottom of this
        ' loop.
        If Not (myDataType = "receipt" OrElse myDataType = "payment") Then
            ' Each grid row mainly supplies keys. Its voucher and challan cells select the full
            ' records from myDt, and its colCheck and uncheck cells decide whether the row is
            ' taken. Apart from these, only the remark cells, read for mixed-upload vouchers, come
            ' from the row itself.
            For Each row As DataGridViewRow In DGV.Rows
                ' When auto-import is checked or indeterminate, every grid row is imported whether
                ' ticked or not. When it is unchecked, only ticked rows are imported.
                If CheckAutoImport.CheckState <> CheckState.Unchecked Or (CheckAutoImport.CheckState = CheckState.Unchecked And row.Cells("colCheck").Value = True) Then
                    ' Each stock branch from here repeats one sequence: create the form in slot
                    ' TFindex, set its type codes and menu names, load and show it, fill the
                    ' header, load the party, write the items, parse the remarks, save, mark the
                    ' source rows, then release the slot. A change to one step usually has to be
                    ' repeated in every branch.
                    If myDataType = "sale" Then
                        ' voucher is placed in the filter unquoted and challan quoted, so voucher
                        ' must be numeric text.
                        Dim mdr As DataRow() = myDt.Select("voucher=" & row.Cells("voucher").Value & " and challan='" & row.Cells("challan").Value & "'")
                        ' myDt.Select returns every record with this voucher and challan.
                        ' Duplicate records therefore produce one saved bill each, and a grid row
                        ' with no matching record saves nothing.
                        For dq As Integer = 0 To mdr.Length - 1
                            Dim dr As DataRow = mdr(dq)

                            '========================================

                            TFindex = TFindex + 1

                            newTranForm(TFindex) = New transactionform
                            ' mdistype, disType1 and disType2 are arrays kept beside newTranForm,
                            ' so the values at TFindex belong to this form and are overwritten
                            ' when the next record reuses the slot. Every sale stores "S", "G" and
                            ' "9", whether it becomes a challan or an invoice. mdistype(TFindex)
                            ' is later passed to Select_Pending_Transactions in the invoice case.
                            mdistype(TFindex) = "S"
                            disType1(TFindex) = "G"
                            disType2(TFindex) = "9"


                            ' Account "N" becomes a sale challan unless comptype contains "WINE
                            ' STORE". Everything else, including wine store challans, becomes a
                            ' sale invoice.
                            If dr("account") = "N" And InStr(comptype, "WINE STORE") = 0 Then

                                ' The challan and invoice branches differ only in the type text,
                                ' the two handler names, the title, MeAsChallan and meAutoReSave.
                                ' All of these are set before myBaseLoad, so the load already sees
                                ' the chosen kind. The challan type text begins with a space and
                                ' the invoice text does not.
                                transactionType(TFindex) = " SALE CHALLAN"
                                newTranForm(TFindex) = New transactionform
                                newTranForm(TFindex).MyCheckTransaction = "new"
                                ' Both handler names are plain text, so renaming a menu handler
                                ' elsewhere is not caught by the compiler here.
                                newTranForm(TFindex).myMenuMainform = "newSaleChallanMenu_click"
                                newTranForm(TFindex).myMenuMainFormModify = "ModifySaleChallanMenu_click"

                                ' Restaurants use the same challan form under the K.O.T. title.
                                If comptype = "RESTAURANTS" Then
                                    newTranForm(TFindex).MyTransTitle = "K.O.T. ENTRY"
                                Else
                                    newTranForm(TFindex).MyTransTitle = "SALE CHALLAN ENTRY"
                                End If
                                newTranForm(TFindex).MeAsChallan = True
                                newTranForm(TFindex).meAutoReSave = "yes"
                            Else
                                transactionType(TFindex) = "SALE INVOICE ENTRY"
                                newTranForm(TFindex) = New transactionform
                                newTranForm(TFindex).MyCheckTransaction = "new"
                                newTranForm(TFindex).myMenuMainform = "newsalesmenu_click"
                                newTranForm(TFindex).myMenuMainFormModify = "modifysalesmenu_click"
                                newTranForm(TFindex).MyTransTitle = "SALE INVOICE ENTRY"
                                newTranForm(TFindex).MeAsChallan = False
                                newTranForm(TFindex).meAutoReSave = "no"

                            End If
                            ' myBaseLoad runs before Show. The form is then disabled so that
                            ' typing cannot mix with the values set from code.
                            newTranForm(TFindex).myBaseLoad()

                            newTranForm(TFindex).Show()
                            newTranForm(TFindex).Refresh()
                            newTranForm(TFindex).Enabled = False
                            ' Focus goes to the disabled form. The fields below are written
                            ' straight into its controls and properties from code.
                            newTranForm(TFindex).Focus()

                            ' Bill date, bill number, due days and the general fields are set here
                            ' only for challans. Invoices keep the number the form gives them.
                            If dr("account") = "N" Then
                                ' The test here is on account alone. A wine-store record with
                                ' account "N", which was set up as an invoice above, still gets
                                ' the challan's date, number and general fields. "dd-MM-yyyy"
                                ' gives a two-digit day and month and a four-digit year, so day 5
                                ' of month 3 starts "05-03-".
                                newTranForm(TFindex).txtBillDate.Text = Format(dr("chdate"), "dd-MM-yyyy")
                                ' Appending String.Empty turns a DBNull challan into an empty
                                ' string, because VB concatenation treats DBNull as empty, whereas
                                ' a plain assignment of DBNull to the text would throw. The same
                                ' guard recurs on most text fields below.
                                newTranForm(TFindex).txtBillNo.Text = dr("challan") & String.Empty
                                newTranForm(TFindex).MyTransNo = dr("challan") & String.Empty
                                ' checkbillno is set to "change" only after both the bill number
                                ' box and MyTransNo hold the challan number. Due days are forced
                                ' to 0 on the next line for every challan.
                                newTranForm(TFindex).checkbillno = "change"
                                newTranForm(TFindex).MyTranOtherDetails.MyDueDays = 0
                                newTranForm(TFindex).MyTranOtherDetails.MyOrderNo = String.Empty
                                ' gene1 to gene3 are written here whether blank or not. Later the
                                ' same record's gene1 and gene2 are written again when non-blank,
                                ' so for challans those two fields are set twice with the same
                                ' value.
                                newTranForm(TFindex).txtGeneral1.Text = dr("gene1") & String.Empty
                                newTranForm(TFindex).txtGeneral2.Text = dr("gene2") & String.Empty
                                newTranForm(TFindex).txtGeneral3.Text = dr("gene3") & String.Empty
                            End If
                            ' A blank, "-" or "A" godown leaves the store as the form set it.
                            If Trim(dr("godwon") & String.Empty).Length > 0 Then
                                If dr("godwon") <> "-" Then
                                    If dr("godwon") <> "A" Then
                                        ' myStoreFrom receives the untrimmed value. The blank test
                                        ' trims but the assignment does not, so a padded code
                                        ' keeps its spaces.
                                        newTranForm(TFindex).myStoreFrom = dr("godwon")
                                    End If
                                End If
                            End If

                            ' The party ledger is loaded before the salesman and before the header
                            ' update below.
                            newTranForm(TFindex).Get_LedgerDetail(dr("codep"))
                            ' A blank or "-" mr leaves the salesman empty.
                            If Trim(dr("mr") & String.Empty).Length > 0 Then
                                If Trim(dr("mr") & String.Empty) <> "-" Then
                                    ' The tests trim mr, but MyPartyMr and GetMrName receive the
                                    ' untrimmed value, so " 7" passes both tests and is stored as
                                    ' " 7".
                                    newTranForm(TFindex).MyPartyMr = dr("mr")
                                    newTranForm(TFindex).txtSalesMan.Text = GetMrName(dr("mr"))
                                End If
                            End If

                            ' This runs after the date, bill number, party and salesman above are
                            ' set.
                            newTranForm(TFindex).Update_ModifyBill_datepartybillnosalman()

                            ' Open throws on a connection that is already open, so ieConn must be
                            ' closed at this point. Each record closes it again before the next
                            ' one starts.
                            ieConn.Open()

                            ' This test also looks only at account. A wine-store record with
                            ' account "N" is therefore filled from its own item rows, even though
                            ' it was set up as an invoice, and only other accounts pull the
                            ' party's pending challans.
                            If dr("account") = "N" Then
                                ' Only the voucher is a parameter. tableDisName is joined into the
                                ' SQL text, so it has to name an existing table in the import
                                ' database. Every stock branch uses the same query shape.
                                Dim strItemChallan As String = "select * from " & tableDisName & " where voucher=?"
                                Dim oleadpItemChallan As New OleDbDataAdapter(strItemChallan, ieConn)
                                ' OleDb ignores the "@v" name and binds to the single "?" by
                                ' position. AddWithValue takes its type from the value, so the
                                ' voucher binds with whatever type myDt holds for that column.
                                oleadpItemChallan.SelectCommand.Parameters.AddWithValue("@v", dr("voucher"))
                                Dim dtItemChallan As New DataSet
                                ' Fill leaves an already open connection open, so ieConn stays
                                ' open after this read. The mixed-voucher read further down is
                                ' different: it starts with the connection closed.
                                oleadpItemChallan.Fill(dtItemChallan, "item")
                                If dtItemChallan.Tables("item").Rows.Count > 0 Then
                                    ' The grid gets one empty row before the first item. RowIndex
                                    ' counts the items saved so far, starting at 0.
                                    newTranForm(TFindex).RowIndex = 0
                                    newTranForm(TFindex).DGV.Rows.Add()
                                    For Each rowItem As DataRow In dtItemChallan.Tables("item").Rows
                                        ' Val returns 0 for a blank or non-numeric code instead of
                                        ' throwing, so such an item is looked up as code 0.
                                        ' MyItemCode is set first because getItemDetail is passed
                                        ' that same property.
                                        newTranForm(TFindex).MyItemCode = Val(rowItem("code"))
                                        newTranForm(TFindex).getItemDetail(newTranForm(TFindex).MyItemCode)

                                        ' Sales take batches only when both batch settings are
                                        ' "Y". The other entry types below need only Askbatch.
                                        If Setting.Askbatch = "Y" And Setting.BatchSyncsToServer = "Y" Then
                                            ' A blank or "-" batch falls back to whatever
                                            ' get_BatchAvailable returns for the item code.
                                            If Trim(rowItem("batch") & String.Empty).Length = 0 Or Trim(rowItem("batch") & String.Empty) = "-" Then
                                                newTranForm(TFindex).txtItemBatch.Text = get_BatchAvailable(Val(rowItem("code")))
                                                newTranForm(TFindex).myItemBatch = newTranForm(TFindex).txtItemBatch.Text
                                            Else
                                                newTranForm(TFindex).txtItemBatch.Text = Trim(rowItem("batch") & String.Empty)
                                                newTranForm(TFindex).myItemBatch = Trim(rowItem("batch") & String.Empty)
                                            End If
                                            ' MyBatch is written only inside this block. With
                                            ' either batch setting off, this loop does not touch
                                            ' it at all.
                                            newTranForm(TFindex).MyBatch = "old"
                                        End If

                                        ' The quantity, free quantity, remark and discount from
                                        ' the source row are written after this call.
                                        newTranForm(TFindex).update_itemdetail(False)


                                        ' DeciStock sets the number of decimal places. With 3, the
                                        ' format is "0.000" and a quantity of 2.5 shows as
                                        ' "2.500".
                                        newTranForm(TFindex).txtItemQty.Text = Format(Val(rowItem("qty")), "0." & New String("0", Setting.DeciStock))

                                        If Setting.FreeQty <> "N" Then
                                            ' A FreeQty setting of "N" leaves the free quantity
                                            ' box untouched.
                                            newTranForm(TFindex).txtItemQtyFree.Text = Format(Val(rowItem("free")), "0." & New String("0", Setting.DeciStock))
                                        End If

                                        ' rem1 is assigned without the "& String.Empty" guard used
                                        ' on the fields around it, so this line needs a non-null
                                        ' rem1 in the item row.
                                        newTranForm(TFindex).txtItemDetailRemark1.Text = rowItem("rem1")
                                        ' A blank or non-numeric disc1 enters 0.
                                        newTranForm(TFindex).txtItemDis1.Text = Val(rowItem("disc1") & String.Empty)
                                        newTranForm(TFindex).SaveItemInDis(False)
                                        ' RowIndex moves on only after SaveItemInDis, so that call
                                        ' sees the index of the item being saved: 0 for the first
                                        ' item, 1 for the second, and so on.
                                        newTranForm(TFindex).RowIndex += 1

                                    Next
                                End If
                            Else
                                ' An invoice is built from the party's pending challans of type
                                ' mdistype rather than from item rows. meAutoReSave is switched to
                                ' "yes" here after being set to "no" when the form was created.
                                Select_Pending_Transactions(newTranForm(TFindex).MyPartyCode, mdistype(TFindex), newTranForm(TFindex).myChallanToBill_ChallanNumbers & String.Empty)
                                newTranForm(TFindex).meAutoReSave = "yes"
                            End If

                            ' The order number is set after the items. For challans it was cleared
                            ' above.
                            newTranForm(TFindex).MyTranOtherDetails.MyOrderNo = dr("orn") & String.Empty

                            Dim rem1 As String = String.Empty
                            Dim rem2 As String = String.Empty
                            Dim rem3 As String = String.Empty
                            ' The remark parts start empty and disp starts at "0". Any part the
                            ' parsing below does not reach keeps this start value. All of them are
                            ' written to the form after the Try, whether it succeeded or not.
                            Dim disp As String = "0"
                            ' The outer Try also covers the other-amount step. A throw there stops
                            ' that step but keeps the boxes already filled, and control moves on
                            ' to the remark assignments.
                            Try
                                Dim rem11 As String = String.Empty
                                Try
                                    ' In the ";;;;" layout, the part before the separator is one
                                    ' leading character followed by rem1;;rem2;;rem3;;discount.
                                    ' The part after it is the other-amount list. For example,
                                    ' "{Note;;Ctr;;Com;;5;;;;12:-50::14:20}" gives rem1 "Note",
                                    ' rem2 "Ctr", rem3 "Com", disp "5" and other amounts
                                    ' "12:-50::14:20".
                                    If InStr(dr("remark1"), ";;;;") > 0 Then
                                        rem11 = Split(dr("remark1"), ";;;;")(1)
                                        ' Mid from position 2 drops the first character of the
                                        ' text before ";;;;". rem1 holds the whole middle text
                                        ' until the end of this branch cuts it down to its first
                                        ' field.
                                        rem1 = Mid(Split(dr("remark1"), ";;;;")(0), 2, Len(Split(dr("remark1"), ";;;;")(0)) - 1)
                                        ' If fewer than three ";;" fields are present, this index
                                        ' throws and the Catch ends remark parsing. rem1 then
                                        ' keeps the unsplit middle text. rem11 was already set
                                        ' above, so the other amounts are still applied.
                                        rem2 = Split(rem1, ";;")(1)
                                        ' With the example, rem1 is "Note;;Ctr;;Com;;5" at this
                                        ' point, so index 1 gives "Ctr" and index 2 gives "Com".
                                        rem3 = Split(rem1, ";;")(2)
                                        ' The discount field is optional. Without it, disp stays
                                        ' "0".
                                        Try
                                            disp = Split(rem1, ";;")(3)
                                        Catch ex As Exception

                                        End Try
                                        ' rem1 is cut down last because rem2, rem3 and disp were
                                        ' all read from the full middle text it held.
                                        rem1 = Split(rem1, ";;")(0)

                                    ElseIf InStr(dr("remark1"), ";;") > 0 Then
                                        ' This layout is tried only when ";;;;" is absent. For
                                        ' example, "Paid;;2.5" gives rem1 "Paid" and disp "2.5".
                                        ' Text after a second ";;" is dropped, "Paid;;" gives disp
                                        ' "", and rem2 and rem3 stay empty.
                                        rem1 = Split(dr("remark1"), ";;")(0)
                                        disp = Split(dr("remark1"), ";;")(1)

                                    Else
                                        ' Without a separator, the remarks come from the three
                                        ' remark columns. A null column throws on the cast, and
                                        ' the Catch leaves the later remarks empty.
                                        rem1 = dr("remark1")
                                        rem2 = dr("remark2")
                                        rem3 = dr("remark3")
                                    End If
                                Catch ex As Exception
                                End Try
                                ' rem11 is empty unless the ";;;;" layout was found. VB Split of
                                ' an empty string gives one empty entry. That entry's ":" split
                                ' has no second field, so the loop applies nothing.
                                rem11 = Split(rem11, "}")(0)
                                Dim othAmtEx As String = String.Empty
                                ' For the example, the array holds "12:-50" and "14:20". A
                                ' trailing "::" would add an empty last entry, which fails the ":"
                                ' split and is skipped.
                                Dim othAmtEX1() As String = Split(rem11, "::")
                                ' Each entry is ledgerCode:amount. An entry that does not split in
                                ' two, or whose amount will not convert to Double, throws and is
                                ' skipped by the empty Catch.
                                For i As Integer = 0 To othAmtEX1.Count
                                    Try
                                        Dim oth1 As String = String.Empty
                                        Dim othAmt1 As Double = 0.0
                                        oth1 = Split(othAmtEX1(i), ":")(0)
                                        ' Only the first two ":" fields are read, so "12:-50:x"
                                        ' still applies ledger 12 with -50. Assigning the text to
                                        ' the Double converts it, so "-50" becomes -50.
                                        othAmt1 = Split(othAmtEX1(i), ":")(1)
                                        ' An entry such as ":30" has an empty code and is skipped
                                        ' without filling any box.
                                        If oth1.Length > 0 Then
                                            ' A code of "-" is skipped and fills no box.
                                            If oth1 <> "-" Then
                                                ' Amounts are sign-flipped and go into the first of
                                                ' the three other-amount boxes that still reads 0.
                                                ' From the fourth entry on, they go to the extra
                                                ' list. For example, "12:-50" puts ledger 12 with 50
                                                ' in box 1, and then "14:20" puts ledger 14 with -20
                                                ' in box 2. An entry with amount 0 leaves its box
                                                ' reading 0, so the next entry lands in that same
                                                ' box.
                                                If Val(newTranForm(TFindex).txtOther1Amount.Text) = 0 Then
                                                    newTranForm(TFindex).MyOtherLedCode1 = oth1
                                                    newTranForm(TFindex).MyOtherAmt1 = othAmt1 * (-1)
                                                    ' The box text is what the next entry's test reads,
                                                    ' so writing it here is what moves later entries on
                                                    ' to box 2. MyOtherLedCode1 and MyOtherAmt1 carry
                                                    ' the code and the flipped amount alongside it.
                                                    newTranForm(TFindex).txtOther1Amount.Text = othAmt1 * (-1)
                                                ElseIf Val(newTranForm(TFindex).txtOther2Amount.Text) = 0 Then
                                                    newTranForm(TFindex).MyOtherLedCode2 = oth1
                                                    newTranForm(TFindex).MyOtherAmt2 = othAmt1 * (-1)
                                                    newTranForm(TFindex).txtOther2Amount.Text = othAmt1 * (-1)
                                                ElseIf Val(newTranForm(TFindex).txtOther3Amount.Text) = 0 Then
                                                    newTranForm(TFindex).MyOtherLedCode3 = oth1
                                                    newTranForm(TFindex).MyOtherAmt3 = othAmt1 * (-1)
                                                    newTranForm(TFindex).txtOther3Amount.Text = othAmt1 * (-1)
                                                Else
                                                    othAmtEx = othAmtEx & oth1 & ":" & othAmt1 * (-1) & "::"
                                                    ' The extra total is kept on the form itself and
                                                    ' added to, not held in a local variable. The string
                                                    ' built after the loop therefore starts with the
                                                    ' form's value.
                                                    newTranForm(TFindex).myOtherAmtExtraTotal = newTranForm(TFindex).myOtherAmtExtraTotal + (othAmt1 * (-1))
                                                End If
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next
                                ' The extra string is the running extra total, then ";;", then the
                                ' list with its trailing "::" cut off. For example, extras
                                ' "7:30::" and "8:-10::" added to a total that started at 0 give
                                ' "20;;7:30::8:-10".
                                If othAmtEx.Length > 0 Then newTranForm(TFindex).myOtherAmtExtraTotalString = newTranForm(TFindex).myOtherAmtExtraTotal & ";;" & Mid(othAmtEx, 1, Len(othAmtEx) - 2)

                            Catch ex As Exception

                            End Try
                            ' These run after the outer Try however it ended. A parse that threw
                            ' part way writes whatever rem1 to rem3 held at that moment.
                            newTranForm(TFindex).MyTranOtherDetails.MyRemark1 = rem1
                            newTranForm(TFindex).MyTranOtherDetails.MyRemark2 = rem2
                            newTranForm(TFindex).MyTranOtherDetails.MyRemark3 = rem3
                            ' remark4 is guarded with String.Empty in this branch, so a null
                            ' remark4 gives an empty remark here rather than an exception.
                            newTranForm(TFindex).MyTranOtherDetails.MyRemark4 = dr("remark4") & String.Empty

                            ' MyExpRemark5 keeps the raw remark1 text, separators included.
                            newTranForm(TFindex).MyTranOtherDetails.MyExpRemark5 = dr("remark1") & String.Empty

                            ' disp is "0" unless the remark carried a discount field.
                            newTranForm(TFindex).txtBillDis1Per.Text = disp
                            ' For invoices, gene1 and gene2 are set only here, and only when
                            ' non-blank. gene3 is never set for invoices.
                            If Trim(dr("gene1") & String.Empty).Length > 0 Then
                                newTranForm(TFindex).txtGeneral1.Text = dr("gene1") & String.Empty
                            End If
                            If Trim(dr("gene2") & String.Empty).Length > 0 Then
                                newTranForm(TFindex).txtGeneral2.Text = dr("gene2") & String.Empty
                            End If

                            ' The bill is saved before marking, because the challan list and the
                            ' net amount below are read from the saved form.
                            Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New System.EventArgs)

                            Dim challanNoString As String = "?"
                            ' OleDb binds each "?" by position and ignores parameter names, so
                            ' every value added below must line up with one "?". The leading "0"
                            ' pairs with the first "?" and keeps the IN list non-empty when dtDis
                            ' has no rows. With two pulled challans c1 and c2, the list is "?,?,?"
                            ' bound to "0", c1 and c2.
                            Dim challanNos As New List(Of String) From {"0"}
                            For Each drow As DataRow In newTranForm(TFindex).dtDis.Rows '  select all Challan for marked BILLED
                                challanNoString = challanNoString & ",?"
                                ' Appending String.Empty binds a null challan as an empty string
                                ' rather than as DBNull. The challans come from dtDis on the saved
                                ' form, in its row order, after the leading "0".
                                challanNos.Add(drow("challan") & String.Empty)
                            Next

                            ' The connection opened for the item read may have been closed during
                            ' the save. It is reopened only when closed, because Open on an open
                            ' connection throws.
                            If ieConn.State = ConnectionState.Closed Then ieConn.Open()
                            If ieConn.State = ConnectionState.Closed Then ieConn.Open()
                            ' final stores the net amount shown on the form after the save.
                            Dim ChallanNett As Double = Val(newTranForm(TFindex).lblNetAmount.Text)
                            Dim cmdc As New OleDbCommand
                            ' For account "Y", the party's placeholder rows (challan "-", voucher
                            ' 0) are deleted, and every challan pulled into this bill is marked
                            ' "C". Any other account marks only this voucher as "D".
                            If dr("account") = "Y" Then
                                cmdc = New OleDbCommand
                                cmdc.Connection = ieConn
                                cmdc.CommandText = "delete from " & tableMdisName & " WHERE codep=? and account='Y' and challan='-' and voucher=0 "
                                cmdc.Parameters.AddWithValue("@p", dr("codep"))
                                cmdc.ExecuteNonQuery()
                                cmdc = New OleDbCommand  ' Marked Challan BILLED for Cash Package
                                cmdc.Connection = ieConn
                                ' Every challan in the list gets the same final value: the net of
                                ' the whole bill, not its own share.
                                cmdc.CommandText = "update " & tableMdisName & " set account='C',final=" & ChallanNett & " WHERE challan in(" & challanNoString & ") "
                                For Each challanNo As String In challanNos
                                    cmdc.Parameters.AddWithValue("@c", challanNo)
                                Next
                                cmdc.ExecuteNonQuery()

                            Else
                                cmdc = New OleDbCommand
                                cmdc.Connection = ieConn
                                ' The WHERE clause uses voucher alone, so every row of this
                                ' voucher in the table is marked "D" with the same final value,
                                ' not just the row for this challan.
                                cmdc.CommandText = "update " & tableMdisName & " set uncheck='D',final=" & ChallanNett & " WHERE voucher=?"
                                cmdc.Parameters.AddWithValue("@a", dr("voucher"))

                                cmdc.ExecuteNonQuery()
                            End If


                            ' The connection is closed so that the next record's Open does not
                            ' throw.
                            ieConn.Close()
                            ' Printing needs the fully Checked state. The indeterminate state
                            ' still imports every row but prints nothing.
                            If CheckAutoImport.CheckState = CheckState.Checked Then
                                newTranForm(TFindex).printWhat = "invoice"
                                ' The print handler is called directly while the saved form is
                                ' still open. The form is closed only after the handler returns.
                                newTranForm(TFindex).But_Print_Click(newTranForm(TFindex).But_Print, New System.EventArgs)
                            End If
                            ' TFindex steps back, so it returns to its value from before this
                            ' record and the next record reuses the same slot.
                            newTranForm(TFindex).Close()
                            TFindex = TFindex - 1
                        Next
                    ElseIf myDataType = "purchase" Then
                        ' This follows the same steps as the sale branch, but always produces a
                        ' purchase invoice. Bill numbers are upper-cased, batches need only
                        ' Askbatch, and nothing is printed.
                        Dim mdr As DataRow() = myDt.Select("voucher=" & row.Cells("voucher").Value & " and challan='" & row.Cells("challan").Value & "'")
                        For dq As Integer = 0 To mdr.Length - 1
                            Dim dr As DataRow = mdr(dq)
                            ' TFindex is raised before the form is stored, so this record's form,
                            ' codes and type text share one slot. The slot is released by the
                            ' decrement at the end of the record.
                            TFindex = TFindex + 1
                            newTranForm(TFindex) = New transactionform
                            ' Purchases store "P", "P" and "5" for the slot. MeAsChallan is False,
                            ' so the bill is entered as an invoice, and meAutoReSave is "yes"
                            ' before myBaseLoad runs.
                            mdistype(TFindex) = "P"
                            disType1(TFindex) = "P"
                            disType2(TFindex) = "5"
                            transactionType(TFindex) = " PURCHASE INVOICE"
                            newTranForm(TFindex) = New transactionform
                            newTranForm(TFindex).MyCheckTransaction = "new"
                            newTranForm(TFindex).myMenuMainform = "newPurchaseMenu_click"
                            newTranForm(TFindex).myMenuMainFormModify = "modifyPurchaseMenu_click"
                            newTranForm(TFindex).MyTransTitle = "PURCHASE INVOICE ENTRY"
                            newTranForm(TFindex).MeAsChallan = False
                            newTranForm(TFindex).meAutoReSave = "yes"
                            newTranForm(TFindex).myBaseLoad()
                            newTranForm(TFindex).Show()
                            newTranForm(TFindex).Refresh()
                            newTranForm(TFindex).Enabled = False
                            newTranForm(TFindex).Focus()
                            newTranForm(TFindex).txtBillDate.Text = Format(dr("chdate"), "dd-MM-yyyy")
                            ' UCase upper-cases the challan before it becomes the bill number, so
                            ' "pb-12" is entered as "PB-12" in both the box and MyTransNo.
                            newTranForm(TFindex).txtBillNo.Text = UCase(dr("challan")) & String.Empty
                            newTranForm(TFindex).MyTransNo = UCase(dr("challan")) & String.Empty
                            newTranForm(TFindex).checkbillno = "change"
                            newTranForm(TFindex).MyTranOtherDetails.MyDueDays = 0
                            newTranForm(TFindex).MyTranOtherDetails.MyOrderNo = String.Empty
                            newTranForm(TFindex).txtGeneral1.Text = dr("gene1") & String.Empty
                            newTranForm(TFindex).txtGeneral2.Text = dr("gene2") & String.Empty
                            ' The date, bill number and all three general fields are always taken
                            ' from the record here. There is no account test as in the sale
                            ' branch.
                            newTranForm(TFindex).txtGeneral3.Text = dr("gene3") & String.Empty
                            ' A blank, "-" or "A" godown leaves the store as the form set it.
                            If Trim(dr("godwon") & String.Empty).Length > 0 Then
                                If dr("godwon") <> "-" Then
                                    If dr("godwon") <> "A" Then
                                        newTranForm(TFindex).myStoreFrom = dr("godwon")
                                    End If
                                End If
                            End If

                            ' The party is loaded after the header fields and before the salesman,
                            ' the same order as for sales. The header update after the salesman
                            ' then sees all of them.
                            newTranForm(TFindex).Get_LedgerDetail(dr("codep"))
                            If Trim(dr("mr") & String.Empty).Length > 0 Then
                                If Trim(dr("mr") & String.Empty) <> "-" Then
                                    newTranForm(TFindex).MyPartyMr = dr("mr")
                                    newTranForm(TFindex).txtSalesMan.Text = GetMrName(dr("mr"))
                                End If
                            End If

                            newTranForm(TFindex).Update_ModifyBill_datepartybillnosalman()

                            ' ieConn must be closed here, because Open on an open connection
                            ' throws.
                            ieConn.Open()
                            Dim strItemBill As String = "select * from " & tableDisName & " where voucher=?"
                            Dim oleadpItemBill As New OleDbDataAdapter(strItemBill, ieConn)
                            oleadpItemBill.SelectCommand.Parameters.AddWithValue("@v", dr("voucher"))
                            Dim dtItemBill As New DataSet
                            oleadpItemBill.Fill(dtItemBill, "item")
                            ' The empty first grid row is added only when the voucher has item
                            ' rows. A voucher with none goes on to the save with an empty item
                            ' grid.
                            If dtItemBill.Tables("item").Rows.Count > 0 Then
                                newTranForm(TFindex).RowIndex = 0
                                newTranForm(TFindex).DGV.Rows.Add()
                                For Each rowItem As DataRow In dtItemBill.Tables("item").Rows
                                    newTranForm(TFindex).MyItemCode = Val(rowItem("code"))
                                    newTranForm(TFindex).getItemDetail(newTranForm(TFindex).MyItemCode)
                                    If Setting.Askbatch = "Y" Then
                                        If Trim(rowItem("batch") & String.Empty).Length = 0 Or Trim(rowItem("batch") & String.Empty) = "-" Then
                                            ' get_BatchAvailable is given the numeric item code.
                                            ' Its result goes to both the box and myItemBatch, so
                                            ' the two hold the same text.
                                            newTranForm(TFindex).txtItemBatch.Text = get_BatchAvailable(Val(rowItem("code")))
                                            newTranForm(TFindex).myItemBatch = newTranForm(TFindex).txtItemBatch.Text
                                        Else
                                            newTranForm(TFindex).txtItemBatch.Text = Trim(rowItem("batch") & String.Empty)
                                            newTranForm(TFindex).myItemBatch = Trim(rowItem("batch") & String.Empty)
                                        End If
                                        newTranForm(TFindex).MyBatch = "old"
                                    End If

                                    newTranForm(TFindex).update_itemdetail(False)


                                    ' For example, DeciStock 2 and a qty of "3" give "3.00". A
                                    ' blank qty becomes 0 through Val and shows as "0.00".
                                    newTranForm(TFindex).txtItemQty.Text = Format(Val(rowItem("qty")), "0." & New String("0", Setting.DeciStock))

                                    If Setting.FreeQty <> "N" Then
                                        newTranForm(TFindex).txtItemQtyFree.Text = Format(Val(rowItem("free")), "0." & New String("0", Setting.DeciStock))
                                    End If

                                    ' As in the sale branch, the item remark is assigned without a
                                    ' null guard, so rem1 must hold a value.
                                    newTranForm(TFindex).txtItemDetailRemark1.Text = rowItem("rem1")
                                    newTranForm(TFindex).txtItemDis1.Text = Val(rowItem("disc1") & String.Empty)
                                    newTranForm(TFindex).SaveItemInDis(False)
                                    newTranForm(TFindex).RowIndex += 1

                                Next
                            End If

                            ' orn is assigned here without "& String.Empty", so it needs a
                            ' non-null value. The sale branch guards the same field.
                            newTranForm(TFindex).MyTranOtherDetails.MyOrderNo = dr("orn")
                            Dim rem1 As String = String.Empty
                            Dim rem2 As String = String.Empty
                            Dim rem3 As String = String.Empty
                            ' disp starts at "0.00". Here the ";;;;" layout reads no discount
                            ' field, so only the ";;" layout sets it.
                            Dim disp As String = "0.00"
                            Try
                                Dim rem11 As String = String.Empty
                                Try
                                    If InStr(dr("remark1"), ";;;;") > 0 Then
                                        rem11 = Split(dr("remark1"), ";;;;")(1)
                                        rem1 = Mid(Split(dr("remark1"), ";;;;")(0), 2, Len(Split(dr("remark1"), ";;;;")(0)) - 1)
                                        rem2 = Split(rem1, ";;")(1)
                                        rem3 = Split(rem1, ";;")(2)
                                        ' With fewer than three ";;" fields, the index above
                                        ' throws and rem1 keeps the unsplit middle text.
                                        rem1 = Split(rem1, ";;")(0)

                                    ElseIf InStr(dr("remark1"), ";;") > 0 Then
                                        rem1 = Split(dr("remark1"), ";;")(0)
                                        ' In this branch, the ";;" layout is the only place disp
                                        ' leaves "0.00". For example, "Cash;;10" gives rem1 "Cash"
                                        ' and disp "10".
                                        disp = Split(dr("remark1"), ";;")(1)

                                    Else
                                        rem1 = dr("remark1")
                                        rem2 = dr("remark2")
                                        rem3 = dr("remark3")
                                    End If
                                Catch ex As Exception
                                End Try
                                ' rem11 stays empty unless ";;;;" was found, and then no other
                                ' amounts are applied.
                                rem11 = Split(rem11, "}")(0)
                                Dim othAmtEx As String = String.Empty
                                Dim othAmtEX1() As String = Split(rem11, "::")
                                For i As Integer = 0 To othAmtEX1.Count
                                    Try
                                        Dim oth1 As String = String.Empty
                                        Dim othAmt1 As Double = 0.0
                                        oth1 = Split(othAmtEX1(i), ":")(0)
                                        othAmt1 = Split(othAmtEX1(i), ":")(1)
                                        If oth1.Length > 0 Then
                                            If oth1 <> "-" Then
                                                ' Same box-filling rule as in the sale branch: sign
                                                ' flipped, first box reading 0, then the extra list.
                                                If Val(newTranForm(TFindex).txtOther1Amount.Text) = 0 Then
                                                    newTranForm(TFindex).MyOtherLedCode1 = oth1
                                                    newTranForm(TFindex).MyOtherAmt1 = othAmt1 * (-1)
                                                    newTranForm(TFindex).txtOther1Amount.Text = othAmt1 * (-1)
                                                ElseIf Val(newTranForm(TFindex).txtOther2Amount.Text) = 0 Then
                                                    newTranForm(TFindex).MyOtherLedCode2 = oth1
                                                    newTranForm(TFindex).MyOtherAmt2 = othAmt1 * (-1)
                                                    newTranForm(TFindex).txtOther2Amount.Text = othAmt1 * (-1)
                                                ElseIf Val(newTranForm(TFindex).txtOther3Amount.Text) = 0 Then
                                                    newTranForm(TFindex).MyOtherLedCode3 = oth1
                                                    newTranForm(TFindex).MyOtherAmt3 = othAmt1 * (-1)
                                                    newTranForm(TFindex).txtOther3Amount.Text = othAmt1 * (-1)
                                                Else
                                                    othAmtEx = othAmtEx & oth1 & ":" & othAmt1 * (-1) & "::"
                                                    newTranForm(TFindex).myOtherAmtExtraTotal = newTranForm(TFindex).myOtherAmtExtraTotal + (othAmt1 * (-1))
                                                End If
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next
                                ' For example, four entries "1:-10", "2:-20", "3:-30" and "4:-40"
                                ' fill boxes 1 to 3 with 10, 20 and 30. With a starting total of
                                ' 0, the extra string becomes "40;;4:40".
                                If othAmtEx.Length > 0 Then newTranForm(TFindex).myOtherAmtExtraTotalString = newTranForm(TFindex).myOtherAmtExtraTotal & ";;" & Mid(othAmtEx, 1, Len(othAmtEx) - 2)

                            Catch ex As Exception

                            End Try
                            newTranForm(TFindex).MyTranOtherDetails.MyRemark1 = rem1
                            newTranForm(TFindex).MyTranOtherDetails.MyRemark2 = rem2
                            newTranForm(TFindex).MyTranOtherDetails.MyRemark3 = rem3
                            ' remark4 and remark1 are assigned here without the String.Empty guard
                            ' used in the sale branch, so these lines need non-null values.
                            newTranForm(TFindex).MyTranOtherDetails.MyRemark4 = dr("remark4")
                            newTranForm(TFindex).MyTranOtherDetails.MyExpRemark5 = dr("remark1")
                            newTranForm(TFindex).txtBillDis1Per.Text = disp
                            Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New System.EventArgs)

                            ' The placeholders match challanNos by position. The leading "0" keeps
                            ' the IN list valid when no challans were pulled.
                            Dim challanNoString As String = "?"
                            Dim challanNos As New List(Of String) From {"0"}
                            For Each drow As DataRow In newTranForm(TFindex).dtDis.Rows '  select all Challan for marked BILLED
                                challanNoString = challanNoString & ",?"
                                challanNos.Add(drow("challan") & String.Empty)
                            Next
                            ' One conditional Open is enough here: ieConn is still open from the
                            ' item read unless the save closed it.
                            If ieConn.State = ConnectionState.Closed Then ieConn.Open()
                            Dim ChallanNett As Double = Val(newTranForm(TFindex).lblNetAmount.Text)
                            Dim cmdc As New OleDbCommand
                            ' Marking follows the same two rules as the sale branch: "C" for all
                            ' pulled challans when the account is "Y", otherwise "D" for this
                            ' voucher.
                            If dr("account") = "Y" Then
                                cmdc = New OleDbCommand
                                cmdc.Connection = ieConn
                                cmdc.CommandText = "delete from " & tableMdisName & " WHERE codep=? and account='Y' and challan='-' and voucher=0 "
                                cmdc.Parameters.AddWithValue("@p", dr("codep"))
                                ' The delete and the later update are two separate commands on the
                                ' same connection with no transaction around them. If the update
                                ' throws, the deleted rows stay deleted.
                                cmdc.ExecuteNonQuery()
                                cmdc = New OleDbCommand  ' Marked Challan BILLED for Cash Package
                                cmdc.Connection = ieConn
                                cmdc.CommandText = "update " & tableMdisName & " set account='C',final=" & ChallanNett & " WHERE challan in(" & challanNoString & ") "
                                For Each challanNo As String In challanNos
                                    cmdc.Parameters.AddWithValue("@c", challanNo)
                                Next
                                cmdc.ExecuteNonQuery()

                            Else
                                cmdc = New OleDbCommand
                                cmdc.Connection = ieConn
                                ' Any account other than "Y", "N" included, takes this path and
                                ' marks by voucher.
                                cmdc.CommandText = "update " & tableMdisName & " set uncheck='D',final=" & ChallanNett & " WHERE voucher=?"
                                cmdc.Parameters.AddWithValue("@a", dr("voucher"))
                                cmdc.ExecuteNonQuery()
                            End If
                            ' Closing here readies ieConn for the plain Open in the next record's
                            ' item read.
                            ieConn.Close()
                            newTranForm(TFindex).Close()
                            TFindex = TFindex - 1
                        Next
                    ElseIf myDataType = "sreturn" Then
                        ' A sale return is always saved as a return challan, and nothing is
                        ' printed.
                        Dim mdr As DataRow() = myDt.Select("voucher=" & row.Cells("voucher").Value & " and challan='" & row.Cells("challan").Value & "'")
                        For dq As Integer = 0 To mdr.Length - 1
                            Dim dr As DataRow = mdr(dq)
                            ' The slot taken here is freed by the decrement at the end of this
                            ' loop body, so consecutive returns reuse the same index.
                            TFindex = TFindex + 1
                            newTranForm(TFindex) = New transactionform
                            ' Sale returns store "R", "R" and "5" for the slot, with MeAsChallan
                            ' True, so each return is entered through the challan form under the
                            ' return-challan handler names.
                            mdistype(TFindex) = "R"
                            disType1(TFindex) = "R"
                            disType2(TFindex) = "5"
                            transactionType(TFindex) = " SALE RETURN CHALLAN"
                            newTranForm(TFindex) = New transactionform
                            newTranForm(TFindex).MyCheckTransaction = "new"
                            newTranForm(TFindex).myMenuMainform = "newSaleReturnChallanMenu_click"
                            newTranForm(TFindex).myMenuMainFormModify = "modifySaleReturnChallanMenu_click"
                            ' The title begins with a space, as does the type text stored for the
                            ' slot.
                            newTranForm(TFindex).MyTransTitle = " SALE RETURN CHALLAN ENTRY"
                            newTranForm(TFindex).MeAsChallan = True
                            newTranForm(TFindex).meAutoReSave = "yes"
                            newTranForm(TFindex).myBaseLoad()
                            newTranForm(TFindex).Show()
                            newTranForm(TFindex).Refresh()
                            newTranForm(TFindex).Enabled = False
                            newTranForm(TFindex).Focus()
                            newTranForm(TFindex).txtBillDate.Text = Format(dr("chdate"), "dd-MM-yyyy")
                            ' The return number is the upper-cased challan. It is entered in both
                            ' the box and MyTransNo before checkbillno is set.
                            newTranForm(TFindex).txtBillNo.Text = UCase(dr("challan")) & String.Empty
                            newTranForm(TFindex).MyTransNo = UCase(dr("challan")) & String.Empty
                            newTranForm(TFindex).checkbillno = "change"
                            newTranForm(TFindex).MyTranOtherDetails.MyDueDays = 0
                            newTranForm(TFindex).MyTranOtherDetails.MyOrderNo = String.Empty
                            newTranForm(TFindex).txtGeneral1.Text = dr("gene1") & String.Empty
                            newTranForm(TFindex).txtGeneral2.Text = dr("gene2") & String.Empty
                            newTranForm(TFindex).txtGeneral3.Text = dr("gene3") & String.Empty
                            If Trim(dr("godwon") & String.Empty).Length > 0 Then
                                If dr("godwon") <> "-" Then
                                    If dr("godwon") <> "A" Then
                                        newTranForm(TFindex).myStoreFrom = dr("godwon")
                                    End If
                                End If
                            End If
                            ' Returns follow the same godown, party, salesman and header-update
                            ' order as purchases, before the connection is opened.
                            newTranForm(TFindex).Get_LedgerDetail(dr("codep"))
                            If Trim(dr("mr") & String.Empty).Length > 0 Then
                                If Trim(dr("mr") & String.Empty) <> "-" Then
                                    newTranForm(TFindex).MyPartyMr = dr("mr")
                                    newTranForm(TFindex).txtSalesMan.Text = GetMrName(dr("mr"))
                                End If
                            End If

                            newTranForm(TFindex).Update_ModifyBill_datepartybillnosalman()

                            ' This plain Open relies on the Close at the end of the previous
                            ' record. If ieConn were still open, Open would throw and the
                            ' exception would leave this function.
                            ieConn.Open()
                            Dim strItemSreturn As String = "select * from " & tableDisName & " where voucher=?"
                            Dim oleadpItemSreturn As New OleDbDataAdapter(strItemSreturn, ieConn)
                            oleadpItemSreturn.SelectCommand.Parameters.AddWithValue("@v", dr("voucher"))
                            Dim dtItemSreturn As New DataSet
                            oleadpItemSreturn.Fill(dtItemSreturn, "item")
                            If dtItemSreturn.Tables("item").Rows.Count > 0 Then
                                newTranForm(TFindex).RowIndex = 0
                                newTranForm(TFindex).DGV.Rows.Add()
                                For Each rowItem As DataRow In dtItemSreturn.Tables("item").Rows
                                    newTranForm(TFindex).MyItemCode = Val(rowItem("code"))
                                    newTranForm(TFindex).getItemDetail(newTranForm(TFindex).MyItemCode)
                                    If Setting.Askbatch = "Y" Then
                                        ' A blank or "-" batch is replaced by whatever
                                        ' get_BatchAvailable returns for the code. Any other value
                                        ' is trimmed and used as sent.
                                        If Trim(rowItem("batch") & String.Empty).Length = 0 Or Trim(rowItem("batch") & String.Empty) = "-" Then
                                            newTranForm(TFindex).txtItemBatch.Text = get_BatchAvailable(Val(rowItem("code")))
                                            newTranForm(TFindex).myItemBatch = newTranForm(TFindex).txtItemBatch.Text
                                        Else
                                            newTranForm(TFindex).txtItemBatch.Text = Trim(rowItem("batch") & String.Empty)
                                            newTranForm(TFindex).myItemBatch = Trim(rowItem("batch") & String.Empty)
                                        End If
                                        newTranForm(TFindex).MyBatch = "old"
                                    End If

                                    newTranForm(TFindex).update_itemdetail(False)


                                    ' The quantity is written after update_itemdetail, so the
                                    ' source quantity replaces whatever was in the box after that
                                    ' call.
                                    newTranForm(TFindex).txtItemQty.Text = Format(Val(rowItem("qty")), "0." & New String("0", Setting.DeciStock))

                                    If Setting.FreeQty <> "N" Then
                                        newTranForm(TFindex).txtItemQtyFree.Text = Format(Val(rowItem("free")), "0." & New String("0", Setting.DeciStock))
                                    End If

                                    newTranForm(TFindex).txtItemDetailRemark1.Text = rowItem("rem1")
                                    newTranForm(TFindex).txtItemDis1.Text = Val(rowItem("disc1") & String.Empty)
                                    newTranForm(TFindex).SaveItemInDis(False)
                                    newTranForm(TFindex).RowIndex += 1

                                Next
                            End If

                            ' The order number goes in after the items, without a null guard.
                            newTranForm(TFindex).MyTranOtherDetails.MyOrderNo = dr("orn")
                            Dim rem1 As String = String.Empty
                            Dim rem2 As String = String.Empty
                            Dim rem3 As String = String.Empty
                            ' disp starts at "0.00", and only the ";;" layout sets it.
                            Dim disp As String = "0.00"
                            Try
                                Dim rem11 As String = String.Empty
                                Try
                                    If InStr(dr("remark1"), ";;;;") > 0 Then
                                        rem11 = Split(dr("remark1"), ";;;;")(1)
                                        rem1 = Mid(Split(dr("remark1"), ";;;;")(0), 2, Len(Split(dr("remark1"), ";;;;")(0)) - 1)
                                        rem2 = Split(rem1, ";;")(1)
                                        rem3 = Split(rem1, ";;")(2)
                                        rem1 = Split(rem1, ";;")(0)

                                    ElseIf InStr(dr("remark1"), ";;") > 0 Then
                                        rem1 = Split(dr("remark1"), ";;")(0)
                                        disp = Split(dr("remark1"), ";;")(1)

                                    Else
                                        rem1 = dr("remark1")
                                        rem2 = dr("remark2")
                                        rem3 = dr("remark3")
                                    End If
                                Catch ex As Exception
                                End Try
                                ' rem11 is empty unless ";;;;" was found. Split on "}" keeps the
                                ' text before the first "}", so "5:10}x" gives "5:10", and text
                                ' with no "}" is kept whole.
                                rem11 = Split(rem11, "}")(0)
                                Dim othAmtEx As String = String.Empty
                                Dim othAmtEX1() As String = Split(rem11, "::")
                                ' Each "::" part is tried inside its own Try, so one bad entry
                                ' does not stop the ones after it.
                                For i As Integer = 0 To othAmtEX1.Count
                                    Try
                                        Dim oth1 As String = String.Empty
                                        Dim othAmt1 As Double = 0.0
                                        oth1 = Split(othAmtEX1(i), ":")(0)
                                        othAmt1 = Split(othAmtEX1(i), ":")(1)
                                        If oth1.Length > 0 Then
                                            If oth1 <> "-" Then
                                                ' The sign flip works the same for returns. For
                                                ' example, an entry "9:15" puts ledger 9 with -15 in
                                                ' the first box still reading 0.
                                                If Val(newTranForm(TFindex).txtOther1Amount.Text) = 0 Then
                                                    newTranForm(TFindex).MyOtherLedCode1 = oth1
                                                    newTranForm(TFindex).MyOtherAmt1 = othAmt1 * (-1)
                                                    newTranForm(TFindex).txtOther1Amount.Text = othAmt1 * (-1)
                                                ElseIf Val(newTranForm(TFindex).txtOther2Amount.Text) = 0 Then
                                                    newTranForm(TFindex).MyOtherLedCode2 = oth1
                                                    newTranForm(TFindex).MyOtherAmt2 = othAmt1 * (-1)
                                                    newTranForm(TFindex).txtOther2Amount.Text = othAmt1 * (-1)
                                                ElseIf Val(newTranForm(TFindex).txtOther3Amount.Text) = 0 Then
                                                    newTranForm(TFindex).MyOtherLedCode3 = oth1
                                                    newTranForm(TFindex).MyOtherAmt3 = othAmt1 * (-1)
                                                    newTranForm(TFindex).txtOther3Amount.Text = othAmt1 * (-1)
                                                Else
                                                    othAmtEx = othAmtEx & oth1 & ":" & othAmt1 * (-1) & "::"
                                                    newTranForm(TFindex).myOtherAmtExtraTotal = newTranForm(TFindex).myOtherAmtExtraTotal + (othAmt1 * (-1))
                                                End If
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next
                                ' Unless a fourth applied entry reached the extra list, othAmtEx
                                ' stays empty and myOtherAmtExtraTotalString is not touched.
                                If othAmtEx.Length > 0 Then newTranForm(TFindex).myOtherAmtExtraTotalString = newTranForm(TFindex).myOtherAmtExtraTotal & ";;" & Mid(othAmtEx, 1, Len(othAmtEx) - 2)

                            Catch ex As Exception

                            End Try
                            newTranForm(TFindex).MyTranOtherDetails.MyRemark1 = rem1
                            newTranForm(TFindex).MyTranOtherDetails.MyRemark2 = rem2
                            newTranForm(TFindex).MyTranOtherDetails.MyRemark3 = rem3
                            newTranForm(TFindex).MyTranOtherDetails.MyRemark4 = dr("remark4")
                            newTranForm(TFindex).MyTranOtherDetails.MyExpRemark5 = dr("remark1")
                            ' disp is "0.00" unless the ";;" layout supplied a discount. It is
                            ' written after the remarks and right before the save.
                            newTranForm(TFindex).txtBillDis1Per.Text = disp
                            Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New System.EventArgs)

                            ' Positional placeholders with a leading "0", as in the sale branch.
                            Dim challanNoString As String = "?"
                            Dim challanNos As New List(Of String) From {"0"}
                            For Each drow As DataRow In newTranForm(TFindex).dtDis.Rows '  select all Challan for marked BILLED
                                challanNoString = challanNoString & ",?"
                                challanNos.Add(drow("challan") & String.Empty)
                            Next
                            If ieConn.State = ConnectionState.Closed Then ieConn.Open()
                            ' Val reads the label's leading number, so "250.50" gives 250.5 and a
                            ' blank label gives 0.
                            Dim ChallanNett As Double = Val(newTranForm(TFindex).lblNetAmount.Text)
                            Dim cmdc As New OleDbCommand
                            If dr("account") = "Y" Then
                                cmdc = New OleDbCommand
                                cmdc.Connection = ieConn
                                cmdc.CommandText = "delete from " & tableMdisName & " WHERE codep=? and account='Y' and challan='-' and voucher=0 "
                                cmdc.Parameters.AddWithValue("@p", dr("codep"))
                                cmdc.ExecuteNonQuery()
                                cmdc = New OleDbCommand  ' Marked Challan BILLED for Cash Package
                                cmdc.Connection = ieConn
                                cmdc.CommandText = "update " & tableMdisName & " set account='C',final=" & ChallanNett & " WHERE challan in(" & challanNoString & ") "
                                For Each challanNo As String In challanNos
                                    cmdc.Parameters.AddWithValue("@c", challanNo)
                                Next
                                cmdc.ExecuteNonQuery()

                            Else
                                cmdc = New OleDbCommand
                                cmdc.Connection = ieConn
                                cmdc.CommandText = "update " & tableMdisName & " set uncheck='D',final=" & ChallanNett & " WHERE voucher=?"
                                cmdc.Parameters.AddWithValue("@a", dr("voucher"))
                                cmdc.ExecuteNonQuery()
                            End If
                            ieConn.Close()
                            newTranForm(TFindex).Close()
                            TFindex = TFindex - 1
                        Next

                    ElseIf myDataType = "porder" Then
                        ' Purchase orders skip the godown step, so the store stays as the form set
                        ' it.
                        Dim mdr As DataRow() = myDt.Select("voucher=" & row.Cells("voucher").Value & " and challan='" & row.Cells("challan").Value & "'")
                        For dq As Integer = 0 To mdr.Length - 1
                            Dim dr As DataRow = mdr(dq)
                            TFindex = TFindex + 1
                            newTranForm(TFindex) = New transactionform
                            ' Purchase orders store "X", "X" and "5", with MeAsChallan True. They
                            ' are marked afterwards by the same account rules as the other stock
                            ' types.
                            mdistype(TFindex) = "X"
                            disType1(TFindex) = "X"
                            disType2(TFindex) = "5"
                            transactionType(TFindex) = " PURCHASE ORDER"
                            newTranForm(TFindex) = New transactionform
                            newTranForm(TFindex).MyCheckTransaction = "new"
                            newTranForm(TFindex).myMenuMainform = "newPurOrderMenu_click"
                            newTranForm(TFindex).myMenuMainFormModify = "modifyPurOrdermenu_click"
                            ' The title and the stored type text are both " PURCHASE ORDER", with
                            ' a leading space.
                            newTranForm(TFindex).MyTransTitle = " PURCHASE ORDER"
                            newTranForm(TFindex).MeAsChallan = True
                            newTranForm(TFindex).meAutoReSave = "yes"
                            newTranForm(TFindex).myBaseLoad()
                            newTranForm(TFindex).Show()
                            newTranForm(TFindex).Refresh()
                            newTranForm(TFindex).Enabled = False
                            newTranForm(TFindex).Focus()
                            newTranForm(TFindex).txtBillDate.Text = Format(dr("chdate"), "dd-MM-yyyy")
                            newTranForm(TFindex).txtBillNo.Text = UCase(dr("challan")) & String.Empty
                            newTranForm(TFindex).MyTransNo = UCase(dr("challan")) & String.Empty
                            newTranForm(TFindex).checkbillno = "change"
                            newTranForm(TFindex).MyTranOtherDetails.MyDueDays = 0
                            newTranForm(TFindex).MyTranOtherDetails.MyOrderNo = String.Empty
                            newTranForm(TFindex).txtGeneral1.Text = dr("gene1") & String.Empty
                            newTranForm(TFindex).txtGeneral2.Text = dr("gene2") & String.Empty
                            newTranForm(TFindex).txtGeneral3.Text = dr("gene3") & String.Empty
                            ' The party is loaded straight after the general fields and before the
                            ' salesman. myStoreFrom is not set anywhere in this branch.
                            newTranForm(TFindex).Get_LedgerDetail(dr("codep"))
                            If Trim(dr("mr") & String.Empty).Length > 0 Then
                                If Trim(dr("mr") & String.Empty) <> "-" Then
                                    newTranForm(TFindex).MyPartyMr = dr("mr")
                                    newTranForm(TFindex).txtSalesMan.Text = GetMrName(dr("mr"))
                                End If
                            End If

                            newTranForm(TFindex).Update_ModifyBill_datepartybillnosalman()

                            ' Plain Open again, so ieConn must be closed on entry. The previous
                            ' record's Close ensures this.
                            ieConn.Open()
                            Dim strItemPorder As String = "select * from " & tableDisName & " where voucher=?"
                            Dim oleadpItemPorder As New OleDbDataAdapter(strItemPorder, ieConn)
                            oleadpItemPorder.SelectCommand.Parameters.AddWithValue("@v", dr("voucher"))
                            Dim dtItemPorder As New DataSet
                            oleadpItemPorder.Fill(dtItemPorder, "item")
                            If dtItemPorder.Tables("item").Rows.Count > 0 Then
                                newTranForm(TFindex).RowIndex = 0
                                newTranForm(TFindex).DGV.Rows.Add()
                                For Each rowItem As DataRow In dtItemPorder.Tables("item").Rows
                                    newTranForm(TFindex).MyItemCode = Val(rowItem("code"))
                                    newTranForm(TFindex).getItemDetail(newTranForm(TFindex).MyItemCode)
                                    ' Batches need only Askbatch here, as for purchases and
                                    ' returns. BatchSyncsToServer is checked for sales alone.
                                    If Setting.Askbatch = "Y" Then
                                        If Trim(rowItem("batch") & String.Empty).Length = 0 Or Trim(rowItem("batch") & String.Empty) = "-" Then
                                            newTranForm(TFindex).txtItemBatch.Text = get_BatchAvailable(Val(rowItem("code")))
                                            newTranForm(TFindex).myItemBatch = newTranForm(TFindex).txtItemBatch.Text
                                        Else
                                            newTranForm(TFindex).txtItemBatch.Text = Trim(rowItem("batch") & String.Empty)
                                            newTranForm(TFindex).myItemBatch = Trim(rowItem("batch") & String.Empty)
                                        End If
                                        newTranForm(TFindex).MyBatch = "old"
                                    End If

                                    newTranForm(TFindex).update_itemdetail(False)


                                    newTranForm(TFindex).txtItemQty.Text = Format(Val(rowItem("qty")), "0." & New String("0", Setting.DeciStock))

                                    If Setting.FreeQty <> "N" Then
                                        ' The free quantity uses the same DeciStock pattern as the
                                        ' main quantity, so both show the same number of decimals.
                                        newTranForm(TFindex).txtItemQtyFree.Text = Format(Val(rowItem("free")), "0." & New String("0", Setting.DeciStock))
                                    End If

                                    newTranForm(TFindex).txtItemDetailRemark1.Text = rowItem("rem1")
                                    newTranForm(TFindex).txtItemDis1.Text = Val(rowItem("disc1") & String.Empty)
                                    newTranForm(TFindex).SaveItemInDis(False)
                                    newTranForm(TFindex).RowIndex += 1

                                Next
                            End If

                            newTranForm(TFindex).MyTranOtherDetails.MyOrderNo = dr("orn")
                            Dim rem1 As String = String.Empty
                            Dim rem2 As String = String.Empty
                            Dim rem3 As String = String.Empty
                            ' disp starts at "0.00", and only the ";;" layout sets it.
                            Dim disp As String = "0.00"
                            Try
                                Dim rem11 As String = String.Empty
                                Try
                                    If InStr(dr("remark1"), ";;;;") > 0 Then
                                        rem11 = Split(dr("remark1"), ";;;;")(1)
                                        ' For a ";;;;" remark, the first character of the part
                                        ' before the separator is dropped and the rest is split on
                                        ' ";;". Orders read no discount field from this layout.
                                        rem1 = Mid(Split(dr("remark1"), ";;;;")(0), 2, Len(Split(dr("remark1"), ";;;;")(0)) - 1)
                                        rem2 = Split(rem1, ";;")(1)
                                        rem3 = Split(rem1, ";;")(2)
                                        rem1 = Split(rem1, ";;")(0)
                                    ElseIf InStr(dr("remark1"), ";;") > 0 Then
                                        rem1 = Split(dr("remark1"), ";;")(0)
                                        disp = Split(dr("remark1"), ";;")(1)
                                    Else
                                        rem1 = dr("remark1")
                                        rem2 = dr("remark2")
                                        rem3 = dr("remark3")
                                    End If
                                Catch ex As Exception
                                End Try
                                rem11 = Split(rem11, "}")(0)
                                Dim othAmtEx As String = String.Empty
                                Dim othAmtEX1() As String = Split(rem11, "::")
                                For i As Integer = 0 To othAmtEX1.Count
                                    Try
                                        Dim oth1 As String = String.Empty
                                        Dim othAmt1 As Double = 0.0
                                        oth1 = Split(othAmtEX1(i), ":")(0)
                                        othAmt1 = Split(othAmtEX1(i), ":")(1)
                                        If oth1.Length > 0 Then
                                            If oth1 <> "-" Then
                                                ' The filling rule is the same as in the other
                                                ' branches: the first of the three boxes still
                                                ' reading 0 gets the entry, sign flipped, and later
                                                ' entries go to the extra list.
                                                If Val(newTranForm(TFindex).txtOther1Amount.Text) = 0 Then
                                                    newTranForm(TFindex).MyOtherLedCode1 = oth1
                                                    newTranForm(TFindex).MyOtherAmt1 = othAmt1 * (-1)
                                                    newTranForm(TFindex).txtOther1Amount.Text = othAmt1 * (-1)
                                                ElseIf Val(newTranForm(TFindex).txtOther2Amount.Text) = 0 Then
                                                    newTranForm(TFindex).MyOtherLedCode2 = oth1
                                                    newTranForm(TFindex).MyOtherAmt2 = othAmt1 * (-1)
                                                    newTranForm(TFindex).txtOther2Amount.Text = othAmt1 * (-1)
                                                ElseIf Val(newTranForm(TFindex).txtOther3Amount.Text) = 0 Then
                                                    newTranForm(TFindex).MyOtherLedCode3 = oth1
                                                    newTranForm(TFindex).MyOtherAmt3 = othAmt1 * (-1)
                                                    newTranForm(TFindex).txtOther3Amount.Text = othAmt1 * (-1)
                                                Else
                                                    othAmtEx = othAmtEx & oth1 & ":" & othAmt1 * (-1) & "::"
                                                    newTranForm(TFindex).myOtherAmtExtraTotal = newTranForm(TFindex).myOtherAmtExtraTotal + (othAmt1 * (-1))
                                                End If
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try
                                Next
                                If othAmtEx.Length > 0 Then newTranForm(TFindex).myOtherAmtExtraTotalString = newTranForm(TFindex).myOtherAmtExtraTotal & ";;" & Mid(othAmtEx, 1, Len(othAmtEx) - 2)

                            Catch ex As Exception

                            End Try
                            newTranForm(TFindex).MyTranOtherDetails.MyRemark1 = rem1
                            newTranForm(TFindex).MyTranOtherDetails.MyRemark2 = rem2
                            newTranForm(TFindex).MyTranOtherDetails.MyRemark3 = rem3
                            newTranForm(TFindex).MyTranOtherDetails.MyRemark4 = dr("remark4")
                            newTranForm(TFindex).MyTranOtherDetails.MyExpRemark5 = dr("remark1")
                            ' disp goes into the bill discount box only after the remarks, right
                            ' before the save.
                            newTranForm(TFindex).txtBillDis1Per.Text = disp
                            Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New System.EventArgs)

                            ' Positional placeholders with a leading "0", as in the sale branch.
                            Dim challanNoString As String = "?"
                            Dim challanNos As New List(Of String) From {"0"}
                            For Each drow As DataRow In newTranForm(TFindex).dtDis.Rows '  select all Challan for marked BILLED
                                challanNoString = challanNoString & ",?"
                                challanNos.Add(drow("challan") & String.Empty)
                            Next
                            If ieConn.State = ConnectionState.Closed Then ieConn.Open()
                            Dim ChallanNett As Double = Val(newTranForm(TFindex).lblNetAmount.Text)
                            Dim cmdc As New OleDbCommand
                            If dr("account") = "Y" Then
                                cmdc = New OleDbCommand
                                cmdc.Connection = ieConn
                                cmdc.CommandText = "delete from " & tableMdisName & " WHERE codep=? and account='Y' and challan='-' and voucher=0 "
                                cmdc.Parameters.AddWithValue("@p", dr("codep"))
                                cmdc.ExecuteNonQuery()
                                cmdc = New OleDbCommand  ' Marked Challan BILLED for Cash Package
                                cmdc.Connection = ieConn
                                cmdc.CommandText = "update " & tableMdisName & " set account='C',final=" & ChallanNett & " WHERE challan in(" & challanNoString & ") "
                                For Each challanNo As String In challanNos
                                    cmdc.Parameters.AddWithValue("@c", challanNo)
                                Next
                                cmdc.ExecuteNonQuery()

                            Else
                                cmdc = New OleDbCommand
                                cmdc.Connection = ieConn
                                cmdc.CommandText = "update " & tableMdisName & " set uncheck='D',final=" & ChallanNett & " WHERE voucher=?"
                                cmdc.Parameters.AddWithValue("@a", dr("voucher"))
                                cmdc.ExecuteNonQuery()
                            End If
                            ' The connection is closed before the form is closed and the slot is
                            ' released, so the next record finds ieConn closed.
                            ieConn.Close()
                            newTranForm(TFindex).Close()
                            TFindex = TFindex - 1
                        Next
                    ElseIf myDataType = "mixImportUpload" Then
                        ' Mixed uploads carry vouchers and stock entries together. What each
                        ' matched record becomes is read from its own mytype and type columns, not
                        ' from myDataType.
                        Dim mdr As DataRow() = myDt.Select("voucher=" & row.Cells("voucher").Value & " and challan='" & row.Cells("challan").Value & "'")
                        For dq As Integer = 0 To mdr.Length - 1
                            Dim dr As DataRow = mdr(dq)
                            ' "AP" and "AR" rows are payment and receipt vouchers. Every other
                            ' mytype is a stock entry chosen by the type column.
                            If dr("mytype") = "AP" Or dr("mytype") = "AR" Then

                                ' Vouchers use their own slot counter, VFindex, and the newVchForm
                                ' array. The slot is released at the end of the voucher.
                                VFindex = VFindex + 1
                                newVchForm(VFindex) = New VoucherEntryForm
                                ' The form's caller and focus target are both mainform, and it is
                                ' opened as a new entry in the "MainForm" load mode before Show.
                                newVchForm(VFindex).meCallFrom = mainform
                                newVchForm(VFindex).meFocusTo = mainform
                                newVchForm(VFindex).meNewModify = "new"
                                newVchForm(VFindex).meLoadAs = "MainForm"
                                If dr("mytype") = "AP" Then
                                    newVchForm(VFindex).meVoucherBook = "PAYMENT"
                                Else
                                    ' Only "AP" gives a payment book. "AR" reaches this Else and
                                    ' becomes a receipt.
                                    newVchForm(VFindex).meVoucherBook = "RECEIPT"
                                End If
                                newVchForm(VFindex).Show()
                                newVchForm(VFindex).align()
                                newVchForm(VFindex).DGV_Load()
                                ' align, DGV_Load and DGV_SelectionChanged run after Show and
                                ' before any line is entered.
                                newVchForm(VFindex).DGV_SelectionChanged()

                                newVchForm(VFindex).myDt = New DataTable
                                ' Clone copies the columns of the table returned by
                                ' Outstanding_Adjust_TableStructure but none of its rows, so the
                                ' form starts with an empty adjustment table of that shape. It
                                ' replaces the New DataTable assigned just before.
                                newVchForm(VFindex).myDt = Outstanding_Adjust_TableStructure().Clone
                                ' meAutoResave is "no" for vouchers here, while the stock records
                                ' below use "yes".
                                newVchForm(VFindex).meAutoResave = "no"
                                ' Fill opens the closed connection for the read and closes it
                                ' again afterwards. This leaves ieConn closed for the explicit
                                ' Open after the save.
                                Dim oleadp1 As New OleDbDataAdapter("select * from " & tableVoucherName & " where voucher=?", ieConn)
                                oleadp1.SelectCommand.Parameters.AddWithValue("@v", dr("voucher"))
                                Dim dt1 As New DataSet
                                oleadp1.Fill(dt1, "item")
                                Dim dc As Integer = 0
                                ' Each row of the voucher table becomes one voucher line. dc is
                                ' the line index that modifyvoucherentry works on.
                                For Each dr1 As DataRow In dt1.Tables("item").Rows
                                    ' The date and number are written for every line, so the
                                    ' values on the form at save time are those of the last line.
                                    ' Convert.ToDateTime needs a non-null e_date.
                                    newVchForm(VFindex).txtDate.Text = Format(Convert.ToDateTime(dr1("e_date")), "dd-MM-yyyy")
                                    If Trim(dr1("vchno") & String.Empty).Length = 0 Then
                                        ' A blank vchno takes the next number for this book and
                                        ' type.
                                        newVchForm(VFindex).txtVchNo.Text = getNew_VoucherEntryNo(newVchForm(VFindex).myBook, newVchForm(VFindex).myType, "")
                                    Else
                                        newVchForm(VFindex).txtVchNo.Text = dr1("vchno")
                                    End If
                                    ' myVchChange is set True for each line, after the number is
                                    ' in place.
                                    newVchForm(VFindex).myVchChange = True
                                    newVchForm(VFindex).txtDate.Focus()
                                    newVchForm(VFindex).Refresh()
                                    MainMdi.Refresh()
                                    newVchForm(VFindex).myPartyCode = dr1("pcode")
                                    ' LoadLedger_Detail is called right after myPartyCode is set,
                                    ' once per line, so each line's party is loaded in turn.
                                    newVchForm(VFindex).LoadLedger_Detail()
                                    newVchForm(VFindex).di = dc
                                    newVchForm(VFindex).rep = False

                                    ' Any cd other than "Cr" is entered as a debit.
                                    If dr1("cd") = "Cr" Then
                                        newVchForm(VFindex).txtCD.Text = "Cr"
                                    Else
                                        newVchForm(VFindex).txtCD.Text = "Dr"
                                    End If

                                    ' myCurDrCr copies the box text, and the amount branch below
                                    ' tests myCurDrCr, so the two always agree.
                                    newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                                    ' modifyvoucherentry is called before the amount is written,
                                    ' with the line index set just above.
                                    newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                                    newVchForm(VFindex).txtParty.Visible = True
                                    newVchForm(VFindex).lblBalance.Visible = True

                                    If newVchForm(VFindex).myCurDrCr = "Dr" Then
                                        ' The sign is dropped, so the side comes from cd alone.
                                        newVchForm(VFindex).txtDebit.Text = Math.Abs(Val(dr1("debit")))
                                        newVchForm(VFindex).txtDebit.Visible = True
                                        newVchForm(VFindex).txtCredit.Visible = False
                                        newVchForm(VFindex).txtDebit.Focus()
                                    Else
                                        ' For example, a Cr line with credit "-250" enters 250.
                                        ' The debit column is not read for Cr lines.
                                        newVchForm(VFindex).txtCredit.Text = Math.Abs(Val(dr1("credit")))
                                        newVchForm(VFindex).txtDebit.Visible = False
                                        newVchForm(VFindex).txtCredit.Visible = True
                                        newVchForm(VFindex).txtCredit.Focus()
                                    End If

                                    newVchForm(VFindex).Refresh()
                                    ' funUpdate runs after the amount is in its box. dc then moves
                                    ' on to the next line index.
                                    newVchForm(VFindex).funUpdate()
                                    newVchForm(VFindex).Refresh()
                                    dc = dc + 1
                                    i += 1
                                Next

                                ' The remarks come from the grid row, not from the voucher table.
                                newVchForm(VFindex).txtRemark1.Text = row.Cells("remark").Value & String.Empty
                                newVchForm(VFindex).txtRemark2.Text = row.Cells("remark1").Value & String.Empty

                                ' The save handler is called as a plain method, so the mark below
                                ' runs after it returns. The voucher form is closed only after the
                                ' mark.
                                newVchForm(VFindex).btnSaveYes_Click(newVchForm(VFindex).btnSaveYes, New System.EventArgs)
                                ieConn.Open()
                                Dim cmdv As New OleDbCommand
                                cmdv = New OleDbCommand
                                cmdv.Connection = ieConn
                                ' syncs='Y' marks the voucher as imported.
                                cmdv.CommandText = "update " & tableVoucherName & " set syncs='Y' WHERE voucher=?"
                                ' The mark uses the grid row's voucher cell, the same key that
                                ' selected this record. It sets syncs on every row of that
                                ' voucher.
                                cmdv.Parameters.AddWithValue("@v", row.Cells("voucher").Value)
                                cmdv.ExecuteNonQuery()
                                ieConn.Close()


                                newVchForm(VFindex).Close()
                                VFindex = VFindex - 1
                                ' isDownLoaded is set after each saved voucher or stock record in
                                ' mixed uploads, and nothing in this function clears it.
                                isDownLoaded = True
                            Else
                                ' Each non-voucher record takes one form slot, released again at
                                ' the end of the record.
                                TFindex = TFindex + 1
                                newTranForm(TFindex) = New transactionform

                                '------------------------------------------------------
                                If dr("type") = "P" Then

                                    ' type selects the entry. "P" gives a purchase invoice, "R" a
                                    ' sale return credit note, "V" a sale order, "X" a purchase
                                    ' order, "L" an other issue, "D" an other receive, and any
                                    ' other value, "S" included, a sale invoice. Only "L" and the
                                    ' sale default store "9" as the third code; the rest store
                                    ' "5".
                                    mdistype(TFindex) = "P"
                                    disType1(TFindex) = "P"
                                    disType2(TFindex) = "5"
                                    transactionType(TFindex) = " PURCHASE INVOICE"
                                    newTranForm(TFindex) = New transactionform
                                    newTranForm(TFindex).MyCheckTransaction = "new"
                                    newTranForm(TFindex).myMenuMainform = "newPurchaseMenu_click"
                                    newTranForm(TFindex).myMenuMainFormModify = "modifyPurchaseMenu_click"
                                    newTranForm(TFindex).MyTransTitle = "PURCHASE INVOICE ENTRY"
                                    ' Purchase invoices and credit notes are entered with
                                    ' MeAsChallan False, while orders, issues and receives use
                                    ' True.
                                    newTranForm(TFindex).MeAsChallan = False
                                ElseIf dr("type") = "R" Then
                                    mdistype(TFindex) = "R"
                                    disType1(TFindex) = "R"
                                    disType2(TFindex) = "5"
                                    transactionType(TFindex) = " SALE RETURN(CREDIT NOTE)"
                                    newTranForm(TFindex) = New transactionform
                                    newTranForm(TFindex).MyCheckTransaction = "new"
                                    newTranForm(TFindex).myMenuMainform = "newSalesReturnMenu_click"
                                    newTranForm(TFindex).myMenuMainFormModify = "ModifySalesReturnmenu_click"
                                    newTranForm(TFindex).MyTransTitle = " SALE RETURN(CREDIT NOTE) ENTRY"
                                    newTranForm(TFindex).MeAsChallan = False
                                ElseIf dr("type") = "V" Then
                                    mdistype(TFindex) = "V"
                                    disType1(TFindex) = "V"
                                    disType2(TFindex) = "5"
                                    transactionType(TFindex) = " SALE ORDER"
                                    newTranForm(TFindex) = New transactionform
                                    newTranForm(TFindex).MyCheckTransaction = "new"
                                    newTranForm(TFindex).myMenuMainform = "newSalOrdermenu_click"
                                    newTranForm(TFindex).myMenuMainFormModify = "modifySalOrdermenu_click"
                                    newTranForm(TFindex).MyTransTitle = " SALE ORDER"
                                    newTranForm(TFindex).MeAsChallan = True
                                ElseIf dr("type") = "X" Then
                                    mdistype(TFindex) = "X"
                                    disType1(TFindex) = "X"
                                    disType2(TFindex) = "5"
                                    transactionType(TFindex) = " PURCHASE ORDER"
                                    newTranForm(TFindex) = New transactionform
                                    newTranForm(TFindex).MyCheckTransaction = "new"
                                    newTranForm(TFindex).myMenuMainform = "newPurOrderMenu_click"
                                    newTranForm(TFindex).myMenuMainFormModify = "modifyPurOrdermenu_click"
                                    newTranForm(TFindex).MyTransTitle = " PURCHASE ORDER"
                                    newTranForm(TFindex).MeAsChallan = True
                                ElseIf dr("type") = "L" Then
                                    mdistype(TFindex) = "L"
                                    disType1(TFindex) = "L"
                                    disType2(TFindex) = "9"
                                    transactionType(TFindex) = " OTHER ISSUE"
                                    newTranForm(TFindex) = New transactionform
                                    newTranForm(TFindex).MyCheckTransaction = "new"
                                    newTranForm(TFindex).myMenuMainform = "newIssueMenu_click"
                                    newTranForm(TFindex).myMenuMainFormModify = "modifyIssueMenu_click"
                                    newTranForm(TFindex).MyTransTitle = " OTHER ISSUE ENTRY"
                                    newTranForm(TFindex).MeAsChallan = True
                                ElseIf dr("type") = "D" Then
                                    mdistype(TFindex) = "D"
                                    disType1(TFindex) = "D"
                                    disType2(TFindex) = "5"
                                    transactionType(TFindex) = " OTHER RECEIVE"
                                    newTranForm(TFindex) = New transactionform
                                    newTranForm(TFindex).MyCheckTransaction = "new"
                                    newTranForm(TFindex).MyTransTitle = " OTHER RECEIVE"
                                    newTranForm(TFindex).myMenuMainform = "newReceiveMenu_click"
                                    newTranForm(TFindex).myMenuMainFormModify = "modifyReceiveMenu_click"
                                    newTranForm(TFindex).MeAsChallan = True
                                Else
                                    ' The default stores "S", "G" and "9", the same codes as the
                                    ' sale branch above.
                                    mdistype(TFindex) = "S"
                                    disType1(TFindex) = "G"
                                    disType2(TFindex) = "9"
                                    transactionType(TFindex) = "SALE INVOICE ENTRY"
                                    newTranForm(TFindex) = New transactionform
                                    newTranForm(TFindex).MyCheckTransaction = "new"
                                    newTranForm(TFindex).myMenuMainform = "newsalesmenu_click"
                                    newTranForm(TFindex).myMenuMainFormModify = "modifysalesmenu_click"
                                    newTranForm(TFindex).MyTransTitle = "SALE INVOICE ENTRY"
                                    newTranForm(TFindex).MeAsChallan = False
                                End If
                                newTranForm(TFindex).meAutoReSave = "yes"
                                ' Every type here saves with auto re-save on, including purchases
                                ' and returns.
                                newTranForm(TFindex).meAutoReSave_WithAutoUpload = "yes"
                                ' Both auto re-save flags are set before myBaseLoad, like the
                                ' other form properties above.
                                newTranForm(TFindex).myBaseLoad()
                                newTranForm(TFindex).Show()
                                newTranForm(TFindex).Refresh()

                                newTranForm(TFindex).Enabled = False
                                newTranForm(TFindex).Focus()
                                newTranForm(TFindex).txtBillDate.Text = Format(dr("chdate"), "dd-MM-yyyy")
                                ' The upper-cased challan becomes the entry number for every type,
                                ' orders and issues included.
                                newTranForm(TFindex).txtBillNo.Text = UCase(dr("challan")) & String.Empty
                                newTranForm(TFindex).MyTransNo = UCase(dr("challan")) & String.Empty
                                newTranForm(TFindex).checkbillno = "change"
                                newTranForm(TFindex).MyTranOtherDetails.MyDueDays = 0
                                newTranForm(TFindex).MyTranOtherDetails.MyOrderNo = String.Empty
                                newTranForm(TFindex).txtGeneral1.Text = dr("gene1") & String.Empty
                                newTranForm(TFindex).txtGeneral2.Text = dr("gene2") & String.Empty
                                newTranForm(TFindex).txtGeneral3.Text = dr("gene3") & String.Empty


                                If Trim(dr("godwon") & String.Empty).Length > 0 Then
                                    If dr("godwon") <> "-" Then
                                        If dr("godwon") <> "A" Then
                                            newTranForm(TFindex).myStoreFrom = dr("godwon")
                                        End If
                                    End If
                                End If

                                newTranForm(TFindex).Get_LedgerDetail(dr("codep"))

                                If Trim(dr("mr") & String.Empty).Length > 0 Then
                                    If Trim(dr("mr") & String.Empty) <> "-" Then
                                        newTranForm(TFindex).MyPartyMr = dr("mr")
                                        newTranForm(TFindex).txtSalesMan.Text = GetMrName(dr("mr"))
                                    End If
                                End If

                                newTranForm(TFindex).Update_ModifyBill_datepartybillnosalman()


                                ' Plain Open: the previous record, whether stock or voucher,
                                ' leaves ieConn closed.
                                ieConn.Open()

                                Dim strItem As String = "select * from " & tableDisName & " where voucher=?"
                                Dim oleadpItem As New OleDbDataAdapter(strItem, ieConn)
                                oleadpItem.SelectCommand.Parameters.AddWithValue("@v", dr("voucher"))
                                Dim dtItem As New DataSet
                                oleadpItem.Fill(dtItem, "item")
                                If dtItem.Tables("item").Rows.Count > 0 Then
                                    newTranForm(TFindex).RowIndex = 0
                                    newTranForm(TFindex).DGV.Rows.Add()

                                    For Each rowItem As DataRow In dtItem.Tables("item").Rows
                                        newTranForm(TFindex).MyItemCode = Val(rowItem("code"))
                                        newTranForm(TFindex).getItemDetail(newTranForm(TFindex).MyItemCode)

                                        If Setting.Askbatch = "Y" Then
                                            ' Optical companies keep the batch exactly as sent,
                                            ' even when blank, and carry the lens values with it.
                                            ' A blank or "---" axis is stored as empty.
                                            If InStr(comptype, "OPTICAL") <> 0 Then
                                                ' myItemBatch takes the raw column value while the
                                                ' box shows it trimmed, so a batch " B1 " stays
                                                ' padded in myItemBatch.
                                                newTranForm(TFindex).myItemBatch = rowItem("batch")
                                                newTranForm(TFindex).txtItemBatch.Text = Trim(rowItem("batch") & String.Empty)
                                                newTranForm(TFindex).myOptiSph = rowItem("sph")
                                                ' sph and cyl are copied raw, with no trimming and
                                                ' no blank check, unlike the axis below.
                                                newTranForm(TFindex).myOptiCyl = rowItem("cyl")

                                                If Trim(rowItem("axis") & String.Empty).Length > 0 AndAlso Trim(rowItem("axis")) <> "---" Then
                                                    newTranForm(TFindex).myOptiAxis = rowItem("axis")
                                                Else
                                                    newTranForm(TFindex).myOptiAxis = ""
                                                End If
                                                newTranForm(TFindex).myOptiAdd = rowItem("addd")

                                            Else
                                                If Trim(rowItem("batch") & String.Empty).Length = 0 Or Trim(rowItem("batch") & String.Empty) = "-" Then
                                                    newTranForm(TFindex).txtItemBatch.Text = get_BatchAvailable(Val(rowItem("code")))
                                                    newTranForm(TFindex).myItemBatch = newTranForm(TFindex).txtItemBatch.Text
                                                Else
                                                    newTranForm(TFindex).txtItemBatch.Text = Trim(rowItem("batch") & String.Empty)
                                                    newTranForm(TFindex).myItemBatch = Trim(rowItem("batch") & String.Empty)
                                                End If
                                            End If
                                            ' MyBatch "old" is set for both the optical path and
                                            ' the plain batch path.
                                            newTranForm(TFindex).MyBatch = "old"
                                        End If

                                        newTranForm(TFindex).update_itemdetail(False)


                                        newTranForm(TFindex).txtItemQty.Text = Format(Val(rowItem("qty")), "0." & New String("0", Setting.DeciStock))

                                        If Setting.FreeQty <> "N" Then
                                            newTranForm(TFindex).txtItemQtyFree.Text = Format(Val(rowItem("free")), "0." & New String("0", Setting.DeciStock))
                                        End If
                                        ' Purchases keep the rate that the item detail supplies.
                                        ' All other types take the source rate, formatted to
                                        ' Setting.Deci places.
                                        If dr("type") <> "P" Then
                                            ' For example, Setting.Deci 2 and a rate of "12.5"
                                            ' give "12.50". The rate is written after
                                            ' update_itemdetail, so it replaces whatever rate was
                                            ' in the box.
                                            newTranForm(TFindex).txtItemRate.Text = Format(Val(rowItem("rate")), "0." & New String("0", Setting.Deci))
                                        End If

                                        newTranForm(TFindex).txtItemDetailRemark1.Text = rowItem("rem1")
                                        newTranForm(TFindex).txtItemDis1.Text = Val(rowItem("disc1") & String.Empty)
                                        newTranForm(TFindex).SaveItemInDis(False)
                                        newTranForm(TFindex).RowIndex += 1

                                    Next
                                End If

                                newTranForm(TFindex).MyTranOtherDetails.MyOrderNo = dr("orn")
                                Dim rem1 As String = String.Empty
                                Dim rem2 As String = String.Empty
                                Dim rem3 As String = String.Empty
                                ' disp starts at "0.00". Only the "jSon" layout, the ";;" layout
                                ' or the fallback in the inner Catch change it.
                                Dim disp As String = "0.00"
                                Try
                                    Dim json_1 As Object = New Object
                                    Dim json As Boolean = False
                                    ' json marks the "JSON" layout and json1 the "jSon" layout. At
                                    ' most one is set, and with neither, the text layouts below
                                    ' are tried.
                                    Dim json1 As Boolean = False
                                    ' "JSON" in the remark selects the sale layout, and "jSon"
                                    ' selects the discount layout. The first check that matches
                                    ' wins. Text that fails to deserialize throws to the outer
                                    ' Catch, leaving all remarks empty and disp at "0.00".
                                    If InStr(dr("remark1"), "JSON") > 0 Then
                                        ' JavaScriptSerializer returns a JSON object as a
                                        ' dictionary keyed by name and an array as an object
                                        ' array. The later lookups by key and by position are
                                        ' late-bound calls on those.
                                        json_1 = New System.Web.Script.Serialization.JavaScriptSerializer().Deserialize(Of Object)(dr("remark1"))
                                        json = True
                                    ElseIf InStr(dr("remark1"), "jSon") > 0 Then
                                        json_1 = New System.Web.Script.Serialization.JavaScriptSerializer().Deserialize(Of Object)(dr("remark1"))
                                        json1 = True
                                    End If
                                    Dim rem11 As String = String.Empty
                                    Try
                                        If json Then
                                            ' sale.narration, counterSale and commissionSale fill
                                            ' the three remarks, and the discount stays "0.00".
                                            rem1 = json_1("sale")("narration")
                                            rem2 = json_1("sale")("counterSale")
                                            ' A missing sale key or sub-key throws here and hands
                                            ' the remark to the fallback in the Catch below.
                                            rem3 = json_1("sale")("commissionSale")
                                        ElseIf json1 Then
                                            ' jSon.narration fills rem1 and jSon.discount fills
                                            ' disp. rem2 and rem3 stay empty.
                                            rem1 = json_1("jSon")("narration")
                                            ' A numeric discount is converted to text on
                                            ' assignment, so a JSON 5 becomes "5".
                                            disp = json_1("jSon")("discount")
                                        ElseIf InStr(dr("remark1"), ";;;;") > 0 Then
                                            rem11 = Split(dr("remark1"), ";;;;")(1)
                                            rem1 = Mid(Split(dr("remark1"), ";;;;")(0), 2, Len(Split(dr("remark1"), ";;;;")(0)) - 1)
                                            rem2 = Split(rem1, ";;")(1)
                                            rem3 = Split(rem1, ";;")(2)
                                            rem1 = Split(rem1, ";;")(0)

                                        ElseIf InStr(dr("remark1"), ";;") > 0 Then
                                            rem1 = Split(dr("remark1"), ";;")(0)
                                            disp = Split(dr("remark1"), ";;")(1)

                                        Else
                                            rem1 = dr("remark1")
                                            rem2 = dr("remark2")
                                            rem3 = dr("remark3")
                                        End If
                                    Catch ex As Exception
                                        ' On a parse error, remark1 is read as text;;discount.
                                        ' Without ";;" this also throws and reaches the outer
                                        ' Catch, so no other amounts are applied.
                                        rem1 = Split(dr("remark1"), ";;")(0)
                                        disp = Split(dr("remark1"), ";;")(1)
                                    End Try
                                    Dim othJ
                                    ' othJ is untyped so that it can hold whatever the serializer
                                    ' returned for expensesJSON. For the other layouts it is never
                                    ' read.
                                    othJ = New Object
                                    If json Then
                                        ' Each expensesJSON entry becomes an "id:amount::" pair,
                                        ' up to 51 entries (indexes 0 to 50). Reading past the
                                        ' last entry throws, which ends the loop. For example,
                                        ' entries {id 12, amount -50} and {id 14, amount 20} give
                                        ' "12:-50::14:20::".
                                        othJ = json_1("expensesJSON")
                                        Try
                                            Dim oth_index As Integer = 0
                                            Do While oth_index <= 50
                                                ' An entry that lacks id or amount also throws and
                                                ' ends the loop there, keeping the pairs already
                                                ' built.
                                                rem11 = rem11 & othJ(oth_index)("id") & ":" & othJ(oth_index)("amount") & "::"
                                                oth_index = oth_index + 1
                                            Loop
                                        Catch ex As Exception

                                        End Try
                                        ' This cuts the trailing "::". With no entries, rem11 is
                                        ' empty, Mid gets a negative length and throws, and the
                                        ' outer Catch skips the other amounts. A missing
                                        ' expensesJSON key also ends up in that Catch.
                                        rem11 = Mid(rem11, 1, Len(rem11) - 2)
                                    Else
                                        ' Non-JSON remarks use the text after ";;;;", cut at the
                                        ' first "}".
                                        rem11 = Split(rem11, "}")(0)
                                    End If

                                    Dim othAmtEx As String = String.Empty
                                    ' From here the same per-entry parsing runs on either source:
                                    ' the pairs built from expensesJSON or the text after ";;;;".
                                    Dim othAmtEX1() As String = Split(rem11, "::")
                                    For i As Integer = 0 To othAmtEX1.Count
                                        Try
                                            Dim oth1 As String = String.Empty
                                            Dim othAmt1 As Double = 0.0
                                            oth1 = Split(othAmtEX1(i), ":")(0)
                                            othAmt1 = Split(othAmtEX1(i), ":")(1)
                                            If oth1.Length > 0 Then
                                                If oth1 <> "-" Then
                                                    ' Box filling follows the same rule as in the other
                                                    ' branches. The JSON example fills box 1 with ledger
                                                    ' 12 and 50, then box 2 with ledger 14 and -20.
                                                    If Val(newTranForm(TFindex).txtOther1Amount.Text) = 0 Then
                                                        newTranForm(TFindex).MyOtherLedCode1 = oth1
                                                        newTranForm(TFindex).MyOtherAmt1 = othAmt1 * (-1)
                                                        newTranForm(TFindex).txtOther1Amount.Text = othAmt1 * (-1)
                                                    ElseIf Val(newTranForm(TFindex).txtOther2Amount.Text) = 0 Then
                                                        newTranForm(TFindex).MyOtherLedCode2 = oth1
                                                        newTranForm(TFindex).MyOtherAmt2 = othAmt1 * (-1)
                                                        newTranForm(TFindex).txtOther2Amount.Text = othAmt1 * (-1)
                                                    ElseIf Val(newTranForm(TFindex).txtOther3Amount.Text) = 0 Then
                                                        newTranForm(TFindex).MyOtherLedCode3 = oth1
                                                        newTranForm(TFindex).MyOtherAmt3 = othAmt1 * (-1)
                                                        newTranForm(TFindex).txtOther3Amount.Text = othAmt1 * (-1)
                                                    Else
                                                        othAmtEx = othAmtEx & oth1 & ":" & othAmt1 * (-1) & "::"
                                                        newTranForm(TFindex).myOtherAmtExtraTotal = newTranForm(TFindex).myOtherAmtExtraTotal + (othAmt1 * (-1))
                                                    End If
                                                End If
                                            End If
                                        Catch ex As Exception

                                        End Try
                                    Next
                                    If othAmtEx.Length > 0 Then newTranForm(TFindex).myOtherAmtExtraTotalString = newTranForm(TFindex).myOtherAmtExtraTotal & ";;" & Mid(othAmtEx, 1, Len(othAmtEx) - 2)

                                Catch ex As Exception

                                End Try
                                newTranForm(TFindex).MyTranOtherDetails.MyRemark1 = rem1
                                newTranForm(TFindex).MyTranOtherDetails.MyRemark2 = rem2
                                newTranForm(TFindex).MyTranOtherDetails.MyRemark3 = rem3
                                newTranForm(TFindex).MyTranOtherDetails.MyRemark4 = dr("remark4")

                                ' MyExpRemark5 keeps the raw remark1, so a JSON remark is stored
                                ' in full.
                                newTranForm(TFindex).MyTranOtherDetails.MyExpRemark5 = dr("remark1")

                                ' MyPM is set only for this import type.
                                newTranForm(TFindex).MyTranOtherDetails.MyPM = dr("pm") & String.Empty

                                newTranForm(TFindex).txtBillDis1Per.Text = disp

                                ' The save is awaited as in the single-type branches, and the mark
                                ' below uses the net amount shown after it.
                                Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New System.EventArgs)

                                Dim challanNoString As String = "'0'"
                                For Each drow As DataRow In newTranForm(TFindex).dtDis.Rows '  select all Challan for marked BILLED
                                    challanNoString = challanNoString & ",'" & drow("challan") & "'"
                                Next
                                ' Conditional Open: the save may leave ieConn open from the item
                                ' read.
                                If ieConn.State = ConnectionState.Closed Then ieConn.Open()
                                Dim ChallanNett As Double = Val(newTranForm(TFindex).lblNetAmount.Text)
                                Dim cmdc As New OleDbCommand
                                cmdc = New OleDbCommand
                                cmdc.Connection = ieConn
                                ' Mixed imports always mark by voucher, whatever the account flag.
                                cmdc.CommandText = "update " & tableMdisName & " set uncheck='D',final=" & ChallanNett & " WHERE voucher=?"
                                cmdc.Parameters.AddWithValue("@a", dr("voucher"))
                                cmdc.ExecuteNonQuery()
                                ' ieConn is closed again before printing and before the next
                                ' record's plain Open.
                                ieConn.Close()
                                If CheckAutoImport.CheckState = CheckState.Checked Then
                                    ' Only type "S" prints. Other types that fall back to a sale
                                    ' invoice are not printed.
                                    If dr("type") = "S" Then
                                        newTranForm(TFindex).printWhat = "invoice"
                                        newTranForm(TFindex).But_Print_Click(newTranForm(TFindex).But_Print, New System.EventArgs)
                                    End If
                                End If
                                newTranForm(TFindex).Close()
                                TFindex = TFindex - 1
                                isDownLoaded = True
                            End If
                        Next

                    Else
                        ' Job cards import only ticked rows whose uncheck is still "N", whatever
                        ' the auto-import state.
                        If row.Cells("colCheck").Value = True And row.Cells("uncheck").Value = "N" Then
                            ' Matching records are taken as for the stock types, but each one
                            ' fills OpticalDetailForm instead of a slot in newTranForm.
                            Dim mdr As DataRow() = myDt.Select("voucher=" & row.Cells("voucher").Value & " and challan='" & row.Cells("challan").Value & "'")
                            For dq As Integer = 0 To mdr.Length - 1
                                Dim dr As DataRow = mdr(dq)
                                ' The same OpticalDetailForm reference serves every record. It is
                                ' shown, filled, saved and closed within one pass of this loop.
                                OpticalDetailForm.meLoadAs = "new"
                                OpticalDetailForm.meLoadFrom = Me
                                OpticalDetailForm.meAutoSave = True
                                OpticalDetailForm.Show()
                                OpticalDetailForm.Refresh()
                                ' The title is written after Show, so it replaces whatever title
                                ' the form had at that point.
                                OpticalDetailForm.lblTitle.Text = "JOB ENTRY"
                                OpticalDetailForm.txtEntryNo.Text = dr("challan")
                                ' chdate and odate must hold values that convert to dates, because
                                ' Convert.ToDateTime throws on DBNull.
                                OpticalDetailForm.txtEntryDate.Text = Format(Convert.ToDateTime(dr("chdate")), "dd-MM-yyyy")
                                OpticalDetailForm.txtDelDate.Text = Format(Convert.ToDateTime(dr("odate")), "dd-MM-yyyy")
                                ' Each record gets its own voucher number from GetVoucherNo before
                                ' the party is loaded.
                                OpticalDetailForm.MyVoucherNo = GetVoucherNo()
                                OpticalDetailForm.myPartyCode = dr("codep")
                                OpticalDetailForm.Load_PartyDetail(OpticalDetailForm.myPartyCode, False)
                                OpticalDetailForm.myCustCode = dr("ccode") & String.Empty
                                If Setting.AskPatient = "Y" Then
                                    OpticalDetailForm.txtPatName.Text = Trim(dr("gene1") & String.Empty)
                                    OpticalDetailForm.txtPatMobile.Text = Trim(dr("gene2") & String.Empty)
                                    ' Patient fields come from gene1 to gene3 and doctor fields
                                    ' from gene4 to gene6. When a setting is not "Y", those boxes
                                    ' are left as the form had them.
                                    OpticalDetailForm.txtPatAdd.Text = Trim(dr("gene3") & String.Empty)
                                End If
                                If Setting.AskDoctor = "Y" Then
                                    OpticalDetailForm.txtDoctName.Text = Trim(dr("gene4") & String.Empty)
                                    OpticalDetailForm.txtRefNo.Text = Trim(dr("gene5") & String.Empty)
                                    OpticalDetailForm.txtAddDoct.Text = Trim(dr("gene6") & String.Empty)
                                End If
                                OpticalDetailForm.txtRemark.Text = Trim(dr("remark1") & String.Empty)
                                OpticalDetailForm.txtOrderNo.Text = Trim(dr("orn") & String.Empty)

                                ' Item rows match on voucher and on vcn equal to the grid row's
                                ' challan.
                                Dim idr As DataRow() = myIdt.Select("voucher=" & dr("voucher") & " and vcn='" & row.Cells("challan").Value & "'")
                                For di As Integer = 0 To idr.Length - 1
                                    ' Each matched item row fills the R lens, the L lens or the
                                    ' frame, depending on misc1. A misc1 other than 1, 2 or 3 only
                                    ' sets the discount.
                                    Dim eye As DataRow = idr(di)
                                    ' Each item row overwrites the discount, so the last row's
                                    ' value stays.
                                    OpticalDetailForm.txtDisPer.Text = Format(Val(eye("disc1")), "0.00")
                                    ' misc1 of 1 fills the R lens fields, 2 fills the L lens
                                    ' fields, and 3 fills the frame.
                                    If Val(eye("misc1") & String.Empty) = 1 Then
                                        OpticalDetailForm.txtItemNameR.Text = Trim(eye("BillName").ToString)
                                        OpticalDetailForm.myOldItemR_Code = Val(eye("code").ToString)
                                        OpticalDetailForm.myItemR_Name = Trim(eye("BillName").ToString)
                                        OpticalDetailForm.myItemR_Code = Val(eye("code").ToString)
                                        OpticalDetailForm.myItemR_Pack = Val(eye("pack").ToString)
                                        OpticalDetailForm.myItemR_Mrp = Val(eye("mrp").ToString)
                                        OpticalDetailForm.myItemR_Tax = Val(eye("ssta").ToString)
                                        ' Tax code rules: a first character of T means Taxable, P
                                        ' means Taxpaid, and anything else means Exempted.
                                        ' Characters 2 and 3 choose among IM, IS and EM, with
                                        ' anything else giving Exclusive S/R. For example, "TIM"
                                        ' gives Taxable and Inclusive MRP, while "E" gives
                                        ' Exempted and Exclusive S/R because Mid past the end
                                        ' returns "".
                                        OpticalDetailForm.myItemR_Taxt = IIf(Mid(eye("tax").ToString, 1, 1) = "T", "Taxable", IIf(Mid(eye("tax").ToString, 1, 1) = "P", "Taxpaid", "Exempted"))
                                        ' For example, "TIS" gives Inclusive S/R and "PEM" gives
                                        ' Exclusive MRP. Mid from position 2 with length 2 takes
                                        ' the second and third characters, so "TX" gives "X" and
                                        ' falls to Exclusive S/R.
                                        OpticalDetailForm.myItemR_TaxIE = IIf(Mid(eye("tax").ToString, 2, 2) = "IM", "Inclusive MRP", IIf(Mid(eye("tax").ToString, 2, 2) = "IS", "Inclusive S/R", IIf(Mid(eye("tax").ToString, 2, 2) = "EM", "Exclusive MRP", "Exclusive S/R")))
                                        ' For ONLINE rows, item detail is reloaded before the lens
                                        ' values below are set.
                                        If eye("misc4") & String.Empty = "ONLINE" Then
                                            OpticalDetailForm.Get_ItemDetail("R")
                                        End If
                                        OpticalDetailForm.txtDiaR.Text = Trim(eye("dia").ToString)
                                        OpticalDetailForm.txtR_sph.Text = Trim(eye("sph").ToString)
                                        OpticalDetailForm.txtR_cyl.Text = Trim(eye("cyl").ToString)
                                        OpticalDetailForm.txtR_axis.Text = Trim(eye("axis").ToString)
                                        OpticalDetailForm.txtR_add.Text = Trim(eye("addd").ToString)
                                        OpticalDetailForm.txtR_qty.Text = Val(eye("qty").ToString)
                                        OpticalDetailForm.txtR_rate.Text = Format(Val(eye("Rate").ToString), "0.00")
                                        ' Get_RatesFromBatch runs last for each lens, after dia,
                                        ' power values, quantity and rate are in the boxes.
                                        OpticalDetailForm.Get_RatesFromBatch("R")
                                    End If
                                    If Val(eye("misc1") & String.Empty) = 2 Then
                                        OpticalDetailForm.myOldItemL_Code = Val(eye("code").ToString)
                                        OpticalDetailForm.myItemL_Name = Trim(eye("BillName").ToString)
                                        OpticalDetailForm.myItemL_Code = Val(eye("code").ToString)
                                        OpticalDetailForm.myItemL_Pack = Val(eye("pack").ToString)
                                        OpticalDetailForm.myItemL_Mrp = Val(eye("mrp").ToString)
                                        OpticalDetailForm.myItemL_Tax = Val(eye("ssta").ToString)
                                        OpticalDetailForm.myItemL_Taxt = IIf(Mid(eye("tax").ToString, 1, 1) = "T", "Taxable", IIf(Mid(eye("tax").ToString, 1, 1) = "P", "Taxpaid", "Exempted"))
                                        OpticalDetailForm.myItemL_TaxIE = IIf(Mid(eye("tax").ToString, 2, 2) = "IM", "Inclusive MRP", IIf(Mid(eye("tax").ToString, 2, 2) = "IS", "Inclusive S/R", IIf(Mid(eye("tax").ToString, 2, 2) = "EM", "Exclusive MRP", "Exclusive S/R")))
                                        If eye("misc4") & String.Empty = "ONLINE" Then
                                            OpticalDetailForm.Get_ItemDetail("L")
                                        End If
                                        OpticalDetailForm.txtDiaL.Text = Trim(eye("dia").ToString)
                                        OpticalDetailForm.txtL_sph.Text = Trim(eye("sph").ToString)
                                        OpticalDetailForm.txtL_cyl.Text = Trim(eye("cyl").ToString)
                                        OpticalDetailForm.txtL_axis.Text = Trim(eye("axis").ToString)
                                        OpticalDetailForm.txtL_add.Text = Trim(eye("addd").ToString)
                                        OpticalDetailForm.txtL_qty.Text = Val(eye("qty").ToString)
                                        OpticalDetailForm.txtL_rate.Text = Format(Val(eye("Rate").ToString), "0.00")
                                        OpticalDetailForm.Get_RatesFromBatch("L")
                                    End If
                                    ' The frame gets no ONLINE reload and no rates-from-batch
                                    ' step. Its code, pack, MRP, tax and boxes are set straight
                                    ' from the row.
                                    If Val(eye("misc1") & String.Empty) = 3 Then
                                        OpticalDetailForm.itemFrameCode = Val(eye("code").ToString)
                                        OpticalDetailForm.itemFrameCodeOld = Val(eye("code").ToString)
                                        OpticalDetailForm.itemFramepack = Val(eye("pack").ToString)
                                        OpticalDetailForm.itemFramemrp = Val(eye("mrp").ToString)
                                        OpticalDetailForm.itemFrametax = Val(eye("ssta").ToString)
                                        OpticalDetailForm.itemFrametaxt = IIf(Mid(eye("tax").ToString, 1, 1) = "T", "Taxable", IIf(Mid(eye("tax").ToString, 1, 1) = "P", "Taxpaid", "Exempted"))
                                        OpticalDetailForm.itemFrametaxie = IIf(Mid(eye("tax").ToString, 2, 2) = "IM", "Inclusive MRP", IIf(Mid(eye("tax").ToString, 2, 2) = "IS", "Inclusive S/R", IIf(Mid(eye("tax").ToString, 2, 2) = "EM", "Exclusive MRP", "Exclusive S/R")))
                                        OpticalDetailForm.txtF_name.Text = Trim(eye("billname").ToString)
                                        OpticalDetailForm.txtF_qty.Text = Val(eye("qty").ToString)
                                        OpticalDetailForm.txtF_rate.Text = Format(Val(eye("Rate").ToString), "0.00")
                                    End If
                                    ' With no frame row, the frame name shows "Select Frame".
                                    If OpticalDetailForm.txtF_name.Text = "" Then
                                        OpticalDetailForm.txtF_name.Text = "Select Frame"
                                    End If
                                Next
                                OpticalDetailForm.txtStatus.Text = dr("status")
                                ' myIssueTime is taken from isuedate here and written back
                                ' unchanged as isueDate in the update after the save.
                                OpticalDetailForm.myIssueTime = dr("isuedate")
                                ' For example, Setting.Deci 2 and a cash value of 150 give
                                ' "150.00" in the advance box.
                                OpticalDetailForm.txtAdvance.Text = Format(dr("cash"), "0." & New String("0", Setting.Deci))
                                ' Totals are computed and the timer step is run before the save.
                                ' The taxable, exempted and taxpaid figures written back below are
                                ' read after the save.
                                OpticalDetailForm.Job_Calculation()
                                ' Timer1_Tick is called directly, with Timer1 as the sender,
                                ' instead of waiting for the timer to fire.
                                OpticalDetailForm.Timer1_Tick(OpticalDetailForm.Timer1, New System.EventArgs)
                                OpticalDetailForm.Refresh()
                                ' btnSave_Click is called as a plain method, and the grid cell is
                                ' set to "Y" only after it returns.
                                OpticalDetailForm.btnSave_Click(OpticalDetailForm.btnSave, New System.EventArgs)
                                ' Setting the grid cell to "Y" stops this row from passing the "N"
                                ' check again.
                                row.Cells("uncheck").Value = "Y"
                                If CheckAutoImport.CheckState = CheckState.Checked Then
                                    ' Only the fully Checked state prints the job, after the save
                                    ' and before the write-back.
                                    OpticalDetailForm.btnJobPrintSingle_Click(OpticalDetailForm.btnJobPrintSingle, New System.EventArgs)
                                End If
                                Dim cmdo As New OleDbCommand
                                Try
                                    ' The connection is opened only if it is not already open,
                                    ' since the save may leave it in either state.
                                    If ieConn.State <> ConnectionState.Open Then ieConn.Open()
                                    cmdo.Connection = ieConn
                                    ' Parameters bind by position, not by name. The AddWithValue
                                    ' calls must keep this order: taxable, exempted, taxpaid,
                                    ' issue time, challan, voucher. The "@V " name, with its
                                    ' trailing space, has no effect.
                                    cmdo.CommandText = "update " & tableMdisName & " set uncheck='Y',amountt=?,amounte=?,amountp=?,isueDate=? where challan=? and voucher=?"
                                    cmdo.Parameters.AddWithValue("@t", OpticalDetailForm.myTaxable)
                                    cmdo.Parameters.AddWithValue("@e", OpticalDetailForm.myExempted)
                                    cmdo.Parameters.AddWithValue("@p", OpticalDetailForm.myTaxpaid)
                                    cmdo.Parameters.AddWithValue("@i", OpticalDetailForm.myIssueTime)
                                    cmdo.Parameters.AddWithValue("@V ", dr("challan"))
                                    ' The challan is bound fifth and the voucher sixth, matching
                                    ' the order of the two "?" in the WHERE clause.
                                    cmdo.Parameters.AddWithValue("@n", dr("voucher"))
                                    cmdo.ExecuteNonQuery()
                                    ieConn.Close()
                                Catch ex As Exception
                                    ' A failed write-back stops the whole import and returns
                                    ' False.
                                    MsgBox(ex.ToString)
                                    ieConn.Close()
                                    OpticalDetailForm.Close()
                                    ' Returning here leaves the remaining grid rows unimported and
                                    ' Me.Enabled False. Rows already saved stay saved and marked.
                                    Return False
                                End Try
                                ' The form is closed only after its taxable, exempted and taxpaid
                                ' values have been read for the write-back.
                                OpticalDetailForm.Close()
                            Next
                        End If
                    End If
                End If
            Next
        Else
            ' Receipts and payments share one voucher form for all ticked rows. Each row is saved
            ' and marked before the next one, and the form is closed after the last.
            VFindex = VFindex + 1
            ' The form is created and shown once, before the loop, and stays open across all
            ' ticked rows.
            newVchForm(VFindex) = New VoucherEntryForm
            newVchForm(VFindex).meCallFrom = mainform
            newVchForm(VFindex).meFocusTo = mainform
            newVchForm(VFindex).meNewModify = "new"
            newVchForm(VFindex).meLoadAs = "MainForm"
            If myDataType = "payment" Then
                newVchForm(VFindex).meVoucherBook = "PAYMENT"
            Else
                newVchForm(VFindex).meVoucherBook = "RECEIPT"
            End If
            newVchForm(VFindex).Show()
            For Each vrow As DataGridViewRow In DGV.Rows
                ' Only ticked rows are imported here, whatever the auto-import state.
                If vrow.Cells("colCheck").Value = True Then
                    newVchForm(VFindex).align()
                    newVchForm(VFindex).DGV_Load()
                    ' align, DGV_Load and DGV_SelectionChanged run again for each ticked row on
                    ' the same form, before that row's lines are entered.
                    newVchForm(VFindex).DGV_SelectionChanged()
                    newVchForm(VFindex).myDt = New DataTable
                    ' Each ticked row gets a fresh empty copy of the adjustment table's columns,
                    ' and meAutoResave "no".
                    newVchForm(VFindex).myDt = Outstanding_Adjust_TableStructure().Clone
                    newVchForm(VFindex).meAutoResave = "no"
                    Dim dc As Integer = 0
                    ' All lines of the voucher are matched on voucher alone, unquoted, so voucher
                    ' must be numeric text.
                    Dim vdr As DataRow() = myDt.Select("voucher=" & vrow.Cells("voucher").Value & " ")
                    ' Every record of the voucher is entered as one line, in the order Select
                    ' returns them, with dc counting from 0 for each ticked row.
                    For vq As Integer = 0 To vdr.Length - 1
                        Dim dr1 As DataRow = vdr(vq)
                        ' The date and number are rewritten for each line, so the last line's
                        ' values are on the form when it is saved.
                        newVchForm(VFindex).txtDate.Text = Format(Convert.ToDateTime(dr1("e_date")), "dd-MM-yyyy")
                        If Trim(dr1("vchno") & String.Empty).Length = 0 Then
                            ' A blank vchno takes the next number for this book and type.
                            newVchForm(VFindex).txtVchNo.Text = getNew_VoucherEntryNo(newVchForm(VFindex).myBook, newVchForm(VFindex).myType, "")
                        Else
                            newVchForm(VFindex).txtVchNo.Text = dr1("vchno")
                        End If
                        newVchForm(VFindex).myVchChange = True
                        newVchForm(VFindex).txtDate.Focus()
                        newVchForm(VFindex).Refresh()
                        MainMdi.Refresh()
                        newVchForm(VFindex).myPartyCode = dr1("pcode")
                        newVchForm(VFindex).LoadLedger_Detail()
                        newVchForm(VFindex).di = dc
                        newVchForm(VFindex).rep = False

                        ' Any cd other than "Cr" is entered as a debit, and the amount's sign is
                        ' dropped.
                        If dr1("cd") = "Cr" Then
                            newVchForm(VFindex).txtCD.Text = "Cr"
                        Else
                            newVchForm(VFindex).txtCD.Text = "Dr"
                        End If

                        newVchForm(VFindex).myCurDrCr = newVchForm(VFindex).txtCD.Text
                        newVchForm(VFindex).modifyvoucherentry(newVchForm(VFindex).di)
                        newVchForm(VFindex).txtParty.Visible = True
                        newVchForm(VFindex).lblBalance.Visible = True

                        If newVchForm(VFindex).myCurDrCr = "Dr" Then
                            ' For example, debit "-100" enters 100. For Cr lines, the credit
                            ' column is read instead.
                            newVchForm(VFindex).txtDebit.Text = Math.Abs(Val(dr1("debit")))
                            newVchForm(VFindex).txtDebit.Visible = True
                            newVchForm(VFindex).txtCredit.Visible = False
                            newVchForm(VFindex).txtDebit.Focus()
                        Else
                            newVchForm(VFindex).txtCredit.Text = Math.Abs(Val(dr1("credit")))
                            newVchForm(VFindex).txtDebit.Visible = False
                            newVchForm(VFindex).txtCredit.Visible = True
                            newVchForm(VFindex).txtCredit.Focus()
                        End If
                        ' In grids without cheque or bank columns, these reads throw, and the
                        ' Catch leaves those boxes as they were.
                        Try
                            newVchForm(VFindex).txtCheque.Text = vrow.Cells("chqno").Value & String.Empty
                            newVchForm(VFindex).txtBankName.Text = vrow.Cells("bankn").Value & String.Empty
                            newVchForm(VFindex).txtBankBranch.Text = vrow.Cells("bankb").Value & String.Empty
                        Catch ex As Exception

                        End Try

                        newVchForm(VFindex).Refresh()
                        newVchForm(VFindex).funUpdate()
                        newVchForm(VFindex).Refresh()
                        dc = dc + 1
                        i += 1
                    Next

                    ' Remarks come from the grid row and are written once per voucher, after all
                    ' its lines.
                    newVchForm(VFindex).txtRemark1.Text = vrow.Cells("remark").Value & String.Empty
                    newVchForm(VFindex).txtRemark2.Text = vrow.Cells("remark1").Value & String.Empty

                    ' The save is called as a plain method before the mark, once per ticked row,
                    ' on the same open form.
                    newVchForm(VFindex).btnSaveYes_Click(newVchForm(VFindex).btnSaveYes, New System.EventArgs)
                    ' The save may leave the connection open or closed, so it is opened only when
                    ' closed.
                    If ieConn.State = ConnectionState.Closed Then ieConn.Open()
                    Dim cmdv As New OleDbCommand
                    cmdv = New OleDbCommand
                    cmdv.Connection = ieConn
                    ' syncs is set to 'Y' for every row of this voucher in the voucher table.
                    cmdv.CommandText = "update " & tableVoucherName & " set syncs='Y' WHERE voucher=?"
                    cmdv.Parameters.AddWithValue("@v", vrow.Cells("voucher").Value)
                    cmdv.ExecuteNonQuery()
                    ' Closing after each mark leaves ieConn closed for the next ticked row.
                    ieConn.Close()
                End If
            Next
            newVchForm(VFindex).Close()
            VFindex = VFindex - 1
            Me.Focus()
            ' The grid is reloaded only after receipts and payments.
            DGV_Fill()
        End If
        ' True comes back on every path that reaches the end, including when no row was taken.
        ' Nothing in this function sets Me.Enabled back to True, on this return or on the False
        ' return above.
        Return True
    End Function





End Class
