' Imports vouchers from an XML export by filling in and saving a transaction entry form as a user
' would. The file is loaded into a DataSet whose inferred tables are joined through the _Id
' columns ReadXml adds for nested elements. For each qualifying voucher, ledgers go through
' CreateLedger, items are matched to the items table by bill name, each line is stored with
' SaveItemInDis, and btnSaveBill_Click saves the bill. One OleDb connection serves the lookups.
' One form, newTranForm(TFindex), is reused for every voucher, along with the mdistype, disType1
' and disType2 entries at that index.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports TaxProEWB.API
Imports TaxProEInvoice.API
Imports System.Web.Script.Serialization
Imports MaterialSkin
Imports Microsoft.AspNetCore.SignalR.Client
Imports System.Web.Services
Imports System.Data.Common
Partial Module DataTransferAll
    ''' <summary>
    ''' Being an Async Sub, it cannot be awaited. The caller gets control back at the first Await on
    ''' a save that has not yet finished, and the rest of the import carries on after it.
    ''' </summary>
    Public Async Sub T7XML_Import_Sale()
        Dim Q As String = String.Empty
        Dim LE As String = String.Empty
        Dim PN As String = String.Empty
        Dim fh As String = String.Empty

        Dim rows() As DataRow

        ' The connection is opened before anything else and kept open for the whole run. It is
        ' closed in the read-failure branch below and in the outer Finally, which also runs when
        ' the tax-type check exits early.
        Dim Econ As New OleDbConnection
        Econ.ConnectionString = CompanyModule.connectionString
        Econ.Open()

        ' Shows the progress panel and a header naming the source folder and file before any work
        ' starts.
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Importing : " & UCase("SALES FROM XML") + vbNewLine + "File Name : " & UCase("XML") & vbNewLine & "Data From : " & pathFrom & "\" & pathFromExt
        mainform.Refresh()

        ' Counters start at zero. The bar's Maximum is set once the voucher table has been read.
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        Dim Tstr_Column As String = String.Empty

        Dim cmd As New OleDbCommand
        Dim ds As New DataSet
        Dim vattypecheck = String.Empty
        Dim VatF = String.Empty

        ' Rewrites the source file on disk in place, so its previous content is not kept. "&#4;"
        ' is a control character that XML 1.0 does not allow, so it is removed before parsing.
        ' Removing "&amp;" drops ampersands from names such as party, ledger and item names.
        My.Computer.FileSystem.WriteAllText(pathFromExt, My.Computer.FileSystem.ReadAllText(pathFromExt).Replace("&amp;", ""), False)
        My.Computer.FileSystem.WriteAllText(pathFromExt, My.Computer.FileSystem.ReadAllText(pathFromExt).Replace("&#4;", ""), False)

        Dim xr As System.Xml.XmlReader = Nothing
        Try
            ' ReadXml infers the schema from the file. Each repeated element becomes a table named
            ' after it, for example allLedgerEntries.List, and each parent-child pair gets a
            ' shared <parent>_Id column, which is how the later Selects tie rows to their voucher
            ' or entry.
            xr = System.Xml.XmlReader.Create(pathFromExt)

            ds.ReadXml(xr)
            xr.Close()

        Catch ex As Exception
            ' Tries the read once more with a fresh reader. If that also fails, the import stops
            ' here with a message.
            If xr IsNot Nothing Then xr.Close()
            Try
                xr = System.Xml.XmlReader.Create(pathFromExt)

                ds.ReadXml(xr)
            Catch ex2 As Exception
                ' Both attempts failed. The connection is closed here because this Exit Sub sits
                ' outside the outer Try and its Finally.
                MessageBox.Show("Import Failed, Please Select a Valid file")
                Econ.Close()
                Exit Sub
            Finally
                If xr IsNot Nothing Then xr.Close()
            End Try

        End Try

        Try
            ' Maximum counts every VOUCHER row, including cancelled ones and the types filtered
            ' out below, so the bar reaches 100 % only when every voucher passes the filter. A
            ' file without a VOUCHER table throws here and lands in the outer Catch.
            IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("VOUCHER").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " + vbNewLine + Convert.ToString(ds.Tables("VOUCHER").Rows.Count)

            Dim reccnt = 0

            ' Reserves the next form slot. The same transactionform instance then holds every
            ' imported voucher in turn, and the outer Catch closes and releases this slot on
            ' failure.
            TFindex = TFindex + 1
            newTranForm(TFindex) = New transactionform
            ' Without GST, the file must carry a known VAT column on its non-party ledger entries.
            ' DataTable.Select throws when its filter names a column the table lacks, so each
            ' probe also tests whether that column exists. Finding at least one matching row
            ' records the column's name.
            If setupmodule.Setting.GstApply = "N" Then
                Try
                    Dim Rows1() As DataRow = ds.Tables("LedgerEntries.List").Select("isPartyLedger='NO' and vatasseSsableValue is null")
                    For Each rows12 As DataRow In Rows1
                        vattypecheck = "vatAssessableValue"
                        Exit For
                    Next

                Catch ex As Exception
                    Try
                        ' Reached when the first probe threw, for example because the column or
                        ' the whole LedgerEntries.List table is missing. The VATexpAmount name is
                        ' tried instead, and a second failure is ignored.
                        Dim Rows1() As DataRow = ds.Tables("LedgerEntries.List").Select("isPartyLedger='NO' and VATexpAmount is null ", "LedgerEntries.List_id")
                        For Each rows12 As DataRow In Rows1
                            vattypecheck = "VATexpAmount"
                            Exit For
                        Next
                    Catch ex2 As Exception

                    End Try
                End Try
                Try
                    ' This probe runs after the others, so when allLedgerEntries.List has the
                    ' column and a matching row, vatAssessableValue replaces any earlier result.
                    Dim Rows1() As DataRow = ds.Tables("allLedgerEntries.List").Select(" isPartyLedger='NO' and vatasseSsableValue is null ", "allLedgerEntries.List_id")
                    For Each rows12 As DataRow In Rows1
                        vattypecheck = "vatAssessableValue"
                        Exit For
                    Next

                Catch ex As Exception

                End Try
                ' No probe matched, so the import stops before touching any voucher. Exit Sub
                ' still runs the outer Finally, which closes the connection.
                If vattypecheck.Length = 0 Then
                    MsgBox("New Tax Type Found")
                    newTranForm(TFindex).Close()
                    TFindex = TFindex - 1
                    Exit Sub
                End If
                ' VatF is later spliced into the ledger filters as a column name, so only
                ' non-party entries where that column is null are read. With GST on, VatF stays
                ' empty and that extra condition is left out.
                VatF = vattypecheck
            End If


            ' Sorting by VCHTYPE groups the vouchers by type. A "Delivery Challan" is saved as a
            ' sale (type S), as the ERP import does.
            rows = ds.Tables("VOUCHER").Select("(iscancelled='No' OR iscancelled='NO') and (vchtype='Sales' or vchtype='Purchase' or vchtype='Delivery Challan' or vchtype='Credit Note' or vchtype='Debit Note')", "VCHTYPE")
            For Each row As DataRow In rows
                Dim disType = String.Empty
                Dim PostSaleFields As String = Nothing

                ' Maps the voucher type to the one-letter type used by the form and by the mdis
                ' duplicate check: Sales is S, Purchase is P, Credit Note is R and Debit Note is
                ' B. A challan reuses S but gets its own title.
                If row("vchtype") = "Sales" Then
                    mdistype(TFindex) = "S"
                    disType = "S"
                    newTranForm(TFindex).MyTransTitle = "SALE INVOICE ENTRY"

                ElseIf (row("vchtype") = "Purchase") Then
                    mdistype(TFindex) = "P"
                    disType = "P"
                    newTranForm(TFindex).MyTransTitle = "PURCHASE INVOICE ENTRY"
                ElseIf (row("vchtype") = "Credit Note") Then
                    mdistype(TFindex) = "R"
                    disType = "R"
                    newTranForm(TFindex).MyTransTitle = "SALE RETURN ENTRY"
                ElseIf (row("vchtype") = "Debit Note") Then
                    mdistype(TFindex) = "B"
                    disType = "B"
                    newTranForm(TFindex).MyTransTitle = "PURCHASE RETURN ENTRY"
                ElseIf (row("vchtype") = "Delivery Challan") Then
                    mdistype(TFindex) = "S"
                    disType = "S"
                    newTranForm(TFindex).MyTransTitle = "SALE CHALLAN ENTRY"
                End If

                Dim BillNo = String.Empty


                ' The bill number comes from the voucher's _Id that ReadXml assigned, not from a
                ' number in the XML. An id of 7 becomes "000007", and Val of an empty value gives
                ' "000000".
                BillNo = Format(Val(row("voucher_id") & String.Empty), "000000")

                ' A voucher whose bill number already exists in mdis for the same type is skipped,
                ' so importing the same file again creates no second bill. A skipped voucher still
                ' advances the progress counter.
                PostSaleFields = "select vcn from mdis where vcn='" & BillNo & "' and type='" & disType & "'"
                Dim num As New DataSet
                Dim da As New OleDbDataAdapter(PostSaleFields, Econ)
                da.Fill(num, "mdis")

                ' Vouchers without a party ledger name are also skipped.
                If num.Tables("mdis").Rows.Count = 0 AndAlso Not IsDBNull(row("partyledgername")) Then

                    ' Lid is read right after CreateLedger as the code of the named ledger. The
                    ' party code and every other-charge ledger code below depend on this order of
                    ' calls.
                    CreateLedger(row("partyledgername") & String.Empty, "", "", "", "", "AcName", "", "", "", "")

                    ' These flags set the form up for a new, non-challan entry that resaves on its
                    ' own, and they are set before Show and myBaseLoad. The form is then disabled,
                    ' and a disabled form ignores user input while its fields are filled from
                    ' code.
                    newTranForm(TFindex).MeAsChallan = False

                    newTranForm(TFindex).meAutoReSave = "yes"

                    newTranForm(TFindex).MyCheckTransaction = "new"
                    newTranForm(TFindex).Show()
                    newTranForm(TFindex).Enabled = False
                    newTranForm(TFindex).myBaseLoad()

                    ' The voucher number comes from GetVoucherNo, while the bill number comes from
                    ' the XML side.
                    newTranForm(TFindex).MyVoucherNo = GetVoucherNo()

                    newTranForm(TFindex).checkbillno = "change"
                    newTranForm(TFindex).MyTransNo = BillNo & String.Empty
                    newTranForm(TFindex).txtBillNo.Text = newTranForm(TFindex).MyTransNo
                    ' The date field holds digits as YYYYMMDD. Mid picks the day (characters 7-8),
                    ' the month (5-6) and the year (1-4) to build DD-MM-YYYY, which
                    ' Convert.ToDateTime parses under the current culture before it is formatted
                    ' back.
                    newTranForm(TFindex).txtBillDate.Text = Format(Convert.ToDateTime(Mid(row("date"), 7, 2) & "-" & Mid(row("date"), 5, 2) & "-" & Mid(row("date"), 1, 4)), "dd-MM-yyyy")
                    newTranForm(TFindex).MyPartyCode = Lid
                    newTranForm(TFindex).Get_LedgerDetail(Lid)
                    newTranForm(TFindex).MyParty_LoadInTransaction()
                    ' Every imported bill is marked CREDIT, whatever the voucher says.
                    newTranForm(TFindex).txtStatus.Text = "CREDIT"
                    newTranForm(TFindex).Refresh()


                    ' The grid gets one row, with the current cell on the form's entry column, and
                    ' RowIndex starts at 0. Each saved item line then moves RowIndex on by one.
                    newTranForm(TFindex).DGV.Enabled = True
                    newTranForm(TFindex).DGV.Rows.Add(1)
                    newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(0).Cells(newTranForm(TFindex).myDgvCurrentCellName)
                    newTranForm(TFindex).DGV.Focus()
                    newTranForm(TFindex).RowIndex = 0
                    Dim xpp = String.Empty
                    Dim mCount As Integer = 1
                    Dim allcount As Integer = 0
                    ' Walks the voucher's non-party ledger entries in file order, sorted by their
                    ' _Id. An entry with inventory allocations under it yields item lines, and an
                    ' entry without them goes to the other-amount boxes.
                    For Each rows3 As DataRow In ds.Tables("allLedgerEntries.List").Select("voucher_id='" & row("voucher_id") & "' AND isPartyLedger='NO' " & IIf(VatF.Length > 0, " and " + VatF + " is null ", ""), "allLedgerEntries.List_id")
                        ' xpp keeps the last entry id seen. If it stays empty, no entry matched,
                        ' and the branch after this loop reads allInventoryEntries.List instead.
                        xpp = rows3("allLedgerEntries.List_id")
                        Dim vbool = False
                        For Each rows4 As DataRow In ds.Tables("InventoryAllocations.List").Select("allLedgerEntries.List_id='" & xpp & "'")
                            vbool = True
                            ' Sets the form's line type codes for the voucher type. Credit and
                            ' debit notes leave whatever values the slot already holds.
                            If row("vchtype") = "Sales" Then
                                disType1(TFindex) = "G"
                                disType2(TFindex) = "9"
                            ElseIf row("vchtype") = "Purchase" Then
                                disType1(TFindex) = "P"
                                disType2(TFindex) = "5"
                            ElseIf row("vchtype") = "Delivery Challan" Then
                                disType1(TFindex) = "G"
                                disType2(TFindex) = "9"
                            End If

                            cmd = New OleDbCommand
                            cmd.Connection = Econ

                            ' Items are matched by exact bill name through a parameter. The name
                            ' from the file is used as it stands here, but it is upper-cased in
                            ' the fallback branch.
                            cmd.CommandText = "select code from items WHERE billname=? "
                            cmd.Parameters.AddWithValue("@a", rows4("stockItemName"))
                            Dim dr As New OleDbDataAdapter(cmd)
                            Dim ds3 As New DataSet
                            dr.Fill(ds3, "items")

                            ' If no item has that bill name, Rows(0) throws and the outer Catch
                            ' ends the whole import. Vouchers saved before that point stay saved.
                            newTranForm(TFindex).MyItemCode = ds3.Tables("items").Rows(0).Item("code")
                            newTranForm(TFindex).update_itemdetail(False)
                            ' Val reads the leading number and ignores a trailing unit, so a
                            ' billed quantity of "12 Nos" gives 12.
                            newTranForm(TFindex).txtItemQty.Text = Val(rows4("billedqty") & String.Empty)
                            ' Free quantity is billed minus actual: billed "12 Nos" and actual "10
                            ' Nos" give 2 free.
                            newTranForm(TFindex).txtItemQtyFree.Text = Val(rows4("billedqty") & String.Empty) - Val(rows4("Actualqty") & String.Empty)
                            If Not IsDBNull(rows4("rate")) Then
                                ' The rate text has a unit after a slash, so "150.00/Nos" gives
                                ' 150. Without a rate, the line amount is used as the rate.
                                newTranForm(TFindex).txtItemRate.Text = Val(Split(rows4("rate"), "/")(0))
                            Else
                                newTranForm(TFindex).txtItemRate.Text = Val(rows4("amount") & String.Empty)
                            End If
                            ' The Catch covers allocation tables with no discount column, and the
                            ' discount then falls back to 0.
                            Try
                                If Not IsDBNull(rows4("discount")) Then
                                    newTranForm(TFindex).txtItemDis1.Text = Val(rows4("discount"))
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
                                ' The tax rate is the text after "@" in the entry's tax
                                ' classification, with the percent sign removed, so "VAT @ 5%"
                                ' gives " 5". A name without "@", a null value or a missing column
                                ' throws, and the rate is set to 0.00.
                                newTranForm(TFindex).txtItemDetailTax.Text = Replace(Split(rows3("taxclassificationName"), "@")(1), "%", "")

                            Catch ex As Exception
                                newTranForm(TFindex).txtItemDetailTax.Text = "0.00"

                            End Try
                            ' Under GST, a line is taxable (T) when its SGST is positive or its
                            ' tax rate is nonzero. Without GST, it is taxable when its tax rate is
                            ' positive. Otherwise it is exempt (E).
                            If setupmodule.Setting.GstApply = "Y" Then
                                If Val(newTranForm(TFindex).txtItemDetaiSGST.Text & String.Empty) > 0 Or Val(newTranForm(TFindex).txtItemDetailTax.Text & String.Empty) Then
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
                            ' MRP and batch are reset for each line, and the batch is marked old
                            ' before the line is saved.
                            newTranForm(TFindex).txtItemDetailMrp.Text = "0.00"
                            newTranForm(TFindex).txtItemBatch.Text = String.Empty
                            newTranForm(TFindex).MyBatch = "old"
                            Try
                                ' Copies the item's description lines, in order, into
                                ' txtItemDetailRemark1, txtItemDetailRemark2 and so on. The Try
                                ' stops the copy without a message when a description table is
                                ' absent or when no control has the next remark name.
                                For Each rows6 As DataRow In ds.Tables("BASICUserDescription.List").Select("InventoryAllocations.List_id='" & rows4("InventoryAllocations.List_id") & "'")
                                    Dim rcnt = 1
                                    For Each rows5 As DataRow In ds.Tables("BASICUserDescription").Select("BASICUserDescription.List_id='" & rows6("BASICUserDescription.list_id") & "'")

                                        newTranForm(TFindex).panelItemTaxDetail.Controls("txtItemDetailRemark" & rcnt).Text = rows5("basicUserDescription_text") & String.Empty
                                        rcnt = rcnt + 1
                                    Next

                                Next
                            Catch ex As Exception

                            End Try
                            ' Stores the filled fields as one item line, after which RowIndex
                            ' moves to the next grid row.
                            newTranForm(TFindex).SaveItemInDis(False)
                            newTranForm(TFindex).Refresh()
                            newTranForm(TFindex).RowIndex += 1
                        Next
                        allcount = allcount + 1

                        ' A ledger entry with no inventory under it fills the other-amount boxes
                        ' instead of the item grid.
                        If Not (vbool) Then
                            Dim newa = 1
                            ' Entries marked as deemed positive are negated, so an amount of 50
                            ' with isDeemedPositive set to Yes is entered as -50.
                            If rows3("isDeemedPositive") = "Yes" Then
                                newa = -1
                            End If

                            ' mCount fills txtOther1Amount to txtOther3Amount in turn, each with
                            ' its own ledger code. From the fourth charge on, amounts are added
                            ' into the third box and the third ledger code is kept, so charges of
                            ' 10, 20, 30 and 5 give 10, 20 and 35.
                            If mCount <= 3 Then
                                newTranForm(TFindex).panelTotals.Controls("txtOther" & mCount & "Amount").Text = Val(rows3("amount")) * newa
                                CreateLedger(rows3("ledgername"), "", "", "", "", "AcName", "", "", "", "")
                                If mCount = 1 Then
                                    newTranForm(TFindex).MyOtherLedCode1 = Lid
                                ElseIf mCount = 2 Then
                                    newTranForm(TFindex).MyOtherLedCode2 = Lid
                                ElseIf mCount = 3 Then
                                    newTranForm(TFindex).MyOtherLedCode3 = Lid
                                End If
                            Else
                                newTranForm(TFindex).panelTotals.Controls("txtOther3Amount").Text = Val(newTranForm(TFindex).panelTotals.Controls("txtOther3Amount").Text) + (Val(rows3("amount")) * newa)

                            End If
                            mCount = mCount + 1

                        End If
                    Next
                    ' No non-party ledger entry matched, so items are read from
                    ' allInventoryEntries.List and charges from LedgerEntries.List instead.
                    If xpp.Length = 0 Then
                        For Each rows3 As DataRow In ds.Tables("allInventoryEntries.List").Select("voucher_id='" & row("voucher_id") & "' AND stockItemName is not null ")

                            If row("vchtype") = "Sales" Then
                                disType1(TFindex) = "G"
                                disType2(TFindex) = "9"
                            ElseIf row("vchtype") = "Purchase" Then
                                disType1(TFindex) = "P"
                                disType2(TFindex) = "5"
                            ElseIf row("vchtype") = "Delivery Challan" Then
                                disType1(TFindex) = "G"
                                disType2(TFindex) = "9"
                            End If

                            cmd = New OleDbCommand
                            cmd.Connection = Econ

                            cmd.CommandText = "select code from items WHERE billname=? "
                            ' In this branch the stock item name is upper-cased before the
                            ' bill-name match.
                            cmd.Parameters.AddWithValue("@a", UCase(rows3("stockItemName")))
                            Dim dr As New OleDbDataAdapter(cmd)
                            Dim ds3 As New DataSet
                            dr.Fill(ds3, "items")

                            newTranForm(TFindex).MyItemCode = ds3.Tables("items").Rows(0).Item("code")
                            newTranForm(TFindex).update_itemdetail(False)
                            newTranForm(TFindex).txtItemQty.Text = Val(rows3("billedqty"))
                            newTranForm(TFindex).txtItemQtyFree.Text = Val(rows3("billedqty")) - Val(rows3("Actualqty"))
                            If Not IsDBNull(rows3("rate")) Then
                                newTranForm(TFindex).txtItemRate.Text = Val(Split(rows3("rate"), "/")(0))
                            Else
                                newTranForm(TFindex).txtItemRate.Text = Val(rows3("amount") & String.Empty)

                            End If


                            Try
                                If Not IsDBNull(rows3("discount")) Then
                                    newTranForm(TFindex).txtItemDis1.Text = Val(rows3("discount"))
                                Else
                                    newTranForm(TFindex).txtItemDis1.Text = 0
                                End If
                            Catch ex As Exception
                                newTranForm(TFindex).txtItemDis1.Text = 0
                            End Try

                            newTranForm(TFindex).txtItemDis2.Text = "0.00"
                            newTranForm(TFindex).txtVDis1.Text = "0.00"
                            newTranForm(TFindex).txtVDis2.Text = "0.00"

                            ' The tax rate comes from the item's accounting allocation: first from
                            ' its tax classification name, otherwise from its ledger name, taking
                            ' the text after "@" without "%" in both cases. Under GST the same
                            ' rate goes into both SGST and CGST, and if every attempt fails the
                            ' rate is 0.00. With no allocation rows, the fields keep the text they
                            ' already hold.
                            For Each rows2 As DataRow In ds.Tables("AccountingAllocations.List").Select("allInventoryEntries.List_Id='" & rows3("allInventoryEntries.List_id") & "'")
                                Try
                                    If setupmodule.Setting.GstApply = "Y" Then
                                        newTranForm(TFindex).txtItemDetaiSGST.Text = Replace(Split(rows2("taxclassificationName"), "@")(1), "%", "")
                                        newTranForm(TFindex).txtItemDetaiCGST.Text = Replace(Split(rows2("taxclassificationName"), "@")(1), "%", "")
                                    Else
                                        newTranForm(TFindex).txtItemDetailTax.Text = Replace(Split(rows2("taxclassificationName"), "@")(1), "%", "")
                                    End If
                                Catch EX As Exception
                                    Try
                                        If setupmodule.Setting.GstApply = "Y" Then
                                            newTranForm(TFindex).txtItemDetaiSGST.Text = Replace(Split(rows2("Ledgername"), "@")(1), "%", "")
                                            newTranForm(TFindex).txtItemDetaiCGST.Text = Replace(Split(rows2("Ledgername"), "@")(1), "%", "")
                                        Else
                                            newTranForm(TFindex).txtItemDetailTax.Text = Replace(Split(rows2("Ledgername"), "@")(1), "%", "")
                                        End If
                                    Catch exp As Exception

                                        If setupmodule.Setting.GstApply = "Y" Then
                                            newTranForm(TFindex).txtItemDetaiSGST.Text = "0.00"
                                            newTranForm(TFindex).txtItemDetaiCGST.Text = "0.00"
                                        Else
                                            newTranForm(TFindex).txtItemDetailTax.Text = "0.00"
                                        End If

                                    End Try

                                End Try
                            Next
                            If setupmodule.Setting.GstApply = "Y" Then
                                If Val(newTranForm(TFindex).txtItemDetaiSGST.Text & String.Empty) > 0 Or Val(newTranForm(TFindex).txtItemDetailTax.Text & String.Empty) Then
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
                                ' Here the description lines hang directly off the inventory
                                ' entry, so they are selected by that entry's _Id rather than by
                                ' an allocation's.
                                For Each rows6 As DataRow In ds.Tables("BASICUserDescription.List").Select("allInventoryEntries.List_id='" & rows3("allInventoryEntries.List_id") & "'")
                                    Dim rcnt = 1
                                    For Each rows5 As DataRow In ds.Tables("BASICUserDescription").Select("BASICUserDescription.List_id='" & rows6("BASICUserDescription.list_id") & "'")

                                        newTranForm(TFindex).panelItemTaxDetail.Controls("txtItemDetailRemark" & rcnt).Text = rows5("basicUserDescription_text") & String.Empty
                                        rcnt = rcnt + 1
                                    Next

                                Next
                            Catch ex As Exception

                            End Try

                            newTranForm(TFindex).SaveItemInDis(False)
                            newTranForm(TFindex).Refresh()
                            newTranForm(TFindex).RowIndex += 1
                        Next
                        allcount = allcount + 1

                        ' Charges in this layout come from LedgerEntries.List, with the same
                        ' filter, sign rule and three-box overflow as above. mCount carries on
                        ' from its current value.
                        For Each rows3 As DataRow In ds.Tables("LedgerEntries.List").Select("voucher_id='" & row("voucher_id") & "' AND isPartyLedger='NO' " & IIf(VatF.Length > 0, " and " + VatF + " is null ", ""), "LedgerEntries.List_id")


                            Dim newa As Integer = 1

                            If rows3("isDeemedPositive") = "Yes" Then
                                newa = -1
                            End If

                            If mCount <= 3 Then
                                newTranForm(TFindex).panelTotals.Controls("txtOther" & mCount & "Amount").Text = Val(rows3("amount") & String.Empty) * newa
                                CreateLedger(rows3("ledgername"), "", "", "", "", "AcName", "", "", "", "")
                                If mCount = 1 Then
                                    newTranForm(TFindex).MyOtherLedCode1 = Lid
                                ElseIf mCount = 2 Then
                                    newTranForm(TFindex).MyOtherLedCode2 = Lid
                                ElseIf mCount = 3 Then
                                    newTranForm(TFindex).MyOtherLedCode3 = Lid
                                End If

                            Else
                                newTranForm(TFindex).panelTotals.Controls("txtOther3Amount").Text = Val(newTranForm(TFindex).panelTotals.Controls("txtOther3Amount").Text) + (Val(rows3("amount")) * newa)


                            End If
                            mCount = mCount + 1

                        Next
                    End If

                    ' The voucher's narration becomes the bill's first remark.
                    newTranForm(TFindex).MyTranOtherDetails.MyRemark1 = row("narration") & String.Empty

                    ' Saves the whole bill through the form's own save handler. Awaiting it keeps
                    ' the vouchers in order, because the next voucher reuses the same form only
                    ' after this save finishes.
                    Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New System.EventArgs)

                End If

                ' Counts every filtered voucher, whether it was imported or skipped.
                reccnt = reccnt + 1
                IndexUpdateForm.ProgressBar1.Value = reccnt
                ' The percentage uses the bar's Maximum, so 50 vouchers out of 200 shows 25 %.
                IndexUpdateForm.lblCentre.Text = Math.Round((reccnt / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" + vbNewLine + Convert.ToString(reccnt)
                IndexUpdateForm.Refresh()

            Next
            MessageBox.Show("The import is complete!")

        Catch ex As Exception
            ' Any failure in the loop, such as a missing table or an unmatched item, ends the
            ' import. The full exception text is shown first, and then the slot reserved at the
            ' start is closed and released.
            MsgBox(ex.ToString)
            MessageBox.Show("Import Failed, Please Select a Valid file")
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
        Finally
            ' Runs on success, on failure and on the early tax-type exit, so the connection is
            ' closed in each of those cases.
            Econ.Close()
        End Try

    End Sub
End Module
