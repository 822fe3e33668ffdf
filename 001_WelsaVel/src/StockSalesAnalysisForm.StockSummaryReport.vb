' Builds a stock summary per item and per store (opening, receipts, issues, closing, each as
' quantity, free quantity and value) from an OleDb database, then previews, prints or exports it.
' Stock_Summary first sets up the list of stores in dt and the report table repDt, with one set of
' suffixed columns per store. It then reads the filtered items and, for each store, the opening
' stock and the summed transactions in the date range. Running totals kept in DicTotalCalc feed an
' optional combined-store column set and a final total row. The form fields myStore, curRow,
' curPage and totalPage are overwritten here and read by the print and export routines.
Imports System.Data.OleDb
Partial Public Class StockSalesAnalysisForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp picks the output: "view" opens a print preview and "print" prints directly, both only
    ''' when dt holds a single store; every other case goes to one of the export routines.
    ''' </summary>
    Sub Stock_Summary(ByVal pp As String)
        Dim con As OleDbConnection = Nothing

        Try

            ' The PrintPage handler is attached before any data is built, so the document is ready
            ' when preview or Print is called at the end.
            Dim printDoc As New System.Drawing.Printing.PrintDocument
            Dim sql As String = String.Empty

            ' "Z" stands for all stores; clearing it makes the store-list branch below skip, so dt
            ' keeps only its default "Z" row.
            If myStore = "Z" Then
                myStore = String.Empty
            End If
            AddHandler printDoc.PrintPage, AddressOf Stock_Summary_Print

            ' dt lists the stores to report, with a code and a display name, and starts with a
            ' single "Z" row for the all-stores case.
            dt = New DataTable
            dt.Columns.Add("store")
            dt.Columns.Add("name")
            dt.Rows.Add()
            dt.Rows(0)("store") = "Z"
            Dim i As Integer
            ' Not binds looser than <=, so this reads as a non-empty store list that is not "Z";
            ' the default row is then replaced by one row per listed store.
            If myStore IsNot Nothing AndAlso Not myStore.Length <= 0 And myStore <> "Z" Then
                dt.Rows.RemoveAt(0)
                For i = 0 To myStoreCount - 1
                    dt.Rows.Add()
                    ' myStore holds quoted codes separated by commas, and myStoreCount must match
                    ' their number. For "'01','02'" with i = 1 the piece is "'02'", and splitting
                    ' on the quote gives "", "02", "", so element 1 is "02".
                    dt.Rows(i)("store") = Split(Split(myStore, ",")(i), "'")(1)
                    dt.Rows(i)("name") = GetStoreName(dt.Rows(i)("store"))
                Next
            End If

            ' Form-level grand totals are zeroed so each run starts fresh.
            opeQtot = 0 : opeQtot1 = 0 : opeQtot2 = 0 : opeVtot = 0
            recQtot = 0 : recQtot1 = 0 : recQtot2 = 0 : recVtot = 0
            isuQtot = 0 : isuQtot1 = 0 : isuQtot2 = 0 : isuVtot = 0
            balQtot = 0 : balQtot1 = 0 : balQtot2 = 0 : balVtot = 0

            ' "Qty & Value" rows are fitted 30 to a page; every other report type gets 45.
            If txtReportType.Text = "Qty & Value" Then rowPerPage = 30 Else rowPerPage = 45

            repDt = New DataTable
            repDt.Columns.Add("indexon")
            repDt.Columns.Add("sno")
            repDt.Columns.Add("code")
            repDt.Columns.Add("name")
            repDt.Columns.Add("billname")
            repDt.Columns.Add("categname")
            repDt.Columns.Add("mrp")
            repDt.Columns.Add("packing")
            repDt.Columns.Add("opening")
            repDt.Columns.Add("value")
            repDt.Columns.Add("tran")
            repDt.Columns.Add("pack")
            repDt.Columns.Add("packt")

            ' Keys equal the repDt column names, so the total row at the end can copy each sum
            ' straight into its matching column.
            Dim DicTotalCalc As New Dictionary(Of String, Double)
            For Each rows As DataRow In dt.Rows
                ' Each store gets its own thirteen columns with the store code as suffix, for
                ' example opeQ_01 and clsV_01 for store "01".
                repDt.Columns.Add("opeQ_" & rows("store"))
                repDt.Columns.Add("opeF_" & rows("store"))
                repDt.Columns.Add("opeV_" & rows("store"))
                repDt.Columns.Add("recQ_" & rows("store"))
                repDt.Columns.Add("recF_" & rows("store"))
                repDt.Columns.Add("recV_" & rows("store"))
                repDt.Columns.Add("isuQ_" & rows("store"))
                repDt.Columns.Add("isuF_" & rows("store"))
                repDt.Columns.Add("isuV_" & rows("store"))
                repDt.Columns.Add("clsQ_" & rows("store"))
                repDt.Columns.Add("clsF_" & rows("store"))
                repDt.Columns.Add("clsV_" & rows("store"))
                repDt.Columns.Add("unit_" & rows("store"))
                DicTotalCalc.Add("opeQ_" & rows("store"), 0)
                DicTotalCalc.Add("opeF_" & rows("store"), 0)
                DicTotalCalc.Add("opeV_" & rows("store"), 0)
                DicTotalCalc.Add("recQ_" & rows("store"), 0)
                DicTotalCalc.Add("recF_" & rows("store"), 0)
                DicTotalCalc.Add("recV_" & rows("store"), 0)
                DicTotalCalc.Add("isuQ_" & rows("store"), 0)
                DicTotalCalc.Add("isuF_" & rows("store"), 0)
                DicTotalCalc.Add("isuV_" & rows("store"), 0)
                DicTotalCalc.Add("clsQ_" & rows("store"), 0)
                DicTotalCalc.Add("clsF_" & rows("store"), 0)
                DicTotalCalc.Add("clsV_" & rows("store"), 0)
                DicTotalCalc.Add("unit_" & rows("store"), 0)

            Next
            ' The lens-style columns (batch, sph, cyl, axis, addi) follow the per-store block;
            ' terHed and tp close the column list.
            repDt.Columns.Add("batch")
            repDt.Columns.Add("sph")
            repDt.Columns.Add("cyl")
            repDt.Columns.Add("axis")
            repDt.Columns.Add("addi")
            repDt.Columns.Add("terHed")
            repDt.Columns.Add("tp")
            Dim tempStr As String = String.Empty
            Dim tempStr1 As String = String.Empty
            Dim tempStr2 As String = String.Empty
            ' Despite its name, totalAmount holds the opening quantity returned by GetOpening, not
            ' a money amount.
            Dim totalAmount As Double = 0
            totalPage = 0
            Dim slno As Integer = 0
            Dim cmd As OleDbCommand
            Dim ds As New DataSet
            Dim ds1 As DataSet
            Dim dv As OleDbDataAdapter

            con = New OleDbConnection
            con.ConnectionString = connectionString
            con.Open()
            ' Items whose bill name starts with "$$$" are left out; the left join brings in the
            ' group name when a GROUP entry exists for the item's gcode.
            sql = "select i.code,i.name,i.billname,i.packing,i.terhed,i.pack,i.gcode,i.gcode,i.gcode2,i.mrp,i.ratea,s.sname from items as i left join supportall as s on(s.code=i.gcode and s.sgcode='GROUP') where I.billname not like '$$$%' "
            ' myGroupCode is pasted in as a ready-made IN list, so it must already be formatted as
            ' SQL values.
            If txtCompany.Text = "SELECTED" Then
                If myGroupCode IsNot Nothing AndAlso Not myGroupCode.Length <= 0 Then
                    sql = sql & " and i.gcode in (" & myGroupCode & ") "
                End If
            End If
            If TxtCategary.Text = "SELECTED" Then
                If myCategCode IsNot Nothing AndAlso Not myCategCode.Length <= 0 Then
                    sql = sql & " and i.gcode2 in (" & myCategCode & ") "
                End If
            End If
            ' Ordering by bill name fixes the serial numbers given below.
            sql = sql & " order by billname "

            Dim da As OleDbDataAdapter = New OleDbDataAdapter(sql, con)
            da.Fill(ds, "items")
            ' Each item gets one report row, plus extra rows when batches are shown; the inner
            ' loop fills that item's columns for every store in dt.
            For i = 0 To ds.Tables("items").Rows.Count - 1
                Dim rr = ds.Tables("items").Rows(i)
                slno += 1
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("indexon") = "item"
                repDt.Rows(repDt.Rows.Count - 1)("sno") = slno
                repDt.Rows(repDt.Rows.Count - 1)("name") = rr("name") & ""
                repDt.Rows(repDt.Rows.Count - 1)("billname") = rr("billname")
                If TxtCategary.Text = "SELECTED" Then
                    ' If several CATEG entries match, the last one's name is kept.
                    Dim rows() As DataRow = dtSupportAll.Select("sgcode='CATEG' and code='" & rr("gcode2") & "' ")
                    For Each r As DataRow In rows
                        repDt.Rows(repDt.Rows.Count - 1)("categname") = r("sname")
                    Next
                End If
                repDt.Rows(repDt.Rows.Count - 1)("packing") = rr("packing")
                ' Val of an empty mrp gives 0, so a missing price prints as 0.00.
                repDt.Rows(repDt.Rows.Count - 1)("mrp") = Format(Val(rr("mrp") & String.Empty), "0.00")
                repDt.Rows(repDt.Rows.Count - 1)("terHEd") = rr("terHed")
                repDt.Rows(repDt.Rows.Count - 1)("pack") = (rr("pack"))
                ' tran starts as "NO" and is set to "YES" by any transaction, or by a non-zero
                ' closing in TRANSACTION+CLOSING mode; it drives the row filter further down.
                repDt.Rows(repDt.Rows.Count - 1)("tran") = "NO"
                For Each r As DataRow In dt.Rows

                    ' These per-store accumulators feed the closing quantity, so they must be
                    ' cleared before each store.
                    opeQ = 0
                    opeF = 0
                    opeV = 0
                    recQ = 0
                    recF = 0
                    recV = 0
                    isuQ = 0
                    isuF = 0
                    isuV = 0
                    balQ = 0
                    balF = 0
                    balV = 0
                    ' The shared myStore field is overwritten with the current store code. After
                    ' the loops it holds the last store in dt, and the checks after the loops read
                    ' that value.
                    myStore = r("store")
                    ' The opening quantity is taken at repDateFrom for this item and store.
                    totalAmount = GetOpening(rr("code"), "", repDateFrom, myStore)
                    If txtBatch.Text = "YES" Then
                        ' Sums quantity, free quantity and amount from dis for the item within the
                        ' date range, skipping cancelled or deleted lines and flg X, V, W and Q.
                        ' Results are grouped by flag and pack, and also by batch when batches are
                        ' shown.
                        sql = "select sum(qty) as qt,sum(free) as fr,sum(rate_qty_dis) as amount,flag,pack,batch from dis where code=" & rr("code") & " and date>=? and date<=? and mfritem<>'CANCEL' and mfritem<>'DELETE' AND flg<>'X' and flg<>'V' AND flg<>'W' and flg<>'Q' "
                    Else
                        sql = "select sum(qty) as qt,sum(free) as fr,sum(rate_qty_dis) as amount,flag,pack from dis where code=" & rr("code") & " and date>=? and date<=? and mfritem<>'CANCEL' and mfritem<>'DELETE' AND flg<>'X' and flg<>'V'  AND flg<>'W' and flg<>'Q' "
                    End If

                    ' In VB a string compared with Nothing is treated as empty, so an empty store
                    ' code adds no godown filter.
                    If myStore <> Nothing AndAlso myStore <> "Z" Then
                        sql = sql & " and godwon =? "
                    End If
                    ' Each list below is pasted in as an IN clause. The party-related lists all
                    ' test codep, so when several are set an entry must appear in every one of
                    ' them.
                    If myMrId IsNot Nothing AndAlso Not myMrId.Length <= 0 Then
                        sql = sql & " and mr in (" & myMrId & ") "
                    End If
                    If myAreaCodeList IsNot Nothing AndAlso Not myAreaCodeList.Length <= 0 Then
                        sql = sql & " and codep in (" & myAreaCodeList & ") "
                    End If
                    If myRoutCodeList IsNot Nothing AndAlso Not myRoutCodeList.Length <= 0 Then
                        sql = sql & " and codep in (" & myRoutCodeList & ") "
                    End If
                    If myPartyCodeList IsNot Nothing AndAlso Not myPartyCodeList.Length <= 0 Then
                        sql = sql & " and codep in (" & myPartyCodeList & ") "
                    End If
                    If myCityCodeList IsNot Nothing AndAlso Not myCityCodeList.Length <= 0 Then
                        sql = sql & " and codep in (" & myCityCodeList & ") "
                    End If

                    If repNoFromTO IsNot Nothing AndAlso Not repNoFromTO.Length <= 0 Then
                        sql = sql & " and vcn in (" & repNoFromTO & ") "
                    End If
                    ' The GROUP BY has to follow every WHERE condition, so it is appended last.
                    If txtBatch.Text = "YES" Then
                        sql = sql & " group by flag,pack,batch "
                    Else
                        sql = sql & " group by flag,pack "
                    End If
                    cmd = New OleDbCommand
                    cmd.Connection = con
                    cmd.CommandText = sql
                    ' OleDb binds ? placeholders by position, so the dates must be added first and
                    ' in this order, matching date>=? then date<=?.
                    cmd.Parameters.AddWithValue("@df", Convert.ToDateTime(txtDateFrom.Text))
                    cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateTo.Text))
                    ' This uses the same test as the godwon =? clause, so the parameter count
                    ' always equals the placeholder count.
                    If myStore <> Nothing AndAlso myStore <> "Z" Then
                        cmd.Parameters.AddWithValue("@godwon", myStore)
                    End If
                    dv = New OleDbDataAdapter(cmd)
                    ds1 = New DataSet
                    dv.Fill(ds1, "dis")

                    ' Opening values go into the most recently added report row. Opening value is
                    ' quantity times rateA, for example 40 × 12.5 = 500.
                    repDt.Rows(repDt.Rows.Count - 1)("opeQ_" & myStore) = totalAmount
                    repDt.Rows(repDt.Rows.Count - 1)("opeF_" & myStore) = 0
                    repDt.Rows(repDt.Rows.Count - 1)("opeV_" & myStore) = totalAmount * Val(rr("rateA"))
                    DicTotalCalc("opeQ_" & myStore) = DicTotalCalc("opeQ_" & myStore) + totalAmount
                    DicTotalCalc("opeV_" & myStore) = DicTotalCalc("opeV_" & myStore) + totalAmount * Val(rr("rateA"))

                    ' No rows means no movement in the range, and the closing then equals the
                    ' opening.
                    If ds1.Tables("dis").Rows.Count > 0 Then

                        Dim batchVal As String = String.Empty
                        Dim tt As Integer = 0
                        Dim doneBatch As New List(Of String)
                        For Each rr1 As DataRow In ds1.Tables("dis").Rows
                            Dim tempCond As String = String.Empty
                            If txtBatch.Text = "YES" Then
                                ' The grouped result repeats a batch once per flag and pack.
                                ' doneBatch makes each batch handled only once, and the Select
                                ' below gathers all of its rows.
                                If doneBatch.Contains(rr1("batch") & String.Empty) Then Continue For
                                doneBatch.Add(rr1("batch") & String.Empty)
                                ' The first batch shares the item's own row; each later, different
                                ' batch gets a new row marked "item" but with no serial number or
                                ' name.
                                If batchVal <> rr1("batch") And tt = 1 Then
                                    repDt.Rows.Add()
                                End If
                                tt = 1
                                repDt.Rows(repDt.Rows.Count - 1)("indexon") = "item"
                                repDt.Rows(repDt.Rows.Count - 1)("batch") = rr1("batch")
                                repDt.Rows(repDt.Rows.Count - 1)("packt") = rr1("pack")
                                tempCond = "batch='" & rr1("batch") & "'"
                                For Each r2 As DataRow In ds1.Tables("dis").Select(tempCond)
                                    ' Flag "5" counts as a receipt and any other flag as an issue.
                                    ' Both quantities include the free quantity, which is also
                                    ' tracked on its own in the F column.
                                    If r2("flag") = "5" Then
                                        ' Val of an empty cell gives 0, so the first addition to a
                                        ' fresh column starts from zero.
                                        repDt.Rows(repDt.Rows.Count - 1)("recQ_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recQ_" & myStore) & String.Empty) + Val(r2("qt")) + Val(r2("fr"))
                                        repDt.Rows(repDt.Rows.Count - 1)("recF_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recF_" & myStore) & String.Empty) + Val(r2("fr"))
                                        repDt.Rows(repDt.Rows.Count - 1)("recV_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recV_" & myStore) & String.Empty) + Val(r2("amount"))
                                        DicTotalCalc("recQ_" & myStore) = DicTotalCalc("recQ_" & myStore) + Val(r2("qt")) + Val(r2("fr"))
                                        DicTotalCalc("recF_" & myStore) = DicTotalCalc("recF_" & myStore) + Val(r2("fr"))
                                        DicTotalCalc("recV_" & myStore) = DicTotalCalc("recV_" & myStore) + Val(r2("amount"))
                                        repDt.Rows(repDt.Rows.Count - 1)("tran") = "YES"
                                        recQ = recQ + Val(r2("qt")) + Val(r2("fr"))
                                        recF = recF + Val(r2("fr"))
                                        recV = recV + Val(r2("amount"))

                                    Else
                                        repDt.Rows(repDt.Rows.Count - 1)("isuQ_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuQ_" & myStore) & String.Empty) + Val(r2("qt")) + Val(r2("fr"))
                                        repDt.Rows(repDt.Rows.Count - 1)("isuF_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuF_" & myStore) & String.Empty) + Val(r2("fr"))
                                        repDt.Rows(repDt.Rows.Count - 1)("isuV_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuV_" & myStore) & String.Empty) + Val(r2("amount"))
                                        DicTotalCalc("isuQ_" & myStore) = DicTotalCalc("isuQ_" & myStore) + Val(r2("qt")) + Val(r2("fr"))
                                        DicTotalCalc("isuF_" & myStore) = DicTotalCalc("isuF_" & myStore) + Val(r2("fr"))
                                        DicTotalCalc("isuV_" & myStore) = DicTotalCalc("isuV_" & myStore) + Val(r2("amount"))

                                        repDt.Rows(repDt.Rows.Count - 1)("tran") = "YES"
                                        isuQ = isuQ + Val(r2("qt")) + Val(r2("fr"))
                                        isuF = isuF + Val(r2("fr"))
                                        isuV = isuV + Val(r2("amount"))
                                    End If
                                Next
                            Else
                                ' Without batches every grouped row adds into the same item row,
                                ' so flags and packs for one store are summed together.
                                tempCond = ""
                                repDt.Rows(repDt.Rows.Count - 1)("packt") = rr1("pack")
                                If rr1("flag") = "5" Then
                                    repDt.Rows(repDt.Rows.Count - 1)("recQ_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recQ_" & myStore) & String.Empty) + Val(rr1("qt")) + Val(rr1("fr"))
                                    repDt.Rows(repDt.Rows.Count - 1)("recF_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recF_" & myStore) & String.Empty) + Val(rr1("fr"))
                                    repDt.Rows(repDt.Rows.Count - 1)("recV_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("recV_" & myStore) & String.Empty) + Val(rr1("amount"))

                                    DicTotalCalc("recQ_" & myStore) = DicTotalCalc("recQ_" & myStore) + Val(rr1("qt")) + Val(rr1("fr"))
                                    DicTotalCalc("recF_" & myStore) = DicTotalCalc("recF_" & myStore) + Val(rr1("fr"))
                                    DicTotalCalc("recV_" & myStore) = DicTotalCalc("recV_" & myStore) + Val(rr1("amount"))

                                    repDt.Rows(repDt.Rows.Count - 1)("tran") = "YES"
                                    recQ = recQ + Val(rr1("qt")) + Val(rr1("fr"))
                                    recF = recF + Val(rr1("fr"))
                                    recV = recV + Val(rr1("amount"))

                                Else
                                    repDt.Rows(repDt.Rows.Count - 1)("isuQ_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuQ_" & myStore) & String.Empty) + Val(rr1("qt")) + Val(rr1("fr"))
                                    repDt.Rows(repDt.Rows.Count - 1)("isuF_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuF_" & myStore) & String.Empty) + Val(rr1("fr"))
                                    repDt.Rows(repDt.Rows.Count - 1)("isuV_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1)("isuV_" & myStore) & String.Empty) + Val(rr1("amount"))

                                    DicTotalCalc("isuQ_" & myStore) = DicTotalCalc("isuQ_" & myStore) + Val(rr1("qt")) + Val(rr1("fr"))
                                    DicTotalCalc("isuF_" & myStore) = DicTotalCalc("isuF_" & myStore) + Val(rr1("fr"))
                                    DicTotalCalc("isuV_" & myStore) = DicTotalCalc("isuV_" & myStore) + Val(rr1("amount"))
                                    repDt.Rows(repDt.Rows.Count - 1)("tran") = "YES"
                                    isuQ = isuQ + Val(rr1("qt")) + Val(rr1("fr"))
                                    isuF = isuF + Val(rr1("fr"))
                                    isuV = isuV + Val(rr1("amount"))

                                End If
                            End If

                            ' batchVal remembers the batch just handled, so the next one can be
                            ' compared with it.
                            If txtBatch.Text = "YES" Then batchVal = rr1("batch")

                        Next
                    End If
                    ' Closing rate is rateA when A-Rate is chosen. Otherwise it is the average
                    ' issue rate, then the average receipt rate, and 0 when neither has value. For
                    ' example, issues worth 500 over 50 units give 10.
                    Dim classvalue As Double = 0
                    If txtClsValue.Text = "A-Rate" Then
                        classvalue = Val(rr("rateA"))
                    ElseIf Val(repDt.Rows(repDt.Rows.Count - 1)("isuV_" & myStore).ToString) <> 0 Then
                        classvalue = Val(Val(repDt.Rows(repDt.Rows.Count - 1)("isuV_" & myStore).ToString) / Val(repDt.Rows(repDt.Rows.Count - 1)("isuQ_" & myStore).ToString))
                    ElseIf Val(repDt.Rows(repDt.Rows.Count - 1)("recV_" & myStore).ToString) <> 0 Then
                        classvalue = Val(Val(repDt.Rows(repDt.Rows.Count - 1)("recV_" & myStore).ToString) / Val(repDt.Rows(repDt.Rows.Count - 1)("recQ_" & myStore).ToString))
                    End If
                    ' Closing quantity is opening plus receipts minus issues, free quantities
                    ' included: 100 + 20 - 30 = 90. With a rate of 10 that closing is valued at
                    ' 900.
                    repDt.Rows(repDt.Rows.Count - 1)("clsQ_" & myStore) = totalAmount + recQ - isuQ
                    repDt.Rows(repDt.Rows.Count - 1)("clsF_" & myStore) = 0
                    repDt.Rows(repDt.Rows.Count - 1)("clsV_" & myStore) = (totalAmount + recQ - isuQ) * classvalue
                    ' In TRANSACTION+CLOSING mode an item with no movement is still kept if its
                    ' closing quantity is not zero.
                    If txtItems.Text = "TRANSACTION+CLOSING" And (totalAmount + recQ - isuQ) <> 0 Then repDt.Rows(repDt.Rows.Count - 1)("tran") = "YES"

                    ' The closing sums are read back from the row just written, so they match what
                    ' the report shows.
                    DicTotalCalc("clsQ_" & myStore) = DicTotalCalc("clsQ_" & myStore) + Val(repDt.Rows(repDt.Rows.Count - 1)("clsQ_" & myStore))
                    DicTotalCalc("clsF_" & myStore) = DicTotalCalc("clsF_" & myStore) + Val(repDt.Rows(repDt.Rows.Count - 1)("clsF_" & myStore))
                    DicTotalCalc("clsV_" & myStore) = DicTotalCalc("clsV_" & myStore) + Val(repDt.Rows(repDt.Rows.Count - 1)("clsV_" & myStore))

                Next
            Next

            ' myStore here is the last store processed. When a store selection is active, the "Z"
            ' column set and its total keys are added to hold the combined-store figures.
            If txtGodwon.Text <> "ALL" AndAlso myStore <> "Z" Then
                repDt.Columns.Add("opeQ_Z")
                repDt.Columns.Add("opeF_Z")
                repDt.Columns.Add("opeV_Z")
                repDt.Columns.Add("recQ_Z")
                repDt.Columns.Add("recF_Z")
                repDt.Columns.Add("recV_Z")
                repDt.Columns.Add("isuQ_Z")
                repDt.Columns.Add("isuF_Z")
                repDt.Columns.Add("isuV_Z")
                repDt.Columns.Add("clsQ_Z")
                repDt.Columns.Add("clsF_Z")
                repDt.Columns.Add("clsV_Z")

                DicTotalCalc.Add("opeQ_Z", 0)
                DicTotalCalc.Add("opeF_Z", 0)
                DicTotalCalc.Add("opeV_Z", 0)
                DicTotalCalc.Add("recQ_Z", 0)
                DicTotalCalc.Add("recF_Z", 0)
                DicTotalCalc.Add("recV_Z", 0)
                DicTotalCalc.Add("isuQ_Z", 0)
                DicTotalCalc.Add("isuF_Z", 0)
                DicTotalCalc.Add("isuV_Z", 0)
                DicTotalCalc.Add("clsQ_Z", 0)
                DicTotalCalc.Add("clsF_Z", 0)
                DicTotalCalc.Add("clsV_Z", 0)
            End If

            ' Rows with no transaction are removed when the item filter is not ALL, and l is
            ' stepped back so the row that moves into the freed slot is checked next. The For
            ' bound is fixed at the start, so once rows are gone the last indexes are past the end
            ' and their errors fall into the empty Catch.
            If txtItems.Text <> "ALL" OrElse txtGodwon.Text <> "ALL" Then
                For l = 0 To repDt.Rows.Count - 1
                    Try
                        Dim r As DataRow = repDt.Rows(l)
                        If txtItems.Text <> "ALL" AndAlso r("tran") = "NO" Then
                            repDt.Rows.RemoveAt(l)
                            l = l - 1
                        Else
                            ' Each kept row's per-store columns are summed into its "Z" columns,
                            ' and those row sums are then added to the combined totals.
                            If myStore <> Nothing AndAlso myStore <> "Z" And txtGodwon.Text <> "ALL" Then
                                For Each rr As DataRow In dt.Rows
                                    r("opeQ_Z") = Val(r("opeQ_Z") & String.Empty) + Val((r("opeQ_" & rr("store")) & String.Empty))
                                    r("opeF_Z") = Val(r("opeF_Z") & String.Empty) + Val((r("opeF_" & rr("store")) & String.Empty))
                                    r("opeV_Z") = Val(r("opeV_Z") & String.Empty) + Val((r("opeV_" & rr("store")) & String.Empty))
                                    r("recQ_Z") = Val(r("recQ_Z") & String.Empty) + Val((r("recQ_" & rr("store")) & String.Empty))
                                    r("recF_Z") = Val(r("recF_Z") & String.Empty) + Val((r("recF_" & rr("store")) & String.Empty))
                                    r("recV_Z") = Val(r("recV_Z") & String.Empty) + Val((r("recV_" & rr("store")) & String.Empty))
                                    r("isuQ_Z") = Val(r("isuQ_Z") & String.Empty) + Val((r("isuQ_" & rr("store")) & String.Empty))
                                    r("isuF_Z") = Val(r("isuF_Z") & String.Empty) + Val((r("isuF_" & rr("store")) & String.Empty))
                                    r("isuV_Z") = Val(r("isuV_Z") & String.Empty) + Val((r("isuV_" & rr("store")) & String.Empty))
                                    r("clsQ_Z") = Val(r("clsQ_Z") & String.Empty) + Val((r("clsQ_" & rr("store")) & String.Empty))
                                    r("clsF_Z") = Val(r("clsF_Z") & String.Empty) + Val((r("clsF_" & rr("store")) & String.Empty))
                                    r("clsV_Z") = Val(r("clsV_Z") & String.Empty) + Val((r("clsV_" & rr("store")) & String.Empty))

                                Next
                                DicTotalCalc("opeQ_Z") = DicTotalCalc("opeQ_Z") + Val(r("opeQ_Z"))
                                DicTotalCalc("opeF_Z") = DicTotalCalc("opeF_Z") + Val(r("opeF_Z"))
                                DicTotalCalc("opeV_Z") = DicTotalCalc("opeV_Z") + Val(r("opeV_Z"))
                                DicTotalCalc("recQ_Z") = DicTotalCalc("recQ_Z") + Val(r("recQ_Z"))
                                DicTotalCalc("recF_Z") = DicTotalCalc("recF_Z") + Val(r("recF_Z"))
                                DicTotalCalc("recV_Z") = DicTotalCalc("recV_Z") + Val(r("recV_Z"))
                                DicTotalCalc("isuQ_Z") = DicTotalCalc("isuQ_Z") + Val(r("isuQ_Z"))
                                DicTotalCalc("isuF_Z") = DicTotalCalc("isuF_Z") + Val(r("isuF_Z"))
                                DicTotalCalc("isuV_Z") = DicTotalCalc("isuV_Z") + Val(r("isuV_Z"))
                                DicTotalCalc("clsQ_Z") = DicTotalCalc("clsQ_Z") + Val(r("clsQ_Z"))
                                DicTotalCalc("clsF_Z") = DicTotalCalc("clsF_Z") + Val(r("clsF_Z"))
                                DicTotalCalc("clsV_Z") = DicTotalCalc("clsV_Z") + Val(r("clsV_Z"))
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next
            End If

            ' A "Selected Store Total" entry is appended to dt and a row marked "total" to repDt.
            ' Every store's totals, the combined "Z" set included, are copied from DicTotalCalc
            ' into that row.
            If txtGodwon.Text <> "ALL" Then
                dt.Rows.Add()
                dt.Rows(dt.Rows.Count - 1)("store") = "Z"
                dt.Rows(dt.Rows.Count - 1)("name") = "Selected Store Total"
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("indexon") = "total"
                For Each rr As DataRow In dt.Rows
                    Dim cmbgod As String = rr("store")
                    repDt.Rows(repDt.Rows.Count - 1)("opeQ_" & cmbgod) = DicTotalCalc("opeQ_" & cmbgod)
                    repDt.Rows(repDt.Rows.Count - 1)("opeF_" & cmbgod) = DicTotalCalc("opeF_" & cmbgod)
                    repDt.Rows(repDt.Rows.Count - 1)("opeV_" & cmbgod) = DicTotalCalc("opeV_" & cmbgod)
                    repDt.Rows(repDt.Rows.Count - 1)("recQ_" & cmbgod) = DicTotalCalc("recQ_" & cmbgod)
                    repDt.Rows(repDt.Rows.Count - 1)("recF_" & cmbgod) = DicTotalCalc("recF_" & cmbgod)
                    repDt.Rows(repDt.Rows.Count - 1)("recV_" & cmbgod) = DicTotalCalc("recV_" & cmbgod)
                    repDt.Rows(repDt.Rows.Count - 1)("isuQ_" & cmbgod) = DicTotalCalc("isuQ_" & cmbgod)
                    repDt.Rows(repDt.Rows.Count - 1)("isuF_" & cmbgod) = DicTotalCalc("isuF_" & cmbgod)
                    repDt.Rows(repDt.Rows.Count - 1)("isuV_" & cmbgod) = DicTotalCalc("isuV_" & cmbgod)
                    repDt.Rows(repDt.Rows.Count - 1)("clsQ_" & cmbgod) = DicTotalCalc("clsQ_" & cmbgod)
                    repDt.Rows(repDt.Rows.Count - 1)("clsF_" & cmbgod) = DicTotalCalc("clsF_" & cmbgod)
                    repDt.Rows(repDt.Rows.Count - 1)("clsV_" & cmbgod) = DicTotalCalc("clsV_" & cmbgod)
                Next
            End If

            ' All data has been read, so the connection is closed before output starts; the
            ' Finally block closes it again, which OleDb allows on an already closed connection.
            con.Close()

            ' The division uses /, so the page count can come out fractional; the next line adds
            ' one more page when pages times rows per page still falls short of the row count.
            totalPage += (repDt.Rows.Count / rowPerPage)
            If totalPage * rowPerPage < repDt.Rows.Count Then totalPage += 1
            ' The print handler starts from these counters, so they are reset before preview or
            ' print.
            curRow = 1
            curPage = 1

            If repDt.Rows.Count > 0 Then
                ' Preview and print need dt to hold a single store. When the total entry was added
                ' above, or several stores were listed, the report goes to an export instead.
                If pp = "view" And dt.Rows.Count = 1 Then

                    If txtReportType.Text = "Qty & Value" Then printDoc.DefaultPageSettings.Landscape = True
                    ' The form stays disabled while the preview form is open; the preview is told
                    ' which form and which field to return to.
                    Me.Enabled = False
                    PrintPriviewForm.totalPage = CInt(totalPage)
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = txtDateFrom
                    PrintPriviewForm.PrintPreviewControl1.Document = printDoc
                ElseIf pp = "print" And dt.Rows.Count = 1 Then
                    ' Direct printing always uses landscape, while preview switches to landscape
                    ' only for "Qty & Value".
                    printDoc.DefaultPageSettings.Landscape = True
                    printDoc.Print()
                Else
                    ' Exit Sub stops the full export from also running after the closing-only one;
                    ' the Finally block still closes the connection.
                    If txtReportType.Text = "Qty Closing Only" Then Export_Stock_Summary_ClosingOnly() : Exit Sub
                    Export_Stock_Summary()
                End If

            Else
                ' This is reached only when the item query and row filtering leave repDt with no
                ' rows.
                MsgBox("No record found")

            End If

        Catch ex As Exception
            ' Any failure, including a bad date in the from or to box, ends the run with the error
            ' text shown to the user.
            MsgBox(ex.Message)

        Finally
            ' This runs on success, on an error and after Exit Sub, so the connection is never
            ' left open.
            If con IsNot Nothing Then con.Close()
        End Try
    End Sub

End Class
