' Looks up the item typed or scanned into txtItemCode and loads its details into the transaction
' entry fields. getCodeItemDetail queries items, or probat batch rows joined to items when the
' Barcode setting is "B", and retries once with myBarcodeTemprory if nothing matched. When nothing
' matches, or several items match in item mode, it hands off to the item list form; when several
' batch rows match in barcode mode, it hands off to Batchform. Otherwise it copies the chosen row
' into form-level fields, formats the rate by transaction type and applies the negative-stock
' rule. It then finishes through update_itemdetail or BatchSelection_Auto_OnItemBases.
Imports System.Data.OleDb
Imports WelsaVel.CompanyModule
Imports WelsaVel.item_module
Imports WelsaVel.transactionmodule

Partial Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An ICode above zero adds an "or i.code=" alternative to the item-mode query, so an item can
    ''' also match by its numeric code; barcode mode ignores it.
    ''' </summary>
    Public Sub getCodeItemDetail(Optional ICode As Double = 0)
        ' Stock column used for bal. It stays "balance" unless a store is chosen and the
        ' configured store is not "01", so myStoreFrom "03" gives STQ_03.
        Dim myStock As String = "balance"

        If myStoreFrom = Nothing Then myStoreFrom = ""
        If myStoreFrom <> "" And setupmodule.Setting.Store <> "01" Then
            myStock = "STQ_" & myStoreFrom
        End If

        '=====================================
        Dim mysearchString As String ''search string
        Dim strConditionNew As String 'new condition
        Dim cn As OleDbConnection
        Dim cm As OleDbCommand
        Dim ds As DataSet
        Dim Da As OleDbDataAdapter


' Target of the single retry below; both strings are reset because control can jump back here
' after a failed lookup.
RetryToReadBarcode:
        mysearchString = String.Empty
        strConditionNew = String.Empty


        ''-------apply for name and item code---

        If setupmodule.Setting.Barcode = "B" Then
            mysearchString = "select i.*,"
            ' bal is the stock column plus b_d minus o_d, e.g. 10 + 2 - 3 = 9; the balance filter
            ' and the stock checks below read it.
            mysearchString = mysearchString & " (b." & myStock & "+b.b_d-b.o_d) AS bal "
            ' Both placeholders get the same text so either barcode column can match; the join
            ' returns one row per batch, so one barcode can yield several rows.
            mysearchString = mysearchString & ",b.batchno,b.sph,b.cyl,b.axis,b.addd,b.packing as packingb,b.mrp as mymrp from probat as b, items as i WHERE (b.barcode=? or b.barcode2=?) and i.code=b.code "
        Else
            mysearchString = "select i.*,i.mrp as mymrp,"
            mysearchString = mysearchString & " (i." & myStock & "+i.b_d-i.o_d) AS bal "
            ' Three placeholders match name, barcode and barcode2; ICode is appended as a literal,
            ' not as a parameter.
            mysearchString = mysearchString & " from items as i WHERE i.name=? or (i.barcode=? or i.barcode2=?)  " & IIf(ICode > 0, " or i.code=" & ICode, "")
        End If

        cn = New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        cm = New OleDbCommand
        cm = New OleDbCommand

        cm.Connection = cn
        cm.CommandText = mysearchString
        ' OleDb placeholders are positional, so parameters must be added in the order of the ?
        ' marks; the third is added only in item mode, where the query has three.
        cm.Parameters.AddWithValue("?", Trim(txtItemCode.Text))
        cm.Parameters.AddWithValue("?", Trim(txtItemCode.Text))
        If setupmodule.Setting.Barcode <> "B" Then cm.Parameters.AddWithValue("?", Trim(txtItemCode.Text))
        Da = New OleDbDataAdapter(cm)
        ds = New DataSet
        ' The connection is closed in Finally even when Fill throws, and the exception still
        ' reaches the caller.
        Try
            Da.Fill(ds, "items_table")
        Finally
            cn.Close()
        End Try
        ' No match but a fallback barcode is stored: retry with it. Clearing myBarcodeTemprory
        ' first means the second pass cannot jump back again.
        If ds.Tables("items_table").Rows.Count = 0 AndAlso myBarcodeTemprory.Trim.Length > 0 Then
            txtItemCode.Text = myBarcodeTemprory
            myBarcodeTemprory = String.Empty
            GoTo RetryToReadBarcode

        End If

        '============check item details zero---------------
        If ds.Tables("items_table").Rows.Count = 0 Or (ds.Tables("items_table").Rows.Count > 1 And setupmodule.Setting.Barcode = "I") Then
            ' When mytxt holds text, it replaces txtItemCode before the list form searches, and is
            ' then cleared.
            If Not (mytxt Is Nothing) Then
                If mytxt.Length > 0 Then
                    txtItemCode.Text = mytxt
                    mytxt = String.Empty
                End If
            End If
            VISIBLETEXT()
            ' This form stays disabled while the item list form is used.
            Me.Enabled = False
            Me.Focus()

            item_module.newItemListForm(ifIndex).meLoadAs = "transaction"
            ' For sales with StoreItemWise_AutoSelection "Y", the list form keeps its own store;
            ' otherwise it gets this form's store and store name.
            If mdistype(TFindex) = "S" And setupmodule.Setting.StoreItemWise_AutoSelection = "Y" Then
            Else
                item_module.newItemListForm(ifIndex).myStore = myStoreFrom
                item_module.newItemListForm(ifIndex).myStoreName = txtStoreFrom.Text
            End If

            item_module.newItemListForm(ifIndex).myLoadRate = MyPartyRate
            item_module.newItemListForm(ifIndex).transactionGST = meAsGst
            item_module.newItemListForm(ifIndex).Show()
            item_module.newItemListForm(ifIndex).AlignMe_TransactionFrom()


            item_module.newItemListForm(ifIndex).DGV.Focus()
            ' Several rows means the text matched more than one item, so the barcode-specific
            ' direct search is used; zero rows uses the general direct search.
            If ds.Tables("items_table").Rows.Count > 1 Then
                item_module.newItemListForm(ifIndex).lblSearch.Text = txtItemCode.Text
                item_module.newItemListForm(ifIndex).Item_DirectSearch_Barcode()
            Else
                item_module.newItemListForm(ifIndex).lblSearch.Text = txtItemCode.Text
                item_module.newItemListForm(ifIndex).Item_DirectSearch()


            End If
            If item_module.newItemListForm(ifIndex).directSearchResult = True Then
                item_module.newItemListForm(ifIndex).lblSearch.Text = txtItemCode.Text
            Else
                ' When direct search finds nothing, a backspace is sent and MessageForm reports
                ' the text as not found, returning focus to the list's grid.
                SendKeys.Send("{Backspace}")
                MessageForm.meLoadFrom = item_module.newItemListForm(ifIndex)
                MessageForm.meFocusTo = item_module.newItemListForm(ifIndex).DGV
                MessageForm.msg1 = "Sorry !"
                MessageForm.msg2 = Trim(txtItemCode.Text)
                MessageForm.msg3 = "Not found"
                MessageForm.Show()
            End If
            ' Clearing the code box before exiting leaves it empty for the next entry.
            txtItemCode.Text = ""
            Exit Sub
        End If
        '========================================================
        ''check balance less than one then not loaded 

        If setupmodule.Setting.Withitemintransaction = "B" Or setupmodule.Setting.Withitemintransaction = "I" Or setupmodule.Setting.Withitemintransaction = "M" Then
            ' In these modes, only rows with nonzero balance count as candidates; otherwise the
            ' empty condition makes Select return every row.
            strConditionNew = " bal<>0 "
        End If

        ' In barcode mode, more than one qualifying batch row opens Batchform so the user can pick
        ' the batch.
        If ds.Tables("items_table").Select(strConditionNew, "").Count > 1 And setupmodule.Setting.Barcode = "B" Then  ''both time multi item found show batch selection form
            VISIBLETEXT()
            Me.Enabled = False
            Me.Focus()


            ShadowForm1.Close()
            ShadowForm1.Show()


            Dim myItemCodeList As String = String.Empty
            ' Codes come from all rows, not only the filtered ones. Rows with codes 5, 5 and 7
            ' give "5,5,7" once Mid drops the trailing comma.
            For Each row As DataRow In ds.Tables("items_table").Rows
                myItemCodeList = myItemCodeList & row.Item("code") & ","
            Next
            If myItemCodeList.Length > 0 Then myItemCodeList = Mid(myItemCodeList, 1, Len(myItemCodeList) - 1)
            Batchform.myItemCodeList = myItemCodeList
            Batchform.myStore = myStoreFrom
            Batchform.myStoreName = txtStoreFrom.Text
            Batchform.meLoadFrom = "transaction"
            Batchform.myLoadRate = MyPartyRate
            Batchform.myItemBarCode = txtItemCode.Text
            ShadowForm1.ShadoAlign(Batchform)
            Batchform.DGV.Focus()
            txtItemCode.Text = ""
            Exit Sub

        End If
        ' Marks the item as coming from an existing batch; the new-batch branch below overwrites
        ' it with "new".
        MyBatch = "old" 'item selected from old batch
        '============================================================
        Dim mysearchUpdate As String = String.Empty ''for user interface
        Dim iTem As DataRow
        If setupmodule.Setting.Barcode = "B" Then
            ' Sets item_module.iIndex from dtItemClone. Barcode mode matches on the first row's
            ' code; item mode matches name or barcodes, doubling single quotes for the filter. If
            ' several rows match, the last srno wins; filter errors are swallowed and leave iIndex
            ' unchanged.
            mysearchUpdate = "code=" & Val(ds.Tables("items_table").Rows(0)("code").ToString())
        Else
            mysearchUpdate = "name='" & Trim(txtItemCode.Text).Replace("'", "''") & "' or barcode='" & Trim(txtItemCode.Text).Replace("'", "''") & "' or barcode2='" & Trim(txtItemCode.Text).Replace("'", "''") & "' "
        End If
        Try
            Dim Arow() As DataRow = item_module.dtItemClone.Select(mysearchUpdate)
            For Each Row As DataRow In Arow
                item_module.iIndex = Row("srno")
            Next
        Catch ex As Exception

        End Try

        ' Defaults to the first row, then takes the first row passing the balance filter; if none
        ' passes, row 0 stays.
        iTem = ds.Tables("items_table").Rows(0)
        Dim dds() As DataRow = ds.Tables("items_table").Select(strConditionNew, "")
        For Each dr As DataRow In dds
            iTem = dr
            Exit For
        Next

        ' These fields carry the chosen item to the later entry steps; the default sale rate
        ' MyItemSrate is taken from ratea.
        MyItem = GetItemDetailsAsClass(Val(iTem("code").ToString))
        MyItemCode = Val(iTem("code").ToString())
        myItemName = iTem("billname").ToString()
        myItemCodeName = Trim(iTem("Name").ToString())
        myItemDecimal = Trim(iTem("decimal").ToString())
        MyItemTax = Val(iTem("saltax").ToString())
        myItemLBT = Val(iTem("lbt").ToString())
        MyItemMrp = Val(iTem("mymrp").ToString())
        MyItemSrate = Val(iTem("ratea").ToString())
        MyItemPack = Val(iTem("pack").ToString())
        myItemRateA = Val(iTem("ratea").ToString())
        myItemRateB = Val(iTem("rateb").ToString())
        myItemRateC = Val(iTem("ratec").ToString())
        myItemRateD = Val(iTem("rated").ToString())
        myItemRateE = Val(iTem("ratee").ToString())
        myItemRateF = Val(iTem("ratef").ToString())
        myItemRateG = Val(iTem("rateg").ToString())
        myItemRateH = Val(iTem("rateh").ToString())
        myItemRateI = Val(iTem("ratei").ToString())
        myItemUnit = iTem("unit").ToString()
        myItemUnit2 = iTem("unit2").ToString()
        myItemRackno = iTem("rackno").ToString()
        myItemSecondName = iTem("secondName").ToString()
        myItemSec1 = iTem("sec1").ToString()
        myItemSec2 = iTem("sec2").ToString()
        myItemSec3 = iTem("sec3").ToString()
        myItemSec4 = iTem("sec4").ToString()
        myItemSec5 = iTem("sec5").ToString()
        myItemSec6 = iTem("sec6").ToString()
        myItemSec7 = iTem("sec7").ToString()
        myItemSec8 = iTem("sec8").ToString()
        myItemGcode = iTem("gcode").ToString()
        myItemGcode2 = iTem("gcode2").ToString() & String.Empty
        myItemGcode3 = iTem("gcode3").ToString() & String.Empty

        ' Available stock, used by the negative-stock checks below.
        myItemMaxQty = Val(iTem("bal").ToString())

        If setupmodule.Setting.SizeStockMRPwise = "Y" Then
            ' With MRP-wise stock, the row's mymrp is shown in the batch MRP box; in barcode mode
            ' that is the batch MRP.
            txtItemBatchMRP.Text = Val(iTem("mymrp").ToString())
            MyItemMrp = Val(iTem("mymrp").ToString())
        End If

        ' Decimal places depend on transaction type. DecimalSales "2" gives the format "0.00", so
        ' 12.5 shows as "12.50"; other types leave the rate box unchanged.
        If mdistype(TFindex) = "S" Then
            txtItemRate.Text = Format(MyItemSrate, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalSales)))
        ElseIf mdistype(TFindex) = "P" Then
            txtItemRate.Text = Format(MyItemSrate, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalPurchase)))
        ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
            txtItemRate.Text = Format(MyItemSrate, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalIssues)))
        ElseIf mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
            txtItemRate.Text = Format(MyItemSrate, "0." & New String("0"c, CInt(setupmodule.Setting.DecimalReceives)))
        End If

        txtItemName.Text = Trim(myItemName)
        txtItemPacking.Text = Trim(MyItem.Packing & String.Empty)
        ' Item mode with batches checks stock before batch selection; names starting "$$$" are
        ' exempt. When the item equals newTranForm's MyItemCode and a line is being modified, that
        ' line's qty and free qty are added back. For example, balance 0 plus 3 + 1 gives 4, which
        ' passes.
        If setupmodule.Setting.Askbatch = "Y" And setupmodule.Setting.Barcode = "I" Then ''important NOTE
            If Mid(myItemName, 1, 3) <> "$$$" And setupmodule.Setting.StockNegative = "N" And (disType1(TFindex) = "G" Or disType1(TFindex) = "B" Or disType1(TFindex) = "Q" Or disType1(TFindex) = "O" Or disType1(TFindex) = "L") And IIf(MyItemCode = newTranForm(TFindex).MyItemCode, Val(myItemMaxQty + IIf(myListModify, Val(txtItemQty.Text) + Val(txtItemQtyFree.Text), 0)) < 1, myItemMaxQty < 1) Then
                MsgBox("Stock Negative Not Allowed")
                Exit Sub
            End If

            ' Batch auto-selection runs when Askbatch is on, but types V, X and v also need
            ' BatchInOrder "Y". Otherwise the batch forms close and the user types a new batch in
            ' txtItemBatch.
            If (Trim(setupmodule.Setting.Askbatch) = "Y" And (mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" And mdistype(TFindex) <> "v")) Or (Trim(setupmodule.Setting.Askbatch) = "Y" And setupmodule.Setting.BatchInOrder = "Y" And (mdistype(TFindex) = "V" Or mdistype(TFindex) = "X" Or mdistype(TFindex) = "v")) Then
                BatchSelection_Auto_OnItemBases()

            Else

                Batchform.Close()
                ShadowForm1.Close()
                Me.Enabled = True
                MyBatch = "new"
                update_itemdetail(False)
                txtItemBatch.Focus()


            End If
            ' This branch always exits, so the code below runs only when Askbatch is off or
            ' Barcode is not "I".
            Exit Sub

        ElseIf setupmodule.Setting.Askbatch = "Y" And setupmodule.Setting.Barcode = "B" Then

            ' Barcode mode already read the batch and optical columns from probat, so they are
            ' filled in directly without a batch form.
            myItemBatch = iTem("batchno").ToString()
            myOptiSph = iTem("sph") & String.Empty
            myOptiCyl = iTem("cyl") & String.Empty
            myOptiAxis = iTem("axis") & String.Empty
            myOptiAdd = iTem("addd") & String.Empty
            txtItemBatch.Text = myItemBatch
            txtSph.Text = myOptiSph
            txtCyl.Text = myOptiCyl
            txtAxis.Text = myOptiAxis
            txtAdd.Text = myOptiAdd

        End If
        ' Negative-stock check for the remaining paths, without the modify add-back; a bal of 0.5
        ' fails because it is below 1.
        If (Mid(myItemName, 1, 3) <> "$$$" And setupmodule.Setting.StockNegative = "N" And Val(myItemMaxQty) < 1 And (disType1(TFindex) = "G" Or disType1(TFindex) = "B" Or disType1(TFindex) = "Q" Or disType1(TFindex) = "O" Or disType1(TFindex) = "L")) Then
            MsgBox("Stock Negative Not Allowed")
            disabletext()
            DGV.Focus()
            Exit Sub

        End If
        If setupmodule.Setting.Askbatch = "Y" Then
            If setupmodule.Setting.Barcode = "B" Then
                ' When waiting for quantity is on and BarcodeQty is positive, focus is not moved
                ' to txtItemQty; otherwise quantity entry gets focus after update_itemdetail.
                If (setupmodule.Setting.BarcodeWaitQty = "Y" Or UserPower.BarcodeWaitQty = "Y") And Val(setupmodule.Setting.BarcodeQty) > 0 Then
                    update_itemdetail(False)
                Else
                    update_itemdetail(False)
                    txtItemQty.Focus()

                End If
            Else
                ' Reached only with Askbatch "Y" and a Barcode setting other than "B" or "I".
                BatchSelection_Auto_OnItemBases()
            End If

        Else

            ' Same quantity-focus rule as above, for the path where Askbatch is off.
            If (setupmodule.Setting.BarcodeWaitQty = "Y" Or UserPower.BarcodeWaitQty = "Y") And Val(setupmodule.Setting.BarcodeQty) > 0 Then
                update_itemdetail(False)
            Else
                update_itemdetail(False)
                txtItemQty.Focus()

            End If
        End If

    End Sub


End Class
