' Loads an item's master row and its batch rows from the database, copies them into this
' transaction form's item state and text boxes, and settles which batch the line uses. The item
' lookup fills the fields and formats the rate, the batch routine either fills the current form
' straight from a single stock row, hands a list to batchform, or falls back to entering a new
' batch, and the rate routine replaces the rate from a quantity-based rate table. All three share
' module-level item state such as MyItemCode, myStoreFrom and mdistype(TFindex), so the item
' lookup must run before the batch and rate routines use those values.
Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Queries probat for MyItemCode and takes one of three paths: fill newTranForm(TFindex)
    ''' directly, open batchform for a choice, or switch to new-batch entry when no row qualifies.
    ''' </summary>
    Public Sub BatchSelection_Auto_OnItemBases()
        Dim QueryString As String = String.Empty
        ' Chooses the stock column: with myStoreFrom "03" and Setting.Store "02" this reads
        ' stq_03, while an empty store, store "Z" or Setting.Store "01" reads balance.
        If myStoreFrom <> "" And Setting.Store <> "01" And myStoreFrom <> "Z" Then
            QueryString = "stq_" & myStoreFrom

        Else
            QueryString = "balance"
        End If

        ' avStock is the chosen column plus B_D minus o_d, for example 10 + 2 - 3 = 9.
        Dim strsql As String = "select code," & QueryString & "+B_D-o_d AS avStock,batchno,sph,cyl,axis,addd,wtQty,htQty from probat where code=" & MyItemCode & " "

        ' Unless Withitemintransaction is "S" or "L", rows whose stock rounds to zero at DeciStock
        ' places are dropped, so with 2 places a stock of 0.004 is excluded.
        If Setting.Withitemintransaction <> "S" And Setting.Withitemintransaction <> "L" Then
            strsql = strsql + " AND ROUND(" & QueryString & "+B_D-o_d," & Setting.DeciStock & ")<>0 "
        End If

        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = strsql
        Dim da As New OleDb.OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        da.Fill(ds, "batch")
        cn.Close()

        ' The direct fill needs exactly one row, AutoSelectBatch "Y" and a transaction type of "S"
        ' or "L". Two rows, or any other type, go on to batchform instead.
        If ds.Tables("batch").Rows.Count = 1 AndAlso Setting.AutoSelectBatch = "Y" AndAlso (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L") Then
            Dim ROW As DataRow = ds.Tables("batch").Rows(0)
            ' When an existing line is being modified, its quantity and free quantity are added
            ' back: avStock 5, qty 3, free 1 gives a maximum of 9.
            newTranForm(TFindex).myItemMaxQty = Val(ROW!avStock) + IIf(newTranForm(TFindex).myListModify, Val(newTranForm(TFindex).txtItemQty.Text) + Val(newTranForm(TFindex).txtItemQtyFree.Text), 0)
            ' Appending "" turns a DBNull batch number into an empty string.
            newTranForm(TFindex).myItemBatch = ROW!batchno & ""

            ' InStr matches "OPTICALS" anywhere in comptype, whereas timber requires an exact
            ' match.
            If InStr(comptype, "OPTICALS") > 0 Then
                If Setting.OpticalPower = "Y" Then
                    newTranForm(TFindex).myOptiSph = ROW!sph & String.Empty
                    newTranForm(TFindex).myOptiCyl = ROW!cyl & String.Empty
                    newTranForm(TFindex).myOptiAxis = ROW!axis & String.Empty
                    newTranForm(TFindex).myOptiAdd = ROW!addd & String.Empty
                End If
            ElseIf comptype = "TIMBER MERCHANT" Then
                newTranForm(TFindex).myTimberWtQty = Val(ROW!wtQty)
                newTranForm(TFindex).myTimberHtQty = Val(ROW!htQty)
            End If
            newTranForm(TFindex).MyBatch = "old"
            If Setting.SizeStockMRPwise = "Y" Then
                newTranForm(TFindex).txtItemBatchMRP.Text = MyItemMrp
            End If
            ' Exit Sub keeps the batch picker and the new-batch path from running after the direct
            ' fill.
            newTranForm(TFindex).update_itemdetail(False)

            Exit Sub
        End If
        If ds.Tables("batch").Rows.Count > 0 Then
            newTranForm(TFindex).MyBatch = "old"
            newTranForm(TFindex).Visible = True
            ShadowForm1.Close()
            ShadowForm1.Show()
            batchform.myItemCode = MyItemCode
            batchform.myItemName = myItemName
            batchform.myStore = myStoreFrom
            batchform.myStoreName = myStoreFrom
            batchform.meLoadFrom = "transaction"
            batchform.myLoadRate = MyPartyRate
            ShadowForm1.ShadoAlign(batchform)
            ' A one-row grid can still reach this point when the type is not "S" or "L".
            ' DGVKeyDown(13) then acts as an Enter press, so the single row is chosen without user
            ' input.
            If Setting.AutoSelectBatch = "Y" Then
                If batchform.DGV.Rows.Count = 1 Then
                    batchform.DGVKeyDown(13)
                Else
                    batchform.DGV.Focus()
                End If
            Else
                batchform.DGV.Focus()
            End If
        Else
            ' With no qualifying rows, the picker and shadow forms are closed, this form is
            ' re-enabled, and the batch is marked "new" so the user types it into txtItemBatch.
            batchform.Close()
            ShadowForm1.Close()
            Me.Enabled = True
            MyBatch = "new"
            update_itemdetail(False)
            txtItemBatch.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Reads the items row for codeOfItem, derives myBalance, copies the master fields into this
    ''' form's item variables, and formats the rate with the decimal setting for the transaction
    ''' type.
    ''' </summary>
    Public Sub getItemDetail(ByVal codeOfItem As Double)

        Dim QueryString As String = String.Empty
        ' Converting Nothing to "" makes the store comparison and the "STQ_" concatenation below
        ' work on a string.
        If myStoreFrom = Nothing Then
            myStoreFrom = ""
        End If
        QueryString = "STQ_" & myStoreFrom

        Dim Select_Items As String = String.Empty

        Select_Items = "select i.*, "
        ' Unlike the batch query, store "Z" is not excluded here, so a "Z" store reads STQ_Z
        ' whenever Setting.Store is not "01".
        If myStoreFrom <> "" And Setting.Store <> "01" Then
            Select_Items = Select_Items & " (i." & QueryString & "+i.b_d-i.o_d) AS myBalance "
        Else
            Select_Items = Select_Items & " (i.balance+i.b_d-i.o_d) AS myBalance "
        End If

        Select_Items = Select_Items & " from items as i where i.code=" & codeOfItem & " order by i.billname"

        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = Select_Items
        Dim da As New OleDb.OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        da.Fill(ds, "items_table")
        cn.Close()
        ' With no matching item, the code box is cleared and this form is disabled, and the item
        ' list form is aligned and focused so the user can pick an item there.
        If ds.Tables("items_table").Rows.Count = 0 Then
            txtItemCode.Text = ""
            Me.Enabled = False
            Me.Focus()
            ShadowForm.ShadoAlign(newItemListForm(ifIndex))
            newItemListForm(ifIndex).DGV.Focus()
        Else
            ' Applies the same add-back rule as the batch path, so a modified line's own
            ' quantities stay available.
            myItemMaxQty = Val(ds.Tables("items_table").Rows(0)!myBalance.ToString) + IIf(myListModify, Val(txtItemQty.Text) + Val(txtItemQtyFree.Text), 0)
            MyItem = GetItemDetailsAsClass(Val(ds.Tables("items_table").Rows(0)!code.ToString))
            MyItemCode = Val(ds.Tables("items_table").Rows(0)!code.ToString)
            myItemName = Trim(ds.Tables("items_table").Rows(0)!billName.ToString)
            myItemCodeName = Trim(ds.Tables("items_table").Rows(0)!Name.ToString)
            myItemDecimal = Trim(ds.Tables("items_table").Rows(0)!decimal.ToString)
            MyItemTax = Val(ds.Tables("items_table").Rows(0)!saltax.ToString)
            myItemLBT = Val(ds.Tables("items_table").Rows(0)!lbt.ToString)
            MyItemMrp = Val(ds.Tables("items_table").Rows(0)!mrp.ToString)
            ' MyItemSrate and myItemRateA both come from ratea, and MyItemSrate seeds the rate box
            ' below.
            MyItemSrate = Val(ds.Tables("items_table").Rows(0)!ratea.ToString)
            MyItemPack = Val(ds.Tables("items_table").Rows(0)!pack.ToString)
            myItemRateA = Val(ds.Tables("items_table").Rows(0)!ratea.ToString)
            myItemRateB = Val(ds.Tables("items_table").Rows(0)!rateb.ToString)
            myItemRateC = Val(ds.Tables("items_table").Rows(0)!ratec.ToString)
            myItemRateD = Val(ds.Tables("items_table").Rows(0)!rated.ToString)
            myItemRateE = Val(ds.Tables("items_table").Rows(0)!ratee.ToString)
            myItemRateF = Val(ds.Tables("items_table").Rows(0)!ratef.ToString)
            myItemRateG = Val(ds.Tables("items_table").Rows(0)!rateg.ToString)
            myItemRateH = Val(ds.Tables("items_table").Rows(0)!rateh.ToString)
            myItemRateI = Val(ds.Tables("items_table").Rows(0)!ratei.ToString)
            myItemUnit = ds.Tables("items_table").Rows(0)!unit.ToString
            myItemUnit2 = ds.Tables("items_table").Rows(0)!unit2.ToString
            myItemRackno = ds.Tables("items_table").Rows(0)!rackno.ToString
            myItemSecondName = ds.Tables("items_table").Rows(0)!secondName.ToString
            myItemSec1 = ds.Tables("items_table").Rows(0)!sec1.ToString
            myItemSec2 = ds.Tables("items_table").Rows(0)!sec2.ToString
            myItemSec3 = ds.Tables("items_table").Rows(0)!sec3.ToString
            myItemSec4 = ds.Tables("items_table").Rows(0)!sec4.ToString
            myItemSec5 = ds.Tables("items_table").Rows(0)!sec5.ToString
            myItemSec6 = ds.Tables("items_table").Rows(0)!sec6.ToString
            myItemSec7 = ds.Tables("items_table").Rows(0)!sec7.ToString
            myItemSec8 = ds.Tables("items_table").Rows(0)!sec8.ToString
            myItemGcode = ds.Tables("items_table").Rows(0)!gcode.ToString & String.Empty
            myItemGcode2 = ds.Tables("items_table").Rows(0)!gcode2.ToString & String.Empty
            myItemGcode3 = ds.Tables("items_table").Rows(0)!gcode3.ToString & String.Empty
            ' Sets the decimal places by type: DecimalSales 2 builds "0.00", so 12.5 shows as
            ' "12.50". Types not listed leave txtItemRate as it was.
            If mdistype(TFindex) = "S" Then
                txtItemRate.Text = Format(MyItemSrate, "0." & New String("0"c, CInt(Setting.DecimalSales)))
            ElseIf mdistype(TFindex) = "P" Then
                txtItemRate.Text = Format(MyItemSrate, "0." & New String("0"c, CInt(Setting.DecimalPurchase)))
            ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                txtItemRate.Text = Format(MyItemSrate, "0." & New String("0"c, CInt(Setting.DecimalIssues)))
            ElseIf mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
                txtItemRate.Text = Format(MyItemSrate, "0." & New String("0"c, CInt(Setting.DecimalReceives)))
            End If
            txtItemName.Text = Trim(myItemName)
            txtItemPacking.Text = Trim(MyItem.Packing & String.Empty)
            ' When Askbatch is "Y", focus is not moved to the quantity, which leaves room for the
            ' batch step.
            If Setting.Askbatch <> "Y" Then
                txtItemQty.Focus()
            End If
        End If
        ' VISIBLETEXT runs whether or not the item was found.
        VISIBLETEXT()
    End Sub
    ''' <summary>
    ''' Fetches rate rows for the item whose threshold edisc1 does not exceed qty and whose pcode is
    ''' null, highest srno first. Only the first row is used.
    ''' </summary>
    Private Sub getRate_QtyBases(ByVal codeOfItem As Double, ByVal qty As Double)
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        Dim strsql As String = "select * from rate WHERE code= " & codeOfItem & " and edisc1<=" & qty & " and pcode is null ORDER BY srno DESC"


        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = strsql
        Dim da As New OleDb.OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        da.Fill(ds, "rate")
        cn.Close()
        ' Resets both values, so a split from an earlier call does not carry over when this call
        ' finds none.
        myItemSpecialQty = 0
        myItemSpecialQtyWiseRate = 0


        If ds.Tables("rate").Rows.Count > 0 Then
            ' With the split setting on, type "S" and a positive threshold, only a threshold below
            ' qty records a split: threshold 10 with qty 12 stores 10 at ratea, while qty 10
            ' changes nothing, not even the rate box.
            If Setting.ExtraQtySplitIfRateOnQtyBases = "Y" And mdistype(TFindex) = "S" And Val(ds.Tables("rate").Rows(0)!edisc1) > 0 Then
                If Val(ds.Tables("rate").Rows(0)!edisc1) < qty Then
                    myItemSpecialQty = Val(ds.Tables("rate").Rows(0)!edisc1)
                    myItemSpecialQtyWiseRate = Val(ds.Tables("rate").Rows(0)!ratea)
                    Exit Sub
                End If
            Else
                ' Otherwise the rate box takes ratea with the sales or issue decimals. Other
                ' types, including "P", are left unchanged.
                If mdistype(TFindex) = "S" Then
                    txtItemRate.Text = Format(Val(ds.Tables("rate").Rows(0)!ratea.ToString), "0." & New String("0"c, CInt(Setting.DecimalSales)))
                ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                    txtItemRate.Text = Format(Val(ds.Tables("rate").Rows(0)!ratea.ToString), "0." & New String("0"c, CInt(Setting.DecimalIssues)))
                End If
            End If
        Else
            ' When no rate row matches, update_itemdetail(True) runs instead.
            update_itemdetail(True)
        End If
    End Sub
End Class
