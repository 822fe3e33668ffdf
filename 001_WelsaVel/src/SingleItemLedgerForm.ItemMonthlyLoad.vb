' Builds a month-by-month stock movement summary for one item from the dispatch table and shows it
' in the grid. The form's filter fields shape a grouped OleDb query, and each returned row is
' merged into one row per month with purchase, purchase-return, sale and sale-return quantities. A
' running balance is then carried forward from the opening figure. The rows are written into the
' grid as plain decimals or as pack and unit pairs, the earlier selection is restored, and the
' footer labels get the totals. BAL is read from myOpe only after Get_Opening has run for the
' start date, and the footer labels read myOpe as well.
Imports System.Data.OleDb

Partial Public Class SingleItemLedgerForm
    Inherits Form

    ''' <summary>
    ''' levl is only stored in myLevel here. The query and the display read shared form fields such
    ''' as myItemCode, myItemPack, myPartyCode, myStore, myBatch, myTranType and silItemIndex, so
    ''' these must be set before the call.
    ''' </summary>
    Public Sub loadVoucherOf_Single_Item_Monthly(ByVal levl As Integer)
        lblSearch.Text = ""
        myLevel = levl
        ' The months are read over the ledger's period.
        myFromDateMonthly = myFromDate : myToDateMonthly = myToDate
        mySearchVariable = "lName"
        ' A missing mode becomes "no", which takes the default flag filter below. "group" changes
        ' the query and "dispatch" only changes the title.
        If meLoadForParty Is Nothing Then meLoadForParty = "no"
        align()
        Get_Opening(myFromDateMonthly)

        Dim cn As New OleDbConnection, cmd As OleDbCommand
        ' BAL is the running stock balance, starting from the opening figure and raised or lowered
        ' month by month below.
        BAL = myOpe
        Label10.Text = "Find Text Anywhere:<"
        'ALIGNMENT
        With DGV
            .Left = 5
            .Top = 100
            .Width = Me.Width
            .RowTemplate.Height = 28
            If meLoadForParty = "dispatch" Then
                lblTitle.Text = "DISPATCH SUMMARY"
            Else
                lblTitle.Text = myItemName
            End If
        End With
        'GET DATA ACCORDING TO GROUP
        cn.ConnectionString = connectionString
        ' The connection is opened before the Try, so the Finally closes it only once Open has
        ' succeeded. dt1 is fully filled before it closes.
        cn.Open()
        Dim dt1 As New DataTable
        Try
        cmd = New OleDbCommand
        cmd.Connection = cn
        ' The grouping covers flag, flg and Pack as well as the month. One month can therefore
        ' come back as several rows, and the merge loop below folds them together. Rows with flag
        ' '1' and rows whose mfritem is DELETE or CANCEL are left out.
        cmd.CommandText = "select D.code,D.flag,D.flg,sum(D.qty) as qty,sum(D.free) as free,D.Pack," & _
                          "month(d.date) as mthname,year(d.date) as yearname from dis as D " & _
                          "WHERE d.code=? and D.flag<>'1' " & _
                          "AND D.Date>=? AND D.Date<=? and d.mfritem<>'DELETE' and D.mfritem<>'CANCEL' "
        ' Appending String.Empty turns a Nothing store into "" before Trim. Store "Y" keeps only W
        ' and Q rows, which the loop books as sale returns and purchase returns.
        If Trim(myStore & String.Empty) = "Y" Then
            cmd.CommandText &= " and (d.flg='W' or d.flg='Q') "
        ElseIf meLoadForParty = "group" Then
            cmd.CommandText &= " AND (D.flg='G' or D.flg='R' or d.flg='W') "
        Else
            cmd.CommandText &= " AND D.flg<>'X' AND D.flg<>'V' and d.flg<>'W' and d.flg<>'Q' "
        End If


        ' OleDb binds ? placeholders by position, not by name. Parameters must be added in the
        ' same order as their ? marks: item, from date, to date, then the optional group or party,
        ' store, batch and transaction type. The flg clauses above add no placeholder, so they can
        ' be appended first.
        cmd.Parameters.AddWithValue("@ic", myItemCode)
        cmd.Parameters.AddWithValue("@df", myFromDateMonthly)
        cmd.Parameters.AddWithValue("@dt", myToDateMonthly)
        If meLoadForParty = "group" Then
            If Trim(myPartyCode & String.Empty).Length > 0 Then
                ' In group mode the party code is matched against items.gcode, so every item of
                ' that group is counted rather than one party's rows.
                cmd.CommandText &= " AND D.code in (select i.code from items as i where i.gcode=?) "
                cmd.Parameters.AddWithValue("@gc", myPartyCode)
            End If
        Else
            If Trim(myPartyCode & String.Empty).Length > 0 Then
                cmd.CommandText &= " AND D.codep=? "
                cmd.Parameters.AddWithValue("@pc", myPartyCode)
            End If
        End If

        ' In VB a string compared with Nothing is equal when it is "", so this tests for a
        ' non-empty store. Z and Y add no godown filter.
        If myStore <> Nothing AndAlso (myStore <> "Z" And myStore <> "Y") Then
            cmd.CommandText &= " and D.godwon =? "
            cmd.Parameters.AddWithValue("@st", myStore)
        End If
        ' The batch filter applies only when batch search is "yes" and a non-empty batch is set.
        If myBatchSearch <> Nothing Then
            If myBatchSearch = "yes" Then
                If myBatch <> Nothing Then
                    cmd.CommandText &= " and D.batch =? "
                    cmd.Parameters.AddWithValue("@batch", myBatch)
                End If
            End If
        End If

        If myTranType <> Nothing Then
            If myTranType <> String.Empty Then
                cmd.CommandText &= " and d.flag=?  "
                cmd.Parameters.AddWithValue("@tt", myTranType)
            End If
        End If
        ' Sorting by year, then month, means new month rows are created, and given serno values,
        ' in calendar order. The running balance below depends on that order.
        cmd.CommandText &= " group by D.code,D.flag,D.flg,D.Pack,month(d.date),year(d.date) " &
                            "ORDER BY year(d.date),month(d.datE),D.flag,flg"
        Dim dr As OleDbDataAdapter
        dr = New OleDbDataAdapter(cmd)
        dr.Fill(dt1)
        Finally
        cn.Close()
        End Try

        ' myDt is the shared result table. Quantity columns are strings, and every read goes
        ' through Val(... & String.Empty), so an unset cell counts as 0.
        myDt = New DataTable
        myDt.Columns.Add("serno", GetType(Double))
        myDt.Columns.Add("monthyear", GetType(String))
        myDt.Columns.Add("purch", GetType(String))
        myDt.Columns.Add("pr", GetType(String))
        myDt.Columns.Add("netpurch", GetType(String))
        myDt.Columns.Add("sale", GetType(String))
        myDt.Columns.Add("sr", GetType(String))
        myDt.Columns.Add("netsale", GetType(String))
        myDt.Columns.Add("balance", GetType(String))
        myDt.Columns.Add("month", GetType(String))
        myDt.Columns.Add("year", GetType(String))
        myDt.Columns.Add("pack", GetType(Double))

        Dim pur, sale As Double
        pur = 0 : sale = 0
        Dim pack As Double
        pack = 1
        Dim qtyy As Double = 0

        ' The opening row has serno 0 and is added only for a non-zero balance. It is kept out of
        ' the running-balance loop by its serno.
        If BAL <> 0 Then
            myDt.Rows.Add()
            With myDt.Rows(myDt.Rows.Count - 1)
                .Item("serno") = 0
                .Item("pack") = myItemPack
                .Item("monthyear") = "Opening " & Format(Convert.ToDateTime(myFromDateMonthly), "dd-MMM")
                ' StockInUnit "S" shows plain quantities with DeciStock decimals. Other modes
                ' split by pack when myItemPack is positive.
                If setting.StockInUnit = "S" Then
                    .Item("balance") = IIf(Val(BAL) = 0, "-", (Format(BAL, "0." & New String("0", setting.DeciStock))))
                Else
                    If myItemPack > 0 And setting.StockInUnit <> "S" Then
                        ' Only the integer part before the "." is kept. For example, BAL 30 with
                        ' myItemPack 12 gives "2.5", then "2". The non-B form shows "2 : 6" (30 −
                        ' 24) and the B form shows "2 : 30".
                        Dim h As String = BAL / myItemPack
                        h = Math.Round(Val(Split(h, ".")(0)), setting.DeciStock)
                        If setting.StockInUnit = "B" Then
                            .Item("balance") = IIf(Val(BAL) = 0, "-", Val(h) & " : " & Val(BAL) & "")
                        Else
                            .Item("balance") = IIf(Val(BAL) = 0, "-", Val(h) & " : " & Val(BAL) - Int(Val(h) * myItemPack) & "")
                        End If
                    Else
                        .Item("balance") = IIf(Val(BAL) = 0, "-", (Format(BAL, "0." & New String("0", setting.DeciStock))))
                    End If
                End If
            End With
        End If
        Dim k As Double = 1
        For Each drow As DataRow In dt1.Rows
            Dim flg As Boolean = False
            Dim rowsF() As DataRow
            rowsF = myDt.Select("monthyear='" & MonthName((drow.Item("mthname")), False) & " " & drow.Item("yearname") & "'")
            For Each r As DataRow In rowsF
                flg = True
                ' A blank or zero pack becomes 1. The month row keeps the pack of the last grouped
                ' row merged into it.
                If Val(drow.Item("pack") & String.Empty) > 0 Then
                    pack = Val(drow.Item("pack") & String.Empty)
                Else
                    pack = 1
                End If
                r.Item("pack") = pack


                ' Flag mapping: P and D add to purchases, G and L to sales, B and Q to purchase
                ' returns, R and W to sale returns. Free quantity is added to qty each time. For
                ' example, a month with P 10 + 2 free and B 3 gives purch 12 and pr 3. Other flags
                ' add nothing.
                If Trim(drow.Item("flg")) = "P" Or Trim(drow.Item("flg")) = "D" Then
                    qtyy = drow.Item("qty") + drow.Item("free")
                    r.Item("purch") = Val(r.Item("purch") & String.Empty) + qtyy
                ElseIf Trim(drow.Item("flg")) = "G" Or Trim(drow.Item("flg")) = "L" Then
                    qtyy = drow.Item("qty") + drow.Item("free")
                    r.Item("sale") = Val(r.Item("sale") & String.Empty) + qtyy
                ElseIf Trim(drow.Item("flg")) = "B" Or Trim(drow.Item("flg")) = "Q" Then
                    qtyy = drow.Item("qty") + drow.Item("free")
                    r.Item("pr") = Val(r.Item("pr") & String.Empty) + qtyy
                ElseIf Trim(drow.Item("flg")) = "R" Or Trim(drow.Item("flg")) = "W" Then
                    qtyy = drow.Item("qty") + drow.Item("free")
                    r.Item("sr") = Val(r.Item("sr") & String.Empty) + qtyy

                End If
            Next
            ' No row exists for this month yet, so one is created and filled using the same flag
            ' mapping as the merge branch.
            If Not flg Then
                myDt.Rows.Add()
                With myDt.Rows(myDt.Rows.Count - 1)
                    .Item("serno") = k
                    .Item("monthyear") = MonthName((drow.Item("mthname")), False) & " " & drow.Item("yearname")
                    .Item("month") = drow.Item("mthname")
                    .Item("year") = drow.Item("yearname")

                    If Val(drow.Item("pack") & String.Empty) > 0 Then
                        pack = Val(drow.Item("pack") & String.Empty)
                    Else
                        pack = 1
                    End If
                    .Item("pack") = pack

                    If Trim(drow.Item("flg")) = "P" Or Trim(drow.Item("flg")) = "D" Then
                        qtyy = drow.Item("qty") + drow.Item("free")
                        .Item("purch") = Val(.Item("purch") & String.Empty) + qtyy
                    ElseIf Trim(drow.Item("flg")) = "G" Or Trim(drow.Item("flg")) = "L" Then
                        qtyy = drow.Item("qty") + drow.Item("free")
                        .Item("sale") = Val(.Item("sale") & String.Empty) + qtyy
                    ElseIf Trim(drow.Item("flg")) = "B" Or Trim(drow.Item("flg")) = "Q" Then
                        qtyy = drow.Item("qty") + drow.Item("free")
                        .Item("pr") = Val(.Item("pr") & String.Empty) + qtyy
                    ElseIf Trim(drow.Item("flg")) = "R" Or Trim(drow.Item("flg")) = "W" Then
                        qtyy = drow.Item("qty") + drow.Item("free")
                        .Item("sr") = Val(.Item("sr") & String.Empty) + qtyy
                    End If
                End With
                ' k advances only when a new month row is created, so month rows are numbered 1,
                ' 2, 3 and so on.
                k += 1
            End If
        Next

        ' Derives the net columns and the running balance. For example, opening 30, purch 12, pr
        ' 3, sale 5 and sr 1 give netpurch 9, netsale 4 and balance 35. The next month then starts
        ' from 35. pur and sale collect the net totals for the footer.
        For Each r As DataRow In myDt.Select("serno<>0")
            r.Item("netpurch") = Val(r.Item("purch") & String.Empty) - Val(r.Item("pr") & String.Empty)
            r.Item("netsale") = Val(r.Item("sale") & String.Empty) - Val(r.Item("sr") & String.Empty)
            BAL = BAL + Val(r.Item("netpurch") & String.Empty) - Val(r.Item("netsale") & String.Empty)
            pur = pur + Val(r.Item("netpurch") & String.Empty)
            sale = sale + Val(r.Item("netsale") & String.Empty)
            r.Item("balance") = BAL
        Next


        Dim tmpDt As New DataView
        ' The view is sorted by serno, but only its count is used, to choose between filling the
        ' grid and the Not Found row. The fill loop walks myDt.Rows in the order rows were added.
        tmpDt = New DataView(myDt, "", "serno", DataViewRowState.CurrentRows)
        If tmpDt.Count > 0 Then
            DGV.DataSource = Nothing
            ' The grid is rebuilt from scratch each time. The last three columns carry each row's
            ' month number, year and serno alongside the displayed text.
            DGV.Columns.Clear()
            DGV.Columns.Add("colDate", "")
            DGV.Columns.Add("purch", "")
            DGV.Columns.Add("pr", "")
            DGV.Columns.Add("netpurch", "")
            DGV.Columns.Add("sale", "")
            DGV.Columns.Add("sr", "")
            DGV.Columns.Add("netsale", "")
            DGV.Columns.Add("balqty", "")
            DGV.Columns.Add("mth", "")
            DGV.Columns.Add("yr", "")
            DGV.Columns.Add("serno", "")

            MonthlyViewDesign()

            Dim str As String = String.Empty
            For Each rs As DataRow In myDt.Rows
                DGV.Rows.Add()

                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("colDate").Value = rs.Item("monthyear")

                    ' Month rows have a pack of at least 1. The opening row carries myItemPack,
                    ' which may be 0 and then falls to the plain-decimal branch.
                    pack = Val(rs.Item("pack") & String.Empty)

                    Dim purch As Double = Val(rs.Item("purch") & String.Empty)

                    Dim pr As Double = Val(rs.Item("pr") & String.Empty)

                    Dim netpurch As Double = Val(rs.Item("netpurch") & String.Empty)

                    Dim saleQty As Double = Val(rs.Item("sale") & String.Empty)

                    Dim sr As Double = Val(rs.Item("sr") & String.Empty)

                    Dim netsale As Double = Val(rs.Item("netsale") & String.Empty)

                    Dim balqty As Double = Val(rs.Item("balance") & String.Empty)

                    ' There are three display forms: plain decimals, pack count with total units
                    ' ("B"), and whole packs with leftover units. Any zero quantity shows "-".
                    If setting.StockInUnit <> "S" Then
                        If pack > 0 And setting.StockInUnit <> "S" Then
                            Dim k0 As Double = Math.Round(purch / pack, setting.DeciStock)
                            Dim k1 As Double = Math.Round(pr / pack, setting.DeciStock)
                            Dim k2 As Double = Math.Round(netpurch / pack, setting.DeciStock)
                            Dim k3 As Double = Math.Round(saleQty / pack, setting.DeciStock)
                            Dim k4 As Double = Math.Round(sr / pack, setting.DeciStock)
                            Dim k5 As Double = Math.Round(netsale / pack, setting.DeciStock)
                            Dim k6 As Double = Math.Round(balqty / pack, setting.DeciStock)
                            ' Pack counts are rounded to DeciStock places. For example, purch 25
                            ' with pack 12 and DeciStock 2 shows "2.08 : 25".
                            If setting.StockInUnit = "B" Then
                                .Cells("purch").Value = IIf(Val(purch) = 0, "-", Val(k0) & " : " & Val(purch) & "")
                                .Cells("pr").Value = IIf(Val(pr) = 0, "-", Val(k1) & " : " & Val(pr) & "")
                                .Cells("netpurch").Value = IIf(Val(netpurch) = 0, "-", Val(k2) & " : " & Val(netpurch) & "")
                                .Cells("sale").Value = IIf(Val(saleQty) = 0, "-", Val(k3) & " : " & Val(saleQty) & "")
                                .Cells("sr").Value = IIf(Val(sr) = 0, "-", Val(k4) & " : " & Val(sr) & "")
                                .Cells("netsale").Value = IIf(Val(netsale) = 0, "-", Val(k5) & " : " & Val(netsale) & "")
                                .Cells("balqty").Value = IIf(Val(balqty) = 0, "-", Val(k6) & " : " & Val(balqty) & "")
                            Else
                                ' Whole packs and leftover units. For example, purch 25 with pack
                                ' 12 gives Int(25/12) = 2 and 25 − 24 = 1, shown as "2 : 1".
                                .Cells("purch").Value = IIf(Val(purch) = 0, "-", Int(purch / pack) & " : " & Val(purch) - Int(Int(purch / pack) * pack) & "")
                                .Cells("pr").Value = IIf(Val(pr) = 0, "-", Int(pr / pack) & " : " & Val(pr) - Int(Int(pr / pack) * pack) & "")
                                .Cells("netpurch").Value = IIf(Val(netpurch) = 0, "-", Int(netpurch / pack) & " : " & Val(netpurch) - Int(Int(netpurch / pack) * pack) & "")
                                .Cells("sale").Value = IIf(Val(saleQty) = 0, "-", Int(saleQty / pack) & " : " & Val(saleQty) - Int(Int(saleQty / pack) * pack) & "")
                                .Cells("sr").Value = IIf(Val(sr) = 0, "-", Int(sr / pack) & " : " & Val(sr) - Int(Int(sr / pack) * pack) & "")
                                .Cells("netsale").Value = IIf(Val(netsale) = 0, "-", Int(netsale / pack) & " : " & Val(netsale) - Int(Int(netsale / pack) * pack) & "")
                                .Cells("balqty").Value = IIf(Val(balqty) = 0, "-", Int(balqty / pack) & " : " & Val(balqty) - Int(Int(balqty / pack) * pack) & "")
                            End If
                        Else
                            .Cells("purch").Value = IIf(Val(purch) = 0, "-", Format(purch, "0." & New String("0", setting.DeciStock)))
                            .Cells("pr").Value = IIf(Val(pr) = 0, "-", Format(pr, "0." & New String("0", setting.DeciStock)))
                            .Cells("netpurch").Value = IIf(Val(netpurch) = 0, "-", Format(netpurch, "0." & New String("0", setting.DeciStock)))
                            .Cells("sale").Value = IIf(Val(saleQty) = 0, "-", Format(saleQty, "0." & New String("0", setting.DeciStock)))
                            .Cells("sr").Value = IIf(Val(sr) = 0, "-", Format(sr, "0." & New String("0", setting.DeciStock)))
                            .Cells("netsale").Value = IIf(Val(netsale) = 0, "-", Format(netsale, "0." & New String("0", setting.DeciStock)))
                            .Cells("balqty").Value = IIf(Val(balqty) = 0, "-", Format(balqty, "0." & New String("0", setting.DeciStock)))
                        End If
                    Else
                        .Cells("purch").Value = IIf(Val(purch) = 0, "-", Format(purch, "0." & New String("0", setting.DeciStock)))
                        .Cells("pr").Value = IIf(Val(pr) = 0, "-", Format(pr, "0." & New String("0", setting.DeciStock)))
                        .Cells("netpurch").Value = IIf(Val(netpurch) = 0, "-", Format(netpurch, "0." & New String("0", setting.DeciStock)))
                        .Cells("sale").Value = IIf(Val(saleQty) = 0, "-", Format(saleQty, "0." & New String("0", setting.DeciStock)))
                        .Cells("sr").Value = IIf(Val(sr) = 0, "-", Format(sr, "0." & New String("0", setting.DeciStock)))
                        .Cells("netsale").Value = IIf(Val(netsale) = 0, "-", Format(netsale, "0." & New String("0", setting.DeciStock)))
                        .Cells("balqty").Value = IIf(Val(balqty) = 0, "-", Format(balqty, "0." & New String("0", setting.DeciStock)))
                    End If
                    .Cells("mth").Value = rs.Item("month")
                    .Cells("yr").Value = rs.Item("year")
                    .Cells("serno").Value = rs.Item("serno")
                End With
            Next

            ' Restores the earlier position held in silItemIndex. If the grid has exactly that
            ' many rows, the last row is selected. If it has more, the row at that index is
            ' selected; otherwise the first row is. Scrolling leaves three rows above when the
            ' index is over 3.
            If DGV.Rows.Count = silItemIndex Then
                DGV.CurrentCell = DGV.Rows(silItemIndex - 1).Cells("colDate")
                DGV.FirstDisplayedScrollingRowIndex = IIf(silItemIndex > 3, silItemIndex - 3, 0)
            ElseIf DGV.Rows.Count >= silItemIndex Then
                DGV.CurrentCell = DGV.Rows(silItemIndex).Cells("colDate")
                DGV.FirstDisplayedScrollingRowIndex = IIf(silItemIndex > 3, silItemIndex - 3, 0)
            Else
                DGV.CurrentCell = DGV.Rows(0).Cells("colDate")
            End If
            ' The selection handler is invoked directly, so whatever it updates follows the
            ' restored current row.
            DGV_SelectionChanged(DGV, New System.EventArgs)
            Label7.Text = "> " & DGV.Rows.Count
        Else

            ' With no rows, the same columns are built and a single "Not Found" row with blank
            ' cells is shown.
            DGV.Columns.Clear()
            DGV.Columns.Add("colDate", "")
            DGV.Columns.Add("purch", "")
            DGV.Columns.Add("pr", "")
            DGV.Columns.Add("netpurch", "")
            DGV.Columns.Add("sale", "")
            DGV.Columns.Add("sr", "")
            DGV.Columns.Add("netsale", "")
            DGV.Columns.Add("balqty", "")
            DGV.Columns.Add("mth", "")
            DGV.Columns.Add("yr", "")
            DGV.Columns.Add("serno", "")
            MonthlyViewDesign()
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("colDate").Value = "Not Found"
                .Cells("purch").Value = ""
                .Cells("pr").Value = ""
                .Cells("netpurch").Value = ""

                .Cells("sale").Value = ""
                .Cells("sr").Value = ""
                .Cells("netsale").Value = ""

                .Cells("balqty").Value = ""

                .Cells("mth").Value = ""
                .Cells("yr").Value = ""

                .Cells("serno").Value = ""


            End With
        End If

        ' The format pattern is "0." followed by DeciStock zeros, so DeciStock 2 gives "0.00".
        lblOpening.Text = Format(myOpe, "0." & New String("0", Val(setting.DeciStock)))
        lblTotalSale.Text = Format(sale, "0." & New String("0", Val(setting.DeciStock)))
        lblTotalPurchase.Text = Format(pur, "0." & New String("0", Val(setting.DeciStock)))
        ' The closing figure is myOpe plus net purchases minus net sales. This matches the last
        ' running balance, since each month adds netpurch − netsale.
        lblBalance.Text = Format(myOpe + pur - sale, "0." & New String("0", setting.DeciStock))

        ' The short company name is appended in parentheses only when it is non-empty.
        lblComp.Text = CompanyModule.compname & IIf(CompanyModule.compshort.Length > 0, " (" & CompanyModule.compshort & ")", "")

        lblPeriod.Text = "From  " & Format(myFromDate, "dd-MM-yyyy") _
                        & " To " & Format(myToDate, "dd-MM-yyyy")
        ' The store line is shown only for a non-empty store name and is cleared otherwise.
        If myStoreName <> Nothing Then
            If myStoreName.Length > 0 Then
                lblStore.Text = "store : " & myStoreName
            Else
                lblStore.Text = ""
            End If
        Else
            lblStore.Text = ""
        End If

    End Sub
End Class
