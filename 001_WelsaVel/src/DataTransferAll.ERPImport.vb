' Reads an XML voucher export into a DataSet and replays each sales, purchase or delivery-challan
' voucher through a transaction entry form. The form's own item, tax and save logic writes each
' bill; no bill rows are inserted directly. For each voucher the code checks mdis for a bill with
' the same number and type and creates the party ledger. It then fills the form's grid one item at
' a time from inventory allocation or inventory entry rows, puts the remaining ledgers into the
' three "other" totals, and awaits the form's save handler. State is shared through module-level
' members: the form slot TFindex, the mdistype/disType1/disType2 arrays indexed by that slot, and
' Lid, which is read right after each CreateLedger call.
Imports System.Xml
Imports Winsoft.EInvoice.Model

Partial Module DataTransferAll

    ''' <summary>
    ''' Being an Async Sub, callers cannot await it. Control goes back to the caller at the first
    ''' Await that does not finish at once, which is the save call, and the rest of the loop resumes
    ''' later.
    ''' </summary>
    Public Async Sub MT7XML_Import_Sale()
        Dim TRow As DataRow()
        Dim cn As OleDb.OleDbConnection
        Dim sql As String
        Dim cmd As OleDb.OleDbCommand
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As DataSet
        ' VB names are not case-sensitive, so this is the same variable the voucher loop uses as
        ' tRow1.
        Dim trow1 As DataRow
        Dim TempCode As String = String.Empty
        Dim tempnamePAst As String = String.Empty
        Dim tempnamePAMST As String = String.Empty
        Dim tempplace As String = String.Empty
        Dim s As String = String.Empty
        Dim field As String = String.Empty
        Dim taxName As String = String.Empty

        ' One open connection serves every mdis duplicate check and every item-code lookup in the
        ' loop.
        cn = New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        ' The loop runs on the UI thread and yields only at the save Await, so these explicit
        ' Refresh calls are what make the progress panel repaint.
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Importing : SALES FROM XML" & vbCrLf & "File Name : XML" & vbCrLf & "Data From : " & pathFrom + "\" + pathFromExt
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        sql = String.Empty
        cmd = New OleDb.OleDbCommand
        ds = New DataSet
        s = String.Empty
        field = String.Empty
        tempnamePAst = String.Empty
        tempnamePAMST = String.Empty
        tempplace = String.Empty

        ' The file is rewritten in place before it is parsed, so the export on disk is changed.
        ' Every "&amp;" is removed outright, not turned back into "&", so names that contained an
        ' ampersand lose it before they are matched against ledgers and items.
        My.Computer.FileSystem.WriteAllText(pathFromExt, My.Computer.FileSystem.ReadAllText(pathFromExt).Replace("&amp;", ""), False)
        ' "&#4;" refers to a control character that XML 1.0 does not allow, and XmlReader rejects
        ' the document while it is there.
        My.Computer.FileSystem.WriteAllText(pathFromExt, My.Computer.FileSystem.ReadAllText(pathFromExt).Replace("&#4;", ""), False)
        ' ReadXml infers one DataTable per repeating element and links nested tables through
        ' generated "<parent>_Id" columns such as VOUCHER_id. The Select filters below depend on
        ' those columns.
        Dim reader As XmlReader = Nothing
        Try
            reader = XmlReader.Create(pathFromExt)
            ds.ReadXml(reader)
        Catch ex As Exception
            ' The retry builds a fresh reader over the same file. This sits before the outer Try,
            ' so if the second read also fails, the exception leaves the method without the
            ' "Import Failed" message.
            reader = XmlReader.Create(pathFromExt)
            ds.ReadXml(reader)
        End Try
        Try
            ' A file with no VOUCHER element has no such table, so Tables("VOUCHER") is Nothing.
            ' The resulting exception reaches the outer Catch and reports an invalid file.
            IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("VOUCHER").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & ds.Tables("VOUCHER").Rows.Count
            Dim TCount2 As Integer = 0

            ' A new slot is taken for the entry form. The outer Catch closes the form and releases
            ' the slot by decrementing TFindex again.
            TFindex += 1
            ' This one form object is reused for every voucher in the file; each voucher
            ' reinitialises it through Show and myBaseLoad before filling it.
            newTranForm(TFindex) = New transactionform
            ' Without GST, the code probes the ledger-entry tables to find which VAT column the
            ' export carries. DataTable.Select throws when a named column or table is absent, and
            ' each Catch moves on to the next candidate.
            If setting.GstApply = "N" Then
                Try
                    Dim TempDT() As DataRow
                    ' s is set only if this filter both parses and returns at least one non-party
                    ' row. Rows that all carry a value leave s untouched.
                    TempDT = ds.Tables("LedgerEntries.List").Select("isPartyLedger='NO' and vatasseSsableValue is null")
                    For Each dr In TempDT
                        s = "vatAssessableValue"
                        Exit For
                    Next
                Catch ex As Exception
                    Dim TempDT() As DataRow
                    ' This is reached only when the first probe threw, for example because
                    ' vatAssessableValue is not a column of LedgerEntries.List.
                    TempDT = ds.Tables("LedgerEntries.List").Select("isPartyLedger='NO' and VATexpAmount is null ", "LedgerEntries.List_id")
                    For Each dr In TempDT
                        s = "VATexpAmount"
                        Exit For
                    Next
                End Try

                Try
                    Dim TempDT() As DataRow
                    ' The second table is probed regardless of the first result. A hit here sets s
                    ' even when LedgerEntries.List gave nothing, and a failure is swallowed.
                    TempDT = ds.Tables("allLedgerEntries.List").Select(" isPartyLedger='NO' and vatasseSsableValue is null ", "allLedgerEntries.List_id")
                    For Each dr In TempDT
                        s = "vatAssessableValue"
                        Exit For
                    Next
                Catch ex As Exception
                End Try
                ' s is still empty only when every probe threw or matched no rows. The import then
                ' stops before any voucher is touched.
                If s.Length = 0 Then
                    MsgBox("New Tax Type Found")
                    Exit Sub
                End If
            End If

            ' Vouchers of any other type are skipped entirely and never advance the progress bar.
            TRow = ds.Tables("VOUCHER").Select("(vchtype='Sales' or vchtype='Purchase' or vchtype='Delivery Challan')")
            For Each tRow1 In TRow
                Dim TranType As String = String.Empty
                If tRow1("vchtype") = "Sales" Then
                    ' mdistype is set per voucher in the slot's array. Delivery challans are
                    ' recorded as sales ("S"), and only the form title tells them apart.
                    mdistype(TFindex) = "S"
                    TranType = "S"
                    newTranForm(TFindex).MyTransTitle = "SALE INVOICE ENTRY"
                ElseIf tRow1("vchtype") = "Purchase" Then
                    mdistype(TFindex) = "P"
                    TranType = "P"
                    newTranForm(TFindex).MyTransTitle = "PURCHASE INVOICE ENTRY"
                ElseIf tRow1("vchtype") = "Delivery Challan" Then
                    mdistype(TFindex) = "S"
                    TranType = "S"
                    newTranForm(TFindex).MyTransTitle = "SALE CHALLAN ENTRY"
                End If

                Dim vcn As String = String.Empty
                ' A blank voucher number jumps past the save and past the progress update.
                If Trim(tRow1("vouchernumber") & String.Empty).Length Then
                    If Check_Alphanumeric(tRow1("vouchernumber") & String.Empty) Then
                        vcn = tRow1("vouchernumber") & String.Empty
                    Else
                        ' For sales and challans that Check_Alphanumeric rejects, the number is
                        ' reduced with Val and zero-padded. For example, "123" becomes 123 and
                        ' then "00123". Purchase numbers are kept exactly as exported.
                        If TranType <> "P" Then vcn = Format(Val(tRow1("vouchernumber") & String.Empty), "00000")
                        If TranType = "P" Then vcn = tRow1("vouchernumber") & String.Empty
                    End If
                Else
                    GoTo NextVoucher
                End If

                ' Existing bills are matched on number and type. Since challans also use type "S",
                ' a challan and a sale with the same padded number count as the same bill.
                sql = "select vcn from mdis where vcn=? and type=?"
                Dim ds1 As New DataSet
                Dim da1 As New OleDb.OleDbDataAdapter(sql, cn)
                da1.SelectCommand.Parameters.AddWithValue("@a", vcn)
                da1.SelectCommand.Parameters.AddWithValue("@b", TranType)
                da1.Fill(ds1, "mdis")
                ' An existing bill is counted as processed at Check but is not re-saved.
                If ds1.Tables("mdis").Rows.Count Then GoTo Check
                ' CreateLedger is passed only the party name and "AcName". The form's party code
                ' is then taken from Lid, which is read immediately after the call.
                CreateLedger(tRow1("partyledgername"), "", "", "", "", "AcName", "", "", "", "")
                newTranForm(TFindex).MeAsChallan = False
                newTranForm(TFindex).meAutoReSave = "yes"
                newTranForm(TFindex).MyCheckTransaction = "new"
                ' The form is shown so its controls exist, then disabled so the user cannot type
                ' into it while the import fills it. myBaseLoad runs after Show to reset it for
                ' this voucher.
                newTranForm(TFindex).Show()
                newTranForm(TFindex).Enabled = False
                newTranForm(TFindex).myBaseLoad()
                newTranForm(TFindex).MyVoucherNo = GetVoucherNo()
                newTranForm(TFindex).checkbillno = "change"
                newTranForm(TFindex).MyTransNo = vcn & String.Empty
                newTranForm(TFindex).txtBillNo.Text = newTranForm(TFindex).MyTransNo
                ' The exported date is read as yyyyMMdd: characters 1–4 give the year, 5–6 the
                ' month and 7–8 the day. They are rebuilt as day-month-year text before
                ' Convert.ToDateTime parses it with the current culture.
                newTranForm(TFindex).txtBillDate.Text = Format(Convert.ToDateTime(Mid(tRow1("date"), 7, 2) & "-" & Mid(tRow1("date"), 5, 2) & "-" & Mid(tRow1("date"), 1, 4)), "dd-MM-yyyy")
                newTranForm(TFindex).MyPartyCode = Lid
                newTranForm(TFindex).Get_LedgerDetail(Lid)
                newTranForm(TFindex).MyParty_LoadInTransaction()
                newTranForm(TFindex).txtStatus.Text = "CREDIT"
                newTranForm(TFindex).Refresh()
                newTranForm(TFindex).DGV.Enabled = True
                ' One grid row is added and RowIndex starts at 0. Each SaveItemInDis below is
                ' followed by RowIndex += 1, so items land on successive rows.
                newTranForm(TFindex).DGV.Rows.Add(1)
                newTranForm(TFindex).DGV.CurrentCell = (newTranForm(TFindex).DGV.Rows(0).Cells(newTranForm(TFindex).myDgvCurrentCellName))
                newTranForm(TFindex).DGV.Focus()
                newTranForm(TFindex).RowIndex = 0
                Dim vid As String = String.Empty
                Dim ledgerOtherRowCount As Integer = 1
                Dim count As Integer = 0
                ' This selects every non-party ledger line of this voucher. Those with inventory
                ' allocations supply items, and the rest become "other" charges.
                Dim TRowOtherLedger1() As DataRow = ds.Tables("allLedgerEntries.List").Select("voucher_id='" & tRow1("voucher_id") & "' AND isPartyLedger='NO' " & IIf(field.Length > 0, " and " & field & " is null ", ""), "VOUCHER_id")

                For Each trow2 As DataRow In TRowOtherLedger1
                    ' vid records that at least one ledger line existed. If it stays empty, the
                    ' inventory-entries path below is used instead.
                    vid = trow2("VOUCHER_id")
                    Dim trow3() As DataRow = ds.Tables("InventoryAllocations.List").Select("VOUCHER_id='" & vid & "'")
                    Dim FlgAllocationAvalable As Boolean = False
                    For Each trow2A As DataRow In trow3
                        FlgAllocationAvalable = True

                        ' disType1/disType2 are module arrays indexed by the same slot as the
                        ' form. They are set before each item: G/9 for sales and challans, P/5 for
                        ' purchases.
                        If tRow1("vchtype") = "Sales" Then
                            disType1(TFindex) = "G"
                            disType2(TFindex) = "9"
                        ElseIf tRow1("vchtype") = "Purchase" Then
                            disType1(TFindex) = "P"
                            disType2(TFindex) = "5"
                        ElseIf tRow1("vchtype") = "Delivery Challan" Then
                            disType1(TFindex) = "G"
                            disType2(TFindex) = "9"
                        End If

                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = cn
                        ' OleDb binds "?" placeholders by position and ignores parameter names, so
                        ' the same name is added twice to supply both placeholders. The item
                        ' matches when the first 30 characters of billname joined to packing, with
                        ' or without a space, equal the exported stock item name. For example,
                        ' billname "ABC" with packing "10ML" matches "ABC 10ML" or "ABC10ML".
                        cmd.CommandText = "select code from items WHERE mid(billname,1,30)+' '+packing=? or mid(billname,1,30)+''+packing=? "
                        cmd.Parameters.AddWithValue("@a", trow2A("stockItemName"))
                        cmd.Parameters.AddWithValue("@a", trow2A("stockItemName"))

                        Dim da3 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmd)
                        Dim ds3 As New DataSet
                        da3.Fill(ds3, "items")
                        ' With no matching item, Rows(0) throws. The outer Catch then ends the
                        ' whole import, and vouchers already sent to the save handler are not
                        ' undone by it.
                        newTranForm(TFindex).MyItemCode = ds3.Tables("items").Rows(0)("code")
                        newTranForm(TFindex).update_itemdetail(False)

                        ' Val reads only the leading number, so a unit suffix is dropped. For
                        ' billedqty "12 Nos" and Actualqty "10 Nos", the quantity is 12 and the
                        ' free quantity is 12 − 10 = 2.
                        newTranForm(TFindex).txtItemQty.Text = Val(trow2A("billedqty") & String.Empty)
                        newTranForm(TFindex).txtItemQtyFree.Text = Val(trow2A("billedqty") & String.Empty) - Val(trow2A("Actualqty") & String.Empty)
                        If Not IsDBNull(trow2A("rate")) Then
                            ' The rate is exported with its unit after a slash: "150.00/Nos"
                            ' splits to "150.00" and Val gives 150. Without a rate, the amount is
                            ' used as the rate.
                            newTranForm(TFindex).txtItemRate.Text = Val(Split(trow2A("rate"), "/")(0))
                        Else
                            newTranForm(TFindex).txtItemRate.Text = Val(trow2A("amount") & String.Empty)
                        End If
                        Try
                            ' A missing discount column throws when the column is accessed, and
                            ' that is treated the same as a null discount: 0.
                            If Not IsDBNull(trow2A("discount")) Then
                                newTranForm(TFindex).txtItemDis1.Text = Val(trow2A("discount"))
                            Else
                                newTranForm(TFindex).txtItemDis1.Text = 0
                            End If
                        Catch ex As Exception
                            newTranForm(TFindex).txtItemDis1.Text = 0
                        End Try
                        newTranForm(TFindex).txtItemDis2.Text = "0.00"
                        newTranForm(TFindex).txtVDis1.Text = "0.00"
                        newTranForm(TFindex).txtVDis2.Text = "0.00"
                        Try
                            ' The rate is taken after the "@" of the ledger line's tax
                            ' classification, with "%" removed: "Sales @ 5%" gives " 5". A name
                            ' without "@", or a null or absent value, throws and leaves 0.00.
                            newTranForm(TFindex).txtItemDetailTax.Text = Replace(Split(trow2("taxclassificationName"), "@")(1), "%", "")
                        Catch ex As Exception
                            newTranForm(TFindex).txtItemDetailTax.Text = "0.00"
                        End Try
                        ' The item is taxable ("T") when any rate box is above zero, otherwise
                        ' exempt ("E"). In GST mode the SGST box is checked as update_itemdetail
                        ' left it, since this path never writes it.
                        If setting.GstApply = "Y" Then
                            If Val(newTranForm(TFindex).txtItemDetaiSGST.Text & String.Empty) > 0 Or Val(newTranForm(TFindex).txtItemDetailTax.Text & String.Empty) > 0 Then
                                newTranForm(TFindex).txtItemDetailTaxType.Text = "T"
                            Else
                                newTranForm(TFindex).txtItemDetailTaxType.Text = "E"
                            End If
                        Else
                            If Val(newTranForm(TFindex).txtItemDetailTax.Text & String.Empty) > 0 Then
                                newTranForm(TFindex).txtItemDetailTaxType.Text = "T"
                            Else
                                newTranForm(TFindex).txtItemDetailTaxType.Text = "E"
                            End If
                        End If


                        newTranForm(TFindex).txtItemDetailMrp.Text = "0.00"
                        newTranForm(TFindex).txtItemBatch.Text = String.Empty
                        newTranForm(TFindex).MyBatch = "old"

                        Try
                            ' User description lines go into txtItemDetailRemark1, 2, and so on,
                            ' numbered from 1 for each description list. A missing remark control
                            ' makes Controls(...) return Nothing. The resulting exception is
                            ' swallowed here, so the remaining lines are dropped and the item is
                            ' still saved.
                            Dim trow3B() As DataRow = ds.Tables("BASICUserDescription.List").Select("InventoryAllocations.List_id='" & trow2A("InventoryAllocations.List_id") & "'")
                            For Each trow3A As DataRow In trow3B
                                Dim PBCount As Integer = 1
                                Dim trow4() As DataRow = ds.Tables("BASICUserDescription").Select("BASICUserDescription.List_id='" & trow3A("BASICUserDescription.list_id") & "'")
                                For Each trow4A As DataRow In trow4
                                    newTranForm(TFindex).panelItemTaxDetail.Controls("txtItemDetailRemark" & PBCount).Text = trow4A("basicUserDescription_text") & String.Empty
                                    PBCount += 1
                                Next
                            Next
                        Catch ex As Exception
                        End Try

                        newTranForm(TFindex).SaveItemInDis(False)
                        newTranForm(TFindex).Refresh()
                        newTranForm(TFindex).RowIndex += 1
                    Next
                    count += 1
                    ' A ledger line without allocations is a charge rather than an item.
                    ' isDeemedPositive "Yes" flips the sign, so an amount of "-50.00" becomes +50
                    ' in the totals panel.
                    If FlgAllocationAvalable = False Then
                        Dim sign As Integer = 1
                        If trow2("isDeemedPositive") = "Yes" Then sign = -1
                        ' The first three such ledgers each get their own amount box and ledger
                        ' code. Any further amounts are added into txtOther3Amount under the third
                        ' ledger's code. For example, a third charge of 30 followed by a fourth of
                        ' 20 shows 50 against the third ledger.
                        If ledgerOtherRowCount <= 3 Then
                            newTranForm(TFindex).panelTotals.Controls("txtOther" & ledgerOtherRowCount & "Amount").Text = Val(trow2("amount")) * sign
                            CreateLedger(trow2("ledgername"), "", "", "", "", "AcName", "", "", "", "")
                            If ledgerOtherRowCount = 1 Then
                                newTranForm(TFindex).MyOtherLedCode1 = Lid
                            ElseIf ledgerOtherRowCount = 2 Then
                                newTranForm(TFindex).MyOtherLedCode2 = Lid
                            ElseIf ledgerOtherRowCount = 3 Then
                                newTranForm(TFindex).MyOtherLedCode3 = Lid
                            End If
                        Else
                            newTranForm(TFindex).panelTotals.Controls("txtOther3Amount").Text = Val(newTranForm(TFindex).panelTotals.Controls("txtOther3Amount").Text) + Val(trow2("amount")) * sign
                        End If
                        ledgerOtherRowCount += 1
                    End If
                Next

                ' This path runs when the voucher had no allLedgerEntries rows. Items then come
                ' from InventoryEntries.List and charges from LedgerEntries.List, and
                ' ledgerOtherRowCount is still 1 here.
                If vid.Length = 0 Then
                    Dim trow5 As DataRow() = ds.Tables("InventoryEntries.List").Select("voucher_id='" & tRow1("voucher_id") & "' AND stockItemName is not null ")
                    For Each trow5A As DataRow In trow5

                        If tRow1("vchtype") = "Sales" Then
                            disType1(TFindex) = "G"
                            disType2(TFindex) = "9"
                        ElseIf tRow1("vchtype") = "Purchase" Then
                            disType1(TFindex) = "P"
                            disType2(TFindex) = "5"
                        ElseIf tRow1("vchtype") = "Delivery Challan" Then
                            disType1(TFindex) = "G"
                            disType2(TFindex) = "9"
                        End If

                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = cn
                        ' Unlike the allocation path, the name is upper-cased and must equal
                        ' billname exactly, with no packing appended.
                        cmd.CommandText = "select code from items WHERE billname=?"
                        cmd.Parameters.AddWithValue("@a", UCase(trow5A("stockItemName")))

                        Dim da3 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmd)
                        Dim ds3 As New DataSet
                        da3.Fill(ds3, "items")
                        newTranForm(TFindex).MyItemCode = ds3.Tables("items").Rows(0)("code")
                        newTranForm(TFindex).update_itemdetail(False)

                        newTranForm(TFindex).txtItemQty.Text = Val(trow5A("billedqty"))
                        newTranForm(TFindex).txtItemQtyFree.Text = Val(trow5A("billedqty")) - Val(trow5A("Actualqty"))
                        If Not IsDBNull(trow5A("rate")) Then
                            newTranForm(TFindex).txtItemRate.Text = Val(Split(trow5A("rate"), "/")(0))
                        Else
                            newTranForm(TFindex).txtItemRate.Text = Val(trow5A("amount") & String.Empty)
                        End If
                        Try
                            If Not IsDBNull(trow5A("discount")) Then
                                newTranForm(TFindex).txtItemDis1.Text = Val(trow5A("discount"))
                            Else
                                newTranForm(TFindex).txtItemDis1.Text = 0
                            End If
                        Catch ex As Exception
                            newTranForm(TFindex).txtItemDis1.Text = 0
                        End Try
                        newTranForm(TFindex).txtItemDis2.Text = "0.00"
                        newTranForm(TFindex).txtVDis1.Text = "0.00"
                        newTranForm(TFindex).txtVDis2.Text = "0.00"
                        ' Every GST ledger line of the voucher is read in turn, and each one
                        ' overwrites the rate boxes, so the last line processed decides the rates.
                        ' In GST mode one parsed rate is written to both SGST and CGST.
                        Dim trow6() As DataRow = ds.Tables("ledgerentries.List").Select("methodtype='GST' and voucher_Id='" & trow5A("voucher_id") & "'")
                        For Each trow6A As DataRow In trow6
                            Try
                                If setting.GstApply = "Y" Then
                                    newTranForm(TFindex).txtItemDetaiSGST.Text = Replace(Split(trow6A("taxclassificationName"), "@")(1), "%", "")
                                    newTranForm(TFindex).txtItemDetaiCGST.Text = Replace(Split(trow6A("taxclassificationName"), "@")(1), "%", "")
                                Else
                                    newTranForm(TFindex).txtItemDetailTax.Text = Replace(Split(trow6A("taxclassificationName"), "@")(1), "%", "")
                                End If
                            Catch ex As Exception
                                ' First fallback: the rate after "@" in the ledger name, for
                                ' example "CGST @ 9%" gives "9".
                                Try
                                    If setting.GstApply = "Y" Then
                                        newTranForm(TFindex).txtItemDetaiSGST.Text = Replace(Split(trow6A("Ledgername"), "@")(1), "%", "")
                                        newTranForm(TFindex).txtItemDetaiCGST.Text = Replace(Split(trow6A("Ledgername"), "@")(1), "%", "")
                                    Else
                                        newTranForm(TFindex).txtItemDetailTax.Text = Replace(Split(trow6A("Ledgername"), "@")(1), "%", "")
                                    End If
                                Catch ex3 As Exception
                                    ' Second fallback: a fixed word of the space-separated ledger
                                    ' name — the fourth in GST mode, the second otherwise — with
                                    ' "%" removed.
                                    Try
                                        If setting.GstApply = "Y" Then
                                            newTranForm(TFindex).txtItemDetaiSGST.Text = Replace(Split(trow6A("Ledgername"), " ")(3), "%", "")
                                            newTranForm(TFindex).txtItemDetaiCGST.Text = Replace(Split(trow6A("Ledgername"), " ")(3), "%", "")
                                        Else
                                            newTranForm(TFindex).txtItemDetailTax.Text = Replace(Split(trow6A("Ledgername"), " ")(1), "%", "")
                                        End If
                                    Catch ex4 As Exception
                                        ' Last fallback for bare names: "CGST" or "SGST" means a
                                        ' local sale at 9 + 9, and "IGST" means a central sale at
                                        ' 18. Any other name leaves the boxes as they were.
                                        If trow6A("Ledgername") = "CGST" Or trow6A("Ledgername") = "SGST" Then
                                            newTranForm(TFindex).txtType.Text = "LOCAL"
                                            newTranForm(TFindex).txtItemDetaiSGST.Text = "9.00"
                                            newTranForm(TFindex).txtItemDetaiCGST.Text = "9.00"
                                            newTranForm(TFindex).txtItemDetailTax.Text = "0.00"
                                        ElseIf trow6A("Ledgername") = "IGST" Then
                                            newTranForm(TFindex).txtType.Text = "CENTRAL"
                                            newTranForm(TFindex).txtItemDetaiSGST.Text = "0.00"
                                            newTranForm(TFindex).txtItemDetaiCGST.Text = "0.00"
                                            newTranForm(TFindex).txtItemDetailTax.Text = "18.00"
                                        End If
                                    End Try
                                End Try

                            End Try
                        Next

                        ' The same taxable/exempt choice as the allocation path, made after the
                        ' GST rates above have been filled in.
                        If setting.GstApply = "Y" Then
                            If Val(newTranForm(TFindex).txtItemDetaiSGST.Text & String.Empty) > 0 Or Val(newTranForm(TFindex).txtItemDetailTax.Text & String.Empty) > 0 Then
                                newTranForm(TFindex).txtItemDetailTaxType.Text = "T"
                            Else
                                newTranForm(TFindex).txtItemDetailTaxType.Text = "E"
                            End If
                        Else
                            If Val(newTranForm(TFindex).txtItemDetailTax.Text & String.Empty) > 0 Then
                                newTranForm(TFindex).txtItemDetailTaxType.Text = "T"
                            Else
                                newTranForm(TFindex).txtItemDetailTaxType.Text = "E"
                            End If
                        End If

                        newTranForm(TFindex).txtItemDetailMrp.Text = "0.00"
                        newTranForm(TFindex).txtItemBatch.Text = String.Empty
                        newTranForm(TFindex).MyBatch = "old"

                        Try
                            ' Remarks here are keyed to the allInventoryEntries.List parent id
                            ' rather than an allocation id. A missing table or column throws and
                            ' is swallowed, so the item is simply saved without remarks.
                            Dim trow3B() As DataRow = ds.Tables("BASICUserDescription.List").Select("allInventoryEntries.List_id='" & trow5A("allInventoryEntries.List_id") & "'")
                            For Each trow3A As DataRow In trow3B
                                Dim PBCount As Integer = 1
                                Dim trow4() As DataRow = ds.Tables("BASICUserDescription").Select("BASICUserDescription.List_id='" & trow3A("BASICUserDescription.list_id") & "'")
                                For Each trow4A As DataRow In trow4
                                    newTranForm(TFindex).panelItemTaxDetail.Controls("txtItemDetailRemark" & PBCount).Text = trow4A("basicUserDescription_text") & String.Empty
                                    PBCount += 1
                                Next
                            Next
                        Catch ex As Exception
                        End Try


                        newTranForm(TFindex).SaveItemInDis(False)
                        newTranForm(TFindex).Refresh()
                        newTranForm(TFindex).RowIndex += 1
                    Next
                    count += 1

                    ' Charges are the non-party, non-GST ledger lines of the voucher that pass the
                    ' ROUNDTYPE filter. They use the same three-box placement and sign rule as the
                    ' other path.
                    Dim TRowOtherLedger2() As DataRow = ds.Tables("LedgerEntries.List").Select("voucher_id='" & tRow1("voucher_id") & "' AND methodtype<>'GST' AND ROUNDTYPE='' AND isPartyLedger='NO' " & IIf(field.Length > 0, " and " & field & " is null ", ""), "voucher_id")
                    For Each trow2 As DataRow In TRowOtherLedger2
                        Dim sign As Integer = 1
                        If trow2("isDeemedPositive") = "Yes" Then sign = -1
                        If ledgerOtherRowCount <= 3 Then
                            newTranForm(TFindex).panelTotals.Controls("txtOther" & ledgerOtherRowCount & "Amount").Text = Val(trow2("amount") & String.Empty) * sign
                            CreateLedger(trow2("ledgername"), "", "", "", "", "AcName", "", "", "", "")
                            If ledgerOtherRowCount = 1 Then
                                newTranForm(TFindex).MyOtherLedCode1 = Lid
                            ElseIf ledgerOtherRowCount = 2 Then
                                newTranForm(TFindex).MyOtherLedCode2 = Lid
                            ElseIf ledgerOtherRowCount = 3 Then
                                newTranForm(TFindex).MyOtherLedCode3 = Lid
                            End If
                        Else
                            newTranForm(TFindex).panelTotals.Controls("txtOther3Amount").Text = Val(newTranForm(TFindex).panelTotals.Controls("txtOther3Amount").Text) + (Val(trow2("amount")) * sign)
                        End If
                        ledgerOtherRowCount += 1
                    Next
                End If

                ' The narration is copied into the first remark before the save. Awaiting the
                ' form's save handler lets it finish this bill before the next voucher reuses the
                ' same form.
                newTranForm(TFindex).MyTranOtherDetails.MyRemark1 = tRow1("narration") & String.Empty
                Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New EventArgs)
' Both saved vouchers and vouchers found already in mdis arrive here and count toward progress.
Check:
                TCount2 += 1
                IndexUpdateForm.ProgressBar1.Value = TCount2
                ' Math.Round rounds halves to even. For example, 1 of 8 vouchers is 12.5 and shows
                ' "12 %", while 3 of 8 is 37.5 and shows "38 %".
                IndexUpdateForm.lblCentre.Text = Math.Round(((TCount2 / IndexUpdateForm.ProgressBar1.Maximum) * 100), 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & (TCount2)
                IndexUpdateForm.Refresh()

' Vouchers with a blank number land here directly and are not counted.
NextVoucher:
            Next
            MessageBox.Show("The import is complete!")
        Catch ex As Exception
            ' The full exception text is shown before the generic message. Closing the current
            ' form and decrementing TFindex releases the slot taken before the loop.
            MsgBox(ex.ToString)
            MessageBox.Show("Import Failed, Please Select a Valid file")
            newTranForm(TFindex).Close()
            TFindex -= 1
        End Try
    End Sub

End Module
