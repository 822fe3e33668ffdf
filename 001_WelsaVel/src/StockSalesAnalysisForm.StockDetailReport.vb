' Builds a stock movement report for each item as a DataTable and then previews, prints or exports
' it. The item list comes from the items table, and each item's grouped transaction sums come from
' the dis table. The sums are spread into one column group per store, one row per item (or per
' batch), with opening, received, returned, issued and closing quantities and values. A dictionary
' keeps running totals for an optional final total row. The method then sets the page count and
' either hands the document to the print preview form, prints it, or calls Export_Stock_Detail_1,
' depending on pp and on how many store groups the report has.
Imports System.Data.OleDb
Partial Public Class StockSalesAnalysisForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp selects the output: "view" opens a preview and "print" prints directly, but only when the
    ''' report has a single store group. Any other combination goes to Export_Stock_Detail_1.
    ''' </summary>
    Sub Stock_Detail_1(ByVal pp As String)
        ' Pages are drawn by Stock_Detail_1_Print through the PrintPage handler attached below.
        ' That handler fires only once the preview control or Print() starts rendering.
        Dim p As New Printing.PrintDocument
        Dim selqry As String = String.Empty
        ' A store value of "Z" stands for all stores. Clearing it makes the store-list test below
        ' fail, so dt keeps its single "Z" group and the dis query gets no godwon filter.
        If myStore = "Z" Then
            myStore = String.Empty
        End If
        AddHandler p.PrintPage, AddressOf Me.Stock_Detail_1_Print
        Dim store As String
        ' dt holds one row per store column group in the report, and its "store" value becomes the
        ' suffix of every per-store column name. It starts as a single "Z" row with no name.
        dt = New DataTable
        dt.Columns.Add("store")
        dt.Columns.Add("name")
        dt.Rows.Add()
        dt.Rows(0)("store") = "Z"
        Dim I As Integer
        ' myStore is expected to be a comma-separated list of quoted codes, with myStoreCount
        ' entries. The default "Z" row is removed and replaced by one row per listed store.
        If myStore IsNot Nothing AndAlso myStore.Length > 0 And myStore <> "Z" Then
            dt.Rows.RemoveAt(0)
            For I = 0 To myStoreCount - 1
                dt.Rows.Add()
                ' Takes the text between the first pair of single quotes in the I-th list entry.
                ' For example, with myStore = "'01','02'" and I = 1, the entry is "'02'",
                ' splitting on the quote gives "", "02", "", and element 1 is "02".
                dt.Rows(I)("store") = Split(Split(myStore, ",")(I), "'")(1)
                dt.Rows(I)("name") = GetStoreName(dt.Rows(I)("store"))
            Next
        End If
        ' These form-level totals are set to zero at the start of every run so that nothing
        ' carries over from a previous report.
        opeQtot = 0
        opeQtot1 = 0
        opeQtot2 = 0
        opeVtot = 0
        recQtot = 0
        recQtot1 = 0
        recQtot2 = 0
        recVtot = 0
        recRQtot = 0
        recRQtot1 = 0
        recRQtot2 = 0
        recRVtot = 0
        isuQtot = 0
        isuQtot1 = 0
        isuQtot2 = 0
        isuVtot = 0
        isuRQtot = 0
        isuRQtot1 = 0
        isuRQtot2 = 0
        isuRVtot = 0
        balQtot = 0
        balQtot1 = 0
        balQtot2 = 0
        balVtot = 0
        ' The page count at the end divides the final row count by this figure.
        rowPerPage = 30
        ' repDt is the report itself. Rows are tagged "item" or "total" in indexon, tran records
        ' whether the row has movement ("YES") or not ("NO"), and the per-store columns are added
        ' in the loop below.
        repDt = New DataTable
        repDt.Columns.Add("indexon")
        repDt.Columns.Add("sno")
        repDt.Columns.Add("code")
        repDt.Columns.Add("name")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("mrp")
        repDt.Columns.Add("packing")
        repDt.Columns.Add("opening")
        repDt.Columns.Add("value")
        repDt.Columns.Add("tran")
        repDt.Columns.Add("pack")
        repDt.Columns.Add("packt")
        ' balSt has one running total per per-store column, keyed by the same column name. It
        ' feeds the "total" row appended at the end.
        Dim balSt As New Dictionary(Of String, Double)
        Dim dr As DataRow
        ' Each store adds 19 columns with the suffix "_" plus the store code: Q (quantity), F
        ' (free) and V (value) for opening, receipts, receipt returns, issues and issue returns,
        ' closing, plus unit. A store code listed twice makes Columns.Add throw here, because
        ' column names must be unique.
        For Each dr In dt.Rows
            repDt.Columns.Add("opeQ_" & dr("store"))
            repDt.Columns.Add("opeF_" & dr("store"))
            repDt.Columns.Add("opeV_" & dr("store"))
            repDt.Columns.Add("recQ_" & dr("store"))
            repDt.Columns.Add("recF_" & dr("store"))
            repDt.Columns.Add("recV_" & dr("store"))
            repDt.Columns.Add("recRQ_" & dr("store"))
            repDt.Columns.Add("recRF_" & dr("store"))
            repDt.Columns.Add("recRV_" & dr("store"))
            repDt.Columns.Add("isuQ_" & dr("store"))
            repDt.Columns.Add("isuF_" & dr("store"))
            repDt.Columns.Add("isuV_" & dr("store"))
            repDt.Columns.Add("isuRQ_" & dr("store"))
            repDt.Columns.Add("isuRF_" & dr("store"))
            repDt.Columns.Add("isuRV_" & dr("store"))
            repDt.Columns.Add("clsQ_" & dr("store"))
            repDt.Columns.Add("clsF_" & dr("store"))
            repDt.Columns.Add("clsV_" & dr("store"))
            repDt.Columns.Add("unit_" & dr("store"))

            ' Every key starts at zero so that the later += updates never hit a missing key for
            ' any store in dt.
            balSt.Add("opeQ_" & dr("store"), 0)
            balSt.Add("opeF_" & dr("store"), 0)
            balSt.Add("opeV_" & dr("store"), 0)
            balSt.Add("recQ_" & dr("store"), 0)
            balSt.Add("recF_" & dr("store"), 0)
            balSt.Add("recV_" & dr("store"), 0)
            balSt.Add("recRQ_" & dr("store"), 0)
            balSt.Add("recRF_" & dr("store"), 0)
            balSt.Add("recRV_" & dr("store"), 0)
            balSt.Add("isuQ_" & dr("store"), 0)
            balSt.Add("isuF_" & dr("store"), 0)
            balSt.Add("isuV_" & dr("store"), 0)
            balSt.Add("isuRQ_" & dr("store"), 0)
            balSt.Add("isuRF_" & dr("store"), 0)
            balSt.Add("isuRV_" & dr("store"), 0)
            balSt.Add("clsQ_" & dr("store"), 0)
            balSt.Add("clsF_" & dr("store"), 0)
            balSt.Add("clsV_" & dr("store"), 0)
            balSt.Add("unit_" & dr("store"), 0)
        Next

        ' These columns come after all the store groups, so their position depends on the number
        ' of stores.
        repDt.Columns.Add("batch")
        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("terHed")
        repDt.Columns.Add("tp")

        Dim dalCd As String = String.Empty
        Dim whCd As String
        Dim billdate As String = String.Empty
        Dim bt As String = String.Empty
        Dim opening As Double = 0
        totalPage = 0
        Dim rowNo As Integer = 1
        Dim da1 As OleDbDataAdapter
        Dim ds1 As DataSet
        ' The connection is opened before the Try, and the Finally closes it on every path that
        ' reaches the Try. An exception from a query or a date conversion still propagates to the
        ' caller after the close.
        Dim con1 As New OleDbConnection
        con1.ConnectionString = connectionString
        con1.Open()
        Try
        selqry = "select * from items "
        ' The group filter applies only when the company box reads "SELECTED" and myGroupCode
        ' holds a ready-made IN list. Otherwise every item is read.
        If txtCompany.Text = "SELECTED" Then
            If myGroupCode IsNot Nothing AndAlso myGroupCode.Length > 0 Then
                selqry &= " where gcode in (" & myGroupCode & ") "
            End If
        End If
        ' Items are ordered by billname, so report rows come out in billname order and batch rows
        ' stay directly under their item.
        selqry &= " order by billname "

        da1 = New OleDbDataAdapter(selqry, con1)
        ds1 = New DataSet
        da1.Fill(ds1, "items")
        Dim dr1 As DataRow
        Dim r As Integer
        For r = 0 To ds1.Tables("items").Rows.Count - 1
            dr1 = ds1.Tables("items").Rows(r)

            ' Each item starts with a new row marked tran "NO". A matching transaction or, in
            ' TRANSACTION+CLOSING mode, a non-zero closing turns it to "YES", which the row filter
            ' further down relies on.
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "item"
            ' rowNo advances only after an item qualifies for display. An item that is later
            ' dropped leaves its serial number to the next item, so the shown numbers stay
            ' consecutive.
            repDt.Rows(repDt.Rows.Count - 1)("sno") = rowNo
            repDt.Rows(repDt.Rows.Count - 1)("name") = dr1("name") & ""
            repDt.Rows(repDt.Rows.Count - 1)("billname") = dr1("billname")
            repDt.Rows(repDt.Rows.Count - 1)("packing") = dr1("packing")
            ' Appending an empty string turns a DBNull mrp into "", which Val reads as 0, so a
            ' missing MRP prints as 0.00.
            repDt.Rows(repDt.Rows.Count - 1)("mrp") = Format(Val(dr1("mrp") & String.Empty), "0.00")
            repDt.Rows(repDt.Rows.Count - 1)("terHEd") = dr1("terHed")
            repDt.Rows(repDt.Rows.Count - 1)("pack") = dr1("pack")
            repDt.Rows(repDt.Rows.Count - 1)("tran") = "NO"
            Dim idr As DataRow
            For Each idr In dt.Rows
                ' These per-store counters are form fields and are zeroed for each store of each
                ' item. The closing formula below reads them, so they must hold only this
                ' item-and-store's movements.
                opeQ = 0
                opeF = 0
                opeV = 0
                recQ = 0
                recF = 0
                recV = 0
                recRQ = 0
                recRF = 0
                recRV = 0
                isuQ = 0
                isuF = 0
                isuV = 0
                isuRQ = 0
                isuRF = 0
                isuRV = 0
                balQ = 0
                balF = 0
                balV = 0
                ' myStore is overwritten with the current store code. After the item loop it holds
                ' the code of the last store in dt, and the later "Z" column and row-total
                ' conditions test that value.
                myStore = idr("store")
                ' The opening quantity is taken as of repDateFrom for this item and store, while
                ' the transactions below use the dates typed in the date boxes.
                opening = GetOpening(dr1("code"), "", repDateFrom, myStore)
                Dim da2 As OleDbDataAdapter
                Dim ds2 As DataSet
                Dim cmd As OleDbCommand
                ' Quantities, free quantities and amounts are summed per flag/flg/pack
                ' combination, and also per batch in batch mode. Rows marked CANCEL or DELETE in
                ' mfritem, or with flg X or V, are left out.
                If txtBatch.Text = "YES" Then
                    selqry = "select sum(qty) as qt,sum(free) as fr,sum(rate_qty_dis) as amount,flag,flg,pack,batch from dis where code=" & dr1("code") & " and date>=? and date<=? and mfritem<>'CANCEL' and mfritem<>'DELETE' AND flg<>'X' and flg<>'V' "
                Else
                    selqry = "select sum(qty) as qt,sum(free) as fr,sum(rate_qty_dis) as amount,flag,flg,pack from dis where code=" & dr1("code") & " and date>=? and date<=? and mfritem<>'CANCEL' and mfritem<>'DELETE' AND flg<>'X' and flg<>'V' "
                End If
                ' In VB a String compared with Nothing is compared as an empty string, so this
                ' adds the godwon filter for any non-empty store code other than "Z".
                If myStore <> Nothing AndAlso myStore <> "Z" Then
                    selqry &= " and godwon =? "
                End If
                ' These list filters are inserted as given and combined with AND. If several of
                ' the area, route, party and city lists are set at once, a row must have a codep
                ' value found in every one of them.
                If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then
                    selqry &= " and mr in (" & myMrId & ") "
                End If
                If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
                    selqry &= " and codep in (" & myAreaCodeList & ") "
                End If
                If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
                    selqry &= " and codep in (" & myRoutCodeList & ") "
                End If
                If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
                    selqry &= " and codep in (" & myPartyCodeList & ") "
                End If
                If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then
                    selqry &= " and codep in (" & myCityCodeList & ") "
                End If
                If repNoFromTO IsNot Nothing AndAlso repNoFromTO.Length > 0 Then
                    selqry &= " and vcn in (" & repNoFromTO & ") "
                End If

                ' The GROUP BY must match the non-aggregated columns chosen above, so the batch
                ' column appears in both or in neither.
                If txtBatch.Text = "YES" Then
                    selqry &= " group by flag,flg,pack,batch "
                Else
                    selqry &= " group by flag,flg,pack "
                End If
                ' OleDb placeholders are positional, so the parameters must be added in the same
                ' order as the question marks: from-date, to-date, then the store when the godwon
                ' filter was added.
                cmd = New OleDbCommand
                cmd.Connection = con1
                cmd.CommandText = selqry
                ' Convert.ToDateTime throws a FormatException if the date box text cannot be
                ' parsed. That aborts the whole report after the connection is closed.
                cmd.Parameters.AddWithValue("@df", Convert.ToDateTime(txtDateFrom.Text))
                cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateTo.Text))
                If myStore <> Nothing AndAlso myStore <> "Z" Then
                    cmd.Parameters.AddWithValue("@gd", myStore)
                End If

                da2 = New OleDbDataAdapter(cmd)
                ds2 = New DataSet
                da2.Fill(ds2, "dis")
                ' The opening goes onto the current last row of repDt. In batch mode with several
                ' stores, that can be a batch row added for an earlier store.
                repDt.Rows(repDt.Rows.Count - 1)("opeQ_" & myStore) = opening
                repDt.Rows(repDt.Rows.Count - 1)("opeF_" & myStore) = 0
                ' The opening value is the opening quantity times the item's rateA. For example,
                ' opening 12 at rateA 25.5 gives 306.
                repDt.Rows(repDt.Rows.Count - 1)("opeV_" & myStore) = (opening * Val(dr1("rateA")))
                balSt("opeQ_" & myStore) += opening
                balSt("opeV_" & myStore) += (opening * Val(dr1("rateA")))
                ' When there are no transactions, the store still gets its closing figures below:
                ' closing equals opening and the rate stays 0.
                If ds2.Tables("dis").Rows.Count > 0 Then
                    Dim edr2 As DataRow
                    Dim selBt As String = String.Empty
                    Dim I1 As Integer = 0
                    Dim selstr As String
                    ' The grouped result can hold several rows for one batch, one per
                    ' flag/flg/pack combination. doneBatch ensures each batch is handled once, and
                    ' the Select below then collects all of that batch's rows in one pass.
                    Dim doneBatch As New List(Of String)
                    For Each edr2 In ds2.Tables("dis").Rows
                        selstr = String.Empty
                        If txtBatch.Text = "YES" Then
                            If doneBatch.Contains(edr2("batch") & String.Empty) Then Continue For
                            doneBatch.Add(edr2("batch") & String.Empty)
                            ' The first batch of an item reuses the item's own row, and each
                            ' further batch gets a new row. For example, with rows A(5,P), A(9,G),
                            ' B(5,P): A fills the item row from both A rows, the second A row is
                            ' skipped, and B opens a new row.
                            If selBt <> edr2("batch") And I1 = 1 Then
                                repDt.Rows.Add()
                            End If
                            I1 = 1
                            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "item"
                            repDt.Rows(repDt.Rows.Count - 1)("batch") = edr2("batch")
                            repDt.Rows(repDt.Rows.Count - 1)("packt") = edr2("pack")
                            ' The DataTable.Select filter picks every grouped row whose batch
                            ' equals the current one.
                            selstr = "batch='" & edr2("batch") & "' "

                            For Each edr As DataRow In ds2.Tables("dis").Select(selstr)
                                ' The flag/flg pair chooses the column set: 5/P goes to rec, 9/B
                                ' to recR, 9/G to isu and 5/R to isuR. Any other pair is not
                                ' counted anywhere.
                                If edr("flag") = "5" And edr("flg") = "P" Then
                                    ' Each quantity column includes the free quantity. For
                                    ' example, qt 10 and fr 2 adds 12 to recQ and 2 to recF, and
                                    ' the amount is added to recV as summed.
                                    repDt.Rows(repDt.Rows.Count - 1)("recQ_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recQ_" & myStore) & String.Empty) + Val(edr("qt")) + Val(edr("fr"))
                                    repDt.Rows(repDt.Rows.Count - 1)("recF_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recF_" & myStore) & String.Empty) + Val(edr("fr"))
                                    repDt.Rows(repDt.Rows.Count - 1)("recV_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recV_" & myStore) & String.Empty) + Val(edr("amount"))

                                    ' The same amounts go into the store's running totals for the
                                    ' total row, so the row and balSt stay in step.
                                    balSt("recQ_" & myStore) = balSt("recQ_" & myStore) + Val(edr("qt")) + Val(edr("fr"))
                                    balSt("recF_" & myStore) += Val(edr("fr"))
                                    balSt("recV_" & myStore) += Val(edr("amount"))

                                    repDt.Rows(repDt.Rows.Count - 1)("tran") = "YES"
                                    ' The store-level counters add up across all batch rows of
                                    ' this item and store, and the closing quantity uses these
                                    ' counters rather than any single row's columns.
                                    recQ = recQ + Val(edr("qt")) + Val(edr("fr"))
                                    recF += Val(edr("fr"))
                                    recV += Val(edr("amount"))
                                ElseIf edr("flag") = "9" And edr("flg") = "B" Then
                                    ' 9/B rows are summed into the recR columns, which the closing
                                    ' formula subtracts.
                                    repDt.Rows(repDt.Rows.Count - 1)("recRQ_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recRQ_" & myStore) & String.Empty) + Val(edr("qt")) + Val(edr("fr"))
                                    repDt.Rows(repDt.Rows.Count - 1)("recRF_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recRF_" & myStore) & String.Empty) + Val(edr("fr"))
                                    repDt.Rows(repDt.Rows.Count - 1)("recRV_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recRV_" & myStore) & String.Empty) + Val(edr("amount"))

                                    balSt("recRQ_" & myStore) = balSt("recRQ_" & myStore) + Val(edr("qt")) + Val(edr("fr"))
                                    balSt("recRF_" & myStore) += Val(edr("fr"))
                                    balSt("recRV_" & myStore) += Val(edr("amount"))

                                    repDt.Rows(repDt.Rows.Count - 1)("tran") = "YES"
                                    recRQ = recRQ + Val(edr("qt")) + Val(edr("fr"))
                                    recRF += Val(edr("fr"))
                                    recRV += Val(edr("amount"))
                                ElseIf edr("flag") = "9" And edr("flg") = "G" Then
                                    ' 9/G rows are summed into the isu columns, which the closing
                                    ' formula subtracts and whose value feeds the closing rate
                                    ' first.
                                    repDt.Rows(repDt.Rows.Count - 1)("isuQ_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuQ_" & myStore) & String.Empty) + Val(edr("qt")) + Val(edr("fr"))
                                    repDt.Rows(repDt.Rows.Count - 1)("isuF_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuF_" & myStore) & String.Empty) + Val(edr("fr"))
                                    repDt.Rows(repDt.Rows.Count - 1)("isuV_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuV_" & myStore) & String.Empty) + Val(edr("amount"))

                                    balSt("isuQ_" & myStore) = balSt("isuQ_" & myStore) + Val(edr("qt")) + Val(edr("fr"))
                                    balSt("isuF_" & myStore) += Val(edr("fr"))
                                    balSt("isuV_" & myStore) += Val(edr("amount"))

                                    repDt.Rows(repDt.Rows.Count - 1)("tran") = "YES"
                                    isuQ = isuQ + Val(edr("qt")) + Val(edr("fr"))
                                    isuF += Val(edr("fr"))
                                    isuV += Val(edr("amount"))
                                ElseIf edr("flag") = "5" And edr("flg") = "R" Then
                                    ' 5/R rows are summed into the isuR columns, which the closing
                                    ' formula adds back.
                                    repDt.Rows(repDt.Rows.Count - 1)("isuRQ_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuRQ_" & myStore) & String.Empty) + Val(edr("qt")) + Val(edr("fr"))
                                    repDt.Rows(repDt.Rows.Count - 1)("isuRF_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuRF_" & myStore) & String.Empty) + Val(edr("fr"))
                                    repDt.Rows(repDt.Rows.Count - 1)("isuRV_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuRV_" & myStore) & String.Empty) + Val(edr("amount"))

                                    balSt("isuRQ_" & myStore) = balSt("isuRQ_" & myStore) + Val(edr("qt")) + Val(edr("fr"))
                                    balSt("isuRF_" & myStore) += Val(edr("fr"))
                                    balSt("isuRV_" & myStore) += Val(edr("amount"))

                                    repDt.Rows(repDt.Rows.Count - 1)("tran") = "YES"
                                    isuRQ = isuRQ + Val(edr("qt")) + Val(edr("fr"))
                                    isuRF += Val(edr("fr"))
                                    isuRV += Val(edr("amount"))
                                End If
                            Next
                        Else
                            ' Without batches, every grouped row adds into the same item row. When
                            ' several pack values occur, packt keeps the pack of the last row
                            ' processed.
                            selstr = ""
                            repDt.Rows(repDt.Rows.Count - 1)("packt") = edr2("pack")
                            If edr2("flag") = "5" And edr2("flg") = "P" Then
                                repDt.Rows(repDt.Rows.Count - 1)("recQ_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recQ_" & myStore) & String.Empty) + Val(edr2("qt")) + Val(edr2("fr"))
                                repDt.Rows(repDt.Rows.Count - 1)("recF_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recF_" & myStore) & String.Empty) + Val(edr2("fr"))
                                repDt.Rows(repDt.Rows.Count - 1)("recV_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recV_" & myStore) & String.Empty) + Val(edr2("amount"))
                                balSt("recQ_" & myStore) = balSt("recQ_" & myStore) + Val(edr2("qt")) + Val(edr2("fr"))
                                balSt("recF_" & myStore) += Val(edr2("fr"))
                                balSt("recV_" & myStore) += Val(edr2("amount"))
                                repDt.Rows(repDt.Rows.Count - 1)("tran") = "YES"
                                recQ = recQ + Val(edr2("qt")) + Val(edr2("fr"))
                                recF += Val(edr2("fr"))
                                recV += Val(edr2("amount"))
                            ElseIf edr2("flag") = "9" And edr2("flg") = "B" Then
                                repDt.Rows(repDt.Rows.Count - 1)("recRQ_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recRQ_" & myStore) & String.Empty) + Val(edr2("qt")) + Val(edr2("fr"))
                                repDt.Rows(repDt.Rows.Count - 1)("recRF_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recRF_" & myStore) & String.Empty) + Val(edr2("fr"))
                                repDt.Rows(repDt.Rows.Count - 1)("recRV_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recRV_" & myStore) & String.Empty) + Val(edr2("amount"))
                                balSt("recRQ_" & myStore) = balSt("recRQ_" & myStore) + Val(edr2("qt")) + Val(edr2("fr"))
                                balSt("recRF_" & myStore) += Val(edr2("fr"))
                                balSt("recRV_" & myStore) += Val(edr2("amount"))
                                repDt.Rows(repDt.Rows.Count - 1)("tran") = "YES"
                                recRQ = recRQ + Val(edr2("qt")) + Val(edr2("fr"))
                                recRF += Val(edr2("fr"))
                                recRV += Val(edr2("amount"))
                            ElseIf edr2("flag") = "9" And edr2("flg") = "G" Then
                                repDt.Rows(repDt.Rows.Count - 1)("isuQ_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuQ_" & myStore) & String.Empty) + Val(edr2("qt")) + Val(edr2("fr"))
                                repDt.Rows(repDt.Rows.Count - 1)("isuF_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuF_" & myStore) & String.Empty) + Val(edr2("fr"))
                                repDt.Rows(repDt.Rows.Count - 1)("isuV_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuV_" & myStore) & String.Empty) + Val(edr2("amount"))
                                balSt("isuQ_" & myStore) = balSt("isuQ_" & myStore) + Val(edr2("qt")) + Val(edr2("fr"))
                                balSt("isuF_" & myStore) += Val(edr2("fr"))
                                balSt("isuV_" & myStore) += Val(edr2("amount"))
                                repDt.Rows(repDt.Rows.Count - 1)("tran") = "YES"
                                isuQ = isuQ + Val(edr2("qt")) + Val(edr2("fr"))
                                isuF += Val(edr2("fr"))
                                isuV += Val(edr2("amount"))
                            ElseIf edr2("flag") = "5" And edr2("flg") = "R" Then
                                repDt.Rows(repDt.Rows.Count - 1)("isuRQ_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuRQ_" & myStore) & String.Empty) + Val(edr2("qt")) + Val(edr2("fr"))
                                repDt.Rows(repDt.Rows.Count - 1)("isuRF_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuRF_" & myStore) & String.Empty) + Val(edr2("fr"))
                                repDt.Rows(repDt.Rows.Count - 1)("isuRV_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuRV_" & myStore) & String.Empty) + Val(edr2("amount"))
                                balSt("isuRQ_" & myStore) = balSt("isuRQ_" & myStore) + Val(edr2("qt")) + Val(edr2("fr"))
                                balSt("isuRF_" & myStore) += Val(edr2("fr"))
                                balSt("isuRV_" & myStore) += Val(edr2("amount"))
                                repDt.Rows(repDt.Rows.Count - 1)("tran") = "YES"
                                isuRQ = isuRQ + Val(edr2("qt")) + Val(edr2("fr"))
                                isuRF += Val(edr2("fr"))
                                isuRV += Val(edr2("amount"))
                            End If
                        End If
                        ' selBt holds the previous row's batch for the new-row test above.
                        If txtBatch.Text = "YES" Then
                            selBt = edr2("batch")
                        End If
                    Next
                End If
                ' The closing rate is an average taken from the current last row. It is the issue
                ' value divided by the issue quantity when the issue value is non-zero, otherwise
                ' the receipt value divided by the receipt quantity, otherwise 0.
                Dim rate As Double = 0
                If Val(repDt.Rows(repDt.Rows.Count - 1)("isuV_" & myStore).ToString) <> 0 Then
                    ' For example, isuV 300 with isuQ 3 gives a rate of 100.
                    rate = Val(Val(repDt.Rows(repDt.Rows.Count - 1)("isuV_" & myStore).ToString) / Val(repDt.Rows(repDt.Rows.Count - 1)("isuQ_" & myStore).ToString))
                ElseIf Val(repDt.Rows(repDt.Rows.Count - 1)("recV_" & myStore).ToString) <> 0 Then
                    rate = Val(Val(repDt.Rows(repDt.Rows.Count - 1)("recV_" & myStore).ToString) / Val(repDt.Rows(repDt.Rows.Count - 1)("recQ_" & myStore).ToString))
                End If
                ' Closing = opening + receipts + issue returns − receipt returns − issues. For
                ' example, opening 10, recQ 5, isuRQ 0, recRQ 1 and isuQ 3 give 11. At a rate of
                ' 100 the closing value is 1100.
                repDt.Rows(repDt.Rows.Count - 1)("clsQ_" & myStore) = (opening + recQ + isuRQ - recRQ - isuQ)
                repDt.Rows(repDt.Rows.Count - 1)("clsF_" & myStore) = 0
                repDt.Rows(repDt.Rows.Count - 1)("clsV_" & myStore) = ((opening + recQ + isuRQ - recRQ - isuQ) * rate)
                ' In this mode an item with no movement but a non-zero closing is still shown.
                If txtItems.Text = "TRANSACTION+CLOSING" And (opening + recQ + isuRQ - recRQ - isuQ) <> 0 Then
                    repDt.Rows(repDt.Rows.Count - 1)("tran") = "YES"
                End If
                ' The closing figures are read back from the row, so the totals match exactly what
                ' was written.
                balSt("clsQ_" & myStore) += Val(repDt.Rows(repDt.Rows.Count - 1)("clsQ_" & myStore))
                balSt("clsF_" & myStore) += Val(repDt.Rows(repDt.Rows.Count - 1)("clsF_" & myStore))
                balSt("clsV_" & myStore) += Val(repDt.Rows(repDt.Rows.Count - 1)("clsV_" & myStore))
            Next
            ' Only the last row is checked, which in batch mode is the final batch row of the
            ' item.
            If txtItems.Text = "ALL" OrElse repDt.Rows(repDt.Rows.Count - 1)("tran") & String.Empty = "YES" Then
                rowNo += 1
            End If
        Next

        ' The "Z" group gets 18 columns, with no unit column, and its own balSt keys. It is needed
        ' for the cross-store sums when specific stores are chosen. When dt already had the "Z"
        ' group, myStore ends as "Z" and nothing is added.
        If txtGodwon.Text <> "ALL" AndAlso myStore <> "Z" Then
            repDt.Columns.Add("opeQ_" & "Z")
            repDt.Columns.Add("opeF_" & "Z")
            repDt.Columns.Add("opeV_" & "Z")
            repDt.Columns.Add("recQ_" & "Z")
            repDt.Columns.Add("recF_" & "Z")
            repDt.Columns.Add("recV_" & "Z")
            repDt.Columns.Add("recRQ_" & "Z")
            repDt.Columns.Add("recRF_" & "Z")
            repDt.Columns.Add("recRV_" & "Z")
            repDt.Columns.Add("isuQ_" & "Z")
            repDt.Columns.Add("isuF_" & "Z")
            repDt.Columns.Add("isuV_" & "Z")
            repDt.Columns.Add("isuRQ_" & "Z")
            repDt.Columns.Add("isuRF_" & "Z")
            repDt.Columns.Add("isuRV_" & "Z")
            repDt.Columns.Add("clsQ_" & "Z")
            repDt.Columns.Add("clsF_" & "Z")
            repDt.Columns.Add("clsV_" & "Z")
            balSt.Add("opeQ_" & "Z", 0)
            balSt.Add("opeF_" & "Z", 0)
            balSt.Add("opeV_" & "Z", 0)
            balSt.Add("recQ_" & "Z", 0)
            balSt.Add("recF_" & "Z", 0)
            balSt.Add("recV_" & "Z", 0)
            balSt.Add("recRQ_" & "Z", 0)
            balSt.Add("recRF_" & "Z", 0)
            balSt.Add("recRV_" & "Z", 0)
            balSt.Add("isuQ_" & "Z", 0)
            balSt.Add("isuF_" & "Z", 0)
            balSt.Add("isuV_" & "Z", 0)
            balSt.Add("isuRQ_" & "Z", 0)
            balSt.Add("isuRF_" & "Z", 0)
            balSt.Add("isuRV_" & "Z", 0)
            balSt.Add("clsQ_" & "Z", 0)
            balSt.Add("clsF_" & "Z", 0)
            balSt.Add("clsV_" & "Z", 0)
        End If

        ' This pass runs only when something must be filtered or summed across stores. With both
        ' boxes on "ALL", repDt is left as built.
        If txtItems.Text <> "ALL" OrElse txtGodwon.Text <> "ALL" Then
            For J As Integer = 0 To repDt.Rows.Count - 1
                Try
                    Dim r1 As DataRow = repDt.Rows(J)
                    ' Rows never marked "YES" are dropped when the items mode is not "ALL".
                    If txtItems.Text <> "ALL" AndAlso r1("tran") = "NO" Then
                        repDt.Rows.RemoveAt(J)
                        ' Removing a row shifts the next row into index J, so J is stepped back to
                        ' examine that index again.
                        J -= 1
                    ElseIf myStore <> Nothing AndAlso myStore <> "Z" And txtGodwon.Text <> "ALL" Then
                        Dim dstr1 As DataRow
                        ' dt does not yet contain its "Z" row at this point, because it is
                        ' appended further down. This keeps the "Z" columns from being added into
                        ' themselves.
                        For Each dstr1 In dt.Rows
                            r1("opeQ_" & "Z") = Val("" & r1("opeQ_" & "Z")) + Val("" & r1("opeQ_" & dstr1("store")))
                            r1("opeF_" & "Z") = Val("" & r1("opeF_" & "Z")) + Val("" & r1("opeF_" & dstr1("store")))
                            r1("opeV_" & "Z") = Val("" & r1("opeV_" & "Z")) + Val("" & r1("opeV_" & dstr1("store")))
                            r1("recQ_" & "Z") = Val("" & r1("recQ_" & "Z")) + Val("" & r1("recQ_" & dstr1("store")))
                            r1("recF_" & "Z") = Val("" & r1("recF_" & "Z")) + Val("" & r1("recF_" & dstr1("store")))
                            r1("recV_" & "Z") = Val("" & r1("recV_" & "Z")) + Val("" & r1("recV_" & dstr1("store")))
                            r1("recRQ_" & "Z") = Val("" & r1("recRQ_" & "Z")) + Val("" & r1("recRQ_" & dstr1("store")))
                            r1("recRF_" & "Z") = Val("" & r1("recRF_" & "Z")) + Val("" & r1("recRF_" & dstr1("store")))
                            r1("recRV_" & "Z") = Val("" & r1("recRV_" & "Z")) + Val("" & r1("recRV_" & dstr1("store")))
                            r1("isuQ_" & "Z") = Val("" & r1("isuQ_" & "Z")) + Val("" & r1("isuQ_" & dstr1("store")))
                            r1("isuF_" & "Z") = Val("" & r1("isuF_" & "Z")) + Val("" & r1("isuF_" & dstr1("store")))
                            r1("isuV_" & "Z") = Val("" & r1("isuV_" & "Z")) + Val("" & r1("isuV_" & dstr1("store")))
                            r1("isuRQ_" & "Z") = Val("" & r1("isuRQ_" & "Z")) + Val("" & r1("isuRQ_" & dstr1("store")))
                            r1("isuRF_" & "Z") = Val("" & r1("isuRF_" & "Z")) + Val("" & r1("isuRF_" & dstr1("store")))
                            r1("isuRV_" & "Z") = Val("" & r1("isuRV_" & "Z")) + Val("" & r1("isuRV_" & dstr1("store")))
                            r1("clsQ_" & "Z") = Val("" & r1("clsQ_" & "Z")) + Val("" & r1("clsQ_" & dstr1("store")))
                            r1("clsF_" & "Z") = Val("" & r1("clsF_" & "Z")) + Val("" & r1("clsF_" & dstr1("store")))
                            r1("clsV_" & "Z") = Val("" & r1("clsV_" & "Z")) + Val("" & r1("clsV_" & dstr1("store")))
                        Next

                            ' The row's cross-store sums are then added to the "Z" running totals,
                            ' which end up in the total row's "Z" group.
                            balSt("opeQ_" & "Z") += Val(r1("opeQ_" & "Z"))
                            balSt("opeF_" & "Z") += Val(r1("opeF_" & "Z"))
                            balSt("opeV_" & "Z") += Val(r1("opeV_" & "Z"))
                            balSt("recQ_" & "Z") += Val(r1("recQ_" & "Z"))
                            balSt("recF_" & "Z") += Val(r1("recF_" & "Z"))
                            balSt("recV_" & "Z") += Val(r1("recV_" & "Z"))
                            balSt("recRQ_" & "Z") += Val(r1("recRQ_" & "Z"))
                            balSt("recRF_" & "Z") += Val(r1("recRF_" & "Z"))
                            balSt("recRV_" & "Z") += Val(r1("recRV_" & "Z"))
                            balSt("isuQ_" & "Z") += Val(r1("isuQ_" & "Z"))
                            balSt("isuF_" & "Z") += Val(r1("isuF_" & "Z"))
                            balSt("isuV_" & "Z") += Val(r1("isuV_" & "Z"))
                            balSt("isuRQ_" & "Z") += Val(r1("isuRQ_" & "Z"))
                            balSt("isuRF_" & "Z") += Val(r1("isuRF_" & "Z"))
                            balSt("isuRV_" & "Z") += Val(r1("isuRV_" & "Z"))
                            balSt("clsQ_" & "Z") += Val(r1("clsQ_" & "Z"))
                            balSt("clsF_" & "Z") += Val(r1("clsF_" & "Z"))
                            balSt("clsV_" & "Z") += Val(r1("clsV_" & "Z"))

                    End If
                Catch ex As Exception
                End Try
            Next
        End If

        ' A "total" row is added only when the store box is not "ALL". The "Z" group is appended
        ' to dt first so that the loop below also writes the selected-store totals.
        If txtGodwon.Text <> "ALL" Then
            dt.Rows.Add()
            dt.Rows(dt.Rows.Count - 1)("store") = "Z"
            dt.Rows(dt.Rows.Count - 1)("name") = "Selected Store Total"
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1)("indexon") = "total"
            ' Each store's balSt values are copied into its columns on the total row. Every store
            ' in dt needs its keys in balSt, or the lookup throws a KeyNotFoundException.
            For Each idr As DataRow In dt.Rows
                store = idr("store")
                repDt.Rows(repDt.Rows.Count - 1)("opeQ_" & store) = balSt("opeQ_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("opeF_" & store) = balSt("opeF_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("opeV_" & store) = balSt("opeV_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("recQ_" & store) = balSt("recQ_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("recF_" & store) = balSt("recF_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("recV_" & store) = balSt("recV_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("recRQ_" & store) = balSt("recRQ_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("recRF_" & store) = balSt("recRF_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("recRV_" & store) = balSt("recRV_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("isuQ_" & store) = balSt("isuQ_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("isuF_" & store) = balSt("isuF_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("isuV_" & store) = balSt("isuV_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("isuRQ_" & store) = balSt("isuRQ_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("isuRF_" & store) = balSt("isuRF_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("isuRV_" & store) = balSt("isuRV_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("clsQ_" & store) = balSt("clsQ_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("clsF_" & store) = balSt("clsF_" & store)
                repDt.Rows(repDt.Rows.Count - 1)("clsV_" & store) = balSt("clsV_" & store)
            Next
        End If

        Finally
            ' The connection closes whether the build finished or threw.
            con1.Close()
        End Try
        ' "/" is floating-point division in VB. The test below adds a page when the stored page
        ' count does not cover all rows; for example, if 75 rows are stored as 2 pages, 2 × 30 =
        ' 60 falls short of 75 and a third page is added.
        totalPage += repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage += 1
        End If
        ' The row and page cursors go back to 1 before the document is handed over, because
        ' rendering raises PrintPage events handled by Stock_Detail_1_Print.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            ' Preview and direct print are used only with exactly one store group. Reports with
            ' several groups, including any with the appended selected-store total group, are
            ' always exported.
            If pp = "view" And dt.Rows.Count = 1 Then
                p.DefaultPageSettings.Landscape = True
                ' The form is disabled while the preview form is shown. The preview receives this
                ' form and the from-date box as FromForm and FromFormFocus.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                ' Show returns at once, so the document is attached to the preview control right
                ' after the window opens.
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = Me.txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = p
            ElseIf pp = "print" And dt.Rows.Count = 1 Then
                p.DefaultPageSettings.Landscape = True
                p.Print()
            Else
                ' Export also handles the "view" and "print" requests when the report has more
                ' than one store group.
                Export_Stock_Detail_1()
            End If
        Else
            ' The message appears only when repDt ends up with no rows.
            MsgBox("No record found")
        End If
    End Sub
End Class
