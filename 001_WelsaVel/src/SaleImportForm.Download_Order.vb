' Imports each checked grid row as a saved sale or purchase bill by filling and saving
' transactionform instances. For each checked row, the party and MR are looked up in mapparty and
' mapmr over the company connection, and a transactionform is opened in the next newTranForm slot
' after TFindex. The order's lines then come from the source chosen by meLoadFor: a source
' database through ImportCon, a worksheet through exCon or exConKwa, or rows already loaded in
' Me.ds. Each line is matched to an item through mapitem, gets its MRP, batch, quantity, rate and
' discounts for that source, and is saved into the form; then the bill is saved and the form
' closed. After all rows, Me.ds is cleared and Load_DGV_Order reloads the grid, and the Finally
' block closes leftover forms and the wait display.
Imports System.Data.OleDb
Imports WelsaVel.ModuleUlity
Imports System.Data.SqlClient
Imports System.IO.Compression
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports System.Data.Odbc
Imports Newtonsoft.Json.Linq
Imports System.Web.HttpUtility
Imports System.Drawing.Printing
Imports CaldaTro
Imports WelsaVel.AI

Partial Public Class SaleImportForm
    Inherits Form

    ''' <summary>
    ''' Declared Async Sub so btnSaveBill_Click can be awaited for each order. The caller gets
    ''' control back at the first Await, and the rest of the import runs while the UI thread keeps
    ''' handling messages. The grid, Me.ds and the arrays indexed by TFindex are read and written
    ''' throughout, so other handlers that change them during an import would affect the loop
    ''' mid-way.
    ''' </summary>
    Public Async Sub Download_Order()
        ' Closing and then showing again gives a fresh wait overlay even when one is already open.
        ' ShadoAlign places it against pleasewaitform, and the two Refresh calls paint both before
        ' the first blocking query. lblMsg1 shows the step, and lblMsg2 is set to each order
        ' number further down.
        WaitShadow.Close()
        WaitShadow.Show()
        pleasewaitform.lblMsg1.Text = "DOWNLODING ORDER"
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.Refresh()
        ' CompCon reads the mapping tables mapparty, mapmr and mapitem, while the line queries for
        ' database sources go through ImportCon. It is opened inside the Try, so the Finally block
        ' closes it on every exit path.
        Dim CompCon As New OleDbConnection
        CompCon.ConnectionString = connectionString
        ' baseIndex is the slot in use before any order is opened. Each order raises TFindex by
        ' one and lowers it after saving, so a clean run ends at baseIndex. If an exception
        ' escapes mid-order, the Finally loop closes every form above it. Example: TFindex 3 on
        ' entry and a failure while filling slot 4 leaves TFindex at 4; the loop closes slot 4 and
        ' stops at 3.
        Dim baseIndex As Integer = TFindex
        Try
        CompCon.Open()
        ' Rows are handled in grid order. Only rows whose check cell is True are imported, and a
        ' checked row with no party mapping is passed over with no message.
        For r As Integer = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", r).Value = True Then


                ' OLE DB binds ? markers by position, so the names @a, @b and @c are ignored and
                ' the AddWithValue calls must stay in marker order: name, address, city. Appending
                ' String.Empty turns a Nothing cell into an empty string, so a blank column is
                ' compared as text.
                Dim SqlQ As String = "select mypartycode from mapparty where mappartyname=? and mappartyadd=? and mappartycity=? "
                Dim mapAd1 As New OleDbDataAdapter(SqlQ, CompCon)
                mapAd1.SelectCommand.Parameters.AddWithValue("@a", DGV.Item("lname", r).Value & String.Empty)
                mapAd1.SelectCommand.Parameters.AddWithValue("@b", DGV.Item("add", r).Value & String.Empty)
                mapAd1.SelectCommand.Parameters.AddWithValue("@c", DGV.Item("city", r).Value & String.Empty)
                Dim dsmap1 As New DataSet
                mapAd1.Fill(dsmap1, "map")
                ' A party mapping is required. When no mapparty row matches all three fields,
                ' nothing else is done for this order. When several match, the first row returned
                ' is used.
                If dsmap1.Tables("map").Rows.Count > 0 Then
                    Dim mrowMap1 As DataRow = dsmap1.Tables("map").Rows(0)
                    ' The MR mapping is optional. dsmap2 is only read after the header is filled,
                    ' and an unmatched MR name just leaves the MR fields as the new form set them.
                    SqlQ = "select mymrcode from mapmr where mapmrname=? "
                    Dim mapAd2 As New OleDbDataAdapter(SqlQ, CompCon)
                    mapAd2.SelectCommand.Parameters.AddWithValue("@a", DGV.Item("mrname", r).Value & String.Empty)
                    Dim dsmap2 As New DataSet
                    mapAd2.Fill(dsmap2, "mr")

                    ' Each order takes the next slot in newTranForm and in the mdistype, disType1,
                    ' disType2 and transactionType arrays. The slot is released by the decrement
                    ' after the bill is saved and the form closed.
                    TFindex = TFindex + 1
                    newTranForm(TFindex) = New transactionform
                    ' The type codes written to this slot depend on meLoadAs: a sale gets S, G and
                    ' 9 with the sales menu handler names, and a purchase gets P, P and 5 except
                    ' for the receive case below. If meLoadAs is neither value, none of these
                    ' codes or titles is set on the new form.
                    If meLoadAs = "sale" Then
                        mdistype(TFindex) = "S"
                        disType1(TFindex) = "G"
                        disType2(TFindex) = "9"
                        transactionType(TFindex) = "SALE INVOICE ENTRY"
                        newTranForm(TFindex) = New transactionform
                        newTranForm(TFindex).MyCheckTransaction = "new"
                        newTranForm(TFindex).myMenuMainform = "newsalesmenu_click"
                        newTranForm(TFindex).myMenuMainFormModify = "modifysalesmenu_click"
                        newTranForm(TFindex).MyTransTitle = "SALE INVOICE ENTRY"
                    ElseIf meLoadAs = "purchase" Then
                        If meLoadFor = "WelsaVel_Import" Then
                            ' For WelsaVel_Import, invtype "S" becomes a purchase invoice. Any
                            ' other invtype becomes an OTHER RECEIVE of type "D".
                            If DGV.Item("invtype", r).Value = "S" Then
                                mdistype(TFindex) = "P"
                                disType1(TFindex) = "P"
                                disType2(TFindex) = "5"
                                transactionType(TFindex) = "PURCHASE INVOICE ENTRY"
                                newTranForm(TFindex) = New transactionform
                                newTranForm(TFindex).MyCheckTransaction = "new"
                                newTranForm(TFindex).myMenuMainform = "newPurchaseMenu_click"
                                newTranForm(TFindex).myMenuMainFormModify = "modifyPurchaseMenu_click"
                                newTranForm(TFindex).MyTransTitle = "PURCHASE INVOICE ENTRY"
                            Else
                                mdistype(TFindex) = "D"
                                disType1(TFindex) = "D"
                                disType2(TFindex) = "5"
                                transactionType(TFindex) = " OTHER RECEIVE"
                                newTranForm(TFindex) = New transactionform
                                newTranForm(TFindex).MyCheckTransaction = "new"
                                newTranForm(TFindex).myMenuMainform = "newReceiveMenu_click"
                                newTranForm(TFindex).myMenuMainFormModify = "modifyReceiveMenu_click"
                                newTranForm(TFindex).MyTransTitle = " OTHER RECEIVE"
                            End If

                        Else
                            ' Purchases from any other source use the purchase invoice codes and
                            ' handlers, whatever invtype holds.
                            mdistype(TFindex) = "P"
                            disType1(TFindex) = "P"
                            disType2(TFindex) = "5"
                            transactionType(TFindex) = "PURCHASE INVOICE ENTRY"
                            newTranForm(TFindex) = New transactionform
                            newTranForm(TFindex).MyCheckTransaction = "new"
                            newTranForm(TFindex).myMenuMainform = "newPurchaseMenu_click"
                            newTranForm(TFindex).myMenuMainFormModify = "modifyPurchaseMenu_click"
                            newTranForm(TFindex).MyTransTitle = "PURCHASE INVOICE ENTRY"
                        End If

                    End If
                    ' The Bill or Challan choice in cmbBillChallan applies to every checked order
                    ' in this run. Only a blank choice lets each row's invtype decide.
                    If cmbBillChallan.Text = "Bill" Then
                        newTranForm(TFindex).MeAsChallan = False
                    ElseIf cmbBillChallan.Text = "Challan" Then
                        newTranForm(TFindex).MeAsChallan = True
                    Else 'blank
                        ' When no choice is made, WelsaVel_Import saves non-"S" invtypes as
                        ' challans. Everything else is saved as a bill.
                        If meLoadFor = "WelsaVel_Import" Then
                            If DGV.Item("invtype", r).Value <> "S" Then
                                newTranForm(TFindex).MeAsChallan = True
                            Else
                                newTranForm(TFindex).MeAsChallan = False
                            End If
                        Else
                            newTranForm(TFindex).MeAsChallan = False
                        End If
                    End If
                    ' meAutoReSave and MeAsChallan are set before myBaseLoad is called. The form
                    ' is then shown and disabled, so it stays visible while this loop fills its
                    ' fields but takes no keyboard or mouse input.
                    newTranForm(TFindex).meAutoReSave = "yes"
                    newTranForm(TFindex).myBaseLoad()
                    newTranForm(TFindex).Show()
                    newTranForm(TFindex).Refresh()
                    newTranForm(TFindex).Enabled = False
                    newTranForm(TFindex).Focus()
                    ' checkbillno is set to change before the number is written. The same orderno
                    ' value goes to MyTransNo, txtBillNo and MyTranOtherDetails.MyOrderNo, so the
                    ' saved bill number equals the source order number.
                    newTranForm(TFindex).checkbillno = "change"
                    newTranForm(TFindex).MyTransNo = DGV.Item("orderno", r).Value & String.Empty

                    newTranForm(TFindex).txtBillNo.Text = newTranForm(TFindex).MyTransNo
                    ' orderdate must convert to a date, because Convert.ToDateTime throws on text
                    ' it cannot parse and that exception ends the whole run through the Finally
                    ' block. The date is written day first with the dd-MM-yyyy pattern. Val turns
                    ' a blank or non-numeric duedays cell into 0.
                    newTranForm(TFindex).txtBillDate.Text = Format(Convert.ToDateTime(DGV.Item("orderdate", r).Value), "dd-MM-yyyy")
                    newTranForm(TFindex).MyTranOtherDetails.MyDueDays = Val(DGV.Item("duedays", r).Value)
                    newTranForm(TFindex).MyTranOtherDetails.MyOrderNo = DGV.Item("orderno", r).Value

                    ' The MR code is applied and Get_MrDetail called before the party is loaded.
                    ' Update_ModifyBill_datepartybillnosalman is called only after bill number,
                    ' date, MR and party are all set.
                    If dsmap2.Tables("mr").Rows.Count > 0 Then
                        newTranForm(TFindex).MyPartyMr = dsmap2.Tables("mr").Rows(0).Item("mymrcode")
                        newTranForm(TFindex).Get_MrDetail(dsmap2.Tables("mr").Rows(0).Item("mymrcode"))
                    End If
                    newTranForm(TFindex).Get_LedgerDetail(mrowMap1.Item("mypartycode"))
                    newTranForm(TFindex).Update_ModifyBill_datepartybillnosalman()


                    ' Only when this setting is Y are remark3 and remark4 copied from the grid,
                    ' and an empty cell becomes an empty remark.
                    If meLoadAs = "sale" And Setting.ImportSaleAmul_ImportKeySale = "Y" Then 'Amul source and import key from ERP
                        newTranForm(TFindex).MyTranOtherDetails.MyRemark4 = DGV.Item("remark4", r).Value & String.Empty
                        newTranForm(TFindex).MyTranOtherDetails.MyRemark3 = DGV.Item("remark3", r).Value & String.Empty
                    End If




                    ' pcmd runs on ImportCon, and its SQL depends on both meLoadAs and meLoadFor.
                    ' Sources that read a worksheet or Me.ds still get a command here from the
                    ' fallback branches, but only the final Else below fills from it. Any
                    ' meLoadFor value not named here, including the two values tested in the rate
                    ' override later, uses the generic salesInvoiceProduct or
                    ' PurchaseReceiptProduct query.
                    Dim pcmd = New OleDbCommand
                    pcmd = New OleDbCommand
                    pcmd.Connection = ImportCon
                    If meLoadAs = "sale" Then
                        If meLoadFor = "JnJ" Then
                            pcmd.CommandText = "select s.*,p.prdname as item_name,b.PrdBatCode,b.ExpDate from salesInvoiceProduct as s,product as p,productbatch as b where b.prdbatid=s.prdbatid and s.salid=? and p.prdid=s.prdid order by s.slno"
                            ' The order key in the ono cell goes through Val, so these sources
                            ' match on a numeric id. Text with no leading digits becomes 0.
                            pcmd.Parameters.AddWithValue("@a", Val(DGV.Item("ono", r).Value & String.Empty))
                        ElseIf meLoadFor = "FORUM" Then
                            pcmd.CommandText = "select s.*,p.productname as item_name from invoicedetail as s,items as p where s.invoiceid=? and p.product_code=s.product_code order by s.serial"
                            pcmd.Parameters.AddWithValue("@a", Val(DGV.Item("ono", r).Value & String.Empty))
                        ElseIf meLoadFor = "Perfetti" Then
                            pcmd.CommandText = "select s.*,p.prodname as item_name from invoicedetails as s,product as p where s.invoicenumber=? and p.prodcode=s.prodcode"
                            ' This source keeps the key as text, so invoicenumber is compared to
                            ' the ono cell without Val.
                            pcmd.Parameters.AddWithValue("@a", DGV.Item("ono", r).Value & String.Empty)
                        Else
                            ' There is no order by here, so lines arrive in whatever order the
                            ' source returns them, and RowIndex follows that order.
                            pcmd.CommandText = "select s.*,p.prdname as item_name from salesInvoiceProduct as s,product as p where s.salid=? and p.prdid=s.prdid "
                            pcmd.Parameters.AddWithValue("@a", Val(DGV.Item("ono", r).Value & String.Empty))
                        End If
                    ElseIf meLoadAs = "purchase" Then
                        If meLoadFor = "JnJ" Then
                            pcmd.CommandText = "select s.*,p.prdname as item_name,b.PrdBatCode,b.ExpDate from PurchaseReceiptProduct as s,product as p,productbatch as b where b.prdbatid=s.prdbatid and s.PurRcptId=? and p.prdid=s.prdid "
                            pcmd.Parameters.AddWithValue("@a", Val(DGV.Item("ono", r).Value & String.Empty))
                        ElseIf meLoadFor = "FORUM" Then
                            pcmd.CommandText = "select s.*,p.productname as item_name,p.UOM1_CONVERSION as pack,p.UOM2_CONVERSION as pack2 from invoicedetailReceived as s,items as p where s.invoiceid=? and p.product_code=s.product_code order by s.serial"
                            pcmd.Parameters.AddWithValue("@a", Val(DGV.Item("ono", r).Value & String.Empty))
                        Else
                            pcmd.CommandText = "select s.*,p.prdname as item_name from PurchaseReceiptProduct as s,product as p where s.PurRcptId=? and p.prdid=s.prdid "
                            pcmd.Parameters.AddWithValue("@a", Val(DGV.Item("ono", r).Value & String.Empty))
                        End If
                    End If
                    ' DataAdapter.Fill opens ImportCon when it is closed and closes it again
                    ' afterwards. The adapter is built for every source but used only in the final
                    ' Else branch.
                    Dim adp As New OleDbDataAdapter(pcmd)
                    Dim ds As New DataSet
                    ' These branches read an Excel worksheet through OLE DB, where a bracketed
                    ' name ending in $ addresses a whole sheet. Each sheet's own description
                    ' column is aliased as item_name, so the mapitem lookup below can use one
                    ' column name for every source.
                    If meLoadFor = "Pidilite" Then
                        SqlQ = "SELECT *,productname as item_name FROM [Data Dump Report$] where billno=? "
                        Dim madcn As New OleDbDataAdapter(SqlQ, exCon)
                        madcn.SelectCommand.Parameters.AddWithValue("@a", DGV.Item("ono", r).Value & String.Empty)
                        madcn.Fill(ds, "item")
                    ElseIf meLoadFor = "Kwality" Then
                        SqlQ = "SELECT *,product_name as item_name FROM [shogunReport$] where bill_number=? "
                        Dim madcn As New OleDbDataAdapter(SqlQ, exConKwa)
                        madcn.SelectCommand.Parameters.AddWithValue("@a", DGV.Item("ono", r).Value & String.Empty)
                        madcn.Fill(ds, "item")
                    ElseIf meLoadFor = "BRITANIA" Then
                        ' ExcelTableName is joined into the SQL text because a table name cannot
                        ' be a parameter. trim on the invoice column lets cells with stray spaces
                        ' still match the ono value.
                        SqlQ = "SELECT *,[Material Description] as item_name FROM [" & ExcelTableName & "] where trim(([invoice no]))=? "
                        Dim madcn As New OleDbDataAdapter(SqlQ, exConKwa)
                        madcn.SelectCommand.Parameters.AddWithValue("@a", DGV.Item("ono", r).Value & String.Empty)
                        madcn.Fill(ds, "item")
                    ElseIf meLoadFor = "PEPSICO" Then
                        SqlQ = "SELECT *,[Product Description] as item_name FROM [" & ExcelTableName & "] where trim(([bill no]))=? "
                        Dim madcn As New OleDbDataAdapter(SqlQ, exConKwa)
                        madcn.SelectCommand.Parameters.AddWithValue("@a", DGV.Item("ono", r).Value & String.Empty)
                        madcn.Fill(ds, "item")
                    ElseIf meLoadFor = "HeeraDms" Then
                        SqlQ = "SELECT *,[sku name] as item_name FROM [gst sales register$] where [inv no]=? "
                        Dim madcn As New OleDbDataAdapter(SqlQ, exConKwa)
                        madcn.SelectCommand.Parameters.AddWithValue("@a", DGV.Item("ono", r).Value & String.Empty)
                        madcn.Fill(ds, "item")
                    ElseIf meLoadFor = "Evsano" Then
                        ' Evsano and WelsaVel_Import lines are not queried. They are filtered out
                        ' of the "order" table already loaded into Me.ds, which the local ds
                        ' hides. Copy brings the schema across, and Rows.Clear empties it before
                        ' the matching rows are imported.
                        ds.Tables.Add(Me.ds.Tables("order").Copy)
                        ds.Tables(0).TableName = "item"
                        ds.Tables(0).Rows.Clear()
                        For Each ProdRow As DataRow In Me.ds.Tables("order").Rows
                            ' Lines match on Invoice_No against the grid orderno, so the whole
                            ' loaded table is scanned once for each checked order.
                            If ProdRow.Item("Invoice_No") = DGV.Item("orderno", r).Value Then
                                ds.Tables(0).ImportRow(ProdRow)
                            End If
                        Next
                    ElseIf meLoadFor = "WelsaVel_Import" Then
                        ds.Tables.Add(Me.ds.Tables("order").Copy)
                        ds.Tables(0).TableName = "item"
                        ds.Tables(0).Rows.Clear()
                        For Each ProdRow As DataRow In Me.ds.Tables("order").Rows
                            ' WelsaVel_Import lines belong to an order only when both voucher and
                            ' unid match the grid row.
                            If ProdRow.Item("voucher") = DGV.Item("voucher", r).Value AndAlso ProdRow.Item("unid") = DGV.Item("unid", r).Value Then
                                ds.Tables(0).ImportRow(ProdRow)
                            End If
                        Next
                    Else
                        ' Fill with the table name item creates that table even when no rows
                        ' match, so the Rows.Count test below finds it for this branch as well.
                        adp.Fill(ds, "item")
                    End If



                    ' madisc sums a per-line scheme amount over one order and becomes a single
                    ' bill-level deduction after the loop. madiscPid is overwritten by each line,
                    ' so it ends with the last mapped line's credit amount. Both restart at 0 for
                    ' every order.
                    Dim madisc As Double = 0
                    Dim madiscPid As Double = 0
                    ' An order with no lines skips this block but is still saved below as a bill
                    ' with only its header.
                    If ds.Tables("item").Rows.Count > 0 Then
                        pleasewaitform.lblMsg2.Text = "NO. : " & DGV.Item("orderno", r).Value
                        pleasewaitform.Refresh()
                        ' RowIndex starts at 0 and one empty row is added to the transaction
                        ' form's grid before the first line. RowIndex is advanced after each
                        ' SaveItemInDis call.
                        newTranForm(TFindex).RowIndex = 0
                        newTranForm(TFindex).DGV.Rows.Add()
                        For Each iRow As DataRow In ds.Tables("item").Rows
                            ' A new command is made for each line, this time on CompCon, so the
                            ' source command above is not reused. A line whose item is not in
                            ' mapitem is left out of the bill with no message.
                            pcmd = New OleDbCommand
                            pcmd.Connection = CompCon
                            ' Evsano lines map by item_code against mapitemCname. Every other
                            ' source maps by item_name against mapitemname.
                            If meLoadFor = "Evsano" Then
                                pcmd.CommandText = "select myitemcode from mapitem where mapitemCname=? "
                                pcmd.Parameters.AddWithValue("@a", iRow.Item("item_code"))
                            Else
                                pcmd.CommandText = "select myitemcode from mapitem where mapitemname=? "
                                pcmd.Parameters.AddWithValue("@a", iRow.Item("item_name"))
                            End If

                            Dim madcn As New OleDbDataAdapter(pcmd)
                            Dim madset As New DataSet
                            madcn.Fill(madset, "map")
                            If madset.Tables("map").Rows.Count > 0 Then
                                Dim mapRow As DataRow = madset.Tables("map").Rows(0)
                                ' The same mapped code is set as MyItemCode and passed to
                                ' getItemDetail. The fields below then overwrite parts of what
                                ' that call loaded with the values from the source line.
                                newTranForm(TFindex).MyItemCode = Val(mapRow.Item("myitemcode"))
                                newTranForm(TFindex).getItemDetail(Val(mapRow.Item("myitemcode")))

                                ' MRP entry field. One worksheet source leaves it untouched. Three
                                ' other worksheet sources write 0.00 on purchases and the sheet
                                ' mrp on sales, and the generic database sources use prdUnitMRP.
                                If meLoadFor <> "Pidilite" Then
                                    If meLoadFor = "Kwality" Then
                                        If meLoadAs = "purchase" Then
                                            newTranForm(TFindex).txtItemMrp.Text = "0.00"
                                        Else
                                            newTranForm(TFindex).txtItemMrp.Text = Format(Val(iRow.Item("mrp")), "0.00")
                                        End If

                                    ElseIf meLoadFor = "BRITANIA" Then
                                        If meLoadAs = "purchase" Then
                                            newTranForm(TFindex).txtItemMrp.Text = "0.00"
                                        Else
                                            newTranForm(TFindex).txtItemMrp.Text = Format(Val(iRow.Item("mrp")), "0.00")
                                        End If

                                    ElseIf meLoadFor = "HeeraDms" Then
                                        If meLoadAs = "purchase" Then
                                            newTranForm(TFindex).txtItemMrp.Text = "0.00"
                                        Else
                                            newTranForm(TFindex).txtItemMrp.Text = Format(Val(iRow.Item("mrp")), "0.00")
                                        End If
                                    ElseIf meLoadFor = "FORUM" Then
                                        If meLoadAs = "purchase" Then
                                            newTranForm(TFindex).txtItemMrp.Text = Format(Val(iRow.Item("mrpperpack")), "0.00")
                                        Else
                                            newTranForm(TFindex).txtItemMrp.Text = Format(Val(iRow.Item("mrp")), "0.00")
                                        End If
                                    ElseIf meLoadFor = "Perfetti" Or meLoadFor = "PEPSICO" Then
                                        newTranForm(TFindex).txtItemMrp.Text = Format(Val(iRow.Item("mrp")), "0.00")
                                    ElseIf meLoadFor = "Evsano" Or meLoadFor = "WelsaVel_Import" Then
                                        newTranForm(TFindex).txtItemMrp.Text = Format(Val(iRow.Item("mrp")), "0.00")
                                    Else
                                        newTranForm(TFindex).txtItemMrp.Text = Format(Val(iRow.Item("prdUnitMRP")), "0.00")
                                    End If

                                End If
                                ' Batch fields differ by source. Several sources store the MRP as
                                ' the batch text, so their batches are keyed by price. The final
                                ' Else does this even when Askbatch is not Y and marks the batch
                                ' old instead of new. MyBatch new together with Askbatch Y is what
                                ' triggers update_batch after the line is saved.
                                If meLoadFor = "JnJ" And Setting.Askbatch = "Y" Then
                                    newTranForm(TFindex).txtItemBatch.Text = iRow.Item("prdBatCode") & String.Empty
                                    newTranForm(TFindex).myItemBatch = iRow.Item("prdBatCode") & String.Empty
                                    ' Expiry is set only when expiry entry is on and ExpDate holds
                                    ' a valid date, and it is written as month-year with the
                                    ' MM-yyyy pattern.
                                    If Setting.AskExp = "Y" And IsDate(iRow.Item("ExpDate")) = True Then
                                        newTranForm(TFindex).txtItemExpMonth.Text = Format(Convert.ToDateTime(iRow.Item("ExpDate")), "MM-yyyy")
                                    End If
                                    newTranForm(TFindex).MyBatch = "new"
                                    newTranForm(TFindex).getBatchAvailable()
                                ElseIf meLoadFor = "FORUM" Then
                                    If Setting.Askbatch = "Y" Then
                                        newTranForm(TFindex).txtItemBatch.Text = iRow.Item("batch_number") & String.Empty
                                        newTranForm(TFindex).myItemBatch = iRow.Item("batch_number") & String.Empty
                                        newTranForm(TFindex).MyBatch = "new"
                                        newTranForm(TFindex).getBatchAvailable()
                                    End If
                                ElseIf meLoadFor = "Perfetti" Or meLoadFor = "PEPSICO" Then
                                    If Setting.Askbatch = "Y" Then
                                        newTranForm(TFindex).txtItemBatch.Text = iRow.Item("mrp") & String.Empty
                                        newTranForm(TFindex).myItemBatch = iRow.Item("mrp") & String.Empty
                                        newTranForm(TFindex).MyBatch = "new"
                                        newTranForm(TFindex).getBatchAvailable()
                                    End If
                                ElseIf meLoadFor <> "Pidilite" AndAlso meLoadFor <> "Kwality" Then
                                    If meLoadFor = "BRITANIA" Then
                                        If Setting.Askbatch = "Y" Then
                                            ' Val then Format gives the batch two decimals, so an
                                            ' mrp cell of 12.5 becomes batch 12.50. The branch
                                            ' just above uses the raw cell text, where 12.5 stays
                                            ' 12.5.
                                            newTranForm(TFindex).txtItemBatch.Text = Format(Val(iRow.Item("mrp") & String.Empty), "0.00")
                                            newTranForm(TFindex).myItemBatch = Format(Val(iRow.Item("mrp") & String.Empty), "0.00")
                                            newTranForm(TFindex).MyBatch = "new"
                                            newTranForm(TFindex).getBatchAvailable()
                                        End If

                                    ElseIf meLoadFor = "Evsano" Or meLoadFor = "WelsaVel_Import" Then
                                        If Setting.Askbatch = "Y" Then
                                            newTranForm(TFindex).txtItemBatch.Text = iRow.Item("batch")
                                            newTranForm(TFindex).myItemBatch = iRow.Item("batch")
                                            newTranForm(TFindex).MyBatch = "new"
                                            newTranForm(TFindex).getBatchAvailable()
                                        End If
                                    ElseIf meLoadFor = "HeeraDms" Then
                                        If Setting.Askbatch = "Y" Then
                                            newTranForm(TFindex).txtItemBatch.Text = Format(Val(iRow.Item("mrp")), "0.00")
                                            newTranForm(TFindex).myItemBatch = Format(Val(iRow.Item("mrp")), "0.00")
                                            newTranForm(TFindex).MyBatch = "new"
                                            newTranForm(TFindex).getBatchAvailable()
                                        End If
                                    Else
                                        newTranForm(TFindex).txtItemBatch.Text = Format(Val(iRow.Item("prdUnitMRP")), "0.00")
                                        newTranForm(TFindex).myItemBatch = Format(Val(iRow.Item("prdUnitMRP")), "0.00")
                                        newTranForm(TFindex).MyBatch = "old"
                                        newTranForm(TFindex).getBatchAvailable()
                                    End If

                                End If
                                ' The batch block runs a second time after update_itemdetail with
                                ' the same source columns. This makes the batch fields hold the
                                ' imported batch when the line is saved, whatever
                                ' update_itemdetail left in them.
                                newTranForm(TFindex).update_itemdetail(False)
                                If meLoadFor = "JnJ" And Setting.Askbatch = "Y" Then
                                    newTranForm(TFindex).txtItemBatch.Text = iRow.Item("prdBatCode") & String.Empty
                                    newTranForm(TFindex).myItemBatch = iRow.Item("prdBatCode") & String.Empty
                                    If Setting.AskExp = "Y" And IsDate(iRow.Item("ExpDate")) = True Then
                                        newTranForm(TFindex).txtItemExpMonth.Text = Format(Convert.ToDateTime(iRow.Item("ExpDate")), "MM-yyyy")
                                    End If
                                    newTranForm(TFindex).MyBatch = "new"
                                    newTranForm(TFindex).getBatchAvailable()
                                ElseIf meLoadFor = "FORUM" Then
                                    If Setting.Askbatch = "Y" Then
                                        newTranForm(TFindex).txtItemBatch.Text = iRow.Item("batch_number") & String.Empty
                                        newTranForm(TFindex).myItemBatch = iRow.Item("batch_number") & String.Empty
                                        newTranForm(TFindex).MyBatch = "new"
                                        newTranForm(TFindex).getBatchAvailable()
                                    End If
                                ElseIf meLoadFor = "Perfetti" Or meLoadFor = "PEPSICO" Then
                                    If Setting.Askbatch = "Y" Then
                                        newTranForm(TFindex).txtItemBatch.Text = iRow.Item("mrp") & String.Empty
                                        newTranForm(TFindex).myItemBatch = iRow.Item("mrp") & String.Empty
                                        newTranForm(TFindex).MyBatch = "new"
                                        newTranForm(TFindex).getBatchAvailable()
                                    End If
                                ElseIf meLoadFor <> "Pidilite" AndAlso meLoadFor <> "Kwality" Then
                                    If meLoadFor = "BRITANIA" Then
                                        If Setting.Askbatch = "Y" Then
                                            newTranForm(TFindex).txtItemBatch.Text = Format(Val(iRow.Item("mrp") & String.Empty), "0.00")
                                            newTranForm(TFindex).myItemBatch = Format(Val(iRow.Item("mrp") & String.Empty), "0.00")
                                            newTranForm(TFindex).MyBatch = "new"
                                            newTranForm(TFindex).getBatchAvailable()
                                        End If

                                    ElseIf meLoadFor = "Evsano" Or meLoadFor = "WelsaVel_Import" Then
                                        If Setting.Askbatch = "Y" Then
                                            newTranForm(TFindex).txtItemBatch.Text = iRow.Item("batch")
                                            newTranForm(TFindex).myItemBatch = iRow.Item("batch")
                                            newTranForm(TFindex).MyBatch = "new"
                                            newTranForm(TFindex).getBatchAvailable()
                                        End If
                                    ElseIf meLoadFor = "HeeraDms" Then
                                        If Setting.Askbatch = "Y" Then
                                            ' This pass writes the raw mrp text, while the first
                                            ' pass used the two-decimal form, so the raw text is
                                            ' what the saved line carries.
                                            newTranForm(TFindex).txtItemBatch.Text = iRow.Item("mrp") & String.Empty
                                            newTranForm(TFindex).myItemBatch = iRow.Item("mrp") & String.Empty
                                            newTranForm(TFindex).MyBatch = "new"
                                            newTranForm(TFindex).getBatchAvailable()
                                        End If
                                    Else
                                        newTranForm(TFindex).txtItemBatch.Text = Format(Val(iRow.Item("prdUnitMRP")), "0.00")
                                        newTranForm(TFindex).myItemBatch = Format(Val(iRow.Item("prdUnitMRP")), "0.00")
                                        newTranForm(TFindex).MyBatch = "old"
                                        newTranForm(TFindex).getBatchAvailable()
                                    End If

                                End If
                                ' Detail MRP comes from the mrp column for every named source,
                                ' including purchases where the entry MRP above was 0.00. The
                                ' generic sources use prdUnitMRP, and one worksheet source leaves
                                ' this field unset.
                                If meLoadFor <> "Pidilite" Then
                                    If meLoadFor = "Kwality" Then
                                        newTranForm(TFindex).txtItemDetailMrp.Text = Format(Val(iRow.Item("mrp")), "0.00")
                                    ElseIf meLoadFor = "BRITANIA" Then
                                        newTranForm(TFindex).txtItemDetailMrp.Text = Format(Val(iRow.Item("mrp")), "0.00")
                                    ElseIf meLoadFor = "HeeraDms" Then
                                        newTranForm(TFindex).txtItemDetailMrp.Text = Format(Val(iRow.Item("mrp")), "0.00")
                                    ElseIf meLoadFor = "FORUM" Then
                                        newTranForm(TFindex).txtItemDetailMrp.Text = Format(Val(iRow.Item("mrp")), "0.00")
                                    ElseIf meLoadFor = "Perfetti" Or meLoadFor = "PEPSICO" Then
                                        newTranForm(TFindex).txtItemDetailMrp.Text = Format(Val(iRow.Item("mrp")), "0.00")
                                    ElseIf meLoadFor = "Evsano" Or meLoadFor = "WelsaVel_Import" Then
                                        newTranForm(TFindex).txtItemDetailMrp.Text = Format(Val(iRow.Item("mrp")), "0.00")
                                    Else
                                        newTranForm(TFindex).txtItemDetailMrp.Text = Format(Val(iRow.Item("prdUnitMRP")), "0.00")
                                    End If

                                End If



                                ' Quantities use Setting.DeciStock decimals. With DeciStock 3 the
                                ' pattern is 0.000, so 12 becomes 12.000.
                                If meLoadAs = "sale" Then
                                    If meLoadFor = "Pidilite" Then
                                        newTranForm(TFindex).txtItemQty.Text = Format(Val(iRow.Item("quantity")), "0." & StrDup(Setting.DeciStock, "0"))
                                        madiscPid = Val(iRow.Item("crnamt") & String.Empty)
                                    ElseIf meLoadFor = "Kwality" Then
                                        newTranForm(TFindex).txtItemQty.Text = Format(Val(iRow.Item("net_sales_qty")), "0." & StrDup(Setting.DeciStock, "0"))
                                    ElseIf meLoadFor = "BRITANIA" Then
                                        newTranForm(TFindex).txtItemQty.Text = Format(Val(iRow.Item("quantity")), "0." & StrDup(Setting.DeciStock, "0"))
                                    ElseIf meLoadFor = "HeeraDms" Then
                                        newTranForm(TFindex).txtItemQty.Text = Format(Val(iRow.Item("qty")), "0." & StrDup(Setting.DeciStock, "0"))
                                    ElseIf meLoadFor = "FORUM" Then
                                        ' On sales this source fills txtItemQty1 rather than
                                        ' txtItemQty.
                                        newTranForm(TFindex).txtItemQty1.Text = Format(Val(iRow.Item("UOMqty")), "0." & StrDup(Setting.DeciStock, "0"))
                                    ElseIf meLoadFor = "Perfetti" Then
                                        newTranForm(TFindex).txtItemQty.Text = Format(Val(iRow.Item("InvoiceQty")), "0." & StrDup(Setting.DeciStock, "0"))
                                    ElseIf meLoadFor = "PEPSICO" Then
                                        ' When cartons are present, the quantity is cartons × uom
                                        ' + loose units: 2 cartons with uom 12 plus 3 units give
                                        ' 27. With 0 cartons only Qty-Units is taken, and uom is
                                        ' not read.
                                        If iRow.Item("Qty-Cartons") > 0 Then
                                            newTranForm(TFindex).txtItemQty.Text = Format(Val(iRow.Item("Qty-Cartons") * iRow.Item("uom") + iRow.Item("Qty-Units")), "0." & StrDup(Setting.DeciStock, "0"))
                                        Else
                                            newTranForm(TFindex).txtItemQty.Text = Format(Val(iRow.Item("Qty-Units")), "0." & StrDup(Setting.DeciStock, "0"))
                                        End If

                                    Else
                                        ' Generic sales take baseqty. The scheme free quantity is
                                        ' added to its own field unless Setting.FreeQty is N.
                                        newTranForm(TFindex).txtItemQty.Text = Format(Val(iRow.Item("baseqty")), "0." & StrDup(Setting.DeciStock, "0"))
                                        If Setting.FreeQty <> "N" Then
                                            newTranForm(TFindex).txtItemQtyFree.Text = Format(Val(iRow.Item("SalSchFreeQty")), "0." & StrDup(Setting.DeciStock, "0"))
                                        End If
                                    End If
                                ElseIf meLoadAs = "purchase" Then
                                    If meLoadFor = "FORUM" Then
                                        If Setting.MultiUnitBill = "Y" Then
                                            ' With multi-unit bills the quantity goes to
                                            ' txtItemQty1 as UOMqty / pack, so 48 / 12 = 4.
                                            ' Otherwise txtItemQty gets UOMqty / pack × (pack /
                                            ' pack2), which equals UOMqty / pack2: 48 / 12 × (12 /
                                            ' 6) = 8.
                                            newTranForm(TFindex).txtItemQty1.Text = Format(Val(iRow.Item("UOMqty")) / Val(iRow.Item("pack")), "0." & StrDup(Setting.DeciStock, "0"))
                                        Else
                                            newTranForm(TFindex).txtItemQty.Text = Format(Val(iRow.Item("UOMqty")) / Val(iRow.Item("pack")) * (Val(iRow.Item("pack")) / Val(iRow.Item("pack2"))), "0." & StrDup(Setting.DeciStock, "0"))
                                        End If

                                    ElseIf meLoadFor = "Evsano" Or meLoadFor = "WelsaVel_Import" Then
                                        ' Qty_in_Btl is written as it is, without the DeciStock
                                        ' formatting the other branches apply.
                                        newTranForm(TFindex).txtItemQty.Text = iRow.Item("Qty_in_Btl")
                                    Else
                                        newTranForm(TFindex).txtItemQty.Text = Format(Val(iRow.Item("invbaseqty")), "0." & StrDup(Setting.DeciStock, "0"))
                                        If Setting.FreeQty <> "N" Then
                                            ' The empty Catch lets a source row without a
                                            ' SalSchFreeQty column still import. The free quantity
                                            ' field is then left as it was.
                                            Try
                                                newTranForm(TFindex).txtItemQtyFree.Text = Format(Val(iRow.Item("SalSchFreeQty")), "0." & StrDup(Setting.DeciStock, "0"))
                                            Catch ex As Exception

                                            End Try

                                        End If
                                    End If
                                End If
                                ' Rates use Setting.DecimalPurchase or Setting.DecimalSales
                                ' decimals, chosen by meLoadAs.
                                If meLoadFor = "JnJ" Then

                                    newTranForm(TFindex).txtItemRate.Text = Format(Val(iRow.Item("PrdUnitSelRate")), "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))
                                ElseIf meLoadAs = "sale" And meLoadFor = "FORUM" Then
                                    newTranForm(TFindex).txtItemRate.Text = Format(Val(iRow.Item("UOMprice")), "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))
                                ElseIf meLoadAs = "sale" And meLoadFor = "Perfetti" Then
                                    newTranForm(TFindex).txtItemRate.Text = Format(Val(iRow.Item("sellRate")), "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))
                                ElseIf meLoadAs = "purchase" And meLoadFor = "FORUM" Then
                                    ' amountEnter is cleared first. With multi-unit bills the rate
                                    ' is per pack: UOMprice 5 × pack 12 = 60. Otherwise
                                    ' amountEnter is set, the amount is UOMprice × UOMqty, and the
                                    ' rate is derived from the quantity written above: 5 × 48 =
                                    ' 240, then 240 / 8 = 30 when txtItemQty holds 8.
                                    newTranForm(TFindex).amountEnter = False
                                    If Setting.MultiUnitBill = "Y" Then
                                        newTranForm(TFindex).txtItemRate.Text = Format(Val(iRow.Item("UOMprice")) * Val(iRow.Item("pack")), "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))
                                    Else
                                        newTranForm(TFindex).amountEnter = True
                                        newTranForm(TFindex).txtItemAmount.Text = Format(Val(iRow.Item("UOMprice")) * Val(iRow.Item("UOMqty")), "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))
                                        newTranForm(TFindex).txtItemRate.Text = Format(Val(newTranForm(TFindex).txtItemAmount.Text) / Val(newTranForm(TFindex).txtItemQty.Text), "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))

                                    End If

                                ElseIf meLoadFor = "Pidilite" Then
                                    newTranForm(TFindex).txtItemRate.Text = Format(Val(iRow.Item("salesrate")), "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))

                                ElseIf meLoadFor = "Kwality" Then
                                    ' This gives a pre-tax rate from a tax-inclusive value.
                                    ' net_sales_value 1180 over net_sales_qty 10 gives 118.000,
                                    ' and dividing by (18 + 100) / 100 for gst 18 gives 100.000.
                                    ' Each step is rounded to 3 decimals before the final format.
                                    Dim mad As Double = Math.Round(iRow.Item("net_sales_value") / iRow.Item("net_sales_qty"), 3)
                                    mad = Math.Round(mad / ((iRow.Item("gst") + 100) / 100), 3)
                                    newTranForm(TFindex).txtItemRate.Text = Format(mad, "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))
                                ElseIf meLoadFor = "PEPSICO" Then
                                    ' Trade Price is divided by the quantity already written to
                                    ' txtItemQty, so 540 over 27 gives 20.000.
                                    Dim mad As Double = Math.Round(iRow.Item("Trade Price") / Val(newTranForm(TFindex).txtItemQty.Text), 3)
                                    newTranForm(TFindex).txtItemRate.Text = Format(mad, "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))

                                ElseIf meLoadFor = "BRITANIA" Then
                                    ' gross amount 250 over quantity 10 gives a rate of 25.000
                                    ' before formatting.
                                    Dim mad As Double = Math.Round(iRow.Item("gross amount") / iRow.Item("quantity"), 3)
                                    newTranForm(TFindex).txtItemRate.Text = Format(mad, "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))
                                ElseIf meLoadFor = "Evsano" Then
                                    ' The rate for this source is taken from the mrp column,
                                    ' formatted with the purchase or sales decimals.
                                    newTranForm(TFindex).txtItemRate.Text = Format(Val(iRow.Item("mrp")), "0." & StrDup(CInt(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales)), "0"))
                                ElseIf meLoadFor = "WelsaVel_Import" Then
                                    ' The item discount and the bill discount percent come from
                                    ' the loaded row. Invoice_Disc is written to the bill-level
                                    ' field on every line, so the last mapped line's value is what
                                    ' remains.
                                    newTranForm(TFindex).txtItemRate.Text = Format(Val(iRow.Item("rate")), "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))
                                    newTranForm(TFindex).txtItemDis1.Text = Format(Val(iRow.Item("itemdisc")), "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))
                                    newTranForm(TFindex).txtBillDis1Per.Text = Format(Val(iRow.Item("Invoice_Disc")), "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))

                                ElseIf meLoadFor = "HeeraDms" Then
                                    ' The amount is written first and amountEnter is set with
                                    ' amountEnterQtyRate R. The rate is then amount / quantity
                                    ' with Setting.DecimalSales decimals, even on purchases: 500 /
                                    ' 4 = 125.
                                    newTranForm(TFindex).txtItemAmount.Text = Format(Val(iRow.Item("amount")), "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))
                                    newTranForm(TFindex).amountEnter = True
                                    newTranForm(TFindex).amountEnterQtyRate = "R"
                                    newTranForm(TFindex).txtItemRate.Text = Format(Val(newTranForm(TFindex).txtItemAmount.Text) / Val(newTranForm(TFindex).txtItemQty.Text), "0." & StrDup(CInt(Setting.DecimalSales), "0"))
                                End If
                                ' This runs after the rate branches. When
                                ' Setting.ImportSalesImportRate is Y, it replaces any rate set
                                ' above for these two sources: PrdUnitSelRate on sales and
                                ' PrdUnitlsp on purchases.
                                If Setting.ImportSalesImportRate = "Y" Then
                                    If meLoadAs = "sale" And (meLoadFor = "AMUL" Or meLoadFor = "godrej") Then
                                        newTranForm(TFindex).txtItemRate.Text = Format(Val(iRow.Item("PrdUnitSelRate")), "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))

                                    ElseIf meLoadAs = "purchase" And (meLoadFor = "AMUL" Or meLoadFor = "godrej") Then
                                        newTranForm(TFindex).txtItemRate.Text = Format(Val(iRow.Item("PrdUnitlsp")), "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))
                                    End If
                                End If
                                ' Discount 1 is set per source. The last sales branch uses a fixed
                                ' three-decimal pattern instead of the sales setting.
                                If meLoadFor = "FORUM" Then
                                    newTranForm(TFindex).txtItemDis1.Text = Format(Val(iRow.Item("DiscountPercentage")), "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))
                                ElseIf meLoadAs = "sale" And meLoadFor = "godrej" Then
                                    newTranForm(TFindex).txtItemDis1.Text = Format(Val(iRow.Item("LineBaseQtyPerc_E")), "0." & StrDup(IIf(meLoadAs = "purchase", Setting.DecimalPurchase, Setting.DecimalSales), "0"))
                                ElseIf meLoadAs = "sale" And meLoadFor = "BRITANIA" Then
                                    newTranForm(TFindex).txtItemDis1.Text = Format(Val(iRow.Item("Sec Trade Disc")), "0.000")
                                End If

                                ' Volume discounts are written only when Setting.VolumeDisAsk is
                                ' not N. If a column is missing, the empty Catch stops this block
                                ' for the line, but the line is still saved.
                                If Setting.VolumeDisAsk <> "N" Then
                                    Try

                                        If meLoadFor = "Pidilite" Then
                                            newTranForm(TFindex).txtVDis1.Text = Val(iRow.Item("schAmt"))
                                            newTranForm(TFindex).txtVDis2.Text = Val(iRow.Item("cdAmt"))
                                        ElseIf meLoadAs = "sale" And meLoadFor = "Kwality" Then
                                            newTranForm(TFindex).txtVDis1.Text = Val(iRow.Item("scheme_discount"))
                                            newTranForm(TFindex).txtVDis2.Text = Val(iRow.Item("other_discount"))
                                        ElseIf meLoadAs = "sale" And meLoadFor = "HeeraDms" Then
                                            newTranForm(TFindex).txtVDis1.Text = Val(iRow.Item("disc"))
                                        ElseIf meLoadAs = "sale" And meLoadFor = "PEPSICO" Then
                                            newTranForm(TFindex).txtVDis1.Text = Val(iRow.Item("Scheme Disc"))
                                        ElseIf meLoadAs = "sale" And meLoadFor = "Perfetti" Then
                                            ' This source fills no line field. Its amount is
                                            ' summed into madisc, which becomes the bill-level
                                            ' deduction after the loop. The two empty branches
                                            ' after it take no volume discount at all.
                                            madisc = madisc + Val(iRow.Item("SchDiscAmtLL"))
                                        ElseIf meLoadAs = "sale" And meLoadFor = "FORUM" Then
                                        ElseIf meLoadAs = "sale" And meLoadFor = "godrej" Then
                                        Else
                                            If meLoadAs = "purchase" And meLoadFor = "FORUM" Then
                                                newTranForm(TFindex).txtVDis1.Text = Val(iRow.Item("DiscountValue"))
                                            ElseIf meLoadAs = "sale" Then
                                                ' Generic sales use the special discount when it is
                                                ' non-zero and fall back to the CD amount, so
                                                ' PrdSplDiscAmount 0 with PrdCDAmount 7 puts 7 in
                                                ' txtVDis1. The scheme amount goes to txtVDis2 in
                                                ' this branch.
                                                If Val(iRow.Item("PrdSplDiscAmount")) = 0 Then
                                                    newTranForm(TFindex).txtVDis1.Text = Val(iRow.Item("PrdCDAmount"))
                                                Else
                                                    newTranForm(TFindex).txtVDis1.Text = Val(iRow.Item("PrdSplDiscAmount"))
                                                End If
                                                newTranForm(TFindex).txtVDis2.Text = Val(iRow.Item("PrdSchDiscAmount"))
                                            ElseIf meLoadAs = "purchase" And meLoadFor = "godrej" Then
                                                newTranForm(TFindex).txtVDis1.Text = Val(iRow.Item("prdDiscount"))
                                            End If
                                        End If
                                    Catch ex As Exception

                                    End Try

                                End If

                                ' SaveItemInDis(True) stores the current line before RowIndex
                                ' moves on. Every field set above for this line has to be in place
                                ' before this call.
                                newTranForm(TFindex).SaveItemInDis(True)
                                newTranForm(TFindex).RowIndex += 1
                                ' update_batch runs only for a new batch with batch entry on.
                                ' batchaddform and ShadowForm2 are closed after every saved line
                                ' in both branches.
                                If newTranForm(TFindex).MyBatch = "new" And Setting.Askbatch = "Y" Then
                                    batchaddform.update_batch()
                                    batchaddform.Close()
                                    ShadowForm2.Close()
                                Else
                                    batchaddform.Close()
                                    ShadowForm2.Close()
                                End If
                            End If
                        Next
                    End If
                    ' The bill-level deduction is posted as other charge 1 with a negative sign.
                    ' Three lines with SchDiscAmtLL 10, 5 and 2.5 give madisc 17.5, so MyOtherAmt1
                    ' and txtOther1Amount get -17.5 against ledger code 102. The next branch adds
                    ' its charge only when the last credit amount is above 0.
                    If meLoadAs = "sale" And meLoadFor = "Perfetti" Then
                        newTranForm(TFindex).MyOtherLedCode1 = "102"
                        newTranForm(TFindex).MyOtherAmt1 = madisc * -1
                        newTranForm(TFindex).txtOther1Amount.Text = madisc * -1
                    ElseIf meLoadAs = "sale" AndAlso meLoadFor = "Pidilite" AndAlso madiscPid > 0 Then
                        newTranForm(TFindex).MyOtherLedCode1 = "131"
                        newTranForm(TFindex).MyOtherAmt1 = madiscPid * -1
                        newTranForm(TFindex).txtOther1Amount.Text = madiscPid * -1
                    End If
                    ' list1_refresh("all") runs after all lines are stored. The Await then waits
                    ' for btnSaveBill_Click to finish, so the form is closed only after its bill
                    ' save has completed.
                    newTranForm(TFindex).list1_refresh("all")
                    newTranForm(TFindex).Refresh()
                    Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New EventArgs())
                    newTranForm(TFindex).Close()
                    ' TFindex drops back after each order, so on a run without errors every order
                    ' reuses the same slot.
                    TFindex = TFindex - 1
                    ' Only Evsano and WelsaVel_Import purchases are marked as imported and
                    ' unchecked in the grid.
                    If meLoadAs = "purchase" And (meLoadFor = "Evsano" Or meLoadFor = "WelsaVel_Import") Then
                        DGV.Item("mrname", r).Value = "Imported"
                        DGV.Item("check", r).Value = False
                        DGV.Rows(r).DefaultCellStyle.ForeColor = Color.Red
                    End If
                End If
            End If



        Next
        ' Me.ds is emptied before Load_DGV_Order. The Evsano and WelsaVel_Import paths read their
        ' lines from Me.ds "order", so the reload has to fill that table again before the next
        ' import.
        Me.ds = New DataSet
        ' Load_DGV_Order runs only when every checked row finished without an exception. An error
        ' skips it and goes straight to the Finally block.
        Load_DGV_Order()
        Finally
        ' Runs on success and on exception. It closes CompCon, closes any transaction forms still
        ' above baseIndex, and removes the wait display. Enabled is set to True here whether or
        ' not the import finished.
        CompCon.Close()
        Do While TFindex > baseIndex
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
        Loop
        pleasewaitform.Close()
        WaitShadow.Close()

        Enabled = True
        End Try
        ' Focus is set after the Try, so it is skipped when an exception leaves the method.
        DGV.Focus()


    End Sub

End Class
