' Uploads the local items, per-item batch rows (probat), supportall groups (GROUP, CATEG, SALT,
' SERIES) and hsnmst tables to per-license, per-company server tables named
' l<licNo>_<compid>_<table>, then deletes server rows that no longer exist locally. It uses two
' connections: one from the conString argument, used for sync_CheckDataTables and to read the
' server tables back, and localCon for the company database. Each table follows the same path. The
' code builds a column list, a parameter list and a type list once, then packs changed rows into
' delimited strings. It flushes them in batches through appLoginSer1, always sending the queued
' deletes before the inserts. SqlLiteral quotes the key values that are spliced into delete
' statements and DataTable filters.
Imports WelsaVel.mdlGeneral
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports System.Web.Script.Serialization
Imports WelsaVel.appLoginSer

Partial Public Class AutoUploadDataToServerForm
    Inherits System.Windows.Forms.Form

    ' The sync server's address, database, user and password, as in WavesSyncForm.
    Private SP As String = String.Empty
    ''' <summary>
    ''' These four values are passed unchanged as the first four arguments to every appLoginSer1
    ''' upload call in sync_Inventory.
    ''' </summary>
    Private SDB As String = String.Empty
    Private SUI As String = String.Empty
    Private SUP As String = String.Empty

#Region "Synch inventory"
    ''' <summary>
    ''' Runs three independent sections: items with probat, then supportall, then hsnmst. Each has
    ''' its own Try, so a failure in one section shows or swallows its error and the next section
    ''' still runs. LoopCount, flag, delother and srcother are shared between sections.
    ''' </summary>
    Private Sub sync_Inventory(ByVal conString As String)
        Dim CN As New OleDbConnection
        ' If the connection from conString cannot be opened, the method returns silently before
        ' reading or marking any local row.
        Try
            CN = New OleDbConnection
            CN.ConnectionString = conString
            CN.Open()
        Catch ex As Exception
            Exit Sub
        End Try

        Dim appls As New appLoginSer.appLoginSer1
        Dim localCon As New System.Data.OleDb.OleDbConnection
        localCon.ConnectionString = CompanyModule.connectionString
        ' A failure to open the local database is rethrown to the caller, but only after the
        ' already-open remote connection is closed.
        Try
            localCon.Open()
        Catch ex As Exception
            CN.Close()
            Throw
        End Try
        Dim LoopCount As Integer = 0
        Dim returnstr As String
        Dim flag As Boolean = 0
        Dim LoopCounts As Integer = 0
        Dim flags As Boolean = 0
        Dim srcall As String = String.Empty
        Dim srcm As String = String.Empty
        Dim delall As String = String.Empty
        Dim delmall As String = String.Empty
        Dim delother As String = String.Empty
        Dim srcother As String = String.Empty
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd.Connection = localCon
        ' The whole items table is read, not only changed rows. Each row's syncs value decides
        ' below whether it is sent.
        cmd.CommandText = "select * from items "

        Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
        Dim DT As New DataTable
        Try
            da.Fill(DT)

            ' CheckData gates which rows are sent. With CheckData True, rows whose syncs is N or Y
            ' are uploaded. With CheckData False, only N rows are uploaded. Any other syncs value,
            ' such as U, is never sent.
            Dim CheckData As Boolean = sync_CheckDataTables(DT, "items", "code", CN)
            Dim counter As Integer = 0
            Dim strFieldm As String = String.Empty
            Dim valFieldm As String = String.Empty
            Dim typeParamm As String = String.Empty
            Dim strField As String = String.Empty
            Dim valField As String = String.Empty
            Dim typeParam As String = String.Empty

            ' Builds the three headers shared by every insert in this table. For columns code and
            ' qty this gives "[code],[qty]" and "@a0,@a1", with typeParam
            ' "System.String;c0;System.Int32;c1;". Only the first two lose their trailing comma;
            ' the type list keeps its final ";" as the server format expects.
            For Each frmcol As DataColumn In DT.Columns
                strField = strField & "[" & frmcol.ColumnName & "],"
                typeParam = typeParam & frmcol.DataType.ToString & ";c" & counter & ";"
                valField = valField & "@a" & counter & ","
                counter = counter + 1
            Next
            counter = 0
            If strField.Length > 0 Then
                strField = Mid(strField, 1, Len(strField) - 1)
                valField = Mid(valField, 1, Len(valField) - 1)
            End If

            For Each it As DataRow In DT.Rows
                flag = False
                ' Worked cases: syncs N queues a delete and an insert. Syncs Y with CheckData True
                ' queues only an insert. Syncs Y with CheckData False, or syncs U, is skipped but
                ' still counted toward the batch size.
                If it("syncs") = "N" Or (it("syncs") = "Y" And CheckData = True) Then
                    If it("syncs") = "N" Or CheckData = False Then
                        Try
                            ' Deletes are chained into one string separated by ";;del;;" and sent
                            ' later in a single UploadDataToServer_QueryExecution call. SqlLiteral
                            ' quotes string codes and leaves numeric codes bare.
                            delall = delall & "delete from l" & CuInfo.licNo & "_" & compid & "_items where code=" & SqlLiteral(it("code")) & ";;del;;"
                        Catch ex As Exception
                            MsgBox(it("billname") & " Not Deleted From Server")
                        End Try
                    End If
                    Try
                        Dim counterd As Integer = 0
                        ' Packs the row as value;m<index>; for every column, in DT.Columns order,
                        ' so the indexes line up with @a<index> in valField. DBNull and empty
                        ' strings become empty text, and valid dates use M/d/yyyy. For example, a
                        ' row with code A1 and a null second column becomes "A1;m0;;m1;;;mdrow;;".
                        For Each frmcol As DataColumn In DT.Columns
                            If IsDBNull(it(frmcol.ColumnName)) = True Then
                                srcall = srcall & String.Empty & ";m" & counterd & ";"
                            Else
                                If it(frmcol.ColumnName).ToString.Length = 0 And frmcol.DataType Is GetType(String) Then
                                    srcall = srcall & String.Empty & ";m" & counterd & ";"
                                Else
                                    If frmcol.DataType Is GetType(Date) Then
                                        If IsDate(it(frmcol.ColumnName)) = True Then
                                            srcall = srcall & Format(it(frmcol.ColumnName), "M/d/yyyy") & ";m" & counterd & ";"
                                        Else
                                            srcall = srcall & it(frmcol.ColumnName) & ";m" & counterd & ";"
                                        End If
                                    Else
                                        srcall = srcall & it(frmcol.ColumnName) & ";m" & counterd & ";"
                                    End If

                                End If
                            End If
                            counterd = counterd + 1
                        Next
                        srcall = srcall & ";;mdrow;;"
                        cmd = New OleDbCommand
                        cmd.Connection = localCon
                        ' The local row is set to U as soon as its values are queued, before the
                        ' batch containing it reaches the server. Later runs then skip it until
                        ' something sets syncs back to N or Y.
                        cmd.CommandText = "update items set syncs='U' where code=?"
                        cmd.Parameters.AddWithValue("?", it("code"))
                        cmd.ExecuteNonQuery()

                    Catch ex As Exception
                        MsgBox(it("billname") & " Not Updated to Server")
                    End Try
                    ' Batch rows are uploaded only when both settings are "Y". Otherwise probat is
                    ' left untouched on the server.
                    If setupmodule.Setting.Askbatch = "Y" And setupmodule.Setting.BatchSyncsToServer = "Y" Then
                        cmd = New OleDbCommand
                        cmd.Connection = localCon
                        cmd.CommandText = "select * from probat where code=?"
                        cmd.Parameters.AddWithValue("?", it("code"))
                        ' For company types that contain both OPTICAL and MANUF, only batches with
                        ' a positive ratea are sent.
                        If InStr(CompanyModule.comptype, "OPTICAL") > 0 And InStr(CompanyModule.comptype, "MANUF") > 0 Then
                            cmd.CommandText = cmd.CommandText & " AND ratea>0 "
                        End If

                        da = New OleDbDataAdapter(cmd)
                        Dim dts As New DataTable
                        Try
                            da.Fill(dts)
                            Dim Checkdatas As Boolean = sync_CheckDataTables(dts, "probat", "code", CN)
                            Dim counters As Integer = 0
                            strFieldm = String.Empty
                            valFieldm = String.Empty
                            typeParamm = String.Empty
                            Dim counterc As Integer = 0
                            ' The probat headers are rebuilt for every item. The column set is the
                            ' same each time, so the strings stay identical between items.
                            For Each frmcol As DataColumn In dts.Columns
                                strFieldm = strFieldm & "[" & frmcol.ColumnName & "],"
                                typeParamm = typeParamm & frmcol.DataType.ToString & ";c" & counterc & ";"
                                valFieldm = valFieldm & "@a" & counterc & ","
                                counterc = counterc + 1
                            Next
                            counterc = 0
                            If strFieldm.Length > 0 Then
                                strFieldm = Mid(strFieldm, 1, Len(strFieldm) - 1)
                                valFieldm = Mid(valFieldm, 1, Len(valFieldm) - 1)
                            End If

                            Dim counterm As Integer

                            ' A delete for all of this item's server batches is queued even when
                            ' the item has no local batch rows. An item whose batches were all
                            ' removed locally therefore ends with none on the server.
                            delmall = delmall & "delete from l" & CuInfo.licNo & "_" & compid & "_probat where code=" & SqlLiteral(it("code")) & " ;;del;;"

                            ' Batch rows use the same packing as items rows, so the server can
                            ' split srcm with the probat type list and placeholders.
                            For Each itm As DataRow In dts.Rows

                                counterm = 0
                                For Each frmcol As DataColumn In dts.Columns
                                    If IsDBNull(itm(frmcol.ColumnName)) = True Then
                                        srcm = srcm & String.Empty & ";m" & counterm & ";"
                                    Else
                                        If itm(frmcol.ColumnName).ToString.Length = 0 And frmcol.DataType Is GetType(String) Then
                                            srcm = srcm & String.Empty & ";m" & counterm & ";"
                                        Else
                                            If frmcol.DataType Is GetType(Date) Then
                                                If IsDate(itm(frmcol.ColumnName)) = True Then
                                                    srcm = srcm & Format(itm(frmcol.ColumnName), "M/d/yyyy") & ";m" & counterm & ";"
                                                Else
                                                    srcm = srcm & itm(frmcol.ColumnName) & ";m" & counterm & ";"
                                                End If
                                            Else
                                                srcm = srcm & itm(frmcol.ColumnName) & ";m" & counterm & ";"
                                            End If

                                        End If
                                    End If
                                    counterm = counterm + 1
                                Next
                                srcm = srcm & ";;mdrow;;"

                                counters = counters + 1
                                ' LoopCounts is declared outside the items loop, so it counts
                                ' batch rows across all items. The probat buffers are flushed
                                ' every 100 batch rows, whichever item they belong to.
                                LoopCounts = LoopCounts + 1
                                If LoopCounts Mod 100 = 0 And (delmall.Length > 0 Or srcm.Length > 0) Then
                                    appls.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, delmall)
                                    returnstr = appls.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_probat(" & strFieldm & ") Values(" & valFieldm & ")", typeParamm, srcm)
                                    ' Any reply other than the exact trimmed success text is shown
                                    ' to the user, and processing continues with the next rows.
                                    If Trim(returnstr) <> "Submited Succesfuly!" Then
                                        MsgBox(returnstr)
                                    End If
                                    delmall = String.Empty
                                    srcm = String.Empty
                                    LoopCounts = 0
                                    flags = True
                                End If
                            Next
                            ' This sends leftover batch data for the item only while flags is
                            ' False. Once flags is True, leftovers stay in delmall and srcm and go
                            ' out with the next items flush or the final block below.
                            If flags = False And (delmall.Length > 0 Or srcm.Length > 0) Then
                                appls.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, delmall)

                                returnstr = appls.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_probat(" & strFieldm & ") Values(" & valFieldm & ")", typeParamm, srcm)
                                If Trim(returnstr) <> "Submited Succesfuly!" Then
                                    MsgBox(returnstr)
                                End If
                                delmall = String.Empty
                                srcm = String.Empty
                                LoopCounts = 0
                                flags = True
                            End If

                        Catch ex As Exception
                            MsgBox(it("billname") & " Batch Not Updated to Server")
                        End Try

                    End If
                End If
                ' Every items row, sent or skipped, advances LoopCount. A flush therefore happens
                ' every 100 rows read, not every 100 rows queued.
                LoopCount = LoopCount + 1
                ' Order within a flush: items deletes, then items inserts, then any pending probat
                ' deletes and inserts. Deleting before inserting lets the re-inserted rows replace
                ' their old server copies.
                If LoopCount Mod 100 = 0 And (delall.Length > 0 Or srcall.Length > 0 Or delmall.Length > 0 Or srcm.Length > 0) Then
                    appls.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, delall)

                    returnstr = appls.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_items(" & strField & ") Values(" & valField & ")", typeParam, srcall)
                    If Trim(returnstr) <> "Submited Succesfuly!" Then
                        MsgBox(returnstr)
                    End If
                    If delmall.Length > 0 Or srcm.Length > 0 Then
                        appls.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, delmall)

                        returnstr = appls.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_probat(" & strFieldm & ") Values(" & valFieldm & ")", typeParamm, srcm)
                        If Trim(returnstr) <> "Submited Succesfuly!" Then
                            MsgBox(returnstr)
                        End If
                    End If
                    delall = String.Empty
                    srcall = String.Empty
                    delmall = String.Empty
                    srcm = String.Empty
                    LoopCount = 0
                    flag = True
                End If
            Next
            ' flag is reset to False at the start of each row, so it is True here only if the last
            ' row triggered a flush. In every other case, anything still queued is sent now.
            If flag = False And (delall.Length > 0 Or srcall.Length > 0 Or delmall.Length > 0 Or srcm.Length > 0) Then
                appls.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, delall)

                returnstr = appls.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_items(" & strField & ") Values(" & valField & ")", typeParam, srcall)


                If Trim(returnstr) <> "Submited Succesfuly!" Then
                    MsgBox(returnstr)
                End If
                If delmall.Length > 0 Or srcm.Length > 0 Then
                    appls.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, delmall)

                    returnstr = appls.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_probat(" & strFieldm & ") Values(" & valFieldm & ")", typeParamm, srcm)
                    If Trim(returnstr) <> "Submited Succesfuly!" Then
                        MsgBox(returnstr)
                    End If

                End If
                delall = String.Empty
                srcall = String.Empty
                delmall = String.Empty
                srcm = String.Empty
                LoopCount = 0
                flag = True
            End If
            ' Reopens the remote connection before reading the server's items, then closes it
            ' right after the fill.
            If CN.State() = ConnectionState.Open Then CN.Close()
            CN.Open()
            cmd = New OleDbCommand
            cmd.Connection = CN
            cmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_items "
            da = New OleDbDataAdapter(cmd)
            Dim DTif As New DataTable
            Try
                da.Fill(DTif)
                CN.Close()
                ' This reconciliation queues a server delete for each server item whose code has
                ' no local match. For example, an item removed locally but still on the server is
                ' deleted there.
                For Each it As DataRow In DTif.Rows
                    flag = False
                    Dim flagi As Boolean = False
                    ' DT.Select uses the same literal rules as SQL, so a code like O'Neil is
                    ' matched as 'O''Neil'.
                    Dim row() As DataRow = DT.Select("code=" & SqlLiteral(it("code")))
                    For Each itrow As DataRow In row
                        flagi = True
                    Next
                    If flagi = False Then
                        delall = delall & "delete from l" & CuInfo.licNo & "_" & compid & "_items where code=" & SqlLiteral(it("code")) & " ;;del;;"
                    End If
                    If LoopCount Mod 100 = 0 And delall.Length > 0 Then
                        appls.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, delall)
                        delall = String.Empty
                        LoopCount = 0
                        flag = True
                    End If

                Next
                If flag = False Then
                    If delall.Length > 0 Then
                        appls.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, delall)
                        delall = String.Empty
                        LoopCount = 0
                        flag = True
                    End If
                End If
            Catch ex As Exception

            End Try


        Catch ex As Exception
            ' Only errors from the items section reach this message. The supportall and hsnmst
            ' sections below still run.
            MsgBox(ex.Message)
        End Try


        cmd = New OleDbCommand
        cmd.Connection = localCon
        ' Only these four sgcode groups are synchronised, both for upload and for the server-side
        ' reconciliation below. Rows are keyed by code and sgcode together.
        cmd.CommandText = "select * from supportall where (sgcode='GROUP' or sgcode='CATEG' or sgcode='SALT' or sgcode='SERIES') "

        da = New OleDbDataAdapter(cmd)
        DT = New DataTable


        Try
            da.Fill(DT)

            Dim CheckData As Boolean = sync_CheckDataTables(DT, "supportAll", "code", CN)
            Dim counter As Integer = 0
            Dim strField As String = String.Empty
            Dim valField As String = String.Empty
            Dim typeParam As String = String.Empty

            For Each frmcol As DataColumn In DT.Columns
                strField = strField & "[" & frmcol.ColumnName & "],"
                typeParam = typeParam & frmcol.DataType.ToString & ";c" & counter & ";"
                valField = valField & "@a" & counter & ","
                counter = counter + 1
            Next
            counter = 0
            If strField.Length > 0 Then
                strField = Mid(strField, 1, Len(strField) - 1)
                valField = Mid(valField, 1, Len(valField) - 1)
            End If

            For Each it As DataRow In DT.Rows
                flag = False
                If it("syncs") = "N" Or (it("syncs") = "Y" And CheckData = True) Then

                    If it("syncs") = "N" Or CheckData = False Then

                        Try
                            ' The delete is keyed on both code and sgcode, because the same code
                            ' can appear under more than one group.
                            delother = delother & "delete from l" & CuInfo.licNo & "_" & compid & "_supportall where code=" & SqlLiteral(it("code")) & " and sgcode=" & SqlLiteral(it("sgcode")) & " ;;del;;"
                        Catch ex As Exception
                            MsgBox(it("parnam") & " is Not Delete from Server")
                        End Try
                    End If
                    Try
                        Dim counterd As Integer = 0
                        For Each frmcol As DataColumn In DT.Columns
                            If IsDBNull(it(frmcol.ColumnName)) = True Then
                                srcother = srcother & String.Empty & ";m" & counterd & ";"
                            Else
                                If it(frmcol.ColumnName).ToString.Length = 0 And frmcol.DataType Is GetType(String) Then
                                    srcother = srcother & String.Empty & ";m" & counterd & ";"
                                Else
                                    If frmcol.DataType Is GetType(Date) Then
                                        If IsDate(it(frmcol.ColumnName)) = True Then
                                            srcother = srcother & Format(it(frmcol.ColumnName), "M/d/yyyy") & ";m" & counterd & ";"
                                        Else
                                            srcother = srcother & it(frmcol.ColumnName) & ";m" & counterd & ";"
                                        End If
                                    Else
                                        srcother = srcother & it(frmcol.ColumnName) & ";m" & counterd & ";"
                                    End If

                                End If
                            End If
                            counterd = counterd + 1
                        Next
                        ' The same packing as items: each value is followed by ;m<index>;, and
                        ' each row ends with ;;mdrow;;.
                        srcother = srcother & ";;mdrow;;"
                        cmd = New OleDbCommand
                        cmd.Connection = localCon
                        cmd.CommandText = "update supportall set syncs='U' where code=?  and sgcode=? "
                        cmd.Parameters.AddWithValue("?", it("code"))
                        cmd.Parameters.AddWithValue("?", it("sgcode"))
                        cmd.ExecuteNonQuery()

                    Catch ex As Exception
                        MsgBox(it("parnam") & " is Not Updated to Server")
                    End Try

                End If
                LoopCount = LoopCount + 1
                ' This section flushes every 50 rows and, unlike items, sends without first
                ' checking whether anything is queued.
                If LoopCount Mod 50 = 0 Then
                    appls.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, delother)
                    returnstr = appls.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_supportAll(" & strField & ") Values(" & valField & ")", typeParam, srcother)
                    If Trim(returnstr) <> "Submited Succesfuly!" Then
                        MsgBox(returnstr)
                    End If
                    delother = String.Empty
                    srcother = String.Empty
                    LoopCount = 0
                    flag = True
                End If
            Next
            ' This final flush runs unless the last row has just flushed. It reuses the shared
            ' delother and srcother buffers, which later sections also use.
            If flag = False Then
                appls.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, delother)
                returnstr = appls.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_supportAll(" & strField & ") Values(" & valField & ")", typeParam, srcother)

                If Trim(returnstr) <> "Submited Succesfuly!" Then
                    MsgBox(returnstr)
                End If
                delother = String.Empty
                srcother = String.Empty
                LoopCount = 0
                flag = True
            End If
            cmd = New OleDbCommand
            cmd.Connection = CN
            cmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_supportall  where (sgcode='GROUP' or sgcode='CATEG' or sgcode='SALT' or sgcode='SERIES') "
            ' CN was closed after the items reconciliation. DataAdapter.Fill opens a closed
            ' connection for the read and closes it again afterwards.
            da = New OleDbDataAdapter(cmd)
            Dim DTitem As New DataTable
            Try
                da.Fill(DTitem)

                ' Server groups rows with no local row of the same code and sgcode get a delete
                ' queued. These deletes are sent in groups of 50 and then once more at the end.
                For Each it As DataRow In DTitem.Rows
                    flag = False
                    Dim flagi As Boolean = False
                    Dim row() As DataRow = DT.Select("code=" & SqlLiteral(it("code")) & " and sgcode=" & SqlLiteral(it("sgcode")) & " ")
                    For Each itrow As DataRow In row
                        flagi = True
                    Next
                    If flagi = False Then
                        delother = delother & "delete from l" & CuInfo.licNo & "_" & compid & "_supportall where code=" & SqlLiteral(it("code")) & " and sgcode=" & SqlLiteral(it("sgcode")) & " ;;del;;"
                    End If
                    LoopCount = LoopCount + 1
                    If LoopCount Mod 50 = 0 Then
                        appls.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, delother)

                        delother = String.Empty
                        LoopCount = 0
                        flag = True
                    End If

                Next
                If flag = False Then
                    appls.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, delother)
                    delother = String.Empty
                    LoopCount = 0
                    flag = True
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

        cmd = New OleDbCommand
        cmd.Connection = localCon
        ' The whole HSN master is read. Rows are keyed by nid, both for deletes and for the syncs
        ' update.
        cmd.CommandText = "select * from hsnmst"

        da = New OleDbDataAdapter(cmd)
        DT = New DataTable


        Try
            da.Fill(DT)

            ' The same CheckData rule as items: N rows are always sent with a delete, and Y rows
            ' only when CheckData is True.
            Dim CheckData As Boolean = sync_CheckDataTables(DT, "hsnmst", "nid", CN)
            Dim counter As Integer = 0
            Dim strField As String = String.Empty
            Dim valField As String = String.Empty
            Dim typeParam As String = String.Empty

            For Each frmcol As DataColumn In DT.Columns
                strField = strField & "[" & frmcol.ColumnName & "],"
                typeParam = typeParam & frmcol.DataType.ToString & ";c" & counter & ";"
                valField = valField & "@a" & counter & ","
                counter = counter + 1
            Next
            counter = 0
            If strField.Length > 0 Then
                strField = Mid(strField, 1, Len(strField) - 1)
                valField = Mid(valField, 1, Len(valField) - 1)
            End If

            For Each it As DataRow In DT.Rows
                flag = False
                If it("syncs") = "N" Or (it("syncs") = "Y" And CheckData = True) Then

                    If it("syncs") = "N" Or CheckData = False Then

                        Try
                            delother = delother & "delete from l" & CuInfo.licNo & "_" & compid & "_hsnmst where nid=" & SqlLiteral(it("nid")) & " ;;del;;"
                        Catch ex As Exception
                            MsgBox(it("details") & " is Not Delete from Server")
                        End Try
                    End If
                    Try
                        Dim counterd As Integer = 0
                        For Each frmcol As DataColumn In DT.Columns
                            If IsDBNull(it(frmcol.ColumnName)) = True Then
                                srcother = srcother & String.Empty & ";m" & counterd & ";"
                            Else
                                If it(frmcol.ColumnName).ToString.Length = 0 And frmcol.DataType Is GetType(String) Then
                                    srcother = srcother & String.Empty & ";m" & counterd & ";"
                                Else
                                    If frmcol.DataType Is GetType(Date) Then
                                        If IsDate(it(frmcol.ColumnName)) = True Then
                                            srcother = srcother & Format(it(frmcol.ColumnName), "M/d/yyyy") & ";m" & counterd & ";"
                                        Else
                                            srcother = srcother & it(frmcol.ColumnName) & ";m" & counterd & ";"
                                        End If
                                    Else
                                        srcother = srcother & it(frmcol.ColumnName) & ";m" & counterd & ";"
                                    End If

                                End If
                            End If
                            counterd = counterd + 1
                        Next
                        srcother = srcother & ";;mdrow;;"
                        cmd = New OleDbCommand
                        cmd.Connection = localCon
                        ' As with items, the local row is marked U right after its values are
                        ' packed, before the server call for its batch.
                        cmd.CommandText = "update hsnmst set syncs='U' where nid=? "
                        cmd.Parameters.AddWithValue("?", it("nid"))
                        cmd.ExecuteNonQuery()

                    Catch ex As Exception
                        MsgBox(it("details") & " is Not Updated to Server")
                    End Try

                End If
                LoopCount = LoopCount + 1
                ' The hsnmst flush runs every 50 rows. LoopCount carries over from the supportall
                ' section, so the first flush can come after fewer than 50 hsnmst rows.
                If LoopCount Mod 50 = 0 Then
                    appls.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, delother)
                    returnstr = appls.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_" & "hsnmst" & "(" & strField & ") Values(" & valField & ")", typeParam, srcother)
                    If Trim(returnstr) <> "Submited Succesfuly!" Then
                        MsgBox(returnstr)
                    End If
                    delother = String.Empty
                    srcother = String.Empty
                    LoopCount = 0
                    flag = True
                End If
                counter = counter + 1
            Next
            If flag = False Then
                appls.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, delother)
                returnstr = appls.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_" & "hsnmst" & "(" & strField & ") Values(" & valField & ")", typeParam, srcother)

                If Trim(returnstr) <> "Submited Succesfuly!" Then
                    MsgBox(returnstr)
                End If
                delother = String.Empty
                srcother = String.Empty
                LoopCount = 0
                flag = True
            End If
            cmd = New OleDbCommand
            cmd.Connection = CN
            ' Reads the server's HSN rows back to find rows that are missing locally. Their
            ' deletes are queued by nid and flushed in groups of 50.
            cmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_hsnmst "
            da = New OleDbDataAdapter(cmd)
            Dim DTitem As New DataTable
            Try
                da.Fill(DTitem)
                For Each it As DataRow In DTitem.Rows
                    flag = False
                    Dim flagi As Boolean = False
                    Dim row() As DataRow = DT.Select("id=" & SqlLiteral(it("id")) & " ")
                    For Each itrow As DataRow In row
                        flagi = True
                    Next
                    If flagi = False Then
                        delother = delother & "delete from l" & CuInfo.licNo & "_" & compid & "_hsnmst where nid=" & SqlLiteral(it("nid")) & " ;;del;;"
                    End If

                    LoopCount = LoopCount + 1
                    If LoopCount Mod 50 = 0 Then
                        appls.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, delother)

                        delother = String.Empty
                        LoopCount = 0
                        flag = True
                    End If

                Next
                If flag = False Then
                    appls.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, delother)

                    delother = String.Empty
                    LoopCount = 0
                    flag = True
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
        ' The local connection is closed without a guard, while closing the remote one is wrapped
        ' in Try so a failure there cannot escape the method.
        localCon.Close()
        Try
            CN.Close()
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Turns a value into SQL literal text for the delete statements and DataTable.Select filters.
    ''' Nothing and DBNull become NULL. Numeric types are written bare in invariant culture, so 12.5
    ''' stays "12.5" under any regional setting. Everything else is quoted, with embedded
    ''' apostrophes doubled.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return "NULL"
        Select Case Type.GetTypeCode(value.GetType())
            Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32, TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Return Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture)
        End Select
        Return "'" & Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture).Replace("'", "''") & "'"
    End Function

#End Region

End Class
