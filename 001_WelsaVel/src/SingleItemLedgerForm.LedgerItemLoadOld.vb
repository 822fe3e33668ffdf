' Loads the DGV ledger grid with the stock movements of one item (myItemCode) between myFromDate
' and myToDate, starting from an opening balance and carrying a running balance. It builds an
' OleDb query from form-level fields (party, store, batch or optical power, transaction type and
' dispatch code lists) and fills myDt. Each result row then becomes a grid row: flag "5" adds its
' quantity plus free quantity to the balance, and every other flag subtracts it. Depending on
' StockInUnit, quantities show as plain decimals or as packs of the row's pack size. Afterwards
' the selection goes back near silEntryIndex, DGV_SelectionChanged runs, and the opening, sale,
' purchase and closing totals are written to the header labels.
Partial Public Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

#Region " Functions "
    Sub loadVoucherOf_Single_ledgerItem_old()

        ' Sets incremental search to the voucher-number column (colNo) and labels the search
        ' prompt to match.
        lblSearch.Text = ""
        mySearchVariable = "colNo"
        Label10.Text = "Find No.   :["

        ' meLoadForParty selects the mode: "yes" lists the item for one party, "dispatch" adds the
        ' report code-list filters, and anything else, including the "no" default set here, is the
        ' plain item ledger.
        If meLoadForParty Is Nothing Then meLoadForParty = "no"
        Me.SetDefaultsControlStates()
        align()
        With DGV
            .Left = 5
            .Top = 100
            .Width = Me.Width
            .RowTemplate.Height = 28
        End With

        ' Get_Opening is skipped in party mode, so there BAL starts from whatever myOpe already
        ' holds.
        If meLoadForParty <> "yes" Then
            Call Get_Opening(myFromDate)
        End If

        ' BAL is the running stock balance, updated row by row in the loop below, and it also
        ' decides whether an Opening row is shown.
        BAL = myOpe
        tbal = 0

        Dim qty As Double
        Dim purchaseReturn As Double
        Dim con As New OleDb.OleDbConnection
        con.ConnectionString = connectionString : con.Open()
        Dim cmd As New OleDb.OleDbCommand : cmd.Connection = con
        ' In party mode the query inner-joins items rather than Ledgername and aliases billname
        ' and packing as lname and city. The row loop therefore reads the same column names in
        ' both modes, and the grid's name and city columns show item details instead of party
        ' details.
        If meLoadForParty = "yes" Then
            lblHedName.Text = "Product Description"
            lblHedBalance.Text = "Rate"
            cmd.CommandText = "select '' AS colDebit,'' as colCredit,'' as dType,'' as totRec,'' as totIsu, 0 as balQty,D.code,D.date,D.vcn,D.flag,D.flg,D.qty,D.free,d.rate_qty_dis,D.voucher,D.Batch,D.exp,D.Challan,D.Cdate,D.mrp,D.rate,D.Pack,d.misc1,m.[type],i.billname as lname,i.packing as city from dis as D,items as i,mdis as m WHERE m.voucher=d.voucher and m.account<>'C' and m.type<>'X' and m.type<>'V' and D.flag<>'1' AND D.codep=? AND D.code = " & myItemCode & " AND D.Date>=? AND D.Date<=? and i.code= D.code AND d.mfritem<>'DELETE' and D.mfritem<>'CANCEL' "
            ' OleDb binds "?" markers by position, not by name. This party parameter must be added
            ' before the two date parameters because its marker comes first in the party-mode
            ' text.
            cmd.Parameters.AddWithValue("@codep", myPartyCode & "")
        Else
            ' The LEFT JOINs keep dis rows that have no matching mdis or Ledgername row. The mdis
            ' filters sit inside the ON clause, so they remove only the join match, not the dis
            ' row itself.
            cmd.CommandText = "select '' AS colDebit,'' as colCredit,'' as dType,'' as totRec,'' as totIsu,0 as balQty,D.code,D.date,D.vcn,D.flag,D.flg,D.qty,D.free,d.rate_qty_dis,D.voucher,D.Batch,D.exp,D.Challan,D.Cdate,D.mrp,D.rate,D.Pack,d.misc1,m.[type],L.lname,L.city from (dis as D LEFT JOIN mdis as m ON (m.voucher=d.voucher and m.account<>'C' and m.type<>'X' and m.type<>'V'))left join Ledgername as L on L.id= D.codep WHERE D.flag<>'1' AND D.code = " & myItemCode & " AND D.Date>=? AND D.Date<=? AND d.mfritem<>'DELETE' and D.mfritem<>'CANCEL' "
        End If


        ' A store value of "Y" keeps only movements with flg W or Q. Any other value excludes X,
        ' V, W and Q.
        If Trim(myStore + String.Empty) = "Y" Then
            cmd.CommandText = cmd.CommandText + " and (d.flg='W' or d.flg='Q') "
        Else
            cmd.CommandText = cmd.CommandText + " AND D.flg<>'X' AND D.flg<>'V' and d.flg<>'W' and d.flg<>'Q' "
        End If

        ' The two dates bind to the D.Date markers. Every filter appended after this point must
        ' add its parameter in the same order as its "?" in the text.
        cmd.Parameters.AddWithValue("@df", myFromDate)
        cmd.Parameters.AddWithValue("@dt", myToDate)
        If myStore <> Nothing Then
            ' The values "Z" and "Y" apply no godown filter. Any other non-empty store filters on
            ' D.godwon.
            If myStore <> "Z" And myStore <> "Y" Then
                cmd.CommandText = cmd.CommandText + " and D.godwon =? "
                cmd.Parameters.AddWithValue("@godwon", myStore)
            End If
        End If

        If myBatchSearch <> Nothing Then
            If myBatchSearch = "yes" Then
                If myBatch <> Nothing Then
                    ' For optical companies with OpticalPower on, myBatch holds up to four
                    ' "/"-separated parts: sph, cyl, axis and add. The Try swallows the index
                    ' error when fewer parts exist, so "-1.25/-0.50" filters only sph and cyl, and
                    ' the missing parts stay empty and are not filtered.
                    If InStr(comptype, "OPTICAL") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                        Dim mySph As String = String.Empty
                        Dim myCyl As String = String.Empty
                        Dim myAxis As String = String.Empty
                        Dim myAdd As String = String.Empty
                        Try
                            mySph = Split(myBatch, "/")(0)
                            myCyl = Split(myBatch, "/")(1)
                            myAxis = Split(myBatch, "/")(2)
                            myAdd = Split(myBatch, "/")(3)
                        Catch ex As Exception

                        End Try

                        If mySph.Length > 0 Then
                            cmd.CommandText = cmd.CommandText + " and D.sph=?  "
                            cmd.Parameters.AddWithValue("@sph", mySph + String.Empty)
                        End If
                        If myCyl.Length > 0 Then
                            cmd.CommandText = cmd.CommandText + " and D.cyl=?  "
                            cmd.Parameters.AddWithValue("@cyl", myCyl + String.Empty)
                        End If
                        ' The parameter name passed here does not matter, because binding is
                        ' positional and follows the order of the appended "?" markers.
                        If myAxis.Length > 0 Then
                            cmd.CommandText = cmd.CommandText + " and D.axis=?  "
                            cmd.Parameters.AddWithValue("@sph", myAxis + String.Empty)
                        End If
                        If myAdd.Length > 0 Then
                            cmd.CommandText = cmd.CommandText + " and D.addd=?  "
                            cmd.Parameters.AddWithValue("@sph", myAdd + String.Empty)
                        End If

                    Else
                        cmd.CommandText = cmd.CommandText + " and D.batch =? "
                        cmd.Parameters.AddWithValue("@batch", myBatch)
                    End If

                End If
            End If
        End If

        ' The party filter is applied only outside party mode, because the party-mode query
        ' already binds codep.
        If myPartyCode <> Nothing And meLoadForParty <> "yes" Then
            If myPartyCode <> String.Empty Then
                cmd.CommandText = cmd.CommandText + " and d.codep=?  "
                cmd.Parameters.AddWithValue("@partycode", myPartyCode)
            End If
        End If

        If myTranType <> Nothing Then
            If myTranType <> String.Empty Then
                cmd.CommandText = cmd.CommandText + " and d.flag=?  "
                cmd.Parameters.AddWithValue("@trantype", myTranType)
            End If
        End If


        If meLoadForParty = "dispatch" Then
            ' Each non-empty list is spliced into its own IN clause and combined with AND, so a
            ' party must appear in every supplied list to be kept.
            If myPartyCodeListReport.Length > 0 Then cmd.CommandText = cmd.CommandText + " and d.codep in (" & myPartyCodeListReport & ") "
            If myCityCodeListReport.Length > 0 Then cmd.CommandText = cmd.CommandText + " and d.codep in (" & myCityCodeListReport & ") "
            If myAreaCodeListReport.Length > 0 Then cmd.CommandText = cmd.CommandText + " and d.codep in (" & myAreaCodeListReport & ") "
            If myRoutCodeListReport.Length > 0 Then cmd.CommandText = cmd.CommandText + " and d.codep in (" & myRoutCodeListReport & ") "
            If myMrCodeListReport.Length > 0 Then cmd.CommandText = cmd.CommandText + " and d.mr in (" & myMrCodeListReport & ") "
        End If

        ' Sorting by year, month and day groups entries by calendar date, then by flag, voucher
        ' number and misc1. The running balance shown on each row follows exactly this order.
        cmd.CommandText = cmd.CommandText + " ORDER BY YEAR(D.date),MONTH(D.date),DAY(D.date),D.flag,D.vcn,d.misc1"
        Dim da As New OleDb.OleDbDataAdapter(cmd)
        ' A fresh table replaces the form-level myDt, and the connection closes once Fill has read
        ' everything into it.
        myDt = New DataTable
        da.Fill(myDt)

        con.Close()

        ' totSale1 and purchaseReturn collect issues (flag other than "5"), while totPur1 and
        ' totSaleR1 collect receipts (flag "5"), split by flg.
        Dim totSale1, totPur1, totSaleR1 As Double
        totSale1 = 0
        totPur1 = 0
        totSaleR1 = 0
        purchaseReturn = 0
        Dim myDetailRow As System.Windows.Forms.DataGridViewRow

        ' The Opening row is added only for a non-zero balance. It is dated at financialyearfrom
        ' and marked "O" in its flag columns.
        If BAL <> 0 Then
            DGV.Rows.Add()
            myDetailRow = DGV.Rows(DGV.Rows.Count - 1)
            myDetailRow.Cells("colPcode1").Value = ""
            myDetailRow.Cells("colDate").Value = Format(Convert.ToDateTime(financialyearfrom), "dd-MMM")
            myDetailRow.Cells("colNo").Value = ""
            myDetailRow.Cells("colName").Value = "Opening"
            myDetailRow.Cells("colCity").Value = ""
            myDetailRow.Cells("colDebit").Value = "-"
            myDetailRow.Cells("colCredit").Value = "-"
            ' With StockInUnit "S", or a pack size of 0 or less, the balance shows as a plain
            ' decimal. Otherwise it shows as packs : units. Example: BAL 25 with pack 10 gives
            ' mStock "2", shown as "2 : 25" in mode "B" and as "2 : 5" (the loose remainder) in
            ' the other modes.
            If setupmodule.Setting.StockInUnit <> "S" Then
                If myItemPack > 0 And setupmodule.Setting.StockInUnit <> "S" Then
                    Dim mStock As String
                    ' The division result is turned into a string and cut at "." to keep only the
                    ' whole number of packs, so 2.5 becomes "2".
                    mStock = BAL / myItemPack : mStock = Split(mStock, ".")(0)
                    If setupmodule.Setting.StockInUnit = "B" Then
                        myDetailRow.Cells("colBal").Value = IIf(Val(BAL) = 0, "-", Val(mStock) & " : " & Val(BAL) & "")
                    Else
                        myDetailRow.Cells("colBal").Value = IIf(Val(BAL) = 0, "-", Val(mStock) & " : " & Val(BAL) - Int(Val(mStock) * myItemPack) & "")
                    End If
                Else
                    ' The format is "0." followed by DeciStock zeros. For example, DeciStock 2
                    ' gives "0.00", so 12.5 shows as "12.50".
                    myDetailRow.Cells("colBal").Value = IIf(Val(BAL) = 0, "-", Format(BAL, "0." & New String("0", setupmodule.Setting.DeciStock)))
                End If
            Else
                myDetailRow.Cells("colBal").Value = IIf(Val(BAL) = 0, "-", Format(BAL, "0." & New String("0", setupmodule.Setting.DeciStock)))
            End If
            myDetailRow.Cells("colID").Value = "0"
            myDetailRow.Cells("colVoucher").Value = "0"
            myDetailRow.Cells("batch").Value = ""
            myDetailRow.Cells("exp").Value = ""
            myDetailRow.Cells("challan").Value = ""
            myDetailRow.Cells("cdate").Value = ""

            myDetailRow.Cells("rate").Value = ""
            myDetailRow.Cells("nrate").Value = ""
            myDetailRow.Cells("mrp").Value = ""
            myDetailRow.Cells("cost").Value = ""
            myDetailRow.Cells("deal").Value = ""
            myDetailRow.Cells("conv").Value = ""
            myDetailRow.Cells("totrec").Value = ""
            myDetailRow.Cells("totisu").Value = ""
            myDetailRow.Cells("flag").Value = "O"
            myDetailRow.Cells("flg").Value = "O"
            myDetailRow.Cells("srno").Value = "O"
            myDetailRow.Cells("type").Value = "O"
            myDetailRow.Cells("dtype").Value = "Open"

            myDetailRow = Nothing
        End If

        ' Conv is the pack size used to split quantities into packs and units for the current row.
        Dim Conv As Double
        Conv = 1
        qty = 0
        'loop
        For Each row As DataRow In myDt.Rows
            If Val(row("pack") & String.Empty) > 0 Then
                Conv = Val(row("pack") & String.Empty)
            Else
                Conv = 1
            End If
            Conv = row("pack")
            DGV.Rows.Add()

            '-----------------------------------------------------------------------------------
            Dim myDetailRow1 As System.Windows.Forms.DataGridViewRow
            myDetailRow1 = DGV.Rows(DGV.Rows.Count - 1)
            myDetailRow1.Cells("colPcode1").Value = row("code")
            myDetailRow1.Cells("colDate").Value = Format(Convert.ToDateTime(row("Date")), "dd-MMM")
            myDetailRow1.Cells("colNo").Value = row("vcn")
            myDetailRow1.Cells("colName").Value = row("lname").ToString
            myDetailRow1.Cells("colCity").Value = row("city").ToString()
            ' Flag "5" is a receipt: quantity plus free raises BAL and is shown in colDebit. flg
            ' "R" counts toward totSaleR1 and other receipts toward totPur1.
            If row("flag") = "5" Then
                qty = row("qty") + row("free")
                If row("flg") = "R" Then
                    totSaleR1 = totSaleR1 + row("qty") + row("free")
                Else
                    totPur1 = totPur1 + row("qty") + row("free")
                End If
                BAL = BAL + row("qty") + row("free")
                myDetailRow1.Cells("colCredit").Value = "-"
                If setupmodule.Setting.StockInUnit <> "S" Then
                    If Conv > 0 And setupmodule.Setting.StockInUnit <> "S" Then
                        If setupmodule.Setting.StockInUnit = "B" Then
                            ' The \ operator divides as whole numbers. Example: qty 25 with Conv
                            ' 10 gives 25\10 = 2, shown as "2 : 25" in mode "B" and as "2 : 5"
                            ' otherwise, since 25 - 2*10 = 5.
                            myDetailRow1.Cells("colDebit").Value = IIf(Val(qty) = 0, "-", Val(qty \ Conv) & " : " & Val(qty) & "")
                        Else
                            myDetailRow1.Cells("colDebit").Value = IIf(Val(qty) = 0, "-", Int(Val(qty \ Conv)) & " : " & Val(qty) - Int(Int(qty \ Conv) * Conv) & "")
                        End If
                    Else
                        myDetailRow1.Cells("colDebit").Value = IIf(Val(qty) = 0, "-", Format(qty, "0." & New String("0", setupmodule.Setting.DeciStock)))
                    End If
                Else
                    myDetailRow1.Cells("colDebit").Value = IIf(Val(qty) = 0, "-", Format(qty, "0." & New String("0", setupmodule.Setting.DeciStock)))
                End If

            Else
                ' Every other flag is an issue: it lowers BAL and is shown in colCredit. flg "B"
                ' counts toward purchaseReturn and all other issues toward totSale1.
                qty = row("qty") + row("free")
                myDetailRow1.Cells("colDebit").Value = "-"
                If row("flg") = "B" Then
                    purchaseReturn = purchaseReturn + row("qty") + row("free")
                Else
                    totSale1 = totSale1 + row("qty") + row("free")
                End If
                BAL = BAL - row("qty") - row("free")
                If setupmodule.Setting.StockInUnit <> "S" Then
                    If Conv > 0 And setupmodule.Setting.StockInUnit <> "S" Then
                        If setupmodule.Setting.StockInUnit = "B" Then
                            myDetailRow1.Cells("colCredit").Value = IIf(Val(qty) = 0, "-", Val(qty \ Conv) & " : " & Val(qty) & "")
                        Else
                            myDetailRow1.Cells("colCredit").Value = IIf(Val(qty) = 0, "-", Int(Val(qty \ Conv)) & " : " & Val(qty) - Int(Int(qty \ Conv) * Conv) & "")
                        End If
                    Else
                        myDetailRow1.Cells("colCredit").Value = IIf(Val(qty) = 0, "-", Format(qty, "0." & New String("0", setupmodule.Setting.DeciStock)))
                    End If
                Else
                    myDetailRow1.Cells("colCredit").Value = IIf(Val(qty) = 0, "-", Format(qty, "0." & New String("0", setupmodule.Setting.DeciStock)))
                End If
            End If
            ' In party mode the balance column, retitled "Rate" earlier, shows the row's rate
            ' instead of the running stock.
            If meLoadForParty = "yes" Then
                myDetailRow1.Cells("colBal").Value = Format(row("rate"), "0." & New String("0", setupmodule.Setting.DeciStock))
            Else
                If setupmodule.Setting.StockInUnit <> "S" Then
                    If Conv > 0 And setupmodule.Setting.StockInUnit <> "S" Then
                        If setupmodule.Setting.StockInUnit = "B" Then
                            myDetailRow1.Cells("colBal").Value = IIf(Val(BAL) = 0, "-", Val(BAL \ Conv) & " : " & Val(BAL) & "")
                        Else
                            myDetailRow1.Cells("colBal").Value = IIf(Val(BAL) = 0, "-", Int(Val(BAL \ Conv)) & " : " & Val(BAL) - Int(Int(BAL \ Conv) * Conv) & "")
                        End If
                    Else
                        myDetailRow1.Cells("colBal").Value = IIf(Val(BAL) = 0, "-", Format(BAL, "0." & New String("0", setupmodule.Setting.DeciStock)))
                    End If
                Else
                    myDetailRow1.Cells("colBal").Value = IIf(Val(BAL) = 0, "-", Format(BAL, "0." & New String("0", setupmodule.Setting.DeciStock)))
                End If
            End If
            ' colID and colVoucher both carry the voucher number that links the grid row to its
            ' document.
            myDetailRow1.Cells("colID").Value = row("voucher")
            myDetailRow1.Cells("colVoucher").Value = row("voucher")

            myDetailRow1.Cells("batch").Value = row("batch")
            myDetailRow1.Cells("exp").Value = row("exp")
            myDetailRow1.Cells("challan").Value = row("challan")
            myDetailRow1.Cells("cdate").Value = row("cdate")


            myDetailRow1.Cells("rate").Value = row("rate")
            myDetailRow1.Cells("nrate").Value = row("rate")
            myDetailRow1.Cells("mrp").Value = row("mrp")
            myDetailRow1.Cells("cost").Value = row("rate")
            myDetailRow1.Cells("deal").Value = row("qty")
            myDetailRow1.Cells("conv").Value = row("pack")
            ' When free quantity exists, the receipt or issue column shows both parts. For
            ' example, qty 10 with free 2 shows "10+2".
            If row("free") <> 0 Then
                myDetailRow1.Cells("totrec").Value = IIf(row("FLAG") = "5", row("qty") & "+" & row("free"), "-")
                myDetailRow1.Cells("totisu").Value = IIf(row("FLAG") = "9", row("qty") & "+" & row("free"), "-")
            Else
                myDetailRow1.Cells("totrec").Value = IIf(row("FLAG") = "5", row("qty"), "-")
                myDetailRow1.Cells("totisu").Value = IIf(row("FLAG") = "9", row("qty"), "-")
            End If
            myDetailRow1.Cells("flag").Value = row("FLAG")
            myDetailRow1.Cells("flg").Value = row("FLG")
            myDetailRow1.Cells("srno").Value = row("misc1")
            myDetailRow1.Cells("amount").Value = row("rate_qty_dis")
            myDetailRow1.Cells("type").Value = row("type")
            ' Type codes become short labels. The receipt and issue tables differ only for "S"
            ' (S/R versus Sale) and "P" (Purc versus P/R). Unlisted codes give an empty label.
            If row("flag") = "5" Then
                myDetailRow1.Cells("dtype").Value = IIf(row("type") = "S", "S/R" _
                                                     , IIf(row("type") = "P", "Purc" _
                                                     , IIf(row("type") = "R", "S/R" _
                                                     , IIf(row("type") = "B", "P/R" _
                                                     , IIf(row("type") = "W", "S/RW" _
                                                     , IIf(row("type") = "Q", "P/RW" _
                                                     , IIf(row("type") = "O", "R/I" _
                                                     , IIf(row("type") = "C", "R/R" _
                                                     , IIf(row("type") = "L", "O/I" _
                                                     , IIf(row("type") = "D", "O/R", ""))))))))))
            Else
                myDetailRow1.Cells("dtype").Value = IIf(row("type") = "S", "Sale" _
                                                     , IIf(row("type") = "P", "P/R" _
                                                     , IIf(row("type") = "R", "S/R" _
                                                     , IIf(row("type") = "B", "P/R" _
                                                     , IIf(row("type") = "W", "S/RW" _
                                                     , IIf(row("type") = "Q", "P/RW" _
                                                     , IIf(row("type") = "O", "R/I" _
                                                     , IIf(row("type") = "C", "R/R" _
                                                     , IIf(row("type") = "L", "O/I" _
                                                     , IIf(row("type") = "D", "O/R", ""))))))))))
            End If
            myDetailRow1 = Nothing
            '-----------------------------------------------------------------------------

        Next
        ' The selection is restored near silEntryIndex. If the grid has exactly that many rows,
        ' the last row is selected. If it has more, row silEntryIndex is selected. If it has
        ' fewer, row 0 is selected. The scroll leaves up to three rows visible above the
        ' selection.
        If DGV.RowCount > 0 Then
            If DGV.Rows.Count = silEntryIndex Then
                DGV.CurrentCell = DGV.Rows(silEntryIndex - 1).Cells("colname")
                DGV.FirstDisplayedScrollingRowIndex = IIf(silEntryIndex > 3, silEntryIndex - 3, 0)
            ElseIf DGV.Rows.Count >= silEntryIndex Then
                DGV.CurrentCell = DGV.Rows(silEntryIndex).Cells("colname")
                DGV.FirstDisplayedScrollingRowIndex = IIf(silEntryIndex > 3, silEntryIndex - 3, 0)
            Else
                DGV.CurrentCell = DGV.Rows(0).Cells("colname")
            End If
            ' The handler is called directly so that everything depending on the current row is
            ' refreshed for the newly filled grid.
            DGV_SelectionChanged(DGV, New System.EventArgs)
            lblCount.Text = DGV.Rows.Count
        Else
            ' When nothing was loaded, a single placeholder row is added. Its colVoucher value
            ' "not" marks it as having no document behind it.
            DGV.Rows.Add()
            Dim myDetailRow1 As System.Windows.Forms.DataGridViewRow
            myDetailRow1 = DGV.Rows(DGV.Rows.Count - 1)
            myDetailRow1.Cells("colPcode1").Value = ""
            myDetailRow1.Cells("colDate").Value = ""
            myDetailRow1.Cells("colNo").Value = ""
            myDetailRow1.Cells("colName").Value = "Record Not Found"
            myDetailRow1.Cells("colVoucher").Value = "not"
        End If

        lblOpening.Text = Format(myOpe, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
        ' The sale label shows gross and net figures. For example, totSale1 30 and totSaleR1 10
        ' give "(30-10) =20.00" with DeciStock 2.
        lblTotalSale.Text = "(" & totSale1 & "-" & totSaleR1 & ") =" & Format(totSale1 - totSaleR1, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
        lblTotalPurchase.Text = "(" & totPur1 & "-" & purchaseReturn & ") =" & Format(totPur1 - purchaseReturn, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
        ' The closing balance is worked out from the totals, not from BAL: opening + (purchases -
        ' purchase returns) - (sales - sale returns). For example, 100 + (50 - 5) - (30 - 10) =
        ' 125.
        lblBalance.Text = Format(myOpe + (totPur1 - purchaseReturn) - (totSale1 - totSaleR1), "0." & New String("0", setupmodule.Setting.DeciStock))
        lblTitle.Text = myItemName

        ' Each "&" is doubled so the label shows a literal ampersand instead of treating it as a
        ' mnemonic marker.
        lblComp.Text = Replace(compname, "&", "&&") & IIf(compshort.Length > 0, " (" & compshort & ")", "")
        lblPeriod.Text = "From  " + Format(myFromDate, "dd-MM-yyyy") + " To " + Format(myToDate, "dd-MM-yyyy")
        ' The store label is shown only for a non-empty store name and is cleared otherwise.
        If myStoreName <> Nothing Then
            If myStoreName.Length > 0 Then
                lblStore.Text = "store : " + myStoreName
            Else
                lblStore.Text = ""
            End If
        Else
            lblStore.Text = ""
        End If
    End Sub

#End Region

End Class
