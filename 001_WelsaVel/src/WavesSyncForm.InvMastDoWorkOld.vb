' Copies three local master tables to a remote database through web service calls on a background
' worker: items together with their batch rows from probat, the supportall rows whose sgcode is
' GROUP, CATEG, SALT or SERIES, and hsnmst. Each section reads the local table over LocCon and
' passes it to sync_CheckDataTables, whose result decides whether rows already flagged Y are sent
' again. It then uploads the chosen rows in chunks, marks them in the local syncs column, reads
' the server copy over ocon and sends delete statements for server rows with no local match. Items
' travel as JSON lists of ItemClass and BatchClass objects, while the other two tables travel as a
' delimited value string paired with a parameterized insert statement. The sections run in a fixed
' order and share LocCon, ocon, the WebApp proxy, the hq and hi builders and the _Count and
' _FirstTime counters; each section has its own Try, so a failure in one still lets the later ones
' run.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Text

Partial Public Class WavesSyncForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has the BackgroundWorker DoWork signature, but nothing is read from e and no Result is set,
    ''' so the only outcomes a caller sees are progress reports and the message boxes raised inside.
    ''' </summary>
    Private Sub BgwInvMast_DoWork_Old(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim s_Expression As String = String.Empty
        Dim ocon As New OleDbConnection
        ' Probes the server connection first: if ConString cannot be opened, the whole sync is
        ' abandoned without any message, before anything local is read.
        Try
            ocon = New OleDbConnection
            ocon.ConnectionString = ConString
            ocon.Open()
            ocon.Close()
        Catch ex As Exception
            Exit Sub
        End Try
        ' Every upload and remote query execution below goes through this one WebApp proxy
        ' instance.
        Dim WebApp As New appLoginSer.appLoginSer1
        Dim LocCon As New OleDbConnection
        LocCon.ConnectionString = CompanyModule.connectionString
        ' LocCon is opened here for the Fill calls and closed before the item loop; within the
        ' item section it is reopened only around each local update.
        LocCon.Open()
        Dim _Count As Integer = 0
        Dim _FirstTime As Boolean = False
        Dim query As New StringBuilder
        Dim iq As New StringBuilder
        Dim qi As New StringBuilder
        Dim qh As New StringBuilder
        Dim hq As New StringBuilder
        Dim hi As New StringBuilder
        Dim uldata As New StringBuilder
        Dim uqh As New StringBuilder
        Dim _TotalData As Double = 0
        Dim LocCmd As New OleDbCommand
        LocCmd.Connection = LocCon
        ' Rows come back sorted descending on syncs, so Y rows precede U and N rows; this order
        ' also decides which items fall into each uploaded chunk.
        LocCmd.CommandText = "select * from items order by syncs desc"
        Dim olda As New OleDbDataAdapter(LocCmd)
        Dim dt As New DataTable, dt2 As New DataTable
        uldata.Append("0")
        Try
            olda.Fill(dt)
            ' Batch rows are loaded only when both Askbatch and BatchSyncsToServer are Y;
            ' otherwise dt2 stays an empty table, and its server check below is skipped.
            If setupmodule.Setting.Askbatch = "Y" And setupmodule.Setting.BatchSyncsToServer = "Y" Then
                LocCmd = New OleDbCommand
                LocCmd.Connection = LocCon
                LocCmd.CommandText = "select * from probat order by syncs desc"
                olda = New OleDbDataAdapter(LocCmd)
                olda.Fill(dt2)
            End If
            LocCon.Close()
            ' The flag returned for the items table steers the row filter below; the probat
            ' check's result is not kept, so batch rows travel with whichever items the items flag
            ' selects.
            Dim IsServerOpen As Boolean = sync_CheckDataTables(dt, "items", "code", ocon)
            If dt2.Rows.Count > 0 Then
                sync_CheckDataTables(dt2, "probat", "code", ocon)
            End If

            ' _TotalData counts every local item row, while cur counts only selected rows, so the
            ' item progress can end below 100 when rows are skipped.
            _TotalData = dt.Rows.Count
            Dim m As Integer = 0
            Dim col As String = String.Empty
            Dim vals As String = String.Empty
            Dim typ As String = String.Empty
            For Each d As DataColumn In dt.Columns
                col += "[" & d.ColumnName & "],"
                typ += d.DataType.ToString & ";c" & m & ";"
                vals += "@a" & m & ","
                m += 1
            Next
            m = 0
            If col.Length > 0 Then
                col = Mid(col, 1, Len(col) - 1)
                vals = Mid(vals, 1, Len(vals) - 1)
            End If
            Dim batchcol As String = String.Empty
            Dim batchval As String = String.Empty
            Dim batchtyp As String = String.Empty
            Dim bm As Integer = 0
            For Each d As DataColumn In dt2.Columns
                batchcol += "[" & d.ColumnName & "],"
                batchtyp += d.DataType.ToString & ";c" & bm & ";"
                batchval += "@a" & bm & ","
                bm += 1
            Next
            ' Same column-list derivation for probat; when batches were not loaded, dt2 has no
            ' columns and these strings stay empty.
            If batchcol.Length > 0 Then batchcol = Mid(batchcol, 1, Len(batchcol) - 1) : batchval = Mid(batchval, 1, Len(batchval) - 1)
            Dim ListItems As New List(Of ItemClass)
            Dim listBatch As New List(Of batchModule.BatchClass)
            ' cur counts selected item rows and drives both the chunk boundaries and the progress
            ' percentage.
            Dim cur As Double = 0

            For Each da As DataRow In dt.Rows
                ' And binds tighter than OrElse, so this reads blank OrElse N OrElse (Y And
                ' IsServerOpen): blank and N rows are always sent, Y rows only when the server
                ' check returned True, and any other value such as U is skipped. Example: with
                ' IsServerOpen False, rows flagged blank, N and Y give send, send, skip.
                If Trim(da("syncs") & String.Empty).Length = 0 OrElse Trim(da("syncs") & String.Empty) = "N" OrElse Trim(da("syncs") & String.Empty) = "Y" And IsServerOpen Then
                    Dim it As New ItemClass
                    With it
                        ' CodeforDelete is filled when the row is flagged N or the server check
                        ' returned False; for Y rows resent to an open server it keeps whatever
                        ' default ItemClass gives it.
                        If da("syncs") = "N" Or IsServerOpen = False Then
                            .CodeforDelete = Val(da("code") & String.Empty)
                        End If
                        .Compcode = da("compcode")
                        ' Appending String.Empty before Val or Trim turns a DBNull into empty
                        ' text, so numeric fields below become 0 and text fields become an empty
                        ' string instead of throwing.
                        .Code = Val(da("code") & String.Empty)
                        .Status = Trim(da("status") & String.Empty)
                        .Online = Trim(da("online") & String.Empty)
                        .CodeName = Trim(da("name") & String.Empty)
                        .Barcode = Trim(da("barcode") & String.Empty)
                        .Barcode2 = Trim(da("barcode2") & String.Empty)
                        .Billname = Trim(da("billname") & String.Empty)
                        .Product = Trim(da("product") & String.Empty)
                        .Packing = Trim(da("packing") & String.Empty)
                        .Unit = Trim(da("unit") & String.Empty)
                        .Unit2 = Trim(da("unit2") & String.Empty)
                        .Decimal = Trim(da("decimal") & String.Empty)
                        .Smscode = Trim(da("smscode") & String.Empty)
                        .Minimum = Val(da("minimum") & String.Empty)
                        .Maximum = Val(da("maximum") & String.Empty)
                        .Pack = Val(da("pack") & String.Empty)
                        .Rackno = Trim(da("rackno") & String.Empty)
                        .Taxes.Taxl = Trim(da("taxl") & String.Empty)
                        .Taxes.Saltax = Val(da("saltax") & String.Empty)
                        .Taxes.Salinex = Trim(da("salinex") & String.Empty)
                        .Taxes.Taxc = Trim(da("taxc") & String.Empty)
                        .Taxes.Purtax = Val(da("purtax") & String.Empty)
                        .Taxes.Purinex = Trim(da("purinex") & String.Empty)
                        .Taxes.Gsttype = Trim(da("gsttype") & String.Empty)
                        .Taxes.Sgst = Val(da("sgst") & String.Empty)
                        .Taxes.Cgst = Val(da("cgst") & String.Empty)
                        .Taxes.Igst = Val(da("Igst") & String.Empty)
                        .Taxes.Sgstinex = Trim(da("sgstinex") & String.Empty)
                        .Taxes.Pgstinex = Trim(da("pgstinex") & String.Empty)
                        .Taxes.Itemtype = Trim(da("itemtype") & String.Empty)
                        .Taxes.Hsn = Trim(da("hsn") & String.Empty)
                        .Rates.Mrp = Val(da("mrp") & String.Empty)
                        .Rates.Prate = Val(da("Prate") & String.Empty)
                        .Rates.Lprate = Val(da("Lprate") & String.Empty)
                        .Rates.Ratea = Val(da("rateA") & String.Empty)
                        .Rates.Rateb = Val(da("rateB") & String.Empty)
                        .Rates.Ratec = Val(da("rateC") & String.Empty)
                        .Rates.Rated = Val(da("rateD") & String.Empty)
                        .Rates.Ratee = Val(da("rateE") & String.Empty)
                        .Rates.Ratef = Val(da("rateF") & String.Empty)
                        .Rates.Rateg = Val(da("rateG") & String.Empty)
                        .Rates.Rateh = Val(da("rateH") & String.Empty)
                        .Rates.Ratei = Val(da("rateI") & String.Empty)
                        .Lbt = Val(da("lbt") & String.Empty)
                        .Schh = Trim(da("schh") & String.Empty)
                        .Narco = Trim(da("narco") & String.Empty)
                        .Schh1 = Trim(da("schh1") & String.Empty)
                        .Ceby = Trim(da("Ceby") & String.Empty)
                        .Cedt = Trim(da("Cedt") & String.Empty)
                        .Cmby = Trim(da("Cmby") & String.Empty)
                        .Cmdt = Trim(da("Cmdt") & String.Empty)
                        ' Edt falls back to today's date when edt is empty or not parseable as a
                        ' date, so every serialized item carries a date.
                        If IsDate(da("edt") & String.Empty) Then .Edt = da("edt") Else .Edt = Now.Date
                        .Tqty = Val(da("tqty") & String.Empty)
                        .Gcode = Trim(da("gcode") & String.Empty)
                        .Gcode2 = Trim(da("gcode2") & String.Empty)
                        .Gcode3 = Trim(da("gcode3") & String.Empty)
                        .TerHed = Trim(da("terhed") & String.Empty)
                        .Images = Trim(da("images") & String.Empty)
                        .Balances.Opening = Val(da("opening") & String.Empty)
                        .Balances.Balance = Val(da("balance") & String.Empty)
                        .Balances.Freeope = Val(da("freeope") & String.Empty)
                        .Balances.Freebal = Val(da("freebal") & String.Empty)
                        .Balances.O_y = Val(da("o_y") & String.Empty)
                        .Balances.B_y = Val(da("b_y") & String.Empty)
                        .Balances.O_a = Val(da("o_a") & String.Empty)
                        .Balances.O_b = Val(da("o_b") & String.Empty)
                        .Balances.O_c = Val(da("o_c") & String.Empty)
                        .Balances.O_d = Val(da("o_d") & String.Empty)
                        .Balances.B_a = Val(da("b_a") & String.Empty)
                        .Balances.B_b = Val(da("b_b") & String.Empty)
                        .Balances.B_c = Val(da("b_c") & String.Empty)
                        .Balances.B_d = Val(da("b_d") & String.Empty)
                        .Balances.Fo_a = Val(da("fo_a") & String.Empty)
                        .Balances.Fo_b = Val(da("fo_b") & String.Empty)
                        .Balances.Fo_c = Val(da("fo_c") & String.Empty)
                        .Balances.Fo_d = Val(da("fo_d") & String.Empty)
                        .Balances.Fb_a = Val(da("fb_a") & String.Empty)
                        .Balances.Fb_b = Val(da("fb_b") & String.Empty)
                        .Balances.Fb_c = Val(da("fb_c") & String.Empty)
                        .Balances.Fb_d = Val(da("fb_d") & String.Empty)
                        .SecondType = Trim(da("secondtype") & String.Empty)
                        .SecondName = Trim(da("secondname") & String.Empty)
                        .Sec1 = Trim(da("sec1") & String.Empty)
                        .Sec2 = Trim(da("sec2") & String.Empty)
                        .Sec3 = Trim(da("sec3") & String.Empty)
                        .Sec4 = Trim(da("sec4") & String.Empty)
                        .Sec5 = Trim(da("sec5") & String.Empty)
                        .Sec6 = Trim(da("sec6") & String.Empty)
                        .Sec7 = Trim(da("sec7") & String.Empty)
                        .Sec8 = Trim(da("sec8") & String.Empty)
                        .Sec9 = Trim(da("sec9") & String.Empty)
                        .Sec10 = Trim(da("sec10") & String.Empty)
                        .Syncs = Trim(da("syncs") & String.Empty)
                        .Fixdis = Val(da("fixdis") & String.Empty)
                        .Fixdis1 = Val(da("fixdis1") & String.Empty)
                        .Salvdis = Val(da("salvdis") & String.Empty)
                        .Salvdis1 = Val(da("salvdis1") & String.Empty)
                        .Saldis = Val(da("saldis") & String.Empty)
                        .Onqty = Val(da("onqty") & String.Empty)
                        .Salfix = Val(da("salfix") & String.Empty)
                        .Halfsche = Trim(da("halfsche") & String.Empty)
                        .Purdis = Val(da("purdis") & String.Empty)
                        .Deal = Val(da("deal") & String.Empty)
                        .Free = Val(da("free") & String.Empty)
                        .QtrSche = Trim(da("qtrsche") & String.Empty)
                        .Bedyn = Trim(da("bedyn") & String.Empty)
                        .Salexi = Val(da("salexi") & String.Empty)
                        .Misc1 = Trim(da("misc1") & String.Empty)
                        .Misc5 = Trim(da("misc5") & String.Empty)
                        .Misc6 = Trim(da("misc6") & String.Empty)
                        .Rackno2 = Val(da("rackno2") & String.Empty)
                        .ImgServer = Trim(da("imgserver") & String.Empty)
                        .Extra = Val(da("extra") & String.Empty)

                        Try
                            ' Adds one StoreWiseItemBalanceClass per store code from dtSupportAll
                            ' with sgcode GODWON, excluding Z and Y, in scode order, reading the
                            ' matching sto_, stof_, stq_ and stf_ columns; store 02, for example,
                            ' reads sto_02. A missing column throws, and the empty Catch keeps the
                            ' balances collected before that store.
                            For Each dr As DataRow In dtSupportAll.Select("sgcode='GODWON' and scode<>'Z' and scode<>'Y'", "scode")
                                Dim sbal As New item_module.StoreWiseItemBalanceClass
                                sbal.Store = dr("scode")
                                sbal.STO = Val(da("sto_" & dr("scode")) & String.Empty)
                                sbal.STOF = Val(da("stof_" & dr("scode")) & String.Empty)
                                sbal.STQ = Val(da("stq_" & dr("scode")) & String.Empty)
                                sbal.STF = Val(da("stf_" & dr("scode")) & String.Empty)
                                .StoreBalance.Add(sbal)
                            Next
                        Catch ex As Exception

                        End Try
                    End With
                    ListItems.Add(it)
                    ' Batches are gathered per item only under the same two settings that loaded
                    ' dt2, and listBatch is reset together with ListItems, so each uploaded batch
                    ' list belongs to the items of the same chunk.
                    If setupmodule.Setting.Askbatch = "Y" And setupmodule.Setting.BatchSyncsToServer = "Y" Then
                        Try
                            ' Matches probat rows on the current item's code; any exception during
                            ' the lookup is swallowed, and that item's remaining batches are left
                            ' out of the chunk.
                            For Each bat As DataRow In dt2.Select("code=" & da("code"))
                                Dim cbh As New batchModule.BatchClass
                                With cbh
                                    .Tempid = bat("tempid") & String.Empty
                                    ' Oldbatchno and Batchno are both taken from the batchno
                                    ' column, Oldbatchno untrimmed and Batchno trimmed.
                                    .Oldbatchno = bat("batchno") & String.Empty
                                    .Code = Val(bat("code") & String.Empty)
                                    .Status = Trim(bat("status") & String.Empty)
                                    .Online = Trim(bat("online") & String.Empty)
                                    .Name = Trim(bat("name") & String.Empty)
                                    .Barcode = Trim(bat("barcode") & String.Empty)
                                    .Barcode2 = Trim(bat("barcode2") & String.Empty)
                                    .Batchno = Trim(bat("batchno") & String.Empty)
                                    .Misc1 = Trim(bat("misc1") & String.Empty)
                                    ' Exp and Mfd become Nothing when the stored value is not a
                                    ' date, rather than falling back to today as Edt does for
                                    ' items.
                                    If IsDate(bat("exp") & String.Empty) = False Then .Exp = Nothing Else .Exp = bat("exp")
                                    If IsDate(bat("mfd") & String.Empty) = False Then .Mfd = Nothing Else .Mfd = bat("mfd")
                                    .Billname = Trim(bat("billname") & String.Empty)
                                    .Product = Trim(bat("product") & String.Empty)
                                    .Packing = Trim(bat("packing") & String.Empty)
                                    .Pack = Val(bat("pack") & String.Empty)
                                    .Unit = Trim(bat("unit") & String.Empty)
                                    .Unit2 = Trim(bat("unit2") & String.Empty)
                                    .Decimal = Trim(bat("decimal") & String.Empty)
                                    .Smscode = Trim(bat("smscode") & String.Empty)
                                    .Taxes.Taxl = Trim(bat("taxl") & String.Empty)
                                    .Taxes.Saltax = Val(bat("saltax") & String.Empty)
                                    .Taxes.Salinex = Trim(bat("salinex") & String.Empty)
                                    .Taxes.Taxc = Trim(bat("taxc") & String.Empty)
                                    .Taxes.Purtax = Val(bat("purtax") & String.Empty)
                                    .Taxes.Purinex = Trim(bat("purinex") & String.Empty)
                                    .Rates.Prate = Val(bat("prate") & String.Empty)
                                    .Rates.Lprate = Val(bat("lprate") & String.Empty)
                                    .Rates.Mrp = Val(bat("mrp") & String.Empty)
                                    .Rates.Ratea = Val(bat("rateA") & String.Empty)
                                    .Rates.Rateb = Val(bat("rateB") & String.Empty)
                                    .Rates.Ratec = Val(bat("rateC") & String.Empty)
                                    .Rates.Rated = Val(bat("rateD") & String.Empty)
                                    .Rates.Ratee = Val(bat("rateE") & String.Empty)
                                    .Rates.Ratef = Val(bat("rateF") & String.Empty)
                                    .Rates.Rateg = Val(bat("rateG") & String.Empty)
                                    .Rates.Rateh = Val(bat("rateH") & String.Empty)
                                    .Rates.Ratei = Val(bat("rateI") & String.Empty)
                                    .Sph = Trim(bat("sph") & String.Empty)
                                    .Cyl = Trim(bat("cyl") & String.Empty)
                                    .Axis = Trim(bat("axis") & String.Empty)
                                    .Addd = Trim(bat("addd") & String.Empty)
                                    .Syncs = Trim(bat("syncs") & String.Empty)
                                    .WtQty = Val(bat("wtqty") & String.Empty)
                                    .HtQty = Val(bat("htqty") & String.Empty)
                                    .Mini = Val(bat("mini") & String.Empty)
                                    .Maxi = Val(bat("maxi") & String.Empty)
                                    .Rackno = Trim(bat("rackno") & String.Empty)
                                    .Balances.Opening = Val(bat("opening") & String.Empty)
                                    .Balances.Balance = Val(bat("balance") & String.Empty)
                                    .Balances.Freeope = Val(bat("freeope") & String.Empty)
                                    .Balances.Freebal = Val(bat("freebal") & String.Empty)
                                    .Balances.O_y = Val(bat("o_y") & String.Empty)
                                    .Balances.B_y = Val(bat("b_y") & String.Empty)
                                    .Balances.O_a = Val(bat("o_a") & String.Empty)
                                    .Balances.O_b = Val(bat("o_b") & String.Empty)
                                    .Balances.O_c = Val(bat("o_c") & String.Empty)
                                    .Balances.O_d = Val(bat("o_d") & String.Empty)
                                    .Balances.B_a = Val(bat("b_a") & String.Empty)
                                    .Balances.B_b = Val(bat("b_b") & String.Empty)
                                    .Balances.B_c = Val(bat("b_c") & String.Empty)
                                    .Balances.B_d = Val(bat("b_d") & String.Empty)
                                    .Balances.Fo_a = Val(bat("fo_a") & String.Empty)
                                    .Balances.Fo_b = Val(bat("fo_b") & String.Empty)
                                    .Balances.Fo_c = Val(bat("fo_c") & String.Empty)
                                    .Balances.Fo_d = Val(bat("fo_d") & String.Empty)
                                    .Balances.Fb_a = Val(bat("fb_a") & String.Empty)
                                    .Balances.Fb_b = Val(bat("fb_b") & String.Empty)
                                    .Balances.Fb_c = Val(bat("fb_c") & String.Empty)
                                    .Balances.Fb_d = Val(bat("fb_d") & String.Empty)
                                    .OlnQty = Val(bat("olnqty") & String.Empty)
                                    .OpcsQty = Val(bat("opcsqty") & String.Empty)
                                    .RlnQty = Val(bat("rlnqty") & String.Empty)
                                    .RpcsQty = Val(bat("rpcsqty") & String.Empty)
                                    .IlnQty = Val(bat("ilnqty") & String.Empty)
                                    .IpcsQty = Val(bat("ipcsqty") & String.Empty)
                                    .BlnQty = Val(bat("blnqty") & String.Empty)
                                    .BpcsQty = Val(bat("bpcsqty") & String.Empty)
                                    Try
                                        ' Same per-store expansion as for items, but the store
                                        ' columns are read from the probat row into StoreBalances.
                                        For Each dr As DataRow In dtSupportAll.Select("sgcode='GODWON' and scode<>'Z' and scode<>'Y'", "scode")
                                            Dim sbal As New item_module.StoreWiseItemBalanceClass
                                            sbal.Store = dr("scode")
                                            sbal.STO = Val(bat("sto_" & dr("scode")) & String.Empty)
                                            sbal.STOF = Val(bat("stof_" & dr("scode")) & String.Empty)
                                            sbal.STQ = Val(bat("stq_" & dr("scode")) & String.Empty)
                                            sbal.STF = Val(bat("stf_" & dr("scode")) & String.Empty)
                                            cbh.StoreBalances.Add(sbal)
                                        Next
                                    Catch ex As Exception

                                    End Try
                                    listBatch.Add(cbh)
                                End With
                            Next
                        Catch ex As Exception

                        End Try
                    End If
                    ' cur is tested before it is incremented, so the first selected row uploads
                    ' alone and later uploads hold 50 items each: item 1 goes at cur 0, items 2 to
                    ' 51 go when item 51 arrives at cur 50, and items 52 to 101 go at cur 100.
                    If cur Mod 50 = 0 Then
                        Dim js As New Web.Script.Serialization.JavaScriptSerializer
                        ' MaxJsonLength is raised to Integer.MaxValue so that a large chunk is not
                        ' refused by the serializer's default length limit.
                        js.MaxJsonLength = Integer.MaxValue
                        ' The target table name is built from licNo and compid; licNo 7 and compid
                        ' 3, for example, give l7_3_items. The connection fields SerIp, SerDb,
                        ' SerUs and SerPsw travel inside the same JSON payload.
                        Dim [global] = New With {.SerIp = SP, .SerDb = SDB, .SerUs = SUI, .SerPsw = SUP, .TableName = "l" & CuInfo.licNo & "_" & compid & "_items", .ItemClass = ListItems}
                        Dim isServerUpdated As Boolean = WebApp.UploadData_ItemInsert(js.Serialize([global]))
                        Dim uqh2 As New StringBuilder
                        ' uqh2 starts with 0 so the IN list below stays valid, for example
                        ' 0,12,15; a length above 1 shows that at least one code was appended.
                        uqh2.Append(0)
                        ' The batch upload is attempted only after the item upload reported True
                        ' and both batch settings are Y, and in that case codes are marked only if
                        ' the batch upload succeeds too. The Else path is taken both when batch
                        ' sync is off and when the item upload returned False, and in either case
                        ' every code in the chunk is appended.
                        If isServerUpdated = True AndAlso setupmodule.Setting.Askbatch = "Y" And setupmodule.Setting.BatchSyncsToServer = "Y" Then
                            js = New Web.Script.Serialization.JavaScriptSerializer
                            js.MaxJsonLength = Integer.MaxValue
                            ' The batch table name follows the same pattern with the _probat
                            ' suffix, and the listBatch gathered for this chunk is sent.
                            Dim globalbat = New With {.SerIp = SP, .SerDb = SDB, .SerUs = SUI, .SerPsw = SUP, .TableName = "l" & CuInfo.licNo & "_" & compid & "_probat", .BatchClass = listBatch}
                            If WebApp.UploadData_BatchInsert(js.Serialize(globalbat)) = True Then
                                For Each a In ListItems
                                    uqh2.Append("," & a.Code)
                                Next
                            End If
                        Else
                            For Each a In ListItems
                                uqh2.Append("," & a.Code)
                            Next
                        End If
                        If uqh2.Length > 1 Then
                            LocCon.Open()
                            LocCmd = New OleDbCommand
                            LocCmd.Connection = LocCon
                            ' Marked rows are selected again on the next run only when
                            ' sync_CheckDataTables returns True; codes are numbers, so the list is
                            ' inlined unquoted.
                            LocCmd.CommandText = "update items set syncs='Y' where code in(" & uqh2.ToString & ") "
                            LocCmd.ExecuteNonQuery()
                            LocCon.Close()
                        End If
                        ' Both lists are replaced whatever the upload result was, so a failed
                        ' chunk is not retried in this run.
                        ListItems = New List(Of ItemClass)
                        listBatch = New List(Of batchModule.BatchClass)
                    End If
                    ' ReportProgress takes an Integer, so the Double percentage is rounded: cur 25
                    ' of 200 rows gives 12.5, which rounds to 12.
                    BgwInvMast.ReportProgress((cur / _TotalData) * 100)
                    cur += 1
                End If
            Next

            ' The remainder is posted unconditionally. If the last selected row triggered a flush,
            ' ListItems is empty and an empty list is still sent; with no codes appended, uqh3
            ' stays 0 and nothing is marked.
            Dim js2 As New Web.Script.Serialization.JavaScriptSerializer
            js2.MaxJsonLength = Integer.MaxValue
            Dim global2 = New With {.SerIp = SP, .SerDb = SDB, .SerUs = SUI, .SerPsw = SUP, .TableName = "l" & CuInfo.licNo & "_" & compid & "_items", .ItemClass = ListItems}
            Dim isServerUpdated2 As Boolean = WebApp.UploadData_ItemInsert(js2.Serialize(global2))
            Dim uqh3 As New StringBuilder
            uqh3.Append(0)
            If isServerUpdated2 = True AndAlso setupmodule.Setting.Askbatch = "Y" And setupmodule.Setting.BatchSyncsToServer = "Y" Then
                js2 = New Web.Script.Serialization.JavaScriptSerializer
                js2.MaxJsonLength = Integer.MaxValue
                Dim globalbat2 = New With {.SerIp = SP, .SerDb = SDB, .SerUs = SUI, .SerPsw = SUP, .TableName = "l" & CuInfo.licNo & "_" & compid & "_probat", .BatchClass = listBatch}
                If WebApp.UploadData_BatchInsert(js2.Serialize(globalbat2)) = True Then
                    For Each a In ListItems
                        uqh3.Append("," & a.Code)
                    Next
                End If
            Else
                For Each a In ListItems
                    uqh3.Append("," & a.Code)
                Next
            End If
            ' Same marking rule as inside the loop, applied to the final partial chunk.
            If uqh3.Length > 1 Then
                LocCon.Open()
                LocCmd = New OleDbCommand
                LocCmd.Connection = LocCon
                LocCmd.CommandText = "update items set syncs='Y' where code in(" & uqh3.ToString & ") "
                LocCmd.ExecuteNonQuery()
                LocCon.Close()
            End If
            ' Opening an already open OleDbConnection throws, so ocon is closed first when needed;
            ' it is then used directly, not through WebApp, to read the server copy of the items
            ' table.
            If ocon.State = ConnectionState.Open Then ocon.Close()
            ocon.Open()

            LocCmd = New OleDbCommand
            LocCmd.Connection = ocon
            LocCmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_items "
            olda = New OleDbDataAdapter(LocCmd)
            Dim dtserver As New DataTable
            ' Any failure while reading the server table or sending deletes is swallowed by the
            ' empty Catch below, without a message.
            Try
                olda.Fill(dtserver)
                ' ocon is closed as soon as the server rows are in memory; the delete calls go
                ' through WebApp, not ocon.
                ocon.Close()
                For Each d As DataRow In dtserver.Rows
                    _FirstTime = False
                    Dim isFound As Boolean = False
                    ' A server row survives if the local items table still has its code; isFound
                    ' only records whether this Select returned any row.
                    Dim rf() As DataRow = dt.Select("code=" & d("code"))
                    For Each rcol In rf
                        isFound = True
                    Next
                    If isFound = False Then
                        ' Delete statements are joined with the ;;del;; marker and handed to
                        ' UploadDataToServer_QueryExecution as one string.
                        query.Append("delete from l" & CuInfo.licNo & "_" & compid & "_items where code=" & d("code") & " ;;del;;")
                    End If

                    ' _Count is not incremented in this loop, so it stays 0 and the test passes
                    ' whenever query holds text: each missing code is sent in its own call as soon
                    ' as it is found.
                    If _Count Mod 100 = 0 And query.Length > 0 Then
                        Dim _msg As String = WebApp.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, query.ToString)
                        query = New StringBuilder
                        _Count = 0
                        _FirstTime = True
                    End If
                Next
                If _FirstTime = False And query.Length > 0 Then
                    Dim _msg As String = WebApp.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, query.ToString)
                    query = New StringBuilder
                    _Count = 0
                    _FirstTime = True
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' Errors from any step of the item section land here; the support and HSN sections
            ' below still run afterwards.
            MsgBox(ex.ToString)
            MessageBox.Show("Item Export Failed")
        End Try

        LocCmd = New OleDbCommand
        LocCmd.Connection = LocCon
        ' Only these four sgcode values are synced; the server read and delete pass below use the
        ' same filter, so server rows of other sgcode values are not touched.
        LocCmd.CommandText = "select * from supportall where (sgcode='GROUP' or sgcode='CATEG' or sgcode='SALT' or sgcode='SERIES') "
        olda = New OleDbDataAdapter(LocCmd)
        dt = New DataTable
        Try
            LocCon.Open()
            olda.Fill(dt)
            LocCon.Close()
            ' As for items, the returned flag decides whether rows already flagged Y are sent
            ' again; the table name passed is supportAll.
            Dim isServerOpen As Boolean = sync_CheckDataTables(dt, "supportAll", "code", ocon)
            _TotalData = dt.Rows.Count
            Dim m As Integer = 0
            Dim col As String = String.Empty
            Dim vals As String = String.Empty
            Dim typ As String = String.Empty
            ' For columns code (String) and n (Int32), col becomes [code],[n], vals becomes
            ' @a0,@a1 and typ becomes System.String;c0;System.Int32;c1;. col and vals lose their
            ' trailing comma below, while typ keeps its final semicolon; together they pair the
            ' insert placeholders with the per-row values.
            For Each d As DataColumn In dt.Columns
                col += "[" & d.ColumnName & "],"
                typ += d.DataType.ToString & ";c" & m & ";"
                vals += "@a" & m & ","
                m += 1
            Next
            m = 0
            If col.Length > 0 Then
                col = Mid(col, 1, Len(col) - 1)
                vals = Mid(vals, 1, Len(vals) - 1)
            End If
            ' LocCon stays open for the rest of this section and is not closed in it, so the local
            ' updates in the HSN section also run on this connection.
            LocCon.Open()
            For Each d As DataRow In dt.Rows
                _FirstTime = False
                ' Same selection rule as for items: blank and N rows are always taken, Y rows only
                ' when isServerOpen is True.
                If Trim(d("syncs") & String.Empty).Length = 0 OrElse Trim(d("syncs") & String.Empty) = "N" OrElse Trim(d("syncs") & String.Empty) = "Y" And isServerOpen Then
                    ' N rows, or every selected row when the server check returned False, first
                    ' get a delete queued so that the insert in the same chunk replaces the server
                    ' copy; quotes in code and sgcode are doubled for the SQL literals.
                    If d("syncs") = "N" Or isServerOpen = False Then
                        Try
                            hq.Append("delete from l" & CuInfo.licNo & "_" & compid & "_supportall where code='" & Replace(d("code") & String.Empty, "'", "''") & "' and sgcode='" & Replace(d("sgcode") & String.Empty, "'", "''") & "' ;;del;;")
                        Catch ex As Exception
                            MsgBox(d("parnam") & " is Not Delete from Server")
                        End Try
                    End If
                    Try
                        Dim ColInd As Integer = 0
                        ' Each value is followed by ;m and its column index, and the row ends with
                        ' ;;mdrow;;. DBNull and empty strings become empty, dates are formatted
                        ' M/d/yyyy, and other values use their default text; code G1 with a DBNull
                        ' name, for example, gives G1;m0;;m1;;;mdrow;;.
                        For Each d_col As DataColumn In dt.Columns
                            If IsDBNull(d(d_col.ColumnName)) Then
                                hi.Append(String.Empty & ";m" & ColInd & ";")
                            ElseIf d(d_col.ColumnName).ToString.Length = 0 And d_col.DataType = GetType(String) Then
                                hi.Append(String.Empty & ";m" & ColInd & ";")
                            ElseIf d_col.DataType = GetType(DateTime) Then
                                If IsDate(d(d_col.ColumnName)) Then
                                    hi.Append(Format(d(d_col.ColumnName), "M/d/yyyy") & ";m" & ColInd & ";")
                                Else
                                    hi.Append(d(d_col.ColumnName) & ";m" & ColInd & ";")
                                End If
                            Else
                                hi.Append(d(d_col.ColumnName) & ";m" & ColInd & ";")
                            End If
                            ColInd += 1
                        Next

                        hi.Append(";;mdrow;;")
                        LocCmd = New OleDbCommand
                        LocCmd.Connection = LocCon
                        ' The local row is set to U right after its values are queued, before the
                        ' chunk is uploaded; U is outside the selection rule, so the row is not
                        ' picked up by later runs while it keeps that flag.
                        LocCmd.CommandText = "update supportall set syncs='U' where code=?  and sgcode=? "
                        LocCmd.Parameters.AddWithValue("@code", d("code"))
                        LocCmd.Parameters.AddWithValue("@sgcode", d("sgcode"))
                        LocCmd.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox(d("parnam") & " is Not Updated to Server")
                    End Try

                End If
                ' _Count advances for every row, selected or not, so a chunk is flushed every 50
                ' rows read rather than every 50 rows sent; deletes in hq go out before the
                ' inserts in hi.
                _Count += 1
                If _Count Mod 50 = 0 Then
                    Dim _msg As String = WebApp.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, hq.ToString)
                    ' The insert statement uses the col and vals lists, while typ and hi carry the
                    ' types and values for the @a placeholders; any reply other than the literal
                    ' Submited Succesfuly! is shown to the user.
                    Dim imageid As String = WebApp.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_supportAll(" & col & ") Values(" & vals & ")", typ, hi.ToString)
                    If Trim(imageid) <> "Submited Succesfuly!" Then
                        MsgBox(imageid)
                    End If
                    ' Both builders are cleared whatever the reply was, so a rejected chunk is not
                    ' resent.
                    hq = New StringBuilder
                    hi = New StringBuilder
                    _Count = 0
                    _FirstTime = True
                End If
                m += 1
                ' m counts every row here, so the progress reaches 100 on the last row, unlike the
                ' item loop.
                BgwInvMast.ReportProgress((m / _TotalData) * 100)
            Next
            ' _FirstTime is reset at the top of each row and set only when that row flushed, so
            ' False here means rows remain unsent. With 120 rows the loop flushes at 50 and 100,
            ' and this block sends the last 20; with exactly 100 rows nothing is left and the call
            ' is skipped.
            If _FirstTime = False Then
                Dim _msg As String = WebApp.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, hq.ToString)
                Dim imageid As String = WebApp.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_supportAll(" & col & ") Values(" & vals & ")", typ, hi.ToString)
                If Trim(imageid) <> "Submited Succesfuly!" Then
                    MsgBox(imageid)
                End If
                hq = New StringBuilder
                hi = New StringBuilder
                _Count = 0
                _FirstTime = True
            End If
            LocCmd = New OleDbCommand
            LocCmd.Connection = ocon
            ' The server table is re-read through ocon with the same four-sgcode filter, so only
            ' rows of those groups can be queued for deletion.
            LocCmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_supportall  where (sgcode='GROUP' or sgcode='CATEG' or sgcode='SALT' or sgcode='SERIES') "
            olda = New OleDbDataAdapter(LocCmd)
            Dim dtserver As New DataTable
            Try
                olda.Fill(dtserver)
                For Each d As DataRow In dtserver.Rows
                    _FirstTime = False
                    Dim isFound As Boolean = False
                    ' A server row counts as present only if a local row has the same code and
                    ' sgcode pair.
                    Dim rf() As DataRow = dt.Select("code='" & d("code") & "' and sgcode='" & d("sgcode") & "' ")
                    For Each rcol In rf
                        isFound = True
                    Next
                    If isFound = False Then
                        hq.Append("delete from l" & CuInfo.licNo & "_" & compid & "_supportall where code='" & Replace(d("code") & String.Empty, "'", "''") & "' and sgcode='" & Replace(d("sgcode") & String.Empty, "'", "''") & "' ;;del;;")
                    End If

                    _Count += 1
                    ' Delete statements go out every 50 server rows examined; _Count continues
                    ' from the insert loop, which left it at 0.
                    If _Count Mod 50 = 0 Then
                        Dim _msg As String = WebApp.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, hq.ToString)
                        hq = New StringBuilder
                        _Count = 0
                        _FirstTime = True
                    End If
                Next
                If _FirstTime = False Then
                    Dim _msg As String = WebApp.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, hq.ToString)
                    hq = New StringBuilder
                    _Count = 0
                    _FirstTime = True
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            MsgBox(ex.ToString)
            MessageBox.Show("Item Export Failed")
        End Try

        LocCmd = New OleDbCommand
        LocCmd.Connection = LocCon
        ' Fill opens a closed connection on its own, but the update commands below do not, so they
        ' depend on LocCon still being open from the support section; if it is closed, each update
        ' falls into the per-row message.
        LocCmd.CommandText = "select * from hsnmst"
        olda = New OleDbDataAdapter(LocCmd)
        dt = New DataTable
        Try

            olda.Fill(dt)
            ' hsnmst rows are keyed by nid in the server check, in the queued deletes and in the
            ' local updates.
            Dim IsServerOpen As Boolean = sync_CheckDataTables(dt, "hsnmst", "nid", ocon)

            _TotalData = dt.Rows.Count
            Dim m As Integer = 0
            Dim col As String = String.Empty
            Dim vals As String = String.Empty
            Dim typ As String = String.Empty
            For Each d As DataColumn In dt.Columns
                col += "[" & d.ColumnName & "],"
                typ += d.DataType.ToString & ";c" & m & ";"
                vals += "@a" & m & ","
                m += 1
            Next
            m = 0
            If col.Length > 0 Then
                col = Mid(col, 1, Len(col) - 1)
                vals = Mid(vals, 1, Len(vals) - 1)
            End If

            For Each d As DataRow In dt.Rows
                _FirstTime = False
                ' Same selection rule as in the other sections.
                If Trim(d("syncs") & String.Empty).Length = 0 OrElse Trim(d("syncs") & String.Empty) = "N" OrElse Trim(d("syncs") & String.Empty) = "Y" And IsServerOpen Then
                    If d("syncs") = "N" Or IsServerOpen = False Then
                        Try
                            ' nid is inlined unquoted, so it is handled as a numeric key.
                            hq.Append("delete from l" & CuInfo.licNo & "_" & compid & "_hsnmst where nid=" & d("nid") & " ;;del;;")
                        Catch ex As Exception
                            MsgBox(d("details") & " is Not Delete from Server")
                        End Try
                    End If
                    Try
                        Dim ColInd As Integer = 0
                        For Each d_col As DataColumn In dt.Columns
                            If IsDBNull(d(d_col.ColumnName)) Then
                                hi.Append(String.Empty & ";m" & ColInd & ";")
                            ElseIf d(d_col.ColumnName).ToString.Length = 0 And d_col.DataType = GetType(String) Then
                                hi.Append(String.Empty & ";m" & ColInd & ";")
                            ElseIf d_col.DataType = GetType(DateTime) Then
                                If IsDate(d(d_col.ColumnName)) Then
                                    hi.Append(Format(d(d_col.ColumnName), "M/d/yyyy") & ";m" & ColInd & ";")
                                Else
                                    hi.Append(d(d_col.ColumnName) & ";m" & ColInd & ";")
                                End If
                            Else
                                hi.Append(d(d_col.ColumnName) & ";m" & ColInd & ";")
                            End If
                            ColInd += 1
                        Next

                        hi.Append(";;mdrow;;")
                        LocCmd = New OleDbCommand
                        LocCmd.Connection = LocCon
                        LocCmd.CommandText = "update hsnmst set syncs='U' where nid=? "
                        LocCmd.Parameters.AddWithValue("@nid", d("nid"))
                        LocCmd.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox(d("details") & " is Not Updated to Server")
                    End Try

                End If
                _Count += 1
                ' Chunks here flush every 100 rows, twice the support section's size; the server
                ' delete pass below still flushes every 50.
                If _Count Mod 100 = 0 Then
                    Dim _msg As String = WebApp.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, hq.ToString)
                    Dim imageid As String = WebApp.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_hsnmst(" & col & ") Values(" & vals & ")", typ, hi.ToString)
                    If Trim(imageid) <> "Submited Succesfuly!" Then
                        MsgBox(imageid)
                    End If
                    hq = New StringBuilder
                    hi = New StringBuilder
                    _Count = 0
                    _FirstTime = True
                End If
                m += 1
                BgwInvMast.ReportProgress((m / _TotalData) * 100)
            Next
            If _FirstTime = False Then
                Dim _msg As String = WebApp.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, hq.ToString)
                Dim imageid As String = WebApp.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_hsnmst(" & col & ") Values(" & vals & ")", typ, hi.ToString)
                If Trim(imageid) <> "Submited Succesfuly!" Then
                    MsgBox(imageid)
                End If
                hq = New StringBuilder
                hi = New StringBuilder
                _Count = 0
                _FirstTime = True
            End If
            LocCmd = New OleDbCommand
            LocCmd.Connection = ocon
            ' The whole server hsnmst table is read without a filter, so every server row is
            ' checked against the local data.
            LocCmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_hsnmst "
            olda = New OleDbDataAdapter(LocCmd)
            Dim dtserver As New DataTable
            Try
                olda.Fill(dtserver)
                For Each d As DataRow In dtserver.Rows
                    _FirstTime = False
                    Dim isFound As Boolean = False
                    ' The local match uses the id column, while the queued delete targets nid; any
                    ' error in this pass, such as a missing column, is swallowed by the empty
                    ' Catch.
                    Dim rf() As DataRow = dt.Select("id=" & d("id") & " ")
                    For Each rcol In rf
                        isFound = True
                    Next
                    If isFound = False Then
                        hq.Append("delete from l" & CuInfo.licNo & "_" & compid & "_hsnmst where nid=" & d("nid") & " ;;del;;")
                    End If

                    _Count += 1
                    If _Count Mod 50 = 0 Then
                        Dim _msg As String = WebApp.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, hq.ToString)
                        hq = New StringBuilder
                        _Count = 0
                        _FirstTime = True
                    End If
                Next
                If _FirstTime = False Then
                    Dim _msg As String = WebApp.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, hq.ToString)
                    hq = New StringBuilder
                    _Count = 0
                    _FirstTime = True
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Reports failures of the HSN section; the closing steps below still run.
            MessageBox.Show("HSN Export Failed")
        End Try

        Try
            ' Each close is wrapped separately, so a failure closing one connection does not stop
            ' the other from being closed.
            LocCon.Close()
        Catch ex As Exception
        End Try
        Try
            ocon.Close()
        Catch ex As Exception
        End Try
    End Sub

End Class
