' Uploads the local vouchers, pendings and pend tables to per-company server tables from a
' background worker, then deletes server rows that no longer exist locally. The three sections run
' in that order and have the same shape. Each reads the local table through Con3, asks
' sync_CheckDataTables whether rows already marked Y should be sent again, and turns the rows into
' AccountEntryModule objects. It serializes them with JavaScriptSerializer and uploads them in
' batches through the appLoginSer web service, then marks the local rows that were sent. It then
' reads the server table through ConS and sends batched delete statements for rows that have no
' local match. Progress restarts at 0 and climbs to 100 for each scan, so one run reports six
' separate 0 to 100 sweeps.
Imports System.Data.OleDb
Imports System.Text
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports Newtonsoft.Json.Converters
Imports WelsaVel.appLoginSer
Imports WelsaVel.AccountEntryModule
Imports System.Security.Cryptography
Imports WelsaVel.Module1
Imports WelsaVel.CompanyModule
Partial Public Class WavesSyncForm
    Inherits Form

    ''' <summary>
    ''' Runs on the BgwAccountEntry worker thread, so progress goes out only through ReportProgress.
    ''' Each section has its own Try, so a failure in vouchers still lets pendings and pend run.
    ''' </summary>
    Private Sub BgwAccountEntry_DoWork(sender As Object, e As DoWorkEventArgs) Handles BgwAccountEntry.DoWork

        ' A single web service client serves every upload and delete call in all three sections.
        Dim WSEditCALL As New appLoginSer.appLoginSer1
        ' Holds the row count of the table being scanned and is the divisor for the progress
        ' percentage.
        Dim ProgressInt As Double = 0
        Dim stritm As String = String.Empty
        Dim ConS As New OleDbConnection
        Try
            ' ConS is opened and closed once here as a connection check; any exception is
            ' discarded and the method carries on either way. Later reads on ConS go through
            ' OleDbDataAdapter.Fill, which opens and closes a closed connection itself.
            ConS = New OleDbConnection
            ConS.ConnectionString = ConString

            ConS.Open()
            ConS.Close()
        Catch ex As Exception

        End Try

        Dim Con3 As OleDbConnection
        Con3 = New OleDbConnection
        ' Con3 points at the local database and stays open for the whole method, because the
        ' ExecuteNonQuery calls that mark rows as synced need an open connection. It is closed
        ' only at the end.
        Con3.ConnectionString = connectionString
        Con3.Open()
        ' cnt counts toward the next batch flush. It is shared by every section and is reset only
        ' when a batch is sent.
        Dim cnt As Integer = 0
        Dim nSavedToCloud As Boolean = False
        Dim DelInsquery As New StringBuilder
        Dim DelInsUpdatequery As New StringBuilder
        Dim PendingsDelquery As New StringBuilder
        Dim PendingsUpdatequery As New StringBuilder
        Dim DelUpdatequery As New StringBuilder
        Dim DelPendUpdatequery As New StringBuilder

        Dim cmdcoms As New OleDbCommand
        Dim cmddataadapter As New OleDbDataAdapter(cmdcoms)
        Dim t_datatable As New DataTable

        cmdcoms = New OleDbCommand
        cmdcoms.Connection = Con3
        cmdcoms.CommandText = "select * from vouchers"
        cmddataadapter = New OleDbDataAdapter(cmdcoms)
        t_datatable = New DataTable
        Dim salhdrSynced As Boolean


        Try

            cmddataadapter.Fill(t_datatable)
            ' Only the vouchers check sets salhdrSynced. The ordervouchers call runs for its
            ' effect, and its return value is discarded.
            salhdrSynced = sync_CheckDataTables(t_datatable, "vouchers", "voucher", ConS)
            sync_CheckDataTables(t_datatable, "ordervouchers", "voucher", ConS)

            Dim RowsFrom As Integer = 0
            Dim xfrom As String = String.Empty
            Dim Xto As String = String.Empty
            Dim XWhere As String = String.Empty


            RowsFrom = 0
            ProgressInt = t_datatable.Rows.Count
            Dim WhatsAppSalesList As New List(Of VoucherClass)
            ' prnt is an in-memory column that starts as DBNull on every row. It marks rows
            ' already added as siblings of an earlier row, so the outer loop does not send them
            ' twice.
            t_datatable.Columns.Add("prnt", GetType(Boolean))
            For Each dr As DataRow In t_datatable.Rows
                nSavedToCloud = False
                ' A row starts a voucher only if no earlier row claimed it through prnt. It must
                ' also be unsent (N), or already sent (Y) when salhdrSynced is True.
                If IsDBNull(dr("prnt")) = True AndAlso (dr("syncs") = "N" Or (dr("syncs") = "Y" And salhdrSynced = True)) Then
                    Try
                        Dim SThead As New AccountEntryModule.VoucherClass With
                                {
                                  .E_date = Format(dr("e_date"), "dd-MM-yyyy"),
                                 .Unid = CStr(dr("unid") & String.Empty),
                            .Vchno = CStr(dr("vchno") & String.Empty),
                            .Voucher = Val(dr("voucher") & String.Empty),
                            .Pcode = CStr(dr("pcode") & String.Empty),
                            .Ordno = CStr(dr("ordno") & String.Empty),
                            .Pcode1 = CStr(dr("pcode1") & String.Empty),
                                   .Book = CStr(dr("book") & String.Empty),
                                     .Type = CStr(dr("type") & String.Empty),
                                   .Cd = CStr(dr("cd") & String.Empty),
                                   .Remark = CStr(dr("remark") & String.Empty),
                                   .Remark1 = CStr(dr("remark1") & String.Empty),
                                   .Chqno = Trim(CStr(dr("chqno") & String.Empty)),
                                   .Bankn = Trim(CStr(dr("bankn") & String.Empty)),
                                   .Bankb = Trim(CStr(dr("bankb") & String.Empty)),
                                   .Eno = Val(dr("eno") & String.Empty),
                                   .E_no = Val(dr("e_no") & String.Empty),
                                   .Ceby = CStr(dr("ceby") & String.Empty),
                                      .Cdt = CStr(dr("cdt") & String.Empty),
                                   .Cmby = CStr(dr("cmby") & String.Empty),
                                    .Mdt = CStr(dr("mdt") & String.Empty),
                                   .Debit = Val(dr("debit") & String.Empty),
                                    .Credit = Val(dr("credit") & String.Empty),
                                     .Syncs = CStr(dr("syncs") & String.Empty),
                                   .Pdc = CStr(dr("pdc") & String.Empty),
                                .Gene1 = CStr(dr("gene1") & String.Empty),
                                   .Ccode = CStr(dr("ccode") & String.Empty),
                                    .No5 = Val(dr("no5") & String.Empty)
                                   }
                        ' rdate may be empty or not a date, and Format would not give a usable
                        ' date string then, so non-dates become an empty string.
                        If IsDate(dr("rdate")) Then
                            SThead.Rdate = Format(dr("rdate"), "dd-MM-yyyy")
                        Else
                            SThead.Rdate = String.Empty
                        End If
                        WhatsAppSalesList.Add(SThead)


                        ' This collects every other entry of the same voucher, for example the
                        ' filter "voucher=12 AND eno<>1". Siblings are added whatever their own
                        ' syncs value, so a voucher is always uploaded with all its entries.
                        For Each ffrow In t_datatable.Select("voucher=" & dr("voucher") & " AND eno<>" & dr("eno"), "")
                            SThead = New AccountEntryModule.VoucherClass With
                                {
                                  .E_date = Format(dr("e_date"), "dd-MM-yyyy"),
                                .Unid = CStr(ffrow("unid") & String.Empty),
                            .Vchno = CStr(ffrow("vchno") & String.Empty),
                            .Voucher = Val(ffrow("voucher") & String.Empty),
                            .Pcode = CStr(ffrow("pcode") & String.Empty),
                            .Ordno = CStr(ffrow("ordno") & String.Empty),
                            .Pcode1 = CStr(ffrow("pcode1") & String.Empty),
                                   .Book = CStr(ffrow("book") & String.Empty),
                                     .Type = CStr(ffrow("type") & String.Empty),
                                   .Cd = CStr(ffrow("cd") & String.Empty),
                              .Remark = CStr(ffrow("remark") & String.Empty),
                                   .Remark1 = CStr(ffrow("remark1") & String.Empty),
                                   .Chqno = Trim(CStr(ffrow("chqno") & String.Empty)),
                                   .Bankn = Trim(CStr(ffrow("bankn") & String.Empty)),
                                   .Bankb = Trim(CStr(ffrow("bankb") & String.Empty)),
                                   .Eno = Val(ffrow("eno") & String.Empty),
                                   .E_no = Val(ffrow("e_no") & String.Empty),
                                   .Ceby = CStr(ffrow("ceby") & String.Empty),
                                      .Cdt = CStr(ffrow("cdt") & String.Empty),
                                   .Cmby = CStr(ffrow("cmby") & String.Empty),
                                    .Mdt = CStr(ffrow("mdt") & String.Empty),
                                   .Debit = Val(ffrow("debit") & String.Empty),
                                    .Credit = Val(ffrow("credit") & String.Empty),
                                     .Syncs = CStr(ffrow("syncs") & String.Empty),
                                   .Pdc = CStr(ffrow("pdc") & String.Empty),
                                .Gene1 = CStr(ffrow("gene1") & String.Empty),
                                   .Ccode = CStr(ffrow("ccode") & String.Empty),
                                    .No5 = Val(ffrow("no5") & String.Empty)
                                   }
                            If IsDate(ffrow("rdate")) Then
                                SThead.Rdate = Format(ffrow("rdate"), "dd-MM-yyyy")
                            Else
                                SThead.Rdate = String.Empty
                            End If
                            WhatsAppSalesList.Add(SThead)

                            ffrow("prnt") = True
                        Next


                    Catch ex As Exception
                        ' The message names the voucher, and the loop continues with the next row.
                        ' cnt is still incremented below.
                        MsgBox(dr("vchno") & " is Not Updated to Server")

                    End Try
                    ' cnt goes up once per starting row, not per entry. A batch of 200 vouchers
                    ' can therefore hold more than 200 VoucherClass objects once siblings are
                    ' counted.
                    cnt = cnt + 1
                End If


                ' Once 200 vouchers have been collected, the batch is uploaded. The inner test
                ' lets every value of cnt through.
                If cnt >= 200 Then

                    If cnt Mod 200 >= 0 Then

                        Dim js As New JavaScriptSerializer
                        ' Lifting MaxJsonLength to Int32.MaxValue stops the serializer from
                        ' rejecting a large batch.
                        js.MaxJsonLength = Int32.MaxValue

                        ' Server table names are built from the licence number and company id. For
                        ' example, licNo 7 and compid 3 give l7_3_vouchers and l7_3_dis.
                        Dim ccs = New With {.SerIp = SP, .SerDb = SDB, .SerUs = SUI, .SerPsw = SUP, .TableName = "l" & CuInfo.licNo & "_" & compid & "_vouchers", .DisTableName = "l" & CuInfo.licNo & "_" & compid & "_dis", .VouchersListClass = WhatsAppSalesList}
                        Dim ors As Boolean = WSEditCALL.UploadData_AccountsVouchersInsert(js.Serialize(ccs))
                        Dim xhv As String = js.Serialize(ccs)

                        If ors = True Then
                            Dim vchstr As String = "0"
                            For Each item In WhatsAppSalesList
                                ' vchstr starts at "0" so the IN list is never empty. Wrapping
                                ' both sides in commas stops a partial match. For example,
                                ' vouchers 12, 12 and 112 build "0,12,112", and 12 is not added
                                ' twice.
                                If InStr("," & vchstr & ",", "," & item.Voucher & ",") = 0 Then
                                    vchstr = vchstr & "," & item.Voucher
                                End If

                            Next
                            ' A length above 1 means at least one voucher was appended after the
                            ' leading "0".
                            If vchstr.Length > 1 Then
                                cmdcoms = New OleDbCommand
                                cmdcoms.Connection = Con3
                                cmdcoms.CommandText = "update vouchers set syncs='Y' WHERE voucher in(" & vchstr & ") "
                                cmdcoms.ExecuteNonQuery()
                            End If
                        End If
                        ' A new list and a zero count start the next batch of 200.
                        WhatsAppSalesList = New List(Of VoucherClass)
                        cnt = 0
                    End If
                End If

                RowsFrom = RowsFrom + 1
                ' The percentage is RowsFrom over the table's row count. For example, 50 of 200
                ' rows gives 25. The loop does not run for an empty table, so the divisor is never
                ' zero.
                BgwAccountEntry.ReportProgress(Math.Round((RowsFrom / ProgressInt) * 100, 0))

            Next
            ' Flushes the last partial batch, for example the final 37 vouchers when the count is
            ' not a multiple of 200. It uses the same upload and marking steps as the in-loop
            ' batch.
            If cnt > 0 Then

                Dim js As New JavaScriptSerializer
                js.MaxJsonLength = Int32.MaxValue

                Dim ccs = New With {.SerIp = SP, .SerDb = SDB, .SerUs = SUI, .SerPsw = SUP, .TableName = "l" & CuInfo.licNo & "_" & compid & "_vouchers", .DisTableName = "l" & CuInfo.licNo & "_" & compid & "_dis", .VouchersListClass = WhatsAppSalesList}
                Dim ors As Boolean = WSEditCALL.UploadData_AccountsVouchersInsert(js.Serialize(ccs))
                Dim xhv As String = js.Serialize(ccs)

                If ors = True Then
                    Dim vchstr As String = "0"
                    For Each item In WhatsAppSalesList
                        If InStr("," & vchstr & ",", "," & item.Voucher & ",") = 0 Then
                            vchstr = vchstr & "," & item.Voucher
                        End If

                    Next
                    If vchstr.Length > 1 Then
                        cmdcoms = New OleDbCommand
                        cmdcoms.Connection = Con3
                        cmdcoms.CommandText = "update vouchers set syncs='Y' WHERE voucher in(" & vchstr & ") "
                        cmdcoms.ExecuteNonQuery()
                    End If
                End If
                WhatsAppSalesList = New List(Of VoucherClass)
                cnt = 0
            End If

            ' This second phase reads the whole server copy through ConS and compares it with the
            ' local rows loaded earlier. It is the step that removes entries deleted or renumbered
            ' locally.
            cmdcoms = New OleDbCommand
            cmdcoms.Connection = ConS
            cmdcoms.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_vouchers  "
            cmddataadapter = New OleDbDataAdapter(cmdcoms)
            Dim myoffertable As New DataTable
            Try
                cmddataadapter.Fill(myoffertable)
                RowsFrom = 0
                ProgressInt = myoffertable.Rows.Count
                For Each dr As DataRow In myoffertable.Rows
                    nSavedToCloud = False
                    Dim rowexists As Boolean = False
                    ' A server row counts as present if any local row has the same voucher and
                    ' eno. The match is on these two keys only, and the row's contents are not
                    ' compared.
                    For Each ffrow In t_datatable.Select("voucher=" & dr("voucher") & " and eno=" & dr("eno"))
                        rowexists = True
                    Next
                    If Not rowexists Then

                        ' Each statement ends with the ";;del;;" marker, so the batch is one
                        ' string of marked statements. An example is "delete from l7_3_vouchers
                        ' where voucher=12 and eno=2;;del;;".
                        DelInsquery.Append("delete from l" & CuInfo.licNo & "_" & compid & "_vouchers where voucher=" & dr("voucher") & " and eno=" & dr("eno") & ";;del;;")

                    End If

                    ' The check runs before cnt is incremented. With cnt at 0 on entry, a delete
                    ' found on the first row is sent at once, and later ones are sent every 100
                    ' scanned rows.
                    If cnt Mod 100 = 0 And DelInsquery.Length > 0 Then
                        WSEditCALL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, DelInsquery.ToString)
                        DelInsquery = New StringBuilder
                        cnt = 0
                        nSavedToCloud = True
                    End If

                    cnt = cnt + 1
                    RowsFrom = RowsFrom + 1
                    BgwAccountEntry.ReportProgress(Math.Round((RowsFrom / ProgressInt) * 100, 0))

                Next

                ' nSavedToCloud is reset on every row, so it is True here only if the last row
                ' flushed. In that case the builder is already empty, so in practice any leftover
                ' deletes are sent here.
                If nSavedToCloud = False And DelInsquery.Length > 0 Then

                    WSEditCALL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, DelInsquery.ToString)
                    DelInsquery = New StringBuilder
                    cnt = 0
                    nSavedToCloud = True
                End If

            Catch ex As Exception
                MsgBox(ex.ToString)
                MessageBox.Show("Deleting Entry Failed")
            End Try

        Catch ex As Exception
            MsgBox(ex.ToString)
            MessageBox.Show("Entry Export Failed")

        End Try

        ' The pendings section reuses Con3, cmdcoms, cmddataadapter and t_datatable. t_datatable
        ' now holds the local pendings rows that the later delete scan compares against.
        cmdcoms = New OleDbCommand
        cmdcoms.Connection = Con3
        cmdcoms.CommandText = "select * from pendings "
        cmddataadapter = New OleDbDataAdapter(cmdcoms)
        t_datatable = New DataTable


        Try

            cmddataadapter.Fill(t_datatable)
            ' salhdrSynced is overwritten with the pendings result, so from here on the Y test
            ' uses this table's check.
            salhdrSynced = sync_CheckDataTables(t_datatable, "pendings", "voucher", ConS)

            Dim RowsFrom As Integer = 0
            Dim xfrom As String = String.Empty
            Dim Xto As String = String.Empty
            Dim XWhere As String = String.Empty


            RowsFrom = 0
            ProgressInt = t_datatable.Rows.Count
            Dim WhatsAppSalesList As New List(Of PendingsClass)
            For Each dr As DataRow In t_datatable.Rows
                nSavedToCloud = False

                ' Rows marked U by a successful upload below match neither N nor Y. They are not
                ' sent again unless their syncs value is changed elsewhere.
                If dr("syncs") = "N" Or (dr("syncs") = "Y" And salhdrSynced = True) Then
                    Try
                        Dim SThead As New AccountEntryModule.PendingsClass With
                                {
                                   .Ord = CStr(dr("ord") & String.Empty),
                                   .Ddate = Format(dr("ddate"), "dd-MM-yyyy"),
                            .Vcn = CStr(dr("vcn") & String.Empty),
                            .Invtype = CStr(dr("invtype") & String.Empty),
                        .Final = Val(dr("final") & String.Empty),
                        .Balance = Val(dr("balance") & String.Empty),
                        .Acgroup = CStr(dr("acgroup") & String.Empty),
                        .Voucher = Val(dr("voucher") & String.Empty),
                            .Duedays = Val(dr("duedays") & String.Empty)
                                   }
                        ' The value is concatenated with an empty string first, so a DBNull due
                        ' date fails IsDate and leaves both date fields empty. When the date
                        ' exists, Readydate gets the same date as Duedate.
                        If IsDate(dr("duedate") & String.Empty) Then
                            SThead.Duedate = Format(dr("duedate"), "dd-MM-yyyy")
                            SThead.Readydate = Format(dr("duedate"), "dd-MM-yyyy")

                        Else
                            SThead.Duedate = String.Empty
                            SThead.Readydate = String.Empty
                        End If
                        SThead.Pdless = Val(dr("pdless") & String.Empty)
                        SThead.Svoucher = Val(dr("svoucher") & String.Empty)
                        SThead.Mr = CStr(dr("mr") & String.Empty)
                        SThead.Rout = CStr(dr("rout") & String.Empty)
                        SThead.Area = CStr(dr("area") & String.Empty)
                        SThead.Itemiss = Val(dr("itemiss") & String.Empty)
                        SThead.Itemope = Val(dr("itemope") & String.Empty)
                        SThead.Remark = CStr(dr("remark") & String.Empty)
                        SThead.Syncs = CStr(dr("syncs") & String.Empty)
                        SThead.Pdc = CStr(dr("pdc") & String.Empty)
                        WhatsAppSalesList.Add(SThead)


                    Catch ex As Exception
                        MsgBox("Outstanding is Not Updated to Server")

                    End Try

                End If
                ' Unlike the vouchers section, cnt goes up for every scanned row, including
                ' skipped ones. A batch is therefore 500 scanned rows, not 500 uploaded ones.
                cnt = cnt + 1
                If cnt Mod 500 = 0 Then

                    Dim js As New JavaScriptSerializer
                    js.MaxJsonLength = Int32.MaxValue

                    Dim ccs = New With {.SerIp = SP, .SerDb = SDB, .SerUs = SUI, .SerPsw = SUP, .TableName = "l" & CuInfo.licNo & "_" & compid & "_pendings", .PendingsListClass = WhatsAppSalesList}
                    Dim ors As Boolean = WSEditCALL.UploadData_AccountsPendingsInsert(js.Serialize(ccs))
                    Dim xhv As String = js.Serialize(ccs)

                    If ors = True Then
                        ' Each uploaded entry is marked U by its voucher and svoucher pair, one
                        ' UPDATE per entry. The vouchers section instead uses one UPDATE with an
                        ' IN list.
                        For Each pdvrw In WhatsAppSalesList
                            cmdcoms = New OleDbCommand
                            cmdcoms.Connection = Con3
                            cmdcoms.CommandText = "update pendings set syncs='U' where voucher=" & pdvrw.Voucher & " and svoucher=" & pdvrw.Svoucher & "  "
                            cmdcoms.ExecuteNonQuery()
                        Next
                    End If
                    WhatsAppSalesList = New List(Of PendingsClass)
                    cnt = 0
                End If
                RowsFrom = RowsFrom + 1
                BgwAccountEntry.ReportProgress(Math.Round((RowsFrom / ProgressInt) * 100, 0))

            Next
            ' Sends whatever is left after the last full batch of 500 scanned rows.
            If cnt > 0 Then

                Dim js As New JavaScriptSerializer
                js.MaxJsonLength = Int32.MaxValue

                Dim ccs = New With {.SerIp = SP, .SerDb = SDB, .SerUs = SUI, .SerPsw = SUP, .TableName = "l" & CuInfo.licNo & "_" & compid & "_pendings", .PendingsListClass = WhatsAppSalesList}
                Dim ors As Boolean = WSEditCALL.UploadData_AccountsPendingsInsert(js.Serialize(ccs))
                Dim xhv As String = js.Serialize(ccs)

                If ors = True Then
                    For Each pdvrw In WhatsAppSalesList
                        cmdcoms = New OleDbCommand
                        cmdcoms.Connection = Con3
                        cmdcoms.CommandText = "update pendings set syncs='U' where voucher=" & pdvrw.Voucher & " and svoucher=" & pdvrw.Svoucher & "  "
                        cmdcoms.ExecuteNonQuery()
                    Next
                End If
                WhatsAppSalesList = New List(Of PendingsClass)
                cnt = 0
            End If

            cmdcoms = New OleDbCommand
            cmdcoms.Connection = ConS
            cmdcoms.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_pendings "
            cmddataadapter = New OleDbDataAdapter(cmdcoms)
            Dim myoffertable As New DataTable
            Try
                cmddataadapter.Fill(myoffertable)
                RowsFrom = 0
                ProgressInt = myoffertable.Rows.Count
                For Each dr As DataRow In myoffertable.Rows
                    nSavedToCloud = False
                    Dim rowexists As Boolean = False
                    ' Pendings are matched by voucher and svoucher, the same pair used to mark
                    ' them U.
                    For Each ffrow In t_datatable.Select("voucher=" & dr("voucher") & " and svoucher=" & dr("svoucher"))
                        rowexists = True
                    Next
                    If Not rowexists Then

                        ' The delete statement uses the same ";;del;;" marker as the vouchers
                        ' deletes and is sent through the same query call.
                        PendingsDelquery.Append("delete from l" & CuInfo.licNo & "_" & compid & "_pendings where voucher=" & dr("voucher") & " and svoucher=" & dr("svoucher") & "  ;;del;;")

                    End If

                    ' Deletes are flushed every 100 scanned rows, as in the vouchers delete phase.
                    ' The first check uses whatever value cnt has when the loop starts.
                    If cnt Mod 100 = 0 And PendingsDelquery.Length > 0 Then
                        WSEditCALL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, PendingsDelquery.ToString)
                        PendingsDelquery = New StringBuilder
                        cnt = 0
                        nSavedToCloud = True
                    End If

                    cnt = cnt + 1
                    RowsFrom = RowsFrom + 1
                    BgwAccountEntry.ReportProgress(Math.Round((RowsFrom / ProgressInt) * 100, 0))

                Next
                ' As in the vouchers phase, this sends deletes left over after the last flush.
                If nSavedToCloud = False And PendingsDelquery.Length > 0 Then

                    WSEditCALL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, PendingsDelquery.ToString)
                    PendingsDelquery = New StringBuilder
                    cnt = 0
                    nSavedToCloud = True
                End If

            Catch ex As Exception
                MsgBox(ex.ToString)
                MessageBox.Show("Deleting OutStanding Failed")
            End Try

        Catch ex As Exception
            MsgBox(ex.ToString)
            MessageBox.Show("OutStanding Export Failed")

        End Try


        ' The pend section follows the pendings pattern, but in batches of 100 scanned rows and
        ' with no Try around each row. An error while building one row therefore ends the whole
        ' pend upload.
        cmdcoms = New OleDbCommand
        cmdcoms.Connection = Con3
        cmdcoms.CommandText = "select * from pend "
        cmddataadapter = New OleDbDataAdapter(cmdcoms)
        t_datatable = New DataTable


        Try

            cmddataadapter.Fill(t_datatable)
            ' salhdrSynced is overwritten again, now with the pend result.
            salhdrSynced = sync_CheckDataTables(t_datatable, "pend", "voucher", ConS)

            Dim RowsFrom As Integer = 0
            Dim xfrom As String = String.Empty
            Dim Xto As String = String.Empty
            Dim XWhere As String = String.Empty


            RowsFrom = 0
            ProgressInt = t_datatable.Rows.Count
            Dim WhatsAppSalesList As New List(Of PendClass)
            For Each dr As DataRow In t_datatable.Rows
                nSavedToCloud = False

                If dr("syncs") = "N" Or (dr("syncs") = "Y" And salhdrSynced = True) Then

                    Dim SThead As New AccountEntryModule.PendClass With
                                {
                                   .Ord = CStr(dr("ord") & String.Empty),
                                   .Ddate = Format(dr("ddate"), "dd-MM-yyyy"),
                            .Vcn = CStr(dr("vcn") & String.Empty),
                          .Final = Val(dr("final") & String.Empty),
                        .Voucher = Val(dr("voucher") & String.Empty),
                            .Duedays = Val(dr("duedays") & String.Empty),
                        .Adjvoucher = Val(dr("voucher") & String.Empty),
                        .Type = CStr(dr("type") & String.Empty),
                         .Svoucher = Val(dr("svoucher") & String.Empty),
                        .Mr = CStr(dr("mr") & String.Empty),
                        .Rout = CStr(dr("rout") & String.Empty),
                        .Area = CStr(dr("area") & String.Empty),
                        .Remark = CStr(dr("remark") & String.Empty),
                        .Syncs = CStr(dr("syncs") & String.Empty),
                        .Pdc = CStr(dr("pdc") & String.Empty)
                                   }
                    WhatsAppSalesList.Add(SThead)


                End If
                cnt = cnt + 1
                ' cnt counts every scanned row here, so a batch is uploaded after each 100 rows
                ' whether or not they were selected.
                If cnt Mod 100 = 0 Then

                    Dim js As New JavaScriptSerializer
                    js.MaxJsonLength = Int32.MaxValue

                    Dim ccs = New With {.SerIp = SP, .SerDb = SDB, .SerUs = SUI, .SerPsw = SUP, .TableName = "l" & CuInfo.licNo & "_" & compid & "_pend", .PendListClass = WhatsAppSalesList}
                    Dim ors As Boolean = WSEditCALL.UploadData_AccountsPendInsert(js.Serialize(ccs))
                    Dim xhv As String = js.Serialize(ccs)

                    If ors = True Then
                        For Each pdvrw As PendClass In WhatsAppSalesList
                            cmdcoms = New OleDbCommand
                            cmdcoms.Connection = Con3
                            cmdcoms.CommandText = "update pend set syncs='U' where voucher=" & pdvrw.Voucher & " and svoucher=" & pdvrw.Svoucher & "  "
                            cmdcoms.ExecuteNonQuery()
                        Next
                    End If
                    WhatsAppSalesList = New List(Of PendClass)
                    cnt = 0
                End If
                RowsFrom = RowsFrom + 1
                BgwAccountEntry.ReportProgress(Math.Round((RowsFrom / ProgressInt) * 100, 0))

            Next
            ' Uploads the final partial pend batch.
            If cnt > 0 Then

                Dim js As New JavaScriptSerializer
                js.MaxJsonLength = Int32.MaxValue

                Dim ccs = New With {.SerIp = SP, .SerDb = SDB, .SerUs = SUI, .SerPsw = SUP, .TableName = "l" & CuInfo.licNo & "_" & compid & "_pend", .PendListClass = WhatsAppSalesList}
                Dim ors As Boolean = WSEditCALL.UploadData_AccountsPendInsert(js.Serialize(ccs))
                Dim xhv As String = js.Serialize(ccs)

                If ors = True Then
                    For Each pdvrw As PendClass In WhatsAppSalesList
                        cmdcoms = New OleDbCommand
                        cmdcoms.Connection = Con3
                        cmdcoms.CommandText = "update pend set syncs='U' where voucher=" & pdvrw.Voucher & " and svoucher=" & pdvrw.Svoucher & "  "
                        cmdcoms.ExecuteNonQuery()
                    Next
                End If
                WhatsAppSalesList = New List(Of PendClass)
                cnt = 0
            End If

            cmdcoms = New OleDbCommand
            cmdcoms.Connection = ConS
            cmdcoms.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_pend "
            cmddataadapter = New OleDbDataAdapter(cmdcoms)
            Dim myoffertable As New DataTable
            Try
                cmddataadapter.Fill(myoffertable)
                RowsFrom = 0
                ProgressInt = myoffertable.Rows.Count
                For Each dr As DataRow In myoffertable.Rows
                    nSavedToCloud = False
                    Dim rowexists As Boolean = False
                    ' A server pend row is kept only if a local pend row has the same voucher and
                    ' svoucher.
                    For Each ffrow In t_datatable.Select("voucher=" & dr("voucher") & " and svoucher=" & dr("svoucher"))
                        rowexists = True
                    Next
                    If Not rowexists Then

                        DelUpdatequery.Append("delete from l" & CuInfo.licNo & "_" & compid & "_pend where voucher=" & dr("voucher") & " and svoucher=" & dr("svoucher") & " ;;del;;")

                    End If

                    If cnt Mod 100 = 0 And DelUpdatequery.Length > 0 Then
                        WSEditCALL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, DelUpdatequery.ToString)
                        DelUpdatequery = New StringBuilder
                        Dim DelUpdatequerytest As New StringBuilder
                        cnt = 0
                        nSavedToCloud = True
                    End If

                    cnt = cnt + 1
                    RowsFrom = RowsFrom + 1
                    BgwAccountEntry.ReportProgress(Math.Round((RowsFrom / ProgressInt) * 100, 0))

                Next
                If nSavedToCloud = False And DelUpdatequery.Length > 0 Then

                    WSEditCALL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, DelUpdatequery.ToString)
                    DelUpdatequery = New StringBuilder
                    Dim DelUpdatequerytest As New StringBuilder
                    cnt = 0
                    nSavedToCloud = True
                End If

            Catch ex As Exception
                MsgBox(ex.ToString)
                MessageBox.Show("Deleting OutStanding Failed")
            End Try

        Catch ex As Exception
            MsgBox(ex.ToString)
            MessageBox.Show("OutStanding Export Failed")

        End Try

        ' Both connections are closed in separate Try blocks, so a failure closing Con3 does not
        ' stop ConS from being closed.
        Try
            Con3.Close()
        Catch ex As Exception

        End Try
        Try
            ConS.Close()
        Catch ex As Exception

        End Try

    End Sub

End Class
