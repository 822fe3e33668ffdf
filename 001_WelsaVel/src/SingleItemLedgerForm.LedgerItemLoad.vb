' Builds the stock ledger for one item over a date range and shows it in the DGV grid.
' loadVoucherOf_Single_ledgerItem reads movement rows from the dis table, filtered by store, batch
' or optical power, party, transaction type and dispatch lists, into the shared myDt table. It
' then puts an opening-balance row first and walks the rows in date order, keeping a running
' balance in BAL and four totals that feed the summary labels. The meLoadForParty mode chooses the
' query shape, whether an opening is fetched, and whether names get gene1 text from mdis. If
' nothing matches, the grid gets a single placeholder row.
Imports System.Data.OleDb
Imports System.ComponentModel

Partial Public Class SingleItemLedgerForm
    Inherits Form

    ''' <summary>
    ''' Reads module-level state set before the call (myItemCode, myFromDate, myToDate, myStore,
    ''' myBatch, myPartyCode, meLoadForParty and others) and rewrites myDt, BAL and the grid.
    ''' </summary>
    Sub loadVoucherOf_Single_ledgerItem()
        lblSearch.Text = ""
        mySearchVariable = "colNo"
        Me.Label10.Text = "Find No.   :["

        ' Defaults a missing mode to "no", which is the only mode that later appends gene1 text
        ' from mdis to the names.
        If meLoadForParty Is Nothing Then
            meLoadForParty = "no"
        End If
        Call align()

        With DGV
            .Left = 5
            .Top = 100
            .Width = Me.Width
            .RowTemplate.Height = 28
        End With

        ' Get_Opening runs only in the plain ledger modes. In "yes", "dispatch", "items" and
        ' "group" modes, BAL starts from whatever myOpe already holds.
        If meLoadForParty <> "yes" And meLoadForParty <> "dispatch" And meLoadForParty <> "items" And meLoadForParty <> "group" Then
            Call Get_Opening(myFromDate)
        End If
        ' BAL is the running stock balance: the opening plus receipts minus issues, updated row by
        ' row in the loop below.
        BAL = myOpe
        tbal = 0
        Dim DEBIT As Double = 0
        Dim CREDIT As Double = 0
        Dim T_CREDIT As Double = 0
        Dim T_DEBIT As Double = 0

        Dim cm As New OleDbCommand
        Dim cn As New OleDbConnection(connectionString)
        cn.Open()
        Dim curqty As Double = 0
        Dim anPack As Double = 1
        Dim dtDisMasGene1 As New DataTable
        Try
        cm.Connection = cn
        ' Party and group modes join items, so the lname and city columns carry the item's bill
        ' name and packing. Other modes left join Ledgername for the party's name and city. Both
        ' queries select empty placeholder columns (colDebit, colCredit, balqty, totrec, totisu,
        ' colDate, dtype) so the loop can write display text into them.
        If meLoadForParty = "yes" Or meLoadForParty = "group" Then
            lblHedName.Text = "Product Description"
            lblHedBalance.Text = "Rate"
            cm.CommandText = "select d.unid,D.date,D.vcn,0 as serno,'' AS colDebit,'' as colCredit,'' as dtype," & _
                "'' as totrec,'' as totisu,'' as colDate, '' as balqty,D.code,D.flag,D.flg,D.qty,D.free,d.rate_qty_dis,D.voucher," & _
                "D.Batch,d.sph,d.cyl,d.axis,d.addd,D.exp,D.Challan,D.Cdate,D.mrp,D.rate,D.Pack,d.misc1,d.rem1,d.rem2,d.rem3,d.rem4," & _
                "d.rem5,d.rem6,d.rem7,d.rem8,i.billname as lname,i.packing as city from dis as D,items as i " & _
                "WHERE d.flg<>'X' and d.flg<>'V' and D.flag<>'1' AND D.code = " & myItemCode & " AND D.Date>=? AND D.Date<=? and i.code= D.code AND d.mfritem<>'DELETE' and D.mfritem<>'CANCEL' "
        Else
            cm.CommandText = "select '' as colDate,d.unid,d.godwon,D.vcn,L.lname,L.city,'' as dtype,'' AS colDebit,'' as colCredit," & _
                "'' as totrec,'' as totisu, '' as balqty,0 as serno,D.date,D.code,D.flag,D.flg,D.qty,D.free,d.rate_qty_dis,D.voucher,D.Batch," & _
                "d.sph,d.cyl,d.axis,d.addd,D.exp,D.Challan,D.Cdate,D.mrp,D.rate,D.Pack," & _
                "d.misc1,d.rem1,d.rem2,d.rem3,d.rem4,d.rem5,d.rem6,d.rem7,d.rem8 " & _
            "from dis as D left join Ledgername as L on L.id= D.codep " & _
            "WHERE d.flg<>'X' and d.flg<>'V' and D.flag<>'1' AND D.code = " & myItemCode & " AND D.Date>=? AND D.Date<=? AND d.mfritem<>'DELETE' and D.mfritem<>'CANCEL' "
        End If

        ' Store code "Y" restricts the ledger to flg W or Q rows; any other value leaves those
        ' rows out.
        If Trim(myStore & String.Empty) = "Y" Then
            cm.CommandText &= " and (d.flg='W' or d.flg='Q') "
        Else
            cm.CommandText &= " AND D.flg<>'X' AND D.flg<>'V' and d.flg<>'W' and d.flg<>'Q' "
        End If

        ' OleDb matches "?" markers by position, not by name. These two values fill the two date
        ' markers in the base query, and each later AddWithValue must follow the order in which
        ' its "?" is appended.
        cm.Parameters.AddWithValue("@df", myFromDate)
        cm.Parameters.AddWithValue("@dt", myToDate)
        ' A godown filter applies only to a real store code; empty, "Z" and "Y" skip it.
        If myStore <> vbNullString And myStore <> "Z" And myStore <> "Y" Then
            cm.CommandText &= " and D.godwon =? "
            cm.Parameters.AddWithValue("@godwon", myStore)
        End If
        If myBatchSearch <> vbNullString Then
            If myBatchSearch = "yes" Then
                ' For optical companies with OpticalPower on, each non-empty value among batch,
                ' sph, cyl, axis and add adds its own equality filter. Otherwise the batch alone
                ' must match exactly.
                If (InStr(CompanyModule.comptype, "OPTICAL") > 0) And setupmodule.Setting.OpticalPower = "Y" Then
                    If myBatch.Length > 0 Then
                        cm.CommandText &= " and D.batch=?  "
                        cm.Parameters.AddWithValue("@batch", myBatch & String.Empty)
                    End If
                    If mySph.Length > 0 Then
                        cm.CommandText &= " and D.sph=?  "
                        cm.Parameters.AddWithValue("@sph", mySph & String.Empty)
                    End If
                    If myCyl.Length > 0 Then
                        cm.CommandText &= " and D.cyl=?  "
                        cm.Parameters.AddWithValue("@cyl", myCyl & String.Empty)

                    End If
                    If myAxis.Length > 0 Then
                        cm.CommandText &= " and D.axis=?  "
                        cm.Parameters.AddWithValue("@axis", myAxis & String.Empty)

                    End If
                    If myAdd.Length > 0 Then

                        cm.CommandText &= " and D.addd=?  "
                        cm.Parameters.AddWithValue("@addd", myAdd & String.Empty)
                    End If
                Else
                    cm.CommandText &= " and D.batch =? "
                    cm.Parameters.AddWithValue("@batch", myBatch)
                End If
            End If
        End If
        ' Together with the block below, a party filter applies in "yes" mode and in every mode
        ' except "yes" and "group", so "group" never filters by party.
        If myPartyCode <> vbNullString And meLoadForParty = "yes" Then
            If myPartyCode <> String.Empty Then
                cm.CommandText &= " and d.codep=?  "
                cm.Parameters.AddWithValue("@codep", myPartyCode)
            End If
        End If
        If myPartyCode <> vbNullString And meLoadForParty <> "yes" And meLoadForParty <> "group" Then
            If myPartyCode <> String.Empty Then
                cm.CommandText &= " and d.codep=?  "
                cm.Parameters.AddWithValue("@codep", myPartyCode)
            End If
        End If

        If myTranType <> vbNullString Then
            If myTranType <> String.Empty Then
                cm.CommandText &= " and d.flag=?  "
                cm.Parameters.AddWithValue("@flag", myTranType)
            End If
        End If
        ' In dispatch mode, each non-empty code list from the report is inlined into an IN clause.
        ' The party, city, area and route lists all filter on codep; the MR list filters on d.mr.
        If meLoadForParty = "dispatch" Then
            If myPartyCodeListReport.Length > 0 Then
                cm.CommandText &= " and d.codep in (" & myPartyCodeListReport & ") "
            End If
            If myCityCodeListReport.Length > 0 Then
                cm.CommandText &= " and d.codep in (" & myCityCodeListReport & ") "
            End If
            If myAreaCodeListReport.Length > 0 Then
                cm.CommandText &= " and d.codep in (" & myAreaCodeListReport & ") "
            End If
            If myRoutCodeListReport.Length > 0 Then
                cm.CommandText &= " and d.codep in (" & myRoutCodeListReport & ") "
            End If
            If myMrCodeListReport.Length > 0 Then
                cm.CommandText &= " and d.mr in (" & myMrCodeListReport & ") "
            End If
        End If
        ' Sorting by year, month and day ignores any time part, then orders by flag, flg, voucher
        ' number and misc1. The serial numbers given in the loop follow this order, and so does
        ' the running balance.
        cm.CommandText &= " ORDER BY YEAR(D.date),MONTH(D.date),DAY(D.date),d.flag,D.flg,D.vcn,d.misc1"
        Dim da As New OleDbDataAdapter(cm)

        myDt = New DataTable
        da.Fill(myDt)

        ' The opening row is added only when the rounded balance is non-zero. It gets serno 1,
        ' while query rows come back with serno 0, which is how the later Select("serno<>1") calls
        ' skip it.
        BAL = Math.Round(BAL, setupmodule.Setting.DeciStock)
        If BAL <> 0 Then
            myDt.Rows.Add()
            With myDt.Rows(myDt.Rows.Count - 1)
                .Item("serno") = 1
                .Item("colDate") = Format(myFromDate, "dd-MMM")
                .Item("vcn") = "Opening"
                .Item("lName") = "Opening"
                .Item("city") = "Opening"
                .Item("dtype") = "Opening"
                If setupmodule.Setting.StockInUnit <> "S" Then
                    If myItemPack > 0 And setupmodule.Setting.StockInUnit <> "S" Then
                        ' Whole packs come from the integer part of BAL / pack. Example: BAL 25
                        ' with pack 12 gives 2.0833, kept as 2. Mode "B" shows "2 : 25"; other
                        ' non-"S" modes show the loose remainder, "2 : 1" (25 - 24).
                        Dim bTotalQty As String = BAL / myItemPack
                        bTotalQty = Math.Round(Val(Split(bTotalQty, ".")(0)), setupmodule.Setting.DeciStock)
                        If setupmodule.Setting.StockInUnit = "B" Then
                            .Item("balQty") = IIf(Val(BAL) = 0, "-", Val(bTotalQty) & " : " & Val(BAL) & "")
                        Else
                            .Item("balQty") = IIf(Val(BAL) = 0, "-", Val(bTotalQty) & " : " & (Val(BAL) - Int(Val(bTotalQty) * myItemPack)) & "")
                        End If
                    Else
                        .Item("balQty") = IIf(Val(BAL) = 0, "-", Format(BAL, "0." & New String("0", setupmodule.Setting.DeciStock)))
                    End If
                Else
                    .Item("balQty") = IIf(Val(BAL) = 0, "-", Format(BAL, "0." & New String("0", setupmodule.Setting.DeciStock)))
                End If
                .Item("code") = "0"
                .Item("Voucher") = "0"
                .Item("batch") = ""
                .Item("totRec") = ""
                .Item("totIsu") = ""
                .Item("flag") = "O"
                .Item("flg") = "O"
                .Item("Dtype") = "Open"
            End With
        End If
        ' Only mode "no" collects the distinct voucher numbers into a comma list seeded with "0".
        ' Wrapping both sides in commas stops 12 from matching inside 112, and the length check is
        ' true once any voucher is added.
        If meLoadForParty = "no" Then
            Dim vcn As String = "0"
            For Each rw As DataRow In myDt.Select("serno<>1")
                If InStr("," & vcn & ",", "," & rw("voucher") & ",") = 0 Then
                    vcn += "," & rw("voucher")
                End If
            Next
            If vcn.Length > 1 Then
                cm = New OleDbCommand
                cm.Connection = cn
                cm.CommandText = "select gene1,voucher,unid from mdis where voucher in(" & vcn & ") "
                Dim da2 As New OleDbDataAdapter(cm)
                da2.Fill(dtDisMasGene1)
            End If
        End If
        Finally
            cn.Close()
        End Try
        ' Data rows are numbered from 2 in query order so that sorting the view by serno puts the
        ' opening row (1) first.
        Dim serNo As Double = 2
        For Each r As DataRow In myDt.Select("serno<>1")
            r.Item("serno") = serNo
            ' A blank or non-positive pack counts as 1 for the pack split on this row.
            If Val(r.Item("pack") & String.Empty) > 0 Then
                anPack = Val(r.Item("pack") & String.Empty)
            Else
                anPack = 1
            End If
            If meLoadForParty = "no" Then
                ' Appends each non-empty gene1 from mdis whose voucher and unid match this row to
                ' the displayed name, in parentheses.
                For Each rw2 As DataRow In dtDisMasGene1.Select("voucher=" & r("voucher") & " and unid='" & r("unid") & "'", "")
                    If Trim(rw2.Item("gene1") & String.Empty).Length > 0 Then
                        r.Item("lname") += " (" & rw2.Item("gene1") & ")"
                    End If
                Next
            End If
            r.Item("colDate") = Format(Convert.ToDateTime(r.Item("Date")), "dd-MMM")
            ' Flag "5" rows are receipts: they raise BAL and show in colDebit. flg "R" adds to
            ' CREDIT; any other flg adds to T_DEBIT.
            If Trim(r.Item("flag")) = "5" Then
                curqty = r("qty") + r("free")
                If r.Item("flg") = "R" Then
                    CREDIT = CREDIT + r("qty") + r("free")
                Else
                    T_DEBIT = T_DEBIT + r("qty") + r("free")
                End If
                BAL = BAL + r("qty") + r("free")
                r.Item("colCredit") = "-"
                If setupmodule.Setting.StockInUnit <> "S" Then
                    If anPack > 0 And setupmodule.Setting.StockInUnit <> "S" Then
                        Dim anTotalQty2 As String = curqty / anPack
                        anTotalQty2 = Split(anTotalQty2, ".")(0)
                        If setupmodule.Setting.StockInUnit = "B" Then
                            r.Item("colDebit") = IIf(Val(curqty) = 0, "-", Val(anTotalQty2) & " : " & Val(curqty) & "")
                        Else
                            r.Item("colDebit") = IIf(Val(curqty) = 0, "-", Int(Val(anTotalQty2)) & " : " & (Val(curqty) - Int(Int(anTotalQty2) * anPack)) & "")
                        End If
                    Else
                        r.Item("colDebit") = IIf(Val(curqty) = 0, "-", Format(curqty, "0." & New String("0", setupmodule.Setting.DeciStock)))
                    End If
                Else
                    r.Item("colDebit") = IIf(Val(curqty) = 0, "-", Format(curqty, "0." & New String("0", setupmodule.Setting.DeciStock)))
                End If
            Else
                ' All other flags are issues: they lower BAL and show in colCredit. flg "B" adds
                ' to T_CREDIT; any other flg adds to DEBIT.
                curqty = r("qty") + r("free")
                r.Item("colDebit") = "-"
                If r.Item("flg") = "B" Then
                    T_CREDIT = T_CREDIT + r("qty") + r("free")
                Else
                    DEBIT = DEBIT + r("qty") + r("free")
                End If
                BAL = BAL - r("qty") - r("free")
                If setupmodule.Setting.StockInUnit <> "S" Then
                    If anPack > 0 And setupmodule.Setting.StockInUnit <> "S" Then
                        Dim anTotalQty2 As String = curqty / anPack
                        anTotalQty2 = Split(anTotalQty2, ".")(0)
                        If setupmodule.Setting.StockInUnit = "B" Then
                            r.Item("colCredit") = IIf(Val(curqty) = 0, "-", Val(anTotalQty2) & " : " & Val(curqty) & "")
                        Else
                            r.Item("colCredit") = IIf(Val(curqty) = 0, "-", Int(Val(anTotalQty2)) & " : " & (Val(curqty) - Int(Int(anTotalQty2) * anPack)) & "")
                        End If
                    Else
                        r.Item("colCredit") = IIf(Val(curqty) = 0, "-", Format(curqty, "0." & New String("0", setupmodule.Setting.DeciStock)))
                    End If
                Else
                    r.Item("colCredit") = IIf(Val(curqty) = 0, "-", Format(curqty, "0." & New String("0", setupmodule.Setting.DeciStock)))
                End If
            End If
            ' Rounding after every row keeps repeated additions from drifting past DeciStock
            ' places before the balance is formatted and compared with zero.
            BAL = Math.Round(BAL, setupmodule.Setting.DeciStock)
            ' In "yes" mode the balance column shows the row's rate instead, matching the "Rate"
            ' header set when the query was chosen.
            If meLoadForParty = "yes" Then
                r.Item("balQty") = Format((r.Item("rate")), "0." & New String("0", setupmodule.Setting.DeciStock))
            Else
                If setupmodule.Setting.StockInUnit <> "S" Then
                    If anPack > 0 And setupmodule.Setting.StockInUnit <> "S" Then
                        Dim anTotalQty2 As String = BAL / anPack
                        anTotalQty2 = Split(anTotalQty2, ".")(0)
                        If setupmodule.Setting.StockInUnit = "B" Then
                            r.Item("balQty") = IIf(Val(BAL) = 0, "-", Val(anTotalQty2) & " : " & Val(BAL) & "")
                        Else
                            r.Item("balQty") = IIf(Val(BAL) = 0, "-", Int(Val(anTotalQty2)) & " : " & (Val(BAL) - Int(Int(anTotalQty2) * anPack)) & "")
                        End If
                    Else
                        r.Item("balQty") = IIf(Val(BAL) = 0, "-", Format(BAL, "0." & New String("0", setupmodule.Setting.DeciStock)))
                    End If
                Else
                    r.Item("balQty") = IIf(Val(BAL) = 0, "-", Format(BAL, "0." & New String("0", setupmodule.Setting.DeciStock)))
                End If
            End If
            ' Only flag "5" fills totRec and only flag "9" fills totIsu; rows with any other flag
            ' show "-" in both. A non-zero free quantity is written as "qty+free".
            If r.Item("free") <> 0 Then
                r.Item("totRec") = IIf(r.Item("FLAG") = "5", r.Item("qty") & "+" & r.Item("free"), "-")
                r.Item("totIsu") = IIf(r.Item("FLAG") = "9", r.Item("qty") & "+" & r.Item("free"), "-")
            Else
                r.Item("totRec") = IIf(r.Item("FLAG") = "5", r.Item("qty"), "-")
                r.Item("totIsu") = IIf(r.Item("FLAG") = "9", r.Item("qty"), "-")
            End If
            ' A blank flg shows a message box with the row's voucher number, date and voucher so
            ' the row can be identified.
            Dim fl As String = Trim(r.Item("flg") & String.Empty)
            If fl.Length = 0 Then
                MsgBox(r.Item("VCN") & " " & r.Item("DATE") & " " & r.Item("voucher"))
            End If
            ' Turns flg into a short type label, with separate tables for receipts (flag "5") and
            ' all other flags. A flg not in the table gives an empty label.
            If Trim(r.Item("flag")) = "5" Then
                r.Item("Dtype") = IIf(fl = "R", "S/R", IIf(fl = "P", "Purc", IIf(fl = "R", "S/R", IIf(fl = "B", "P/R", IIf(fl = "W", "S/RW", IIf(fl = "Q", "P/RW", IIf(fl = "O", "R/I", IIf(fl = "C", "R/R", IIf(fl = "L", "O/I", IIf(fl = "D", "O/R", ""))))))))))
            Else
                r.Item("Dtype") = IIf(fl = "G", "Sale", IIf(fl = "P", "P/R", IIf(fl = "R", "S/R", IIf(fl = "B", "P/R", IIf(fl = "W", "S/RW", IIf(fl = "Q", "P/RW", IIf(fl = "O", "R/I", IIf(fl = "C", "R/R", IIf(fl = "L", "O/I", IIf(fl = "D", "O/R", ""))))))))))
            End If
            serNo += 1
        Next
        Dim dtv As DataView
        dtv = New DataView
        ' Sorting the view by serno puts the opening row (serno 1) first and the data rows after
        ' it in query order.
        dtv = New DataView(myDt, "", "serno", DataViewRowState.CurrentRows)
        If dtv.Count > 0 Then
            DGV.Columns.Clear()
            DGV.DataSource = dtv
            SetDefaultsControlStates()
            ' Restores the selection at silEntryIndex. If the grid has exactly that many rows, the
            ' last row is selected; if it has more, that row index is selected; otherwise row 0.
            ' Scrolling keeps up to three rows visible above the selection.
            If DGV.Rows.Count = silEntryIndex Then
                DGV.CurrentCell = DGV.Rows(silEntryIndex - 1).Cells("lname")
                DGV.FirstDisplayedScrollingRowIndex = IIf(silEntryIndex > 3, silEntryIndex - 3, 0)
            ElseIf DGV.Rows.Count >= silEntryIndex Then
                DGV.CurrentCell = DGV.Rows(silEntryIndex).Cells("lname")
                DGV.FirstDisplayedScrollingRowIndex = IIf(silEntryIndex > 3, silEntryIndex - 3, 0)
            Else
                DGV.CurrentCell = DGV.Rows(0).Cells("lname")
            End If
            ' Calling the handler directly refreshes whatever depends on the current row, since
            ' setting CurrentCell in code may not raise the event once the columns have been
            ' rebuilt.
            DGV_SelectionChanged(DGV, New EventArgs())
            Label7.Text = "> " & DGV.Rows.Count
        Else
            ' With no rows, the grid is rebuilt with unbound columns that use the same names as
            ' the bound ones. Code that reads cells by name still finds them, and the "not"
            ' voucher marks the placeholder row.
            DGV.Columns.Clear()
            DGV.Columns.Add("colDate", "")
            DGV.Columns.Add("vcn", "")
            DGV.Columns.Add("lname", "")
            DGV.Columns.Add("city", "")
            DGV.Columns.Add("dtype", "")
            DGV.Columns.Add("colDebit", "")
            DGV.Columns.Add("colCredit", "")
            DGV.Columns.Add("balqty", "")
            DGV.Columns.Add("totrec", "")
            DGV.Columns.Add("totisu", "")
            DGV.Columns.Add("totisu", "")
            DGV.Columns.Add("voucher", "")
            DGV.Columns.Add("flg", "")
            DGV.Columns.Add("flag", "")
            SetDefaultsControlStates()

            ' A DataGridView bound to a data source refuses direct Rows.Add, so the binding is
            ' cleared first.
            DGV.DataSource = Nothing
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("colDate").Value = ""
                .Cells("vcn").Value = ""
                .Cells("city").Value = ""
                .Cells("dtype").Value = ""
                .Cells("colDebit").Value = ""
                .Cells("colCredit").Value = ""
                .Cells("balqty").Value = ""
                .Cells("totrec").Value = ""
                .Cells("totisu").Value = ""
                .Cells("totisu").Value = ""
                .Cells("lname").Value = "Record Not Found"
                .Cells("voucher").Value = "not"
                .Cells("flg").Value = ""
                .Cells("flag").Value = ""
            End With
        End If
        ' The opening label uses myOpe rather than BAL, which by now holds the closing balance.
        lblOpening.Text = Format(myOpe, "0." & New String("0", Val(setupmodule.Setting.DeciStock)))
        ' Example: opening 10, a purchase of 20, a sale of 5 and a sale return of 2 give sale
        ' (5-2) = 3, purchase (20-0) = 20 and balance 10 + 20 - 3 = 27. That equals the running
        ' BAL after the same rows.
        lblTotalSale.Text = "(" & DEBIT & "-" & CREDIT & ") = " & (Format(DEBIT - CREDIT, "0." & New String("0", Val(setupmodule.Setting.DeciStock))))
        lblTotalPurchase.Text = "(" & T_DEBIT & "-" & T_CREDIT & ") = " & (Format(T_DEBIT - T_CREDIT, "0." & New String("0", Val(setupmodule.Setting.DeciStock))))
        lblBalance.Text = (Format(myOpe + (T_DEBIT - T_CREDIT) - (DEBIT - CREDIT), "0." & New String("0", setupmodule.Setting.DeciStock)))
        lblTitle.Text = myItemName
        ' Doubling "&" stops the label from treating it as an access-key marker, so the company
        ' name shows as written.
        lblComp.Text = Replace(compname, "&", "&&") & IIf(compshort.Length > 0, " (" & compshort & ")", "")
        lblPeriod.Text = "From  " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        ' A non-empty store name is shown and the method returns early; every other case clears
        ' the store label.
        If myStoreName <> vbNullString Then
            If myStoreName.Length > 0 Then
                lblStore.Text = "store : " & myStoreName
            Else
                lblStore.Text = ""
            End If
            Exit Sub

        End If
        lblStore.Text = ""

    End Sub

End Class
