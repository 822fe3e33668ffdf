' Pushes three local tables, vouchers, pendings and pend, to per-licence, per-company tables
' (named "l" & CuInfo.licNo & "_" & compid & "_<table>") through the appLoginSer web service, then
' removes remote rows that no longer exist locally. Each section reads the local table over cn and
' serialises every row flagged "N" (or "Y", depending on sync_CheckDataTables) into delimited
' delete and insert strings. These are sent in batches of about 100 rows. After a batch is
' accepted, markRowsSynced flags the sent rows 'U'. The remote copy is then read over cnFrom and
' compared key by key with the local rows.
Imports System.Data.OleDb
Partial Public Class AutoUploadDataToServerForm
    Inherits Form

    ''' <summary>
    ''' conString opens the connection used to read the remote copies; the local tables are read
    ''' over a separate connection built from the connectionString field.
    ''' </summary>
    Private Sub sync_Accounts_Entry(ByVal conString As String)
        Dim loginSer As New appLoginSer.appLoginSer1
        Dim tableNMS As String = ""

        Dim cnFrom As New OleDbConnection
        ' A failure to open cnFrom is swallowed here. Any error that follows surfaces later, when
        ' a read over cnFrom fails inside a section's inner Try.
        Try
            cnFrom = New OleDbConnection
            cnFrom.ConnectionString = conString
            cnFrom.Open()
        Catch ex As Exception

        End Try


        ' This open is outside any Try, so a failure here propagates out of the method before any
        ' section runs.
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        ' rc counts rows since the last flush and is shared by all three sections without being
        ' reset between them. A later section's first flush point therefore depends on where the
        ' previous section stopped counting.
        Dim rc As Integer = 0
        ' insertedSmall is cleared at the start of each row and set when that row's iteration
        ' flushed. The after-loop flush runs only when the final iteration did not already send
        ' everything.
        Dim insertedSmall As Boolean = False

        Dim queryString As String = String.Empty
        Dim queryString1 As String = String.Empty
        Dim queryString2 As String = String.Empty

        Dim queryString_Send As String = String.Empty
        Dim queryString1_Send As String = String.Empty
        Dim queryString2_Send As String = String.Empty

        Dim cmd As New OleDbCommand
        Dim adp As New OleDbDataAdapter(cmd)
        Dim dt As New DataTable

        cmd = New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = "select * from vouchers"

        adp = New OleDbDataAdapter(cmd)
        dt = New DataTable
        Try
            adp.Fill(dt)


            ' The Boolean returned for vouchers decides below whether rows flagged "Y" are sent
            ' again, alongside rows flagged "N".
            Dim isTableExist As Boolean = sync_CheckDataTables(dt, "vouchers", "voucher", cnFrom)
            sync_CheckDataTables(dt, "ordervouchers", "voucher", cnFrom)
            ' Holds the voucher keys of rows serialised into the current batch, so only those rows
            ' are flagged once the server accepts the batch.
            Dim syncedVouchers As New List(Of Object())

            Dim icc As Integer = 0
            Dim SQLcolNMS As String = String.Empty
            Dim SQLcolNMSVAL As String = String.Empty
            Dim dataTypeStr As String = String.Empty
            ' Builds three parallel strings from the column order. For columns voucher (Int32) and
            ' narration (String) the results are "[voucher],[narration]," then
            ' "System.Int32;c0;System.String;c1;" and "@a0,@a1,". The service uses these to map
            ' each ";m<n>;" value to a parameter and a type.
            For Each cl As DataColumn In dt.Columns
                SQLcolNMS = SQLcolNMS & "[" & cl.ColumnName & "],"
                dataTypeStr = dataTypeStr & cl.DataType.ToString & ";c" & icc & ";"
                SQLcolNMSVAL = SQLcolNMSVAL & "@a" & icc & ","
                icc = icc + 1
            Next

            icc = 0
            ' Removes the trailing comma from the column list and the placeholder list. With no
            ' columns both strings stay empty and nothing is trimmed.
            If SQLcolNMS.Length > 0 Then
                SQLcolNMS = Mid(SQLcolNMS, 1, Len(SQLcolNMS) - 1)
                SQLcolNMSVAL = Mid(SQLcolNMSVAL, 1, Len(SQLcolNMSVAL) - 1)
            End If

            For Each dr As DataRow In dt.Rows
                insertedSmall = False
                ' A row is sent when it is flagged "N", or when it is flagged "Y" and the table
                ' check returned True. Any other flag leaves the row untouched, though it still
                ' advances rc.
                If dr.Item("syncs") = "N" Or (dr.Item("syncs") = "Y" And isTableExist = True) Then
                    ' Inside the outer branch this test holds only for "N" rows, so only those get
                    ' a delete queued. "Y" rows are inserted without a preceding delete.
                    If dr.Item("syncs") = "N" Or isTableExist = False Then
                        Try
                            ' Deletes are plain SQL with the key values concatenated in, and each
                            ' is followed by ";;del;;" as a statement separator.
                            queryString = queryString & "delete from l" & CuInfo.licNo & "_" & compid & "_vouchers where voucher=" & dr.Item("voucher") & " and eno=" & dr.Item("eno") & ";;del;;"
                        Catch ex As Exception
                            MsgBox(dr.Item("vchno") & " is Not Deleted from Server")
                        End Try

                    End If
                    Try

                        cmd.CommandText = "insert into l" & CuInfo.licNo & "_" & compid & "_vouchers(" & SQLcolNMS & ") Values(" & SQLcolNMSVAL & ")"
                        Dim n As Integer = 0

                        ' Each value is followed by ";m<column index>;". DBNull and empty strings
                        ' both encode as nothing. For voucher 5 with a null narration, the row
                        ' becomes "5;m0;;m1;" and then gets ";;mdrow;;" appended as the row
                        ' terminator.
                        For Each col As DataColumn In dt.Columns
                            If IsDBNull(dr.Item(col.ColumnName)) Then
                                queryString1 = queryString1 + String.Empty + ";m" & n & ";"
                            ElseIf dr.Item(col.ColumnName).ToString.Length = 0 And col.DataType = GetType(String) Then
                                queryString1 = queryString1 + String.Empty + ";m" & n & ";"
                            ElseIf col.DataType = GetType(Date) Then
                                ' Valid dates are written as M/d/yyyy whatever the current
                                ' culture, so the receiver always sees month first.
                                If IsDate(dr.Item(col.ColumnName)) Then
                                    queryString1 = queryString1 + Format(dr.Item(col.ColumnName), "M/d/yyyy") + ";m" & n & ";"
                                Else
                                    queryString1 = queryString1 & dr.Item(col.ColumnName) & ";m" & n & ";"
                                End If
                            Else
                                queryString1 = queryString1 & dr.Item(col.ColumnName) & ";m" & n & ";"
                            End If
                            n = n + 1
                        Next
                        n = 0
                        queryString1 += ";;mdrow;;"

                        ' The key is recorded only after the whole row serialised without an
                        ' exception. A row that failed is never flagged 'U' and is retried on the
                        ' next run.
                        syncedVouchers.Add(New Object() {dr.Item("voucher")})
                    Catch ex As Exception
                        MsgBox(dr.Item("vchno") & " is Not Updated to Server")
                    End Try
                End If
                ' Because rc starts at 0, the first row that queues anything is flushed at once.
                ' After that, rc is reset to 0 and incremented to 1, so flushes happen every 100
                ' rows.
                If rc Mod 100 = 0 And (queryString.Length > 0 Or queryString1.Length > 0) Then
                    ' The delete batch is sent before the matching inserts, so rows being resent
                    ' are removed first. The result of this call is not checked.
                    loginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, queryString)
                    Dim str23 As String = loginSer.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_vouchers(" & SQLcolNMS & ") Values(" & SQLcolNMSVAL & ")", dataTypeStr, queryString1)
                    ' Success is recognised only by this exact trimmed reply text. Any other reply
                    ' is shown to the user, and the rows stay unflagged so they are sent again
                    ' later.
                    If Trim(str23) <> "Submited Succesfuly!" Then
                        MsgBox(str23)
                    Else
                        markRowsSynced(cn, "update vouchers set syncs='U' WHERE voucher=?", syncedVouchers)
                    End If
                    ' The key list and both strings are cleared whether or not the upload
                    ' succeeded. A rejected batch is therefore not retried in this run.
                    syncedVouchers.Clear()
                    queryString = String.Empty
                    queryString1 = String.Empty
                    rc = 0
                    insertedSmall = True
                End If
                rc = rc + 1
                icc = icc + 1
            Next

            ' Flushes whatever the last partial batch holds, using the same delete-then-insert
            ' order and success check as the in-loop flush.
            If insertedSmall = False And (queryString.Length > 0 Or queryString1.Length > 0) Then
                loginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, queryString)
                Dim str22 As String = loginSer.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_vouchers(" & SQLcolNMS & ") Values(" & SQLcolNMSVAL & ")", dataTypeStr, queryString1)
                If Trim(str22) <> "Submited Succesfuly!" Then
                    MsgBox(str22)
                Else
                    markRowsSynced(cn, "update vouchers set syncs='U' WHERE voucher=?", syncedVouchers)
                End If
                syncedVouchers.Clear()
                queryString = String.Empty
                queryString1 = String.Empty
                rc = 0
                insertedSmall = True
            End If

            ' Second pass: reads the remote copy of vouchers so that rows deleted locally can also
            ' be removed remotely.
            cmd = New OleDbCommand
            cmd.Connection = cnFrom
            cmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_vouchers  "
            adp = New OleDbDataAdapter(cmd)
            Dim dt2 As New DataTable
            Try
                adp.Fill(dt2)
                icc = 0
                ' isTableExist is reused here to mean "a local row with this voucher and eno
                ' exists".
                For Each dr As DataRow In dt2.Rows
                    insertedSmall = False
                    isTableExist = False
                    ' The Select filter concatenates the remote key values directly, so it matches
                    ' on the same voucher and eno values the local DataTable holds.
                    For Each dr2 As DataRow In dt.Select("voucher=" & dr.Item("voucher") & " and eno=" & dr.Item("eno"))
                        isTableExist = True
                    Next

                    If Not isTableExist Then
                        queryString = queryString & "delete from l" & CuInfo.licNo & "_" & compid & "_vouchers where voucher=" & dr.Item("voucher") & " and eno=" & dr.Item("eno") & ";;del;;"
                    End If
                    ' Only deletes are batched in this pass, and rc keeps counting from the upload
                    ' loop above.
                    If rc Mod 100 = 0 And queryString.Length > 0 Then
                        loginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, queryString)
                        queryString = String.Empty
                        rc = 0
                        insertedSmall = True
                    End If
                    rc = rc + 1
                    icc = icc + 1
                Next

                If insertedSmall = False And queryString.Length > 0 Then
                    loginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, queryString)
                    queryString = String.Empty
                    rc = 0
                    insertedSmall = True
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        'sync pending
        cmd = New OleDbCommand
        ' The pendings section repeats the vouchers flow with queryString2 for deletes and
        ' queryString_Send for inserts. Rows are keyed by voucher plus svoucher instead of voucher
        ' plus eno.
        cmd.Connection = cn
        cmd.CommandText = "select * from pendings "
        adp = New OleDbDataAdapter(cmd)
        dt = New DataTable
        Try
            adp.Fill(dt)


            ' This Boolean controls re-sending of "Y" rows for pendings, in the same way as for
            ' vouchers.
            Dim isTableExist As Boolean = sync_CheckDataTables(dt, "pendings", "voucher", cnFrom)
            Dim syncedPendings As New List(Of Object())

            Dim icc As Integer = 0
            Dim SQLcolNMS As String = String.Empty
            Dim SQLcolNMSVAL As String = String.Empty
            Dim dataTypeStr As String = String.Empty
            For Each cl As DataColumn In dt.Columns
                SQLcolNMS = SQLcolNMS & "[" & cl.ColumnName & "],"
                dataTypeStr = dataTypeStr & cl.DataType.ToString & ";c" & icc & ";"
                SQLcolNMSVAL = SQLcolNMSVAL & "@a" & icc & ","
                icc = icc + 1
            Next

            icc = 0
            If SQLcolNMS.Length > 0 Then
                SQLcolNMS = Mid(SQLcolNMS, 1, Len(SQLcolNMS) - 1)
                SQLcolNMSVAL = Mid(SQLcolNMSVAL, 1, Len(SQLcolNMSVAL) - 1)
            End If

            For Each dr As DataRow In dt.Rows
                insertedSmall = False
                If dr.Item("syncs") = "N" Or (dr.Item("syncs") = "Y" And isTableExist = True) Then
                    ' As with vouchers, only "N" rows reach this delete, which targets the exact
                    ' voucher and svoucher pair.
                    If dr.Item("syncs") = "N" Or isTableExist = False Then
                        Try
                            queryString2 = queryString2 & "delete from l" & CuInfo.licNo & "_" & compid & "_pendings where voucher=" & dr.Item("voucher") & " and svoucher=" & dr.Item("svoucher") & "  ;;del;;"
                        Catch ex As Exception
                            MsgBox("Outstanding is Not Deleted From Server")
                        End Try

                    End If
                    Try
                        Dim t As Integer = 0
                        For Each col As DataColumn In dt.Columns
                            If IsDBNull(dr.Item(col.ColumnName)) Then
                                queryString_Send = queryString_Send + String.Empty + ";m" & t & ";"
                            ElseIf dr.Item(col.ColumnName).ToString.Length = 0 And col.DataType = GetType(String) Then
                                queryString_Send = queryString_Send + String.Empty + ";m" & t & ";"
                            ElseIf col.DataType = GetType(Date) Then
                                If IsDate(dr.Item(col.ColumnName)) Then
                                    queryString_Send = queryString_Send + Format(dr.Item(col.ColumnName), "M/d/yyyy") + ";m" & t & ";"
                                Else
                                    queryString_Send = queryString_Send & dr.Item(col.ColumnName) & ";m" & t & ";"
                                End If
                            Else
                                queryString_Send = queryString_Send & dr.Item(col.ColumnName) & ";m" & t & ";"
                            End If
                            t = t + 1
                        Next
                        t = 0
                        queryString_Send += ";;mdrow;;"

                        ' Both key values are stored in the order the update's ? placeholders
                        ' expect: voucher first, then svoucher.
                        syncedPendings.Add(New Object() {dr.Item("voucher"), dr.Item("svoucher")})
                    Catch ex As Exception
                        MsgBox("Outstanding is Not Updated to Server")
                    End Try
                End If
                ' Same batching rule as the vouchers loop. The first row with pending data
                ' flushes, then every 100th row does.
                If rc Mod 100 = 0 And (queryString2.Length > 0 Or queryString_Send.Length > 0) Then
                    loginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, queryString2)
                    Dim str23 As String = loginSer.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_pendings(" & SQLcolNMS & ") Values(" & SQLcolNMSVAL & ")", dataTypeStr, queryString_Send)
                    If Trim(str23) <> "Submited Succesfuly!" Then
                        MsgBox(str23)
                    Else
                        markRowsSynced(cn, "update pendings set syncs='U' where voucher=? and svoucher=?  ", syncedPendings)
                    End If
                    syncedPendings.Clear()
                    queryString2 = String.Empty
                    queryString_Send = String.Empty
                    rc = 0
                    insertedSmall = True
                End If
                rc = rc + 1
                icc = icc + 1
            Next

            ' Final flush for pendings. Only queryString2 is reset here, not queryString_Send.
            If insertedSmall = False And (queryString2.Length > 0 Or queryString_Send.Length > 0) Then
                loginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, queryString2)
                Dim str23 As String = loginSer.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_pendings(" & SQLcolNMS & ") Values(" & SQLcolNMSVAL & ")", dataTypeStr, queryString_Send)
                If Trim(str23) <> "Submited Succesfuly!" Then
                    MsgBox(str23)
                Else
                    markRowsSynced(cn, "update pendings set syncs='U' where voucher=? and svoucher=?  ", syncedPendings)
                End If
                syncedPendings.Clear()
                queryString2 = String.Empty
                rc = 0
                insertedSmall = True
            End If

            ' Second pass for pendings: a remote row with no local row having the same voucher and
            ' svoucher gets a delete queued.
            cmd = New OleDbCommand
            cmd.Connection = cnFrom
            cmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_pendings "
            adp = New OleDbDataAdapter(cmd)
            Dim dt2 As New DataTable
            Try
                adp.Fill(dt2)
                icc = 0
                For Each dr As DataRow In dt2.Rows
                    insertedSmall = False
                    isTableExist = False
                    ' isTableExist is set when the local table holds at least one row with this
                    ' key pair.
                    For Each dr2 As DataRow In dt.Select("voucher=" & dr.Item("voucher") & " and svoucher=" & dr.Item("svoucher"))
                        isTableExist = True
                    Next

                    If Not isTableExist Then
                        queryString2 = queryString2 & "delete from l" & CuInfo.licNo & "_" & compid & "_pendings where voucher=" & dr.Item("voucher") & " and svoucher=" & dr.Item("svoucher") & "  ;;del;;"
                    End If
                    If rc Mod 100 = 0 And queryString2.Length > 0 Then
                        loginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, queryString2)
                        queryString2 = String.Empty
                        rc = 0
                        insertedSmall = True
                    End If
                    rc = rc + 1
                    icc = icc + 1
                Next

                If insertedSmall = False And queryString2.Length > 0 Then
                    loginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, queryString2)
                    queryString2 = String.Empty
                    rc = 0
                    insertedSmall = True
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        'sync pend
        cmd = New OleDbCommand
        ' The pend section uses queryString1_Send for deletes and queryString2_Send for inserts,
        ' with voucher and svoucher as the key.
        cmd.Connection = cn
        cmd.CommandText = "select * from pend "
        adp = New OleDbDataAdapter(cmd)
        dt = New DataTable
        Try
            adp.Fill(dt)


            ' Decides whether "Y" rows of pend are sent again.
            Dim isTableExist As Boolean = sync_CheckDataTables(dt, "pend", "voucher", cnFrom)
            Dim syncedPend As New List(Of Object())

            Dim icc As Integer = 0
            Dim SQLcolNMS As String = String.Empty
            Dim SQLcolNMSVAL As String = String.Empty
            Dim dataTypeStr As String = String.Empty
            For Each cl As DataColumn In dt.Columns
                SQLcolNMS = SQLcolNMS & "[" & cl.ColumnName & "],"
                dataTypeStr = dataTypeStr & cl.DataType.ToString & ";c" & icc & ";"
                SQLcolNMSVAL = SQLcolNMSVAL & "@a" & icc & ","
                icc = icc + 1
            Next

            icc = 0
            If SQLcolNMS.Length > 0 Then
                SQLcolNMS = Mid(SQLcolNMS, 1, Len(SQLcolNMS) - 1)
                SQLcolNMSVAL = Mid(SQLcolNMSVAL, 1, Len(SQLcolNMSVAL) - 1)
            End If

            For Each dr As DataRow In dt.Rows
                insertedSmall = False
                If dr.Item("syncs") = "N" Or (dr.Item("syncs") = "Y" And isTableExist = True) Then
                    If dr.Item("syncs") = "N" Or isTableExist = False Then
                        queryString1_Send = queryString1_Send & "delete from l" & CuInfo.licNo & "_" & compid & "_pend where voucher=" & dr.Item("voucher") & " and svoucher=" & dr.Item("svoucher") & "  ;;del;;"

                    End If
                    ' Unlike the other two sections, row serialisation here has no Try of its own.
                    ' An exception leaves the loop and goes to the section's outer catch.
                    Dim t As Integer = 0
                    For Each col As DataColumn In dt.Columns
                        If IsDBNull(dr.Item(col.ColumnName)) Then
                            queryString2_Send = queryString2_Send + String.Empty + ";m" & t & ";"
                        ElseIf dr.Item(col.ColumnName).ToString.Length = 0 And col.DataType = GetType(String) Then
                            queryString2_Send = queryString2_Send + String.Empty + ";m" & t & ";"
                        ElseIf col.DataType = GetType(Date) Then
                            If IsDate(dr.Item(col.ColumnName)) Then
                                queryString2_Send = queryString2_Send + Format(dr.Item(col.ColumnName), "M/d/yyyy") + ";m" & t & ";"
                            Else
                                queryString2_Send = queryString2_Send & dr.Item(col.ColumnName) & ";m" & t & ";"
                            End If
                        Else
                            queryString2_Send = queryString2_Send & dr.Item(col.ColumnName) & ";m" & t & ";"
                        End If
                        t = t + 1
                    Next
                    t = 0
                    queryString2_Send += ";;mdrow;;"

                    ' The key is stored in the same voucher, svoucher order that markRowsSynced
                    ' binds to the ? placeholders.
                    syncedPend.Add(New Object() {dr.Item("voucher"), dr.Item("svoucher")})

                End If
                ' The delete string goes to the query-execution call and the insert string to the
                ' upload call, so the two strings must not be swapped.
                If rc Mod 100 = 0 And (queryString1_Send.Length > 0 Or queryString2_Send.Length > 0) Then
                    loginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, queryString1_Send)
                    Dim str23 As String = loginSer.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_pend(" & SQLcolNMS & ") Values(" & SQLcolNMSVAL & ")", dataTypeStr, queryString2_Send)
                    If Trim(str23) <> "Submited Succesfuly!" Then
                        MsgBox(str23)
                    Else
                        markRowsSynced(cn, "update pend set syncs='U' where voucher=? and svoucher=?  ", syncedPend)
                    End If
                    syncedPend.Clear()
                    queryString1_Send = String.Empty
                    queryString2_Send = String.Empty
                    rc = 0
                    insertedSmall = True
                End If
                rc = rc + 1
                icc = icc + 1
            Next

            If insertedSmall = False And (queryString1_Send.Length > 0 Or queryString2_Send.Length > 0) Then
                loginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, queryString1_Send)
                Dim str23 As String = loginSer.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_pend(" & SQLcolNMS & ") Values(" & SQLcolNMSVAL & ")", dataTypeStr, queryString2_Send)
                If Trim(str23) <> "Submited Succesfuly!" Then
                    MsgBox(str23)
                Else
                    markRowsSynced(cn, "update pend set syncs='U' where voucher=? and svoucher=?  ", syncedPend)
                End If
                syncedPend.Clear()
                queryString1_Send = String.Empty
                queryString2_Send = String.Empty
                rc = 0
                insertedSmall = True
            End If

            ' Second pass for pend: remote rows that have no local counterpart are queued for
            ' deletion.
            cmd = New OleDbCommand
            cmd.Connection = cnFrom
            cmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_pend "
            adp = New OleDbDataAdapter(cmd)
            Dim dt2 As New DataTable
            Try
                adp.Fill(dt2)
                icc = 0
                For Each dr As DataRow In dt2.Rows
                    insertedSmall = False
                    isTableExist = False
                    ' Matches on the voucher and svoucher pair, as the upload loop above does.
                    For Each dr2 As DataRow In dt.Select("voucher=" & dr.Item("voucher") & " and svoucher=" & dr.Item("svoucher"))
                        isTableExist = True
                    Next

                    If Not isTableExist Then
                        queryString1_Send = queryString1_Send & "delete from l" & CuInfo.licNo & "_" & compid & "_pend where voucher=" & dr.Item("voucher") & " and svoucher=" & dr.Item("svoucher") & " ;;del;;"
                    End If
                    ' Flushing clears both pend strings, but only deletes accumulate in this loop.
                    If rc Mod 100 = 0 And queryString1_Send.Length > 0 Then
                        loginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, queryString1_Send)
                        queryString1_Send = String.Empty
                        queryString2_Send = String.Empty
                        rc = 0
                        insertedSmall = True
                    End If
                    rc = rc + 1
                    icc = icc + 1
                Next

                If insertedSmall = False And queryString1_Send.Length > 0 Then
                    loginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, queryString1_Send)
                    queryString1_Send = String.Empty
                    queryString2_Send = String.Empty
                    rc = 0
                    insertedSmall = True
                End If

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


        ' cn is closed only when the code gets this far; an exception escaping a section skips
        ' this line. The close of cnFrom is guarded because that connection may never have opened.
        cn.Close()
        Try
            cnFrom.Close()
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Runs one update per key array on the given open connection, with no transaction around them.
    ''' An exception from any update propagates to the caller's section-level catch, and rows
    ''' already updated stay flagged.
    ''' </summary>
    Private Sub markRowsSynced(ByVal cn As OleDbConnection, ByVal sql As String, ByVal rows As List(Of Object()))
        For Each keys As Object() In rows
            Dim upd As New OleDbCommand(sql, cn)
            ' OleDb binds parameters by position, so the names @p0, @p1 are only labels. keys(i)
            ' fills the i-th ? in sql, and the key arrays must follow that placeholder order.
            For i As Integer = 0 To keys.Length - 1
                upd.Parameters.AddWithValue("@p" & i, keys(i))
            Next
            upd.ExecuteNonQuery()
        Next
    End Sub

End Class
