' Builds a stock movement summary per item, grouped by item group and split into one set of
' columns per selected store, then previews, prints or exports it. The store list comes from
' myStore into dt. Items are read in group order. For each item and store, GetOpening supplies the
' opening stock and grouped sums from the dis table supply receipts and issues. Running totals in
' storeWiseReport are cut into per-group subtotals by GrpPart and also give the grand total. A
' final pass drops rows without movement, renumbers items and sums the selected stores into the
' "Z" columns before the output is chosen.
Imports System.Data.OleDb

Partial Public Class StockSalesAnalysisForm
    Inherits Form

    ''' <summary>
    ''' pp picks the output: "view" opens a print preview and "print" prints directly, but only when
    ''' dt ends with exactly one store entry. Every other case goes to one of the export routines.
    ''' Rows in repDt are told apart by indexon ("group", "item", "total"). The tran column holds
    ''' "YES" or "NO" and decides which item rows survive filtering. The method reassigns the form
    ''' fields myStore, repDt, dt and totalPage, so the print handler and the export routines read
    ''' what this run leaves behind.
    ''' </summary>
    Public Sub GeneralParcha_Summary(ByVal pp As String)
        Dim ConOpn As New OleDbConnection
        Try
            Dim pd As New Printing.PrintDocument
            Dim qrystr As String = String.Empty
            Dim opening As Double

            ' "Z" stands for all stores together. Clearing it makes the parsing below skip, so dt
            ' keeps its single "Z" row.
            If myStore = "Z" Then myStore = ""
            AddHandler pd.PrintPage, AddressOf GeneralParcha_Summary_Print
            dt = New DataTable
            dt.Columns.Add("store")
            dt.Columns.Add("name")
            dt.Rows.Add()
            ' By default dt holds one "Z" row, so the report gets a single combined column set and
            ' the dis query carries no store filter.
            dt.Rows(0).Item("store") = "Z"

            ' myStore is a comma-separated list of quoted codes. For example "'01','02'" splits on
            ' "," into "'01'", and splitting that on the quote gives ("", "01", ""), so item 1 is
            ' "01". Only the first myStoreCount entries are read. If the count is larger than the
            ' list, Split throws and the outer Catch shows the message.
            If myStore IsNot Nothing AndAlso myStore.Length > 0 And myStore <> "Z" Then
                dt.Rows.RemoveAt(0)
                For q As Integer = 0 To myStoreCount - 1
                    dt.Rows.Add()
                    dt.Rows(q).Item("store") = Split(Split(myStore, ",")(q), "'")(1)
                    dt.Rows(q).Item("name") = GetStoreName(dt.Rows(q).Item("store"))
                Next
            End If
            ' These form-level totals are zeroed here so no figures from an earlier run carry
            ' over.
            opeQtot = 0 : opeQtot1 = 0 : opeQtot2 = 0 : opeVtot = 0
            recQtot = 0 : recQtot1 = 0 : recQtot2 = 0 : recVtot = 0
            isuQtot = 0 : isuQtot1 = 0 : isuQtot2 = 0 : isuVtot = 0
            balQtot = 0 : balQtot1 = 0 : balQtot2 = 0 : balVtot = 0
            '-----------------------------------------------------------------------------
            If txtReportType.Text = "Qty & Value" Then
                ' rowPerPage only feeds the page count worked out after the table is built.
                rowPerPage = 30
            Else
                rowPerPage = 45
            End If
            '------------------------------------------------------------------
            repDt = New DataTable
            ' The fixed columns describe the row. The per-store figure columns added in the loop
            ' below are named with a prefix plus the store code.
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
            ' Keys mirror the per-store column names. A Nothing value becomes 0 for Double, so
            ' every total starts at zero. A store code appearing twice in dt makes Columns.Add or
            ' Dictionary.Add throw a duplicate error, which ends the report in the outer Catch.
            Dim storeWiseReport As New Dictionary(Of String, Double)
            For Each row As DataRow In dt.Rows
                ' For store "01" this adds opeQ_01, opeF_01, opeV_01 and so on. The F columns
                ' receive the summed "fr" field, and the Q columns include that same amount.
                repDt.Columns.Add("opeQ_" & row.Item("store"))
                repDt.Columns.Add("opeF_" & row.Item("store"))
                repDt.Columns.Add("opeV_" & row.Item("store"))

                repDt.Columns.Add("recQ_" & row.Item("store"))
                repDt.Columns.Add("recF_" & row.Item("store"))
                repDt.Columns.Add("recV_" & row.Item("store"))

                repDt.Columns.Add("isuQ_" & row.Item("store"))
                repDt.Columns.Add("isuF_" & row.Item("store"))
                repDt.Columns.Add("isuV_" & row.Item("store"))

                repDt.Columns.Add("clsQ_" & row.Item("store"))
                repDt.Columns.Add("clsF_" & row.Item("store"))
                repDt.Columns.Add("clsV_" & row.Item("store"))

                repDt.Columns.Add("unit_" & row.Item("store"))

                storeWiseReport.Add("opeQ_" & row.Item("store"), Nothing)
                storeWiseReport.Add("opeF_" & row.Item("store"), Nothing)
                storeWiseReport.Add("opeV_" & row.Item("store"), Nothing)

                storeWiseReport.Add("recQ_" & row.Item("store"), Nothing)
                storeWiseReport.Add("recF_" & row.Item("store"), Nothing)
                storeWiseReport.Add("recV_" & row.Item("store"), Nothing)
                storeWiseReport.Add("isuQ_" & row.Item("store"), Nothing)
                storeWiseReport.Add("isuF_" & row.Item("store"), Nothing)
                storeWiseReport.Add("isuV_" & row.Item("store"), Nothing)
                storeWiseReport.Add("clsQ_" & row.Item("store"), Nothing)
                storeWiseReport.Add("clsF_" & row.Item("store"), Nothing)
                storeWiseReport.Add("clsV_" & row.Item("store"), Nothing)
                storeWiseReport.Add("unit_" & row.Item("store"), Nothing)
            Next

            repDt.Columns.Add("batch")
            repDt.Columns.Add("sph")
            repDt.Columns.Add("cyl")
            repDt.Columns.Add("axis")
            repDt.Columns.Add("addi")
            repDt.Columns.Add("terHed")
            repDt.Columns.Add("tp")
            Dim repTitle As String = String.Empty
            Dim mgcode As String = String.Empty
            Dim mBillName As String = String.Empty
            Dim isub As Boolean = False
            Dim opeQty As Double = 0
            totalPage = 0
            ' itemIndex counts every item read, whether or not it is later filtered out. A group
            ' header takes the number of the first item of its group.
            Dim itemIndex As Integer = 0
            Dim sql As String
            '---------------------------------------------------------------------------------------------------------------
            ConOpn.ConnectionString = CompanyModule.connectionString
            ConOpn.Open()
            ' The left join keeps items that have no matching GROUP entry, with a null sname.
            ' Items whose billname starts with "$$$" are excluded.
            sql = "select i.code,i.name,i.billname,i.packing,i.terhed,i.pack,i.gcode,i.gcode,i.gcode2,i.mrp,i.ratea,i.rateb,i.ratec,i.rated,i.ratee,i.ratef,i.rateg,i.rateh,i.ratei,i.prate,s.sname from items as i left join supportall as s on(s.code=i.gcode and s.sgcode='GROUP') where I.billname not like '$$$%' "
            ' myGroupCode and myCategCode are pasted in as text, so each must already be a ready
            ' comma-separated list that SQL accepts inside IN ( ).
            If txtCompany.Text = "SELECTED" AndAlso myGroupCode IsNot Nothing AndAlso myGroupCode.Length > 0 Then
                sql = sql & " and i.gcode in (" & myGroupCode & ") "
            End If
            If TxtCategary.Text = "SELECTED" AndAlso myCategCode IsNot Nothing AndAlso myCategCode.Length > 0 Then
                sql = sql & " and i.gcode2 in (" & myCategCode & ") "
            End If
            ' Sorting by group name makes each group's items contiguous. The break test in the
            ' loop depends on that, since it only compares an item with the one before it.
            sql = sql & " order by s.sname,i.billname "
            Dim itmCmd As New OleDbDataAdapter(sql, ConOpn)
            Dim itmDs As New DataSet
            itmCmd.Fill(itmDs, "items")
            Dim eachGCode As String = String.Empty
            ' grpStart records, per storeWiseReport key, the total as it stood at the last group
            ' break. GrpPart reads and advances it.
            Dim grpStart As New Dictionary(Of String, Double)
            For itmIndex As Integer = 0 To itmDs.Tables("items").Rows.Count - 1
                Dim itr As DataRow = itmDs.Tables("items").Rows(itmIndex)
                itemIndex = itemIndex + 1
                ' A null sname concatenated with String.Empty compares as "", so items without a
                ' group are treated as one group named "".
                If itmIndex = 0 OrElse eachGCode <> (itr("sname") & String.Empty) Then
                    ' A new group closes the previous one first. Each store in dt gets its own
                    ' "total" row, and only that store's columns are filled on it.
                    If itmIndex > 0 Then
                        '---------------------------------------------------------------------
                        For Each row As DataRow In dt.Rows
                            myStore = row.Item("store")
                            '------------------------------------------------------
                            repDt.Rows.Add()
                            repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "total"

                            ' GrpPart returns only what was added since the previous break. If
                            ' opeQ_01 stood at 40 at the last break and is 65 now, this subtotal
                            ' is 25.
                            repDt.Rows(repDt.Rows.Count - 1).Item("opeQ_" & myStore) = GrpPart(storeWiseReport, grpStart, "opeQ_" & myStore)
                            ' Opening and closing free columns are always written as 0 and never
                            ' pass through GrpPart, so their baselines stay unset.
                            repDt.Rows(repDt.Rows.Count - 1).Item("opeF_" & myStore) = 0
                            repDt.Rows(repDt.Rows.Count - 1).Item("opeV_" & myStore) = GrpPart(storeWiseReport, grpStart, "opeV_" & myStore)

                            repDt.Rows(repDt.Rows.Count - 1).Item("recQ_" & myStore) = GrpPart(storeWiseReport, grpStart, "recQ_" & myStore)
                            repDt.Rows(repDt.Rows.Count - 1).Item("recF_" & myStore) = GrpPart(storeWiseReport, grpStart, "recF_" & myStore)
                            repDt.Rows(repDt.Rows.Count - 1).Item("recV_" & myStore) = GrpPart(storeWiseReport, grpStart, "recV_" & myStore)

                            repDt.Rows(repDt.Rows.Count - 1).Item("isuQ_" & myStore) = GrpPart(storeWiseReport, grpStart, "isuQ_" & myStore)
                            repDt.Rows(repDt.Rows.Count - 1).Item("isuF_" & myStore) = GrpPart(storeWiseReport, grpStart, "isuF_" & myStore)
                            repDt.Rows(repDt.Rows.Count - 1).Item("isuV_" & myStore) = GrpPart(storeWiseReport, grpStart, "isuV_" & myStore)

                            repDt.Rows(repDt.Rows.Count - 1).Item("clsQ_" & myStore) = GrpPart(storeWiseReport, grpStart, "clsQ_" & myStore)
                            repDt.Rows(repDt.Rows.Count - 1).Item("clsF_" & myStore) = 0
                            repDt.Rows(repDt.Rows.Count - 1).Item("clsV_" & myStore) = GrpPart(storeWiseReport, grpStart, "clsV_" & myStore)
                        Next
                    End If
                    '----------------------------------------------------------------------------------------
                    repDt.Rows.Add()
                    ' The header carries tran "YES", so the filtering pass never removes it. Its
                    ' packing, mrp, terHed and pack come from the first item of the group.
                    repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "group"
                    repDt.Rows(repDt.Rows.Count - 1).Item("sno") = itemIndex
                    repDt.Rows(repDt.Rows.Count - 1).Item("name") = ""
                    repDt.Rows(repDt.Rows.Count - 1).Item("billname") = itr("sname")
                    repDt.Rows(repDt.Rows.Count - 1).Item("categname") = ""
                    repDt.Rows(repDt.Rows.Count - 1).Item("packing") = itr("packing")
                    repDt.Rows(repDt.Rows.Count - 1).Item("mrp") = Format(Val(itr("mrp") & String.Empty), "0.00")
                    repDt.Rows(repDt.Rows.Count - 1).Item("terHEd") = itr("terHed")
                    repDt.Rows(repDt.Rows.Count - 1).Item("pack") = itr("pack")
                    repDt.Rows(repDt.Rows.Count - 1).Item("tran") = "YES"
                End If
                ' Each item starts with tran "NO". It becomes "YES" once any receipt or issue is
                ' found, or when stock remains under TRANSACTION+CLOSING.
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "item"
                repDt.Rows(repDt.Rows.Count - 1).Item("sno") = itemIndex
                repDt.Rows(repDt.Rows.Count - 1).Item("name") = itr("name") & ""
                repDt.Rows(repDt.Rows.Count - 1).Item("billname") = itr("billname")
                If TxtCategary.Text = "SELECTED" Then
                    ' The category name comes from dtSupportAll only when categories are SELECTED.
                    ' If several rows match, the last one wins. If none match, categname stays
                    ' empty.
                    Dim gFilter() As DataRow = dtSupportAll.Select("sgcode='CATEG' and code='" & itr("gcode2") & "' ")
                    Dim gDr As DataRow
                    For Each gDr In gFilter
                        repDt.Rows(repDt.Rows.Count - 1).Item("categname") = gDr("sname")
                    Next
                End If


                repDt.Rows(repDt.Rows.Count - 1).Item("packing") = itr("packing")
                repDt.Rows(repDt.Rows.Count - 1).Item("mrp") = Format(Val(itr("mrp") & String.Empty), "0.00")
                repDt.Rows(repDt.Rows.Count - 1).Item("terHEd") = itr("terHed")
                repDt.Rows(repDt.Rows.Count - 1).Item("pack") = itr("pack")
                repDt.Rows(repDt.Rows.Count - 1).Item("tran") = "NO"
                '----------------------------------------------------------------
                For Each row As DataRow In dt.Rows
                    '----------------------------------------------------------------------------------------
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
                    '----------------------------------------------
                    myStore = row.Item("store")

                    opening = GetOpening(itr("code"), "", repDateFrom, myStore)
                    If txtBatch.Text = "YES" Then
                        ' The sums skip CANCEL and DELETE entries and the X, V, W and Q flags.
                        ' Grouping by flag and pack (and by batch when batch mode is on) returns
                        ' one row per combination.
                        qrystr = "select sum(qty) as qt,sum(free) as fr,sum(rate_qty_dis) as amount,flag,pack,batch from dis where code=" & itr("code") & " and date>=? and date<=? and mfritem<>'CANCEL' and mfritem<>'DELETE' AND flg<>'X' and flg<>'V' AND flg<>'W' and flg<>'Q' "
                    Else
                        qrystr = "select sum(qty) as qt,sum(free) as fr,sum(rate_qty_dis) as amount,flag,pack from dis where code=" & itr("code") & " and date>=? and date<=? and mfritem<>'CANCEL' and mfritem<>'DELETE' AND flg<>'X' and flg<>'V'  AND flg<>'W' and flg<>'Q' "
                    End If
                    ' Only a real store code adds the godwon placeholder. Under "Z" all stores are
                    ' summed together.
                    If myStore IsNot Nothing AndAlso myStore.Length > 0 AndAlso myStore <> "Z" Then qrystr += " and godwon =? "
                    ' The MR, area, route, party and city lists are appended as literal text. The
                    ' last four all filter codep, so when several are set, a row must satisfy
                    ' every one of them.
                    If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then
                        qrystr = qrystr & " and mr in (" & myMrId & ") "
                    End If
                    If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
                        qrystr = qrystr & " and codep in (" & myAreaCodeList & ") "
                    End If
                    '--------------------------------------------------------------
                    If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
                        qrystr = qrystr & " and codep in (" & myRoutCodeList & ") "
                    End If
                    '-----------------------------------------------------------------
                    If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
                        qrystr = qrystr & " and codep in (" & myPartyCodeList & ") "
                    End If
                    '--------------------------------------------------------------------
                    If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then
                        qrystr = qrystr & " and codep in (" & myCityCodeList & ") "
                    End If
                    '------------------------------------------------------------------
                    If repNoFromTO IsNot Nothing AndAlso repNoFromTO.Length > 0 Then
                        qrystr = qrystr & " and vcn in (" & repNoFromTO & ") "
                    End If
                    '------------------------------------------------------------------
                    If txtBatch.Text = "YES" Then
                        qrystr = qrystr & " group by flag,pack,batch "
                    Else
                        qrystr = qrystr & " group by flag,pack "
                    End If
                    '----------------------------------------------------------------------
                    Dim cmdR As New OleDbCommand
                    cmdR.Connection = ConOpn
                    cmdR.CommandText = qrystr
                    ' OleDb binds ? placeholders by position, not by name. The two dates come
                    ' first and godwon third, matching their order in the text. The later filters
                    ' add no placeholders, so the order holds. Date text that cannot be parsed
                    ' throws into the outer Catch.
                    cmdR.Parameters.AddWithValue("@df", Convert.ToDateTime(txtDateFrom.Text))
                    cmdR.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateTo.Text))
                    If myStore IsNot Nothing AndAlso myStore.Length > 0 AndAlso myStore <> "Z" Then cmdR.Parameters.AddWithValue("@gd", myStore)

                    Dim cmdRA As New OleDbDataAdapter(cmdR)
                    Dim dsR As New DataSet
                    cmdRA.Fill(dsR, "dis")
                    ' A negative opening is clamped to 0 before it reaches the row, the store
                    ' totals or the closing figure.
                    If opening < 0 Then opening = 0
                    repDt.Rows(repDt.Rows.Count - 1).Item("opeQ_" & myStore) = opening
                    repDt.Rows(repDt.Rows.Count - 1).Item("opeF_" & myStore) = 0
                    ' Opening value always uses rateA, whatever txtClsValue says. For example, 12
                    ' units at rateA 5.5 give 66.
                    repDt.Rows(repDt.Rows.Count - 1).Item("opeV_" & myStore) = opening * Val(itr("rateA"))
                    storeWiseReport.Item("opeQ_" & myStore) = storeWiseReport.Item("opeQ_" & myStore) + opening
                    storeWiseReport.Item("opeV_" & myStore) = storeWiseReport.Item("opeV_" & myStore) + opening * Val(itr("rateA"))
                    opeQ += opening
                    opeV += opening * Val(itr("rateA"))
                    '-------------------------------------------------------------
                    If dsR.Tables("dis").Rows.Count > 0 Then
                        Dim batch As String = String.Empty
                        Dim ifBatch As Integer = 0
                        Dim doneBatch As New List(Of String)
                        For Each rowT As DataRow In dsR.Tables("dis").Rows
                            Dim Insel As String = String.Empty
                            '--------------------------------------------------------------------------
                            If txtBatch.Text = "YES" Then
                                ' In batch mode the first row seen for a batch pulls in every flag
                                ' and pack row of that batch through Select. doneBatch then skips
                                ' the remaining rows of the same batch, so nothing is counted
                                ' twice.
                                If doneBatch.Contains(rowT("batch") & String.Empty) Then Continue For
                                doneBatch.Add(rowT("batch") & String.Empty)
                                ' The first batch is written onto the item row. Each later batch
                                ' gets a fresh row that carries only indexon, batch, packt and the
                                ' figures.
                                If batch <> rowT("batch") And ifBatch = 1 Then
                                    repDt.Rows.Add()
                                End If
                                ifBatch = 1
                                repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "item"
                                repDt.Rows(repDt.Rows.Count - 1).Item("batch") = rowT("batch")
                                repDt.Rows(repDt.Rows.Count - 1).Item("packt") = rowT("pack")
                                Insel = "batch='" & rowT("batch") & "'"
                                Dim rw() As DataRow = dsR.Tables("dis").Select(Insel)
                                For Each rowN As DataRow In rw
                                    ' Flag "5" counts as a receipt and any other flag as an issue.
                                    ' Q adds qt and fr, while F adds fr alone. For example, qt 10
                                    ' with fr 2 gives recQ 12 and recF 2.
                                    If rowN("flag") = "5" Then
                                        ' Appending String.Empty turns an empty DBNull cell into
                                        ' "", and Val("") gives 0, so the first addition starts
                                        ' from zero.
                                        repDt.Rows(repDt.Rows.Count - 1).Item("recQ_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1).Item("recQ_" & myStore) & String.Empty) + Val(rowN("qt")) + Val(rowN("fr"))
                                        repDt.Rows(repDt.Rows.Count - 1).Item("recF_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1).Item("recF_" & myStore) & String.Empty) + Val(rowN("fr"))
                                        repDt.Rows(repDt.Rows.Count - 1).Item("recV_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1).Item("recV_" & myStore) & String.Empty) + Val(rowN("amount"))
                                        ' The same amounts go into storeWiseReport so that group
                                        ' subtotals and the grand total match the sum of the rows.
                                        storeWiseReport.Item("recQ_" & myStore) = storeWiseReport.Item("recQ_" & myStore) + Val(rowN("qt")) + Val(rowN("fr"))
                                        storeWiseReport.Item("recF_" & myStore) = storeWiseReport.Item("recF_" & myStore) + Val(rowN("fr"))
                                        storeWiseReport.Item("recV_" & myStore) = storeWiseReport.Item("recV_" & myStore) + Val(rowN("amount"))
                                        '------------------------------------------------------
                                        repDt.Rows(repDt.Rows.Count - 1).Item("tran") = "YES"
                                        ' recQ and isuQ include free quantity, and they drive the
                                        ' closing quantity below.
                                        recQ += Val(rowN("qt")) + Val(rowN("fr"))
                                        recF += Val(rowN("fr"))
                                        recV += Val(rowN("amount"))
                                    Else
                                        '----------------------------------------------------------------------------------
                                        repDt.Rows(repDt.Rows.Count - 1).Item("isuQ_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1).Item("isuQ_" & myStore) & String.Empty) + Val(rowN("qt")) + Val(rowN("fr"))
                                        repDt.Rows(repDt.Rows.Count - 1).Item("isuF_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1).Item("isuF_" & myStore) & String.Empty) + Val(rowN("fr"))
                                        repDt.Rows(repDt.Rows.Count - 1).Item("isuV_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1).Item("isuV_" & myStore) & String.Empty) + Val(rowN("amount"))
                                        storeWiseReport.Item("isuQ_" & myStore) = storeWiseReport.Item("isuQ_" & myStore) + Val(rowN("qt")) + Val(rowN("fr"))
                                        storeWiseReport.Item("isuF_" & myStore) = storeWiseReport.Item("isuF_" & myStore) + Val(rowN("fr"))
                                        storeWiseReport.Item("isuV_" & myStore) = storeWiseReport.Item("isuV_" & myStore) + Val(rowN("amount"))
                                        '---------------------------------------------------
                                        repDt.Rows(repDt.Rows.Count - 1).Item("tran") = "YES"
                                        isuQ += Val(rowN("qt")) + Val(rowN("fr"))
                                        isuF += Val(rowN("fr"))
                                        isuV += Val(rowN("amount"))
                                    End If
                                Next
                            Else
                                ' Without batches, every flag and pack row is added onto the item
                                ' row itself. packt is left holding the pack of the last row read.
                                Insel = ""
                                repDt.Rows(repDt.Rows.Count - 1).Item("packt") = rowT("pack")
                                If rowT("flag") = "5" Then
                                    repDt.Rows(repDt.Rows.Count - 1).Item("recQ_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1).Item("recQ_" & myStore) & String.Empty) + Val(rowT("qt")) + Val(rowT("fr"))
                                    repDt.Rows(repDt.Rows.Count - 1).Item("recF_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1).Item("recF_" & myStore) & String.Empty) + Val(rowT("fr"))
                                    repDt.Rows(repDt.Rows.Count - 1).Item("recV_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1).Item("recV_" & myStore) & String.Empty) + Val(rowT("amount"))
                                    storeWiseReport.Item("recQ_" & myStore) = storeWiseReport.Item("recQ_" & myStore) + Val(rowT("qt")) + Val(rowT("fr"))
                                    storeWiseReport.Item("recF_" & myStore) = storeWiseReport.Item("recF_" & myStore) + Val(rowT("fr"))
                                    storeWiseReport.Item("recV_" & myStore) = storeWiseReport.Item("recV_" & myStore) + Val(rowT("amount"))
                                    '----------------------------------------------
                                    repDt.Rows(repDt.Rows.Count - 1).Item("tran") = "YES"
                                    recQ += Val(rowT("qt")) + Val(rowT("fr"))
                                    recF += Val(rowT("fr"))
                                    recV += Val(rowT("amount"))
                                Else
                                    repDt.Rows(repDt.Rows.Count - 1).Item("isuQ_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1).Item("isuQ_" & myStore) & String.Empty) + Val(rowT("qt")) + Val(rowT("fr"))
                                    repDt.Rows(repDt.Rows.Count - 1).Item("isuF_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1).Item("isuF_" & myStore) & String.Empty) + Val(rowT("fr"))
                                    repDt.Rows(repDt.Rows.Count - 1).Item("isuV_" & myStore) = Val(repDt.Rows(repDt.Rows.Count - 1).Item("isuV_" & myStore) & String.Empty) + Val(rowT("amount"))
                                    storeWiseReport.Item("isuQ_" & myStore) = storeWiseReport.Item("isuQ_" & myStore) + Val(rowT("qt")) + Val(rowT("fr"))
                                    storeWiseReport.Item("isuF_" & myStore) = storeWiseReport.Item("isuF_" & myStore) + Val(rowT("fr"))
                                    storeWiseReport.Item("isuV_" & myStore) = storeWiseReport.Item("isuV_" & myStore) + Val(rowT("amount"))
                                    '---------------------------------------------------
                                    repDt.Rows(repDt.Rows.Count - 1).Item("tran") = "YES"
                                    isuQ += Val(rowT("qt")) + Val(rowT("fr"))
                                    isuF += Val(rowT("fr"))
                                    isuV += Val(rowT("amount"))
                                End If

                            End If
                            ' batch remembers the last batch handled. The new-row test above
                            ' compares against it.
                            If txtBatch.Text = "YES" Then batch = rowT("batch")
                        Next
                    End If

                    Dim itemClsRate As Double = 0

                    ' Under "A-Rate" closing stock is valued at rateA. Otherwise the average issue
                    ' rate is used, or the average receipt rate when there are no issues, or 0
                    ' when there is neither. For example, isuV 500 over isuQ 20 gives 25. In batch
                    ' mode these figures come from the last row, which is the last batch.
                    If txtClsValue.Text = "A-Rate" Then
                        itemClsRate = Val(itr("rateA"))
                    Else
                        If Val(repDt.Rows(repDt.Rows.Count - 1).Item("isuV_" & myStore).ToString) <> 0 Then
                            itemClsRate = Val(Val(repDt.Rows(repDt.Rows.Count - 1).Item("isuV_" & myStore).ToString) / Val(repDt.Rows(repDt.Rows.Count - 1).Item("isuQ_" & myStore).ToString()))
                        Else
                            If Val(repDt.Rows(repDt.Rows.Count - 1).Item("recV_" & myStore).ToString) <> 0 Then
                                itemClsRate = Val(Val(repDt.Rows(repDt.Rows.Count - 1).Item("recV_" & myStore).ToString) / Val(repDt.Rows(repDt.Rows.Count - 1).Item("recQ_" & myStore).ToString()))
                            End If
                        End If
                    End If

                    'closing calculation
                    Dim itemCloseV As Double = 0
                    Dim itemCloseQ As Double = 0

                    ' For example, opening 10 plus receipts 15 minus issues 8 gives 17. A negative
                    ' result is stored as 0.
                    itemCloseQ = opening + recQ - isuQ
                    If itemCloseQ < 0 Then itemCloseQ = 0

                    repDt.Rows(repDt.Rows.Count - 1).Item("clsQ_" & myStore) = itemCloseQ
                    repDt.Rows(repDt.Rows.Count - 1).Item("clsF_" & myStore) = 0
                    repDt.Rows(repDt.Rows.Count - 1).Item("clsV_" & myStore) = itemCloseQ * itemClsRate

                    ' This test uses the unclamped figure, so stock that would be negative also
                    ' keeps the row when no movement was found.
                    If txtItems.Text = "TRANSACTION+CLOSING" And ((opening + recQ - isuQ) <> 0) Then repDt.Rows(repDt.Rows.Count - 1).Item("tran") = "YES"

                    ' Store totals take the clamped closing written to the row. They therefore
                    ' equal the sum of the item rows, not opening plus receipts minus issues.
                    storeWiseReport.Item("clsQ_" & myStore) = storeWiseReport.Item("clsQ_" & myStore) + Val(repDt.Rows(repDt.Rows.Count - 1).Item("clsQ_" & myStore))
                    storeWiseReport.Item("clsF_" & myStore) = storeWiseReport.Item("clsF_" & myStore) + Val(repDt.Rows(repDt.Rows.Count - 1).Item("clsF_" & myStore))
                    storeWiseReport.Item("clsV_" & myStore) = storeWiseReport.Item("clsV_" & myStore) + Val(repDt.Rows(repDt.Rows.Count - 1).Item("clsV_" & myStore))
                    '-----------------------------------------------------------------------------
                    balQ += itemCloseQ
                    balF += 0
                    balV += itemCloseQ * itemClsRate
                    '----------------------------------------------------------
                Next
                '------------------------------------------------------------------------------------------------------------------------------------------------------------
                eachGCode = itr("sname") & String.Empty
            Next

            '-----------last group----------------------------------------------------------------------------------------------------------------
            For Each row As DataRow In dt.Rows
                myStore = row.Item("store")
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "total"
                repDt.Rows(repDt.Rows.Count - 1).Item("opeQ_" & myStore) = GrpPart(storeWiseReport, grpStart, "opeQ_" & myStore)
                repDt.Rows(repDt.Rows.Count - 1).Item("opeF_" & myStore) = 0
                repDt.Rows(repDt.Rows.Count - 1).Item("opeV_" & myStore) = GrpPart(storeWiseReport, grpStart, "opeV_" & myStore)

                repDt.Rows(repDt.Rows.Count - 1).Item("recQ_" & myStore) = GrpPart(storeWiseReport, grpStart, "recQ_" & myStore)
                repDt.Rows(repDt.Rows.Count - 1).Item("recF_" & myStore) = GrpPart(storeWiseReport, grpStart, "recF_" & myStore)
                repDt.Rows(repDt.Rows.Count - 1).Item("recV_" & myStore) = GrpPart(storeWiseReport, grpStart, "recV_" & myStore)

                repDt.Rows(repDt.Rows.Count - 1).Item("isuQ_" & myStore) = GrpPart(storeWiseReport, grpStart, "isuQ_" & myStore)
                repDt.Rows(repDt.Rows.Count - 1).Item("isuF_" & myStore) = GrpPart(storeWiseReport, grpStart, "isuF_" & myStore)
                repDt.Rows(repDt.Rows.Count - 1).Item("isuV_" & myStore) = GrpPart(storeWiseReport, grpStart, "isuV_" & myStore)

                repDt.Rows(repDt.Rows.Count - 1).Item("clsQ_" & myStore) = GrpPart(storeWiseReport, grpStart, "clsQ_" & myStore)
                repDt.Rows(repDt.Rows.Count - 1).Item("clsF_" & myStore) = 0
                repDt.Rows(repDt.Rows.Count - 1).Item("clsV_" & myStore) = GrpPart(storeWiseReport, grpStart, "clsV_" & myStore)
            Next

            '------------------------------------------------------------------------------------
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

                storeWiseReport.Add("opeQ_Z", Nothing)
                storeWiseReport.Add("opeF_Z", Nothing)
                storeWiseReport.Add("opeV_Z", Nothing)

                storeWiseReport.Add("recQ_Z", Nothing)
                storeWiseReport.Add("recF_Z", Nothing)
                storeWiseReport.Add("recV_Z", Nothing)

                storeWiseReport.Add("isuQ_Z", Nothing)
                storeWiseReport.Add("isuF_Z", Nothing)
                storeWiseReport.Add("isuV_Z", Nothing)

                storeWiseReport.Add("clsQ_Z", Nothing)
                storeWiseReport.Add("clsF_Z", Nothing)
                storeWiseReport.Add("clsV_Z", Nothing)
            End If
            '--------------------------------------------------------------------------------------
            itemIndex = 1
            If txtItems.Text <> "ALL" OrElse txtGodwon.Text <> "ALL" Then
                For i1 As Integer = 0 To repDt.Rows.Count - 1
                    ' The For bound is fixed when the loop starts, so after removals the last
                    ' indexes fall past the end. Those reads, and any other error on a row, land
                    ' in the empty Catch, and the pass moves on.
                    Try
                        Dim row As DataRow = repDt.Rows(i1)
                        ' Removing a row shifts the next one into index i1. Stepping back one
                        ' makes sure that row is still visited.
                        If txtItems.Text <> "ALL" AndAlso row("tran") = "NO" Then
                            repDt.Rows.RemoveAt(i1)
                            i1 -= 1
                        Else
                            If row("indexon") = "item" Then
                                ' Numbers are rewritten only when rows may have been dropped. The
                                ' counter advances either way.
                                If txtItems.Text <> "ALL" Then row("sno") = itemIndex
                                itemIndex = itemIndex + 1
                                ' Each item row's store columns are summed into its "Z" columns,
                                ' and the results are added to the "Z" totals. For example,
                                ' clsQ_01 of 7 and clsQ_02 of 5 give clsQ_Z of 12. At this point
                                ' dt has no "Z" row yet, so "Z" is never added to itself.
                                If myStore IsNot Nothing AndAlso myStore.Length > 0 AndAlso myStore <> "Z" And txtGodwon.Text <> "ALL" Then
                                    For Each rowR As DataRow In dt.Rows
                                        row("opeQ_Z") = Val(row("opeQ_Z") & String.Empty) + Val(row.Item("opeQ_" & rowR("store")) & String.Empty)
                                        row("opeF_Z") = Val(row("opeF_Z") & String.Empty) + Val(row.Item("opeF_" & rowR("store")) & String.Empty)
                                        row("opeV_Z") = Val(row("opeV_Z") & String.Empty) + Val(row.Item("opeV_" & rowR("store")) & String.Empty)

                                        row("recQ_Z") = Val(row("recQ_Z") & String.Empty) + Val(row.Item("recQ_" & rowR("store")) & String.Empty)
                                        row("recF_Z") = Val(row("recF_Z") & String.Empty) + Val(row.Item("recF_" & rowR("store")) & String.Empty)
                                        row("recV_Z") = Val(row("recV_Z") & String.Empty) + Val(row.Item("recV_" & rowR("store")) & String.Empty)

                                        row("isuQ_Z") = Val(row("isuQ_Z") & String.Empty) + Val(row.Item("isuQ_" & rowR("store")) & String.Empty)
                                        row("isuF_Z") = Val(row("isuF_Z") & String.Empty) + Val(row.Item("isuF_" & rowR("store")) & String.Empty)
                                        row("isuV_Z") = Val(row("isuV_Z") & String.Empty) + Val(row.Item("isuV_" & rowR("store")) & String.Empty)

                                        row("clsQ_Z") = Val(row("clsQ_Z") & String.Empty) + Val(row.Item("clsQ_" & rowR("store")) & String.Empty)
                                        row("clsF_Z") = Val(row("clsF_Z") & String.Empty) + Val(row.Item("clsF_" & rowR("store")) & String.Empty)
                                        row("clsV_Z") = Val(row("clsV_Z") & String.Empty) + Val(row.Item("clsV_" & rowR("store")) & String.Empty)
                                    Next

                                    storeWiseReport.Item("opeQ_Z") = storeWiseReport.Item("opeQ_Z") + Val(row("opeQ_Z"))
                                    storeWiseReport.Item("opeF_Z") = storeWiseReport.Item("opeF_Z") + Val(row("opeF_Z"))
                                    storeWiseReport.Item("opeV_Z") = storeWiseReport.Item("opeV_Z") + Val(row("opeV_Z"))

                                    storeWiseReport.Item("recQ_Z") = storeWiseReport.Item("recQ_Z") + Val(row("recQ_Z"))
                                    storeWiseReport.Item("recF_Z") = storeWiseReport.Item("recF_Z") + Val(row("recF_Z"))
                                    storeWiseReport.Item("recV_Z") = storeWiseReport.Item("recV_Z") + Val(row("recV_Z"))

                                    storeWiseReport.Item("isuQ_Z") = storeWiseReport.Item("isuQ_Z") + Val(row("isuQ_Z"))
                                    storeWiseReport.Item("isuF_Z") = storeWiseReport.Item("isuF_Z") + Val(row("isuF_Z"))
                                    storeWiseReport.Item("isuV_Z") = storeWiseReport.Item("isuV_Z") + Val(row("isuV_Z"))

                                    storeWiseReport.Item("clsQ_Z") = storeWiseReport.Item("clsQ_Z") + Val(row("clsQ_Z"))
                                    storeWiseReport.Item("clsF_Z") = storeWiseReport.Item("clsF_Z") + Val(row("clsF_Z"))
                                    storeWiseReport.Item("clsV_Z") = storeWiseReport.Item("clsV_Z") + Val(row("clsV_Z"))
                                    '-------------------------------------------------------------------------------------------------
                                End If
                                '--------------------------------------------------------------------------------------
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                Next
            End If
            '=======================================================================
            If txtGodwon.Text <> "ALL" Then
                ' The "Selected Store Total" entry is added only after the summing pass. Since dt
                ' then holds at least two rows, the preview and print branches below are skipped
                ' and the report is exported.
                dt.Rows.Add()
                dt.Rows(dt.Rows.Count - 1).Item("store") = "Z"
                dt.Rows(dt.Rows.Count - 1).Item("name") = "Selected Store Total"

                ' The grand total row reads the cumulative storeWiseReport values directly, so it
                ' spans all groups rather than one group's share.
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("indexon") = "total"
                For Each row As DataRow In dt.Rows
                    Dim st As String = row.Item("store")
                    repDt.Rows(repDt.Rows.Count - 1).Item("opeQ_" & st) = storeWiseReport.Item("opeQ_" & st)
                    repDt.Rows(repDt.Rows.Count - 1).Item("opeF_" & st) = storeWiseReport.Item("opeF_" & st)
                    repDt.Rows(repDt.Rows.Count - 1).Item("opeV_" & st) = storeWiseReport.Item("opeV_" & st)

                    repDt.Rows(repDt.Rows.Count - 1).Item("recQ_" & st) = storeWiseReport.Item("recQ_" & st)
                    repDt.Rows(repDt.Rows.Count - 1).Item("recF_" & st) = storeWiseReport.Item("recF_" & st)
                    repDt.Rows(repDt.Rows.Count - 1).Item("recV_" & st) = storeWiseReport.Item("recV_" & st)

                    repDt.Rows(repDt.Rows.Count - 1).Item("isuQ_" & st) = storeWiseReport.Item("isuQ_" & st)
                    repDt.Rows(repDt.Rows.Count - 1).Item("isuF_" & st) = storeWiseReport.Item("isuF_" & st)
                    repDt.Rows(repDt.Rows.Count - 1).Item("isuV_" & st) = storeWiseReport.Item("isuV_" & st)

                    repDt.Rows(repDt.Rows.Count - 1).Item("clsQ_" & st) = storeWiseReport.Item("clsQ_" & st)
                    repDt.Rows(repDt.Rows.Count - 1).Item("clsF_" & st) = storeWiseReport.Item("clsF_" & st)
                    repDt.Rows(repDt.Rows.Count - 1).Item("clsV_" & st) = storeWiseReport.Item("clsV_" & st)
                Next
            End If
            '---------------------------------------------------------------------------------------
            ConOpn.Close()
            '-------------------------------------------------------------------------------------
            totalPage = totalPage + (repDt.Rows.Count / rowPerPage)
            If totalPage * rowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1
            curRow = 1
            curPage = 1
            If repDt.Rows.Count > 0 Then
                ' Preview and direct print need exactly one column set in dt. That happens only
                ' with a single store and txtGodwon set to "ALL".
                If pp = "view" And dt.Rows.Count = 1 Then
                    If txtReportType.Text = "Qty & Value" Then
                        pd.DefaultPageSettings.Landscape = True
                    End If

                    ' The pages are drawn by GeneralParcha_Summary_Print, which was attached to pd
                    ' at the start. This form stays disabled while the preview is open.
                    Me.Enabled = False
                    PrintPriviewForm.totalPage = totalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = txtDateFrom
                    PrintPriviewForm.PrintPreviewControl1.Document = pd
                ElseIf pp = "print" And dt.Rows.Count = 1 Then
                    ' Direct printing is always landscape. The preview above turns landscape only
                    ' for "Qty & Value".
                    pd.DefaultPageSettings.Landscape = True
                    pd.Print()
                Else
                    ' Any run with more than one column set, or with another pp value, is exported
                    ' in one of two layouts chosen by report type.
                    If txtReportType.Text = "Qty Closing Only" Then
                        Export_Stock_Summary_ClosingOnly()
                    Else
                        Export_Stock_Summary()
                    End If

                End If
            Else
                ' This is reached only when repDt ended up with no rows.
                MsgBox("No record found")
            End If
            '-------------------------------------------------------------------------------------------------------
        Catch ex As Exception
            ' Any failure ends the run with its message. Finally still closes the connection, and
            ' OleDbConnection.Close on an already closed connection does nothing.
            MsgBox(ex.Message)
        Finally
            ConOpn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns how much totals(key) has grown since the last call for that key, then stores the
    ''' current total as the new baseline. For example, a total of 120 at the first break returns
    ''' 120; a total of 200 at the next break returns 80. The key must exist in totals or Item
    ''' throws KeyNotFoundException.
    ''' </summary>
    Private Function GrpPart(ByVal totals As Dictionary(Of String, Double), ByVal groupStart As Dictionary(Of String, Double), ByVal key As String) As Double
        Dim prev As Double = 0
        ' When the key is not yet in groupStart, TryGetValue leaves prev at 0, so the first
        ' group's part is the whole running total.
        groupStart.TryGetValue(key, prev)
        groupStart.Item(key) = totals.Item(key)
        Return totals.Item(key) - prev
    End Function

End Class
