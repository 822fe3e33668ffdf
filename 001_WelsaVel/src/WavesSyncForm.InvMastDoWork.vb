' Pushes inventory master data from the company database to l-prefixed, per-license and
' per-company tables, running on the BgwInvMast worker thread. It works in three phases, in order:
' items with their batch rows, then supportall entries of the GROUP, CATEG, SALT and SERIES kinds,
' then hsnmst rows. Each phase selects rows whose syncs is not 'Y', sends them in fixed-size
' batches through one serlog object and marks them locally, then reads the target table back
' through the ConString connection to delete rows whose key no longer exists locally. Items travel
' as JSON; the other two tables travel as delimited delete statements plus a delimited value
' stream with an insert template. Progress restarts from zero in each phase, and
' RunWorkerCompleted in the other part of the class runs once this method returns.
Imports System.Data.OleDb
Imports System.Web.Script.Serialization
Imports WelsaVel.appLoginSer
Imports System.ComponentModel
Imports System.Web
Imports System.Text
Imports System.Globalization

Partial Public Class WavesSyncForm
    Inherits Form

    ''' <summary>
    ''' Renders a key as an invariant decimal literal so that only numeric text is spliced into the
    ''' delete statements below. The value is turned into text with the invariant culture and parsed
    ''' with NumberStyles.Float, which accepts a sign, a decimal point, an exponent and surrounding
    ''' blanks, but no thousands separator. For example, 42 gives "42", " 1e3 " gives "1000" and
    ''' "12.50" keeps its scale as "12.50". "A12", an empty string and DBNull all fail, set literal
    ''' to Nothing and return False, and the caller then appends no delete.
    ''' </summary>
    Private Shared Function TryFormatNumericKey(value As Object, ByRef literal As String) As Boolean
        Dim number As Decimal
        If Decimal.TryParse(Convert.ToString(value, CultureInfo.InvariantCulture), NumberStyles.Float, CultureInfo.InvariantCulture, number) Then
            ' Invariant formatting always writes the decimal point as ".", so the literal reads
            ' the same in SQL whatever the machine's culture.
            literal = number.ToString(CultureInfo.InvariantCulture)
            Return True
        End If
        literal = Nothing
        Return False
    End Function

    ''' <summary>
    ''' Runs on the worker thread and passes nothing back through e.Result. Progress goes only
    ''' through ReportProgress, which throws unless WorkerReportsProgress is enabled on BgwInvMast.
    ''' Each batch is sent and marked as soon as it fills, so a stop part-way leaves earlier batches
    ''' already sent and marked.
    ''' </summary>
    Private Sub BgwInvMast_DoWork(sender As Object, e As DoWorkEventArgs) Handles BgwInvMast.DoWork
        ' cn is used only to read the l-prefixed target tables back for the delete passes and is
        ' handed to sync_CheckDataTables. Every read and update of the local tables uses a fresh
        ' connection from CompanyModule.connectionString instead.
        Using cn As New OleDbConnection(ConString)
            Try
                cn.Open()
            Catch ex As Exception
                ' If this connection cannot be opened, the method returns before any phase starts,
                ' so nothing is uploaded or marked. The worker still completes without an error,
                ' so RunWorkerCompleted runs as usual.
                Return
            End Try
            ' serlog carries every upload in this method. Only UploadData_ItemInsert and
            ' UploadData_BatchInsert return a result that is checked here; the statement and
            ' insert-stream calls are made without looking at an outcome.
            Dim serlog As New appLoginSer.appLoginSer1
            ' cnt counts rows since the last flush, and recur records whether the current row's
            ' iteration flushed. Both are reset before each pass that uses them.
            Dim cnt As Integer = 0
            Dim recur As Boolean = False
            ' su collects the delete statements for the items target table.
            Dim su As New StringBuilder
            Dim sud As New StringBuilder
            Dim sui1 As New StringBuilder
            Dim suim As New StringBuilder
            ' suimd collects delete statements and suimi the delimited value stream for supportall
            ' and hsnmst. Both are shared by those phases and their delete passes and are cleared
            ' after every flush.
            Dim suimd As New StringBuilder
            Dim suimi As New StringBuilder
            ' dt receives the unsynced item rows and dtp the unsynced batch rows. dtp stays empty
            ' when batch syncing is off, which the Rows.Count test below relies on.
            Dim dt As New DataTable
            Dim dtp As New DataTable

            ' Every local item code, synced or not, kept as text. The delete pass checks target
            ' codes against this set, so an item removed locally is later removed from the target.
            Dim codeHashSet As New HashSet(Of String)
            ' Unsynced batch rows grouped by the text of their code, so each item finds its
            ' batches with one lookup. For example, two probat rows with code 101 share one list
            ' under the key "101", in query order.
            Dim batchDict As New Dictionary(Of String, List(Of DataRow))
            Using cnx As New OleDbConnection(CompanyModule.connectionString)
                cnx.Open()

                Using cmdx As New OleDbCommand("SELECT code FROM items", cnx)
                    Using rdrx As OleDbDataReader = cmdx.ExecuteReader()
                        While rdrx.Read()
                            codeHashSet.Add(rdrx("code").ToString())
                        End While
                    End Using
                End Using
                ' NULL and every value other than 'Y' count as unsynced, so a row is picked up on
                ' each run until it is set to 'Y'.
                Dim itk As String = "SELECT * FROM items WHERE syncs IS NULL OR syncs <> 'Y'"
                Using cmdx As New OleDbCommand(itk, cnx)
                    Using adpx As New OleDbDataAdapter(cmdx)
                        adpx.Fill(dt)
                    End Using
                End Using
                ' The same two-setting test reappears at each batch step below, so batches are
                ' read, built and sent only when both settings are "Y".
                If Setting.Askbatch = "Y" And Setting.BatchSyncsToServer = "Y" Then


                    Dim bat As String = "SELECT * FROM probat WHERE syncs IS NULL OR syncs <> 'Y'"
                    Using cmdx As New OleDbCommand(bat, cnx)
                        Using adpx As New OleDbDataAdapter(cmdx)
                            adpx.Fill(dtp)
                        End Using
                    End Using


                    For Each row As DataRow In dtp.Rows
                        Dim codex As String = row("code").ToString()
                        If Not batchDict.ContainsKey(codex) Then
                            batchDict(codex) = New List(Of DataRow)()
                        End If
                        batchDict(codex).Add(row)
                    Next
                End If
            End Using
            ' sync_CheckDataTables receives each table with its key column and the cn connection
            ' before any upload. The batch table is passed only when it holds rows.
            sync_CheckDataTables(dt, "items", "code", cn)
            If dtp.Rows.Count > 0 Then
                sync_CheckDataTables(dtp, "probat", "code", cn)

            End If
            ' total is a Double so the progress ratios divide in floating point. When it is 0, the
            ' upload block is skipped but the delete pass after it still runs.
            Dim total As Double = dt.Rows.Count
            ' An exception anywhere in the items upload or items delete pass lands in the empty
            ' Catch at the end of this block, and the supportall phase still runs.
            Try
                If total > 0 Then
                    Dim cc As String = String.Empty
                    Dim pp As String = String.Empty
                    Dim ii As String = String.Empty
                    Dim c As Integer = 0
                    For Each cl As DataColumn In dt.Columns
                        cc += "[" + cl.ColumnName + "],"
                        ii += cl.DataType.ToString() + ";c" + c.ToString + ";"

                        pp += "@a" + c.ToString + ","
                        c += 1
                    Next
                    If cc.Length > 0 Then
                        cc = cc.Substring(0, cc.Length - 1)
                        pp = pp.Substring(0, pp.Length - 1)
                    End If
                    ' The store list holds the dtSupportAll rows with sgcode 'GODWON', excluding
                    ' scode 'Z' and 'Y', sorted by scode. When dtSupportAll is Nothing, the list
                    ' stays empty and no store balances are attached.
                    Dim dr() As DataRow = {}
                    If dtSupportAll IsNot Nothing Then
                        dr = dtSupportAll.Select("sgcode='GODWON' and scode<>'Z' and scode<>'Y'", "scode")
                    End If


                    Dim codelist As New List(Of ItemClass)
                    Dim batchlist As New List(Of batchModule.BatchClass)
                    Dim countf As Double = 0
                    ' The IN list starts with "0" so it is never empty and can grow with "," &
                    ' code; after two items it reads "0,101,102". A Length greater than 1 later
                    ' means at least one code was added.
                    Dim codes As New StringBuilder("0")
                    For Each rw As DataRow In dt.Rows
                        ' Appending String.Empty turns DBNull into "", so Trim then gives "" and
                        ' Val gives 0. Val keeps only the leading number, so "12kg" becomes 12.
                        ' Code is therefore a number parsed from the code text.
                        Dim item As New ItemClass With {
                            .Compcode = rw("compcode") & String.Empty,
                            .Code = Val(rw("code") & String.Empty),
                            .Status = Trim(rw("status") & String.Empty),
                                  .Online = Trim(rw("online") & String.Empty),
                                .CodeName = Trim(rw("name") & String.Empty),
                                .Barcode = Trim(rw("barcode") & String.Empty),
                                .Barcode2 = Trim(rw("barcode2") & String.Empty),
                                .Billname = Trim(rw("billname") & String.Empty),
                                .Product = Trim(rw("product") & String.Empty),
                                 .Packing = Trim(rw("packing") & String.Empty),
                                .Unit = Trim(rw("unit") & String.Empty),
                                .Unit2 = Trim(rw("unit2") & String.Empty),
                                .Decimal = Trim(rw("decimal") & String.Empty),
                                .Smscode = Trim(rw("smscode") & String.Empty),
                                .Minimum = Val(rw("minimum") & String.Empty),
                                .Maximum = Val(rw("maximum") & String.Empty),
                                 .Pack = Val(rw("pack") & String.Empty),
                                        .Rackno = Trim(rw("rackno") & String.Empty),
                                .Lbt = Val(rw("lbt") & String.Empty),
                                 .Schh = Trim(rw("schh") & String.Empty),
                                .Narco = Trim(rw("narco") & String.Empty),
                                          .Schh1 = Trim(rw("schh1") & String.Empty),
                                .Ceby = Trim(rw("Ceby") & String.Empty),
                                .Cedt = Trim(rw("Cedt") & String.Empty),
                                .Cmby = Trim(rw("Cmby") & String.Empty),
                                .Cmdt = Trim(rw("Cmdt") & String.Empty),
                                .Tqty = Val(rw("tqty") & String.Empty),
                                .Gcode = Trim(rw("gcode") & String.Empty),
                                .Gcode2 = Trim(rw("gcode2") & String.Empty),
                                .Gcode3 = Trim(rw("gcode3") & String.Empty),
                                .TerHed = Trim(rw("terhed") & String.Empty),
                                .Images = Trim(rw("images") & String.Empty),
                                .SecondType = Trim(rw("secondtype") & String.Empty),
                                    .SecondName = Trim(rw("secondname") & String.Empty),
                                .Sec1 = Trim(rw("sec1") & String.Empty),
                                .Sec2 = Trim(rw("sec2") & String.Empty),
                                .Sec3 = Trim(rw("sec3") & String.Empty),
                                .Sec4 = Trim(rw("sec4") & String.Empty),
                                .Sec5 = Trim(rw("sec5") & String.Empty),
                                .Sec6 = Trim(rw("sec6") & String.Empty),
                                .Sec7 = Trim(rw("sec7") & String.Empty),
                                .Sec8 = Trim(rw("sec8") & String.Empty),
                                .Sec9 = Trim(rw("sec9") & String.Empty),
                                .Sec10 = Trim(rw("sec10") & String.Empty),
                                      .Syncs = Trim(rw("syncs") & String.Empty),
                                .Fixdis = Val(rw("fixdis") & String.Empty),
                                .Fixdis1 = Val(rw("fixdis1") & String.Empty),
                                .Salvdis = Val(rw("salvdis") & String.Empty),
                                .Salvdis1 = Val(rw("salvdis1") & String.Empty),
                                .Saldis = Val(rw("saldis") & String.Empty),
                                .Onqty = Val(rw("onqty") & String.Empty),
                                .Salfix = Val(rw("salfix") & String.Empty),
                                .Halfsche = Trim(rw("halfsche") & String.Empty),
                                .Purdis = Val(rw("purdis") & String.Empty),
                                .Deal = Val(rw("deal") & String.Empty),
                                .Free = Val(rw("free") & String.Empty),
                                .QtrSche = Trim(rw("qtrsche") & String.Empty),
                                .Bedyn = Trim(rw("bedyn") & String.Empty),
                                .Salexi = Val(rw("salexi") & String.Empty),
                                .Misc1 = Trim(rw("misc1") & String.Empty),
                                .Misc5 = Trim(rw("misc5") & String.Empty),
                                .Misc6 = Trim(rw("misc6") & String.Empty),
                                .Rackno2 = Val(rw("rackno2") & String.Empty),
                                        .ImgServer = Trim(rw("imgserver") & String.Empty),
                                        .Extra = Val(rw("extra") & String.Empty)
                            }
                        item.CodeforDelete = Val(rw("code") & String.Empty)
                        ' Edt falls back to today's date when the column is empty or not a date,
                        ' so every item carries a date.
                        If IsDate(rw("edt") & String.Empty) Then
                            item.Edt = rw("edt")
                        Else
                            item.Edt = Now.Date
                        End If

                        item.Taxes.Taxl = Trim(rw("taxl") & String.Empty)
                        item.Taxes.Saltax = Val(rw("saltax") & String.Empty)
                        item.Taxes.Salinex = Trim(rw("salinex") & String.Empty)
                        item.Taxes.Taxc = Trim(rw("taxc") & String.Empty)
                        item.Taxes.Purtax = Val(rw("purtax") & String.Empty)
                        item.Taxes.Purinex = Trim(rw("purinex") & String.Empty)
                        item.Taxes.Gsttype = Trim(rw("gsttype") & String.Empty)
                        item.Taxes.Sgst = Val(rw("sgst") & String.Empty)
                        item.Taxes.Cgst = Val(rw("cgst") & String.Empty)
                        item.Taxes.Igst = Val(rw("Igst") & String.Empty)
                        item.Taxes.Sgstinex = Trim(rw("sgstinex") & String.Empty)
                        item.Taxes.Pgstinex = Trim(rw("pgstinex") & String.Empty)
                        item.Taxes.Itemtype = Trim(rw("itemtype") & String.Empty)
                        item.Taxes.Hsn = Trim(rw("hsn") & String.Empty)

                        item.Rates.Mrp = Val(rw("mrp") & String.Empty)
                        item.Rates.Prate = Val(rw("Prate") & String.Empty)
                        item.Rates.Lprate = Val(rw("Lprate") & String.Empty)
                        item.Rates.Ratea = Val(rw("rateA") & String.Empty)
                        item.Rates.Rateb = Val(rw("rateB") & String.Empty)
                        item.Rates.Ratec = Val(rw("rateC") & String.Empty)
                        item.Rates.Rated = Val(rw("rateD") & String.Empty)
                        item.Rates.Ratee = Val(rw("rateE") & String.Empty)
                        item.Rates.Ratef = Val(rw("rateF") & String.Empty)
                        item.Rates.Rateg = Val(rw("rateG") & String.Empty)
                        item.Rates.Rateh = Val(rw("rateH") & String.Empty)
                        item.Rates.Ratei = Val(rw("rateI") & String.Empty)

                        item.Balances.Opening = Val(rw("opening") & String.Empty)
                        item.Balances.Balance = Val(rw("balance") & String.Empty)
                        item.Balances.Freeope = Val(rw("freeope") & String.Empty)
                        item.Balances.Freebal = Val(rw("freebal") & String.Empty)

                        item.Balances.O_y = Val(rw("o_y") & String.Empty)
                        item.Balances.B_y = Val(rw("b_y") & String.Empty)

                        item.Balances.O_a = Val(rw("o_a") & String.Empty)
                        item.Balances.O_b = Val(rw("o_b") & String.Empty)
                        item.Balances.O_c = Val(rw("o_c") & String.Empty)
                        item.Balances.O_d = Val(rw("o_d") & String.Empty)

                        item.Balances.B_a = Val(rw("b_a") & String.Empty)
                        item.Balances.B_b = Val(rw("b_b") & String.Empty)
                        item.Balances.B_c = Val(rw("b_c") & String.Empty)
                        item.Balances.B_d = Val(rw("b_d") & String.Empty)

                        item.Balances.Fo_a = Val(rw("fo_a") & String.Empty)
                        item.Balances.Fo_b = Val(rw("fo_b") & String.Empty)
                        item.Balances.Fo_c = Val(rw("fo_c") & String.Empty)
                        item.Balances.Fo_d = Val(rw("fo_d") & String.Empty)

                        item.Balances.Fb_a = Val(rw("fb_a") & String.Empty)
                        item.Balances.Fb_b = Val(rw("fb_b") & String.Empty)
                        item.Balances.Fb_c = Val(rw("fb_c") & String.Empty)
                        item.Balances.Fb_d = Val(rw("fb_d") & String.Empty)
                        ' A missing sto_, stof_, stq_ or stf_ column makes the row lookup throw.
                        ' The empty Catch then drops that store and every later one for this item
                        ' but keeps those already added, and the item is still queued. For
                        ' example, with stores 01, 02 and 03 and no sto_02 column, only the 01
                        ' entry is sent.
                        Try
                            For Each rw1 As DataRow In dr
                                Dim Store As String = rw1("scode").ToString
                                Dim stw As New StoreWiseItemBalanceClass
                                stw.Store = Store
                                stw.STO = Val(rw("sto_" & Store) & String.Empty)
                                stw.STOF = Val(rw("stof_" & Store) & String.Empty)
                                stw.STQ = Val(rw("stq_" & Store) & String.Empty)
                                stw.STF = Val(rw("stf_" & Store) & String.Empty)
                                item.StoreBalance.Add(stw)
                            Next
                        Catch ex As Exception

                        End Try
                        codelist.Add(item)
                        If Setting.Askbatch = "Y" And Setting.BatchSyncsToServer = "Y" Then
                            ' The lookup key is the raw text of the code column, the same form
                            ' used when batchDict was built, so the Val conversion of Code does
                            ' not affect matching.
                            Dim key As String = rw("code").ToString()
                            If batchDict.ContainsKey(key) Then
                                For Each rwS As DataRow In batchDict(key)
                                    ' Unlike the Val fields, CDbl throws on an empty or
                                    ' non-numeric tempid. That exception leaves both loops for the
                                    ' outer Catch, so the rest of the item rows and the items
                                    ' delete pass are skipped for this run. Oldbatchno takes the
                                    ' batchno column untrimmed.
                                    Dim batchc As New batchModule.BatchClass With {
                                    .Tempid = CDbl(rwS("tempid") & String.Empty),
                                .Oldbatchno = rwS("batchno") & String.Empty,
                            .Code = Val(rwS("code") & String.Empty),
                            .Status = Trim(rwS("status") & String.Empty),
                                  .Online = Trim(rwS("online") & String.Empty),
                                .Name = Trim(rwS("name") & String.Empty),
                                .Barcode = Trim(rwS("barcode") & String.Empty),
                                .Barcode2 = Trim(rwS("barcode2") & String.Empty),
                                    .Batchno = Trim(rwS("batchno") & String.Empty),
                                    .Misc1 = Trim(rwS("misc1") & String.Empty),
                                .Billname = Trim(rwS("billname") & String.Empty),
                                .Product = Trim(rwS("product") & String.Empty),
                                 .Packing = Trim(rwS("packing") & String.Empty),
                                       .Pack = Val(rwS("pack") & String.Empty),
                                .Unit = Trim(rwS("unit") & String.Empty),
                                .Unit2 = Trim(rwS("unit2") & String.Empty),
                                .Decimal = Trim(rwS("decimal") & String.Empty),
                                .Smscode = Trim(rwS("smscode") & String.Empty),
                                .Sph = Trim(rwS("sph") & String.Empty),
                                .Cyl = Trim(rwS("cyl") & String.Empty),
                                .Axis = Trim(rwS("axis") & String.Empty),
                                .Addd = Trim(rwS("addd") & String.Empty),
                                 .Syncs = Trim(rwS("syncs") & String.Empty),
                                .WtQty = Val(rwS("wtqty") & String.Empty),
                                .HtQty = Val(rwS("htqty") & String.Empty),
                                .Mini = Val(rwS("mini") & String.Empty),
                                .Maxi = Val(rwS("maxi") & String.Empty),
                                        .Rackno = Trim(rwS("rackno") & String.Empty),
                                .OlnQty = Val(rwS("olnqty") & String.Empty),
                                .OpcsQty = Val(rwS("opcsqty") & String.Empty),
                                .RlnQty = Val(rwS("rlnqty") & String.Empty),
                                .RpcsQty = Val(rwS("rpcsqty") & String.Empty),
                                .IlnQty = Val(rwS("ilnqty") & String.Empty),
                                .IpcsQty = Val(rwS("ipcsqty") & String.Empty),
                                .BlnQty = Val(rwS("blnqty") & String.Empty),
                                .BpcsQty = Val(rwS("bpcsqty") & String.Empty)
                            }
                                    ' Exp and Mfd become Nothing when the column holds no date,
                                    ' unlike Edt, which falls back to today.
                                    If IsDate(rwS("exp") & String.Empty) Then
                                        batchc.Exp = rwS("exp")
                                    Else
                                        batchc.Exp = Nothing
                                    End If
                                    If IsDate(rwS("mfd") & String.Empty) Then
                                        batchc.Mfd = rwS("mfd")
                                    Else
                                        batchc.Mfd = Nothing
                                    End If
                                    batchc.Taxes.Taxl = Trim(rwS("taxl") & String.Empty)
                                    batchc.Taxes.Saltax = Val(rwS("saltax") & String.Empty)
                                    batchc.Taxes.Salinex = Trim(rwS("salinex") & String.Empty)
                                    batchc.Taxes.Taxc = Trim(rwS("taxc") & String.Empty)
                                    batchc.Taxes.Purtax = Val(rwS("purtax") & String.Empty)
                                    batchc.Taxes.Purinex = Trim(rwS("purinex") & String.Empty)

                                    batchc.Rates.Prate = Val(rwS("prate") & String.Empty)
                                    batchc.Rates.Lprate = Val(rwS("lprate") & String.Empty)
                                    batchc.Rates.Mrp = Val(rwS("mrp") & String.Empty)
                                    batchc.Rates.Ratea = Val(rwS("rateA") & String.Empty)
                                    batchc.Rates.Rateb = Val(rwS("rateB") & String.Empty)
                                    batchc.Rates.Ratec = Val(rwS("rateC") & String.Empty)
                                    batchc.Rates.Rated = Val(rwS("rateD") & String.Empty)
                                    batchc.Rates.Ratee = Val(rwS("rateE") & String.Empty)
                                    batchc.Rates.Ratef = Val(rwS("rateF") & String.Empty)
                                    batchc.Rates.Rateg = Val(rwS("rateG") & String.Empty)
                                    batchc.Rates.Rateh = Val(rwS("rateH") & String.Empty)
                                    batchc.Rates.Ratei = Val(rwS("rateI") & String.Empty)

                                    batchc.Balances.Opening = Val(rwS("opening") & String.Empty)
                                    batchc.Balances.Balance = Val(rwS("balance") & String.Empty)
                                    batchc.Balances.Freeope = Val(rwS("freeope") & String.Empty)
                                    batchc.Balances.Freebal = Val(rwS("freebal") & String.Empty)

                                    batchc.Balances.O_y = Val(rwS("o_y") & String.Empty)
                                    batchc.Balances.B_y = Val(rwS("b_y") & String.Empty)

                                    batchc.Balances.O_a = Val(rwS("o_a") & String.Empty)
                                    batchc.Balances.O_b = Val(rwS("o_b") & String.Empty)
                                    batchc.Balances.O_c = Val(rwS("o_c") & String.Empty)
                                    batchc.Balances.O_d = Val(rwS("o_d") & String.Empty)

                                    batchc.Balances.B_a = Val(rwS("b_a") & String.Empty)
                                    batchc.Balances.B_b = Val(rwS("b_b") & String.Empty)
                                    batchc.Balances.B_c = Val(rwS("b_c") & String.Empty)
                                    batchc.Balances.B_d = Val(rwS("b_d") & String.Empty)

                                    batchc.Balances.Fo_a = Val(rwS("fo_a") & String.Empty)
                                    batchc.Balances.Fo_b = Val(rwS("fo_b") & String.Empty)
                                    batchc.Balances.Fo_c = Val(rwS("fo_c") & String.Empty)
                                    batchc.Balances.Fo_d = Val(rwS("fo_d") & String.Empty)

                                    batchc.Balances.Fb_a = Val(rwS("fb_a") & String.Empty)
                                    batchc.Balances.Fb_b = Val(rwS("fb_b") & String.Empty)
                                    batchc.Balances.Fb_c = Val(rwS("fb_c") & String.Empty)
                                    batchc.Balances.Fb_d = Val(rwS("fb_d") & String.Empty)
                                    ' Batch store balances use the same store list, and a missing
                                    ' column cuts the list short just as it does for items.
                                    Try
                                        For Each rwc1 As DataRow In dr
                                            Dim Store As String = rwc1("scode").ToString
                                            Dim stw As New StoreWiseItemBalanceClass
                                            stw.Store = Store
                                            stw.STO = Val(rwS("sto_" & Store) & String.Empty)
                                            stw.STOF = Val(rwS("stof_" & Store) & String.Empty)
                                            stw.STQ = Val(rwS("stq_" & Store) & String.Empty)
                                            stw.STF = Val(rwS("stf_" & Store) & String.Empty)
                                            batchc.StoreBalances.Add(stw)
                                        Next
                                    Catch ex As Exception

                                    End Try

                                    batchlist.Add(batchc)
                                Next
                            End If
                        End If
                        ' Rows are queued before this test, and countf rises after it. So the
                        ' first upload happens at row index 50 with 51 items, and later uploads at
                        ' 100, 150 and so on carry 50 each. Because countf starts at 0, the > 0
                        ' test stops an upload on the first row.
                        If countf > 0 AndAlso countf Mod 50 = 0 Then

                            ' MaxJsonLength is raised because JavaScriptSerializer throws when the
                            ' output passes its default limit, which a 51-item batch with many
                            ' fields can approach.
                            Dim serializer As New JavaScriptSerializer With {.MaxJsonLength = Int32.MaxValue}
                            ' The target name joins the license number and company id; for
                            ' example, licNo 7 and compid 3 give "l7_3_items". The batch upload
                            ' builds "_probat" the same way.
                            Dim clss = New With {.SerIp = SP, .SerDb = SDB, .SerUs = SUI, .SerPsw = SUP, .TableName = "l" & CuInfo.licNo & "_" & compid & "_items", .ItemClass = codelist}
                            Dim itemsUploaded As Boolean = serlog.UploadData_ItemInsert(serializer.Serialize(clss))
                            ' With batch syncing on, items count as done only if their batches
                            ' also upload. If the items go up but the batches fail, no code is
                            ' added, the rows stay unsynced locally, and both are sent again next
                            ' run.
                            If itemsUploaded AndAlso Setting.Askbatch = "Y" And Setting.BatchSyncsToServer = "Y" Then
                                serializer = New JavaScriptSerializer With {.MaxJsonLength = Int32.MaxValue}
                                Dim clssb = New With {.SerIp = SP, .SerDb = SDB, .SerUs = SUI, .SerPsw = SUP, .TableName = "l" & CuInfo.licNo & "_" & compid & "_probat", .BatchClass = batchlist}
                                If serlog.UploadData_BatchInsert(serializer.Serialize(clssb)) Then
                                    For Each it As ItemClass In codelist
                                        codes.Append("," & it.Code)
                                    Next
                                End If
                            ElseIf itemsUploaded Then
                                For Each it As ItemClass In codelist
                                    codes.Append("," & it.Code)
                                Next
                            End If
                            ' Runs only when at least one code passed the success tests. It sets
                            ' syncs to 'Y' on those local rows so the next run's query skips them.
                            If codes.Length > 1 Then
                                Using cn1 As New OleDbConnection(CompanyModule.connectionString)
                                    cn1.Open()

                                    Using cmd1 As New OleDbCommand("update items set syncs='Y' where code in(" & codes.ToString & ")", cn1)
                                        cmd1.ExecuteNonQuery()
                                    End Using
                                End Using
                            End If
                            ' The lists are reset whether or not the upload worked, so a failed
                            ' batch is not retried within this run, but its rows stay unsynced
                            ' locally.
                            codelist.Clear()
                            batchlist.Clear()
                            codes.Clear.Append("0")
                        End If
                        ' The ratio uses countf before it rises, so with 4 rows the bar shows 0,
                        ' 25, 50 and 75 and does not reach 100 within this loop.
                        BgwInvMast.ReportProgress(CInt(Math.Round(countf / total * 100, 0)))
                        countf += 1
                    Next
                    ' Sends what is left after the loop under the same success rules. When the
                    ' last row itself triggered an upload, the list is already empty and this is
                    ' skipped.
                    If codelist.Count > 0 Then
                        Dim serializer As New JavaScriptSerializer With {.MaxJsonLength = Int32.MaxValue}
                        Dim clss = New With {.SerIp = SP, .SerDb = SDB, .SerUs = SUI, .SerPsw = SUP, .TableName = "l" & CuInfo.licNo & "_" & compid & "_items", .ItemClass = codelist}
                        Dim itemsUploaded As Boolean = serlog.UploadData_ItemInsert(serializer.Serialize(clss))
                        If itemsUploaded AndAlso Setting.Askbatch = "Y" And Setting.BatchSyncsToServer = "Y" Then
                            serializer = New JavaScriptSerializer With {.MaxJsonLength = Int32.MaxValue}
                            Dim clssb = New With {.SerIp = SP, .SerDb = SDB, .SerUs = SUI, .SerPsw = SUP, .TableName = "l" & CuInfo.licNo & "_" & compid & "_probat", .BatchClass = batchlist}
                            If serlog.UploadData_BatchInsert(serializer.Serialize(clssb)) Then
                                For Each it As ItemClass In codelist
                                    codes.Append("," & it.Code)
                                Next
                            End If
                        ElseIf itemsUploaded Then
                            For Each it As ItemClass In codelist
                                codes.Append("," & it.Code)
                            Next
                        End If
                        If codes.Length > 1 Then
                            Using cn1 As New OleDbConnection(CompanyModule.connectionString)
                                cn1.Open()

                                Using cmd1 As New OleDbCommand("update items set syncs='Y' where code in(" & codes.ToString & ")", cn1)
                                    cmd1.ExecuteNonQuery()
                                End Using
                            End Using
                        End If
                    End If
                End If
                ' Reads the whole target items table back through cn, whether or not anything was
                ' uploaded, to find codes that no longer exist locally.
                Dim dlt As New DataTable
                Using cmd As New OleDbCommand("select * from l" & CuInfo.licNo & "_" & compid & "_items", cn)
                    Using adp As New OleDbDataAdapter(cmd)
                        adp.Fill(dlt)
                    End Using
                End Using
                cnt = 0 : recur = False
                For Each dw As DataRow In dlt.Rows
                    recur = False
                    Dim code As String = dw("code").ToString
                    Dim codeLiteral As String = Nothing
                    ' The test compares text, so a target code written differently from the local
                    ' one, such as "12.0" against "12", counts as missing. A non-numeric code gets
                    ' no delete. Each statement ends with ";;del;;", which separates the
                    ' statements in su.
                    If codeHashSet.Contains(code) = False AndAlso TryFormatNumericKey(dw("code"), codeLiteral) Then
                        su.Append("delete from l" & CuInfo.licNo & "_" & compid & "_items where code=" & codeLiteral & " ;;del;;")
                    End If
                    ' cnt is tested before it rises, so the first flush comes at the 101st row. If
                    ' su is empty at that moment, cnt keeps counting and the next chance is at
                    ' 200. After a flush, cnt restarts at 0 and becomes 1 at the end of the
                    ' iteration.
                    If cnt > 0 AndAlso cnt Mod 100 = 0 AndAlso su.Length > 0 Then
                        serlog.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, su.ToString)
                        su.Clear()
                        cnt = 0 : recur = True
                    End If
                    cnt += 1
                Next
                ' recur is reset at the start of every row, so here it is True only when the last
                ' row flushed, in which case su is already empty. Otherwise the remainder is sent.
                If recur = False AndAlso su.Length > 0 Then
                    serlog.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, su.ToString)
                    su.Clear()
                End If
            Catch ex As Exception

            End Try

            Dim dt1 As New DataTable
            ' Composite keys of all local rows of the four supportall kinds, written as
            ' code|sgcode, for example "5|GROUP", so that a code matches only together with its
            ' sgcode.
            Dim sgsAllHashSet As New HashSet(Of String)
            Using cnx As New OleDbConnection(CompanyModule.connectionString)
                cnx.Open()

                Using cmdx As New OleDbCommand("SELECT code, sgcode FROM supportall WHERE (sgcode='GROUP' or sgcode='CATEG' or sgcode='SALT' or sgcode='SERIES')", cnx)
                    Using rdrx As OleDbDataReader = cmdx.ExecuteReader()
                        While rdrx.Read()
                            sgsAllHashSet.Add(rdrx("code").ToString() & "|" & rdrx("sgcode").ToString())
                        End While
                    End Using
                End Using

                ' Rows of these four kinds that are not 'Y' are sent. This phase marks them 'U',
                ' not 'Y', so they pass this filter again on every run.
                Dim itk As String = "SELECT * FROM supportall WHERE (sgcode='GROUP' or sgcode='CATEG' or sgcode='SALT' or sgcode='SERIES') AND (syncs IS NULL OR syncs <> 'Y')"
                Using cmdx As New OleDbCommand(itk, cnx)
                    Using adpx As New OleDbDataAdapter(cmdx)
                        adpx.Fill(dt1)
                    End Using
                End Using
            End Using
            sync_CheckDataTables(dt1, "supportAll", "code", cn)
            ' total is reset to this table's row count. An empty result skips the upload block,
            ' but the delete pass below still runs.
            total = dt1.Rows.Count
            If total > 0 Then
                Dim c As Integer = 0
                Dim cc As String = String.Empty
                Dim pp As String = String.Empty
                Dim ii As String = String.Empty
                ' Builds the insert template from the columns in order. With code and sgcode both
                ' strings, cc becomes "[code],[sgcode]", pp becomes "@a0,@a1" and ii becomes
                ' "System.String;c0;System.String;c1;". Only cc and pp lose their trailing comma.
                For Each cl As DataColumn In dt1.Columns
                    cc += "[" + cl.ColumnName + "],"
                    ii += cl.DataType.ToString() + ";c" + c.ToString + ";"

                    pp += "@a" + c.ToString + ","
                    c += 1
                Next
                If cc.Length > 0 Then
                    cc = cc.Substring(0, cc.Length - 1)
                    pp = pp.Substring(0, pp.Length - 1)
                End If
                cnt = 0 : c = 0
                Using cnx = New OleDbConnection(CompanyModule.connectionString)
                    cnx.Open()
                    For Each dw As DataRow In dt1.Rows
                        recur = False
                        Dim code As String = dw("code").ToString
                        Dim sgcode As String = dw("sgcode").ToString
                        ' Each row is sent as a delete followed by an insert, so a target row with
                        ' the same code and sgcode is replaced. Single quotes are doubled so a
                        ' value such as A'B stays one SQL string literal.
                        suimd.Append("delete from l" & CuInfo.licNo & "_" & compid & "_supportall where code='" & code.Replace("'", "''") & "' and sgcode='" & sgcode.Replace("'", "''") & "' ;;del;;")
                        Dim tipo As Integer = 0
                        ' Writes each value followed by ";m" and the column index, in template
                        ' order. A row (A1, GROUP, NULL) becomes "A1;m0;GROUP;m1;;m2;", and then
                        ' ";;mdrow;;" closes the row. DBNull and empty strings send only the
                        ' marker, and dates use the M/d/yyyy pattern.
                        For Each co As DataColumn In dt1.Columns
                            If IsDBNull(dw(co.ColumnName)) Then
                                suimi.Append(";m" & tipo & ";")
                            ElseIf dw(co.ColumnName).ToString.Length = 0 And co.DataType = GetType(String) Then
                                suimi.Append(";m" & tipo & ";")
                            ElseIf co.DataType = GetType(Date) Then
                                If IsDate(dw(co.ColumnName)) Then
                                    suimi.Append(Format(dw(co.ColumnName), "M/d/yyyy") & ";m" & tipo & ";")
                                Else
                                    suimi.Append(dw(co.ColumnName).ToString & ";m" & tipo & ";")
                                End If

                            Else
                                suimi.Append(dw(co.ColumnName).ToString & ";m" & tipo & ";")
                            End If
                            tipo += 1
                        Next
                        suimi.Append(";;mdrow;;")
                        ' The local row is set to 'U' before its batch is uploaded. OleDb binds ?
                        ' placeholders by position, so the parameters must be added in this order,
                        ' and their names are ignored.
                        Using cmd As New OleDbCommand("update supportall set syncs='U' where code=? and sgcode=?", cnx)
                            cmd.Parameters.AddWithValue("@code", code)
                            cmd.Parameters.AddWithValue("@sgcode", sgcode)
                            cmd.ExecuteNonQuery()
                        End Using
                        cnt += 1
                        ' cnt rises before this test, so flushes come after the 50th, 100th and
                        ' later rows. The delete batch goes before the insert batch so that the
                        ' inserts land after the matching rows are removed.
                        If cnt Mod 50 = 0 Then
                            serlog.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, suimd.ToString)
                            serlog.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_supportAll(" & cc & ") Values(" & pp & ")", ii, suimi.ToString)
                            suimd.Clear()
                            suimi.Clear()
                            cnt = 0 : recur = True
                        End If
                        c += 1
                        ' c rises first, so here the bar reaches 100 on the last row; with 4 rows
                        ' it shows 25, 50, 75 and 100.
                        BgwInvMast.ReportProgress(CInt(Math.Round(c / total * 100, 0)))
                    Next
                    ' Sends the remainder unless the last row already flushed.
                    If recur = False Then
                        If suimd.Length > 0 OrElse suimi.Length > 0 Then
                            serlog.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, suimd.ToString)
                            serlog.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_supportAll(" & cc & ") Values(" & pp & ")", ii, suimi.ToString)
                            suimd.Clear()
                            suimi.Clear()
                        End If
                    End If
                End Using
            End If
            ' Reads the target rows of the four kinds back through cn. This pass has no Try, so an
            ' exception here ends the method and reaches RunWorkerCompleted through e.Error.
            Dim dtl As New DataTable
            Using cmd As New OleDbCommand("select * from l" & CuInfo.licNo & "_" & compid & "_supportall where (sgcode='GROUP' or sgcode='CATEG' or sgcode='SALT' or sgcode='SERIES')", cn)
                Using adp As New OleDbDataAdapter(cmd)
                    adp.Fill(dtl)
                End Using
            End Using
            cnt = 0 : recur = False
            For Each dw As DataRow In dtl.Rows
                recur = False
                ' Rebuilds the same code|sgcode key as the local set, so a target row is deleted
                ' only when that exact pair is gone locally.
                Dim chk As String = dw("code").ToString & "|" & dw("sgcode").ToString
                If sgsAllHashSet.Contains(chk) = False Then
                    suimd.Append("delete from l" & CuInfo.licNo & "_" & compid & "_supportall where code='" & dw("code").ToString.Replace("'", "''") & "' and sgcode='" & dw("sgcode").ToString.Replace("'", "''") & "' ;;del;;")
                End If
                cnt += 1
                ' Flushes every 50 counted rows, and only when there is something to send.
                If cnt Mod 50 = 0 AndAlso suimd.Length > 0 Then
                    serlog.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, suimd.ToString)
                    suimd.Clear()
                    cnt = 0 : recur = True
                End If
            Next
            If recur = False AndAlso suimd.Length > 0 Then
                serlog.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, suimd.ToString)
                suimd.Clear()
            End If

            Dim dt2 As New DataTable
            ' Every local nid as text, synced or not, for the HSN delete pass. This phase follows
            ' the supportall pattern but is keyed by nid alone.
            Dim hsnHashSet As New HashSet(Of String)
            Using cnx As New OleDbConnection(CompanyModule.connectionString)
                cnx.Open()

                Using cmdx As New OleDbCommand("SELECT nid FROM hsnmst", cnx)
                    Using rdrx As OleDbDataReader = cmdx.ExecuteReader()
                        While rdrx.Read()
                            hsnHashSet.Add(rdrx("nid").ToString())
                        End While
                    End Using
                End Using

                Dim itk As String = "SELECT * FROM hsnmst WHERE syncs IS NULL OR syncs <> 'Y'"
                Using cmdx As New OleDbCommand(itk, cnx)
                    Using adpx As New OleDbDataAdapter(cmdx)
                        adpx.Fill(dt2)
                    End Using
                End Using
            End Using
            sync_CheckDataTables(dt2, "hsnmst", "nid", cn)
            total = dt2.Rows.Count
            If total > 0 Then
                Dim c As Integer = 0
                Dim cc As String = String.Empty
                Dim pp As String = String.Empty
                Dim ii As String = String.Empty
                For Each cl As DataColumn In dt2.Columns
                    cc += "[" + cl.ColumnName + "],"
                    ii += cl.DataType.ToString() + ";c" + c.ToString + ";"

                    pp += "@a" + c.ToString + ","
                    c += 1
                Next
                If cc.Length > 0 Then
                    cc = cc.Substring(0, cc.Length - 1)
                    pp = pp.Substring(0, pp.Length - 1)
                End If
                cnt = 0 : c = 0
                Using cnx = New OleDbConnection(CompanyModule.connectionString)
                    cnx.Open()
                    For Each dw As DataRow In dt2.Rows
                        recur = False
                        Dim code As String = dw("nid").ToString
                        Dim nidLiteral As String = Nothing
                        ' A non-numeric nid gets no delete statement, but its values are still
                        ' appended to the insert stream.
                        If TryFormatNumericKey(dw("nid"), nidLiteral) Then
                            suimd.Append("delete from l" & CuInfo.licNo & "_" & compid & "_hsnmst where nid=" & nidLiteral & " ;;del;;")
                        End If
                        Dim tipo As Integer = 0
                        For Each co As DataColumn In dt2.Columns
                            If IsDBNull(dw(co.ColumnName)) Then
                                suimi.Append(";m" & tipo & ";")
                            ElseIf dw(co.ColumnName).ToString.Length = 0 And co.DataType = GetType(String) Then
                                suimi.Append(";m" & tipo & ";")
                            ElseIf co.DataType = GetType(Date) Then
                                If IsDate(dw(co.ColumnName)) Then
                                    suimi.Append(Format(dw(co.ColumnName), "M/d/yyyy") & ";m" & tipo & ";")
                                Else
                                    suimi.Append(dw(co.ColumnName).ToString & ";m" & tipo & ";")
                                End If

                            Else
                                suimi.Append(dw(co.ColumnName).ToString & ";m" & tipo & ";")
                            End If
                            tipo += 1
                        Next
                        suimi.Append(";;mdrow;;")
                        ' The nid is bound as the raw column value rather than its text, so the
                        ' parameter keeps the column's type.
                        Using cmd As New OleDbCommand("update hsnmst set syncs='U' where nid=?", cnx)
                            cmd.Parameters.AddWithValue("@nid", dw("nid"))
                            cmd.ExecuteNonQuery()
                        End Using
                        cnt += 1
                        ' Upload flushes here come every 100 rows, twice the supportall size; the
                        ' delete pass below still flushes every 50.
                        If cnt Mod 100 = 0 Then
                            serlog.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, suimd.ToString)
                            serlog.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_hsnmst(" & cc & ") Values(" & pp & ")", ii, suimi.ToString)
                            suimd.Clear()
                            suimi.Clear()
                            cnt = 0 : recur = True
                        End If
                        c += 1
                        ' Progress restarts for this phase and reaches 100 on the last row.
                        BgwInvMast.ReportProgress(CInt(Math.Round(c / total * 100, 0)))
                    Next
                    If recur = False Then
                        If suimd.Length > 0 OrElse suimi.Length > 0 Then
                            serlog.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, suimd.ToString)
                            serlog.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_hsnmst(" & cc & ") Values(" & pp & ")", ii, suimi.ToString)
                            suimd.Clear()
                            suimi.Clear()
                        End If
                    End If
                End Using
            End If

            ' Final pass: target HSN rows whose nid text is missing locally and that parse as a
            ' number are deleted, 50 counted rows per flush, and the remainder is sent after the
            ' loop.
            Dim dh As New DataTable
            Using cmd As New OleDbCommand("select * from l" & CuInfo.licNo & "_" & compid & "_hsnmst", cn)
                Using adp As New OleDbDataAdapter(cmd)
                    adp.Fill(dh)
                End Using
            End Using
            cnt = 0 : recur = False
            For Each dw As DataRow In dh.Rows
                recur = False
                Dim nidLiteral As String = Nothing
                If hsnHashSet.Contains(dw("nid").ToString) = False AndAlso TryFormatNumericKey(dw("nid"), nidLiteral) Then
                    suimd.Append("delete from l" & CuInfo.licNo & "_" & compid & "_hsnmst where nid=" & nidLiteral & " ;;del;;")
                End If
                cnt += 1
                If cnt Mod 50 = 0 AndAlso suimd.Length > 0 Then
                    serlog.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, suimd.ToString)
                    suimd.Clear()
                    cnt = 0 : recur = True
                End If
            Next
            If recur = False AndAlso suimd.Length > 0 Then
                serlog.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, suimd.ToString)
                suimd.Clear()
            End If
        End Using
    End Sub

End Class
