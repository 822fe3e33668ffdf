' Copies local ledger, support, customer and order-customer rows up to the server's per-licence
' tables (named "l" & CuInfo.licNo & "_" & compid & "_" & table) through the appLoginSer1 web
' service, then deletes server rows that no longer exist locally. For each table a column list, a
' type map and "@aN" placeholders are built once from the local DataTable. Each selected row adds
' delete statements (joined by ";;del;;") and an encoded value string (ending in ";;mdrow;;"), and
' is marked syncs='U' locally. The pending text goes to the service every 100 rows and once more
' at the end, with deletes sent before inserts. Each table then compares the server rows with the
' local rows.
Imports System.Data.OleDb

Partial Public Class AutoUploadDataToServerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller supplies the server connection string. Failure to reach the server ends the
    ''' method with a message. Failure to open the local database closes the server connection and
    ''' rethrows. After that, most failures are caught per section or per row, so later tables are
    ''' still attempted.
    ''' </summary>
    Private Sub sync_Accounts(ByVal conString As String)

        Dim TableName2 = String.Empty


        Dim adptr As OleDbDataAdapter, dtbl As DataTable
        Dim cmd As OleDbCommand
        Dim ulvsqty As Double = 0

        Dim conn As New OleDbConnection
        Try
            ' conn is the direct server connection. It is used only to read server tables for the
            ' "missing locally" comparison and for the order_Customer deletes; inserts and the
            ' other deletes go through the web service instead.
            conn = New OleDbConnection
            conn.ConnectionString = conString
            conn.Open()
        Catch ex As Exception
            MsgBox("Could not connect to the server. Data was not uploaded." & vbCrLf & ex.Message)
            Exit Sub
        End Try

        cmd = New OleDbCommand
        adptr = New OleDbDataAdapter(cmd)
        dtbl = New DataTable

        Dim mylocal As New OleDbConnection
        mylocal.ConnectionString = CompanyModule.connectionString
        Try
            mylocal.Open()
        Catch ex As Exception
            conn.Close()
            ' Rethrows after closing the server connection, so the caller sees the local open
            ' failure and no server connection is left open.
            Throw
        End Try
        ' The same service instance carries every batch for all tables. The SP, SDB, SUI, SUP,
        ' licence and company values are passed with each call.
        Dim SyncServx As New appLoginSer.appLoginSer1


        Try
            cmd = New OleDbCommand
            cmd.Connection = mylocal
            ' For suppItems, favTask and cartTask only the rows with eno=0 are read and passed to
            ' sync_CheckDataTables. Its result is ignored, and any error in these three sections
            ' is swallowed.
            cmd.CommandText = "select * from suppItems where eno=0  "
            adptr = New OleDbDataAdapter(cmd)
            dtbl = New DataTable
            adptr.Fill(dtbl)


            sync_CheckDataTables(dtbl, "suppItems", "eno", conn)

        Catch ex As Exception

        End Try


        Try
            cmd = New OleDbCommand
            cmd.Connection = mylocal
            cmd.CommandText = "select * from favTask where eno=0  "
            adptr = New OleDbDataAdapter(cmd)
            dtbl = New DataTable
            adptr.Fill(dtbl)


            sync_CheckDataTables(dtbl, "favTask", "eno", conn)

        Catch ex As Exception

        End Try


        Try
            cmd = New OleDbCommand
            cmd.Connection = mylocal
            cmd.CommandText = "select * from cartTask where eno=0  "
            adptr = New OleDbDataAdapter(cmd)
            dtbl = New DataTable
            adptr.Fill(dtbl)


            sync_CheckDataTables(dtbl, "cartTask", "eno", conn)

        Catch ex As Exception

        End Try


        Dim I As Integer = 0
        ' syncok is cleared at the start of every row and set by a flush. After a loop it is True
        ' only if the last row itself triggered a flush, which is when the final flush is skipped.
        Dim syncok As Boolean = False


        cmd = New OleDbCommand
        cmd.Connection = mylocal
        cmd.CommandText = "select * from ledgername  "
        adptr = New OleDbDataAdapter(cmd)
        dtbl = New DataTable
        Try


            adptr.Fill(dtbl)
            ' The Boolean from sync_CheckDataTables decides whether rows already marked 'Y' are
            ' sent again. When it is False, only 'N' rows are uploaded.
            Dim syncCustCodeUsedInReceipt As Boolean = sync_CheckDataTables(dtbl, "ledgername", "id", conn)
            Dim J As Integer = 0
            Dim qry As String = String.Empty
            Dim m As String = String.Empty
            Dim n As String = String.Empty

            ' Builds the three per-table strings shared by every batch. For columns id (Int32) and
            ' lname (String): qry "[id],[lname]", m "System.Int32;c0;System.String;c1;", n
            ' "@a0,@a1". The positions match the ";mN;" markers in Val.
            For Each col As DataColumn In dtbl.Columns
                qry = qry & "[" & col.ColumnName & "],"
                m = m & col.DataType.ToString & ";c" & J & ";"
                n = n & "@a" & J & ","
                J = J + 1
            Next
            J = 0
            ' Drops the trailing comma from qry and n, but only when there is at least one column.
            ' m keeps its trailing separator.
            If qry.Length > 0 Then
                qry = Mid(qry, 1, Len(qry) - 1)
                n = Mid(n, 1, Len(n) - 1)
            End If
            Dim Str As String = String.Empty
            Dim Val As String = String.Empty
            Dim syncQuery = String.Empty
            Dim syncVal As String = String.Empty

            For Each drw As DataRow In dtbl.Rows
                syncok = False
                ' A row is selected when syncs is 'N', or when it is 'Y' and the check returned
                ' True. An 'N' row gets a delete followed by a fresh insert. A 'Y' row (reached
                ' only when the flag is True) gets only the insert, because the inner test fails
                ' for it.
                If drw.Item("syncs") = "N" Or (drw.Item("syncs") = "Y" And syncCustCodeUsedInReceipt = True) Then
                    If drw.Item("syncs") = "N" Or syncCustCodeUsedInReceipt = False Then
                        Try
                            ' Deletes are accumulated as text, each followed by ";;del;;", and run
                            ' on the server before the inserts of the same batch. SqlText quotes
                            ' the id so a value containing quotes or semicolons cannot split the
                            ' statement or the separator.
                            Str = Str & "delete from l" & CuInfo.licNo & "_" & compid & "_ledgername where id=" & SqlText(drw.Item("id")) & " " & ";;del;;"
                        Catch ex As Exception
                            MsgBox(drw.Item("lname") & " is Not Deleted from Server")
                        End Try
                    End If

                    Try
                        Dim J1 As Integer = 0
                        For Each col As DataColumn In dtbl.Columns
                            ' Encodes one value per column followed by ";mJ1;". Nulls and empty
                            ' strings add nothing before their marker; dates that parse are
                            ' written as M/d/yyyy. For id 7 and a null lname, the row adds
                            ' "7;m0;;m1;;;mdrow;;".
                            If IsDBNull(drw.Item(col.ColumnName)) Then
                                Val = Val & String.Empty & ";m" & J1 & ";"
                            ElseIf drw.Item(col.ColumnName).ToString().Length = 0 And col.DataType Is GetType(System.String) Then
                                Val = Val & String.Empty & ";m" & J1 & ";"
                            Else
                                If (col.DataType Is GetType(System.DateTime)) Then
                                    If (IsDate(drw.Item(col.ColumnName))) Then
                                        Val = Val & Format(drw.Item(col.ColumnName), "M/d/yyyy") + ";m" & J1 & ";"
                                    Else
                                        Val = Val & drw.Item(col.ColumnName) & ";m" & J1 & ";"
                                    End If
                                Else
                                    Val = Val & drw.Item(col.ColumnName) & ";m" & J1 & ";"
                                End If
                            End If
                            J1 = J1 + 1
                        Next
                        Val = Val & ";;mdrow;;"
                        cmd = New OleDbCommand
                        cmd.Connection = mylocal
                        ' The local row is marked 'U' only after its values are encoded. If
                        ' encoding or this update fails, the row name is shown and the row keeps
                        ' its old syncs value, while any text already appended stays in Val.
                        cmd.CommandText = "update ledgername set syncs='U' where id=? "
                        cmd.Parameters.AddWithValue("@id", drw.Item("id"))
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception

                        MsgBox(drw.Item("lname") & " is Not Updated to Server")
                    End Try
                End If
                I = I + 1
                If (I Mod 100 = 0) And (Str.Length > 0 Or Val.Length > 0) Then
                    ' QueryExecution runs the queued deletes first, so the following insert
                    ' replaces the server row instead of duplicating it. The insert call receives
                    ' the placeholder statement, the type map and the encoded rows.
                    SyncServx.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, Str)
                    ' Any reply other than the exact success text from the service is shown to the
                    ' user. The buffers are cleared either way, so a failed batch is not retried
                    ' here.
                    Dim RetVal As String = SyncServx.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_ledgername(" & qry & ") Values(" & n & ")", m, Val)
                    If Trim(RetVal) <> "Submited Succesfuly!" Then
                        MsgBox(RetVal)
                    End If
                    Str = String.Empty
                    Val = String.Empty
                    I = 0
                    syncok = True
                End If
                J = J + 1
            Next
            ' Sends what is left when the last row did not trigger a flush. With exactly 200 rows,
            ' row 200 flushes and sets syncok, so nothing is sent twice.
            If syncok = False And (Str.Length > 0 Or Val.Length > 0) Then
                SyncServx.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, Str)
                Dim RetVal As String = SyncServx.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_ledgername(" & qry & ") Values(" & n & ")", m, Val)
                If Trim(RetVal) <> "Submited Succesfuly!" Then
                    MsgBox(RetVal)
                End If
                Str = String.Empty
                Val = String.Empty
                I = 0
                syncok = True
            End If
            Str = String.Empty
            Val = String.Empty
            Dim sessionqry As String = String.Empty
            Dim ssnval As String = String.Empty

            Dim dtbl1 As DataTable
            cmd = New OleDbCommand
            cmd.Connection = conn
            ' Reads every server ledger row for this licence and company to find rows that were
            ' removed locally.
            cmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_ledgername  "
            adptr = New OleDbDataAdapter(cmd)
            dtbl1 = New DataTable
            Try

                adptr.Fill(dtbl1)
                J = 0
                For Each Drow As DataRow In dtbl1.Rows
                    syncok = False
                    syncCustCodeUsedInReceipt = False
                    ' The local table (all ledgername rows) is searched for the server id. The
                    ' Boolean is reused here as a "found locally" marker, and only ids with no
                    ' local match get a queued delete.
                    Dim Drow2 As DataRow() = dtbl.Select("id='" & Drow.Item("id") & "'")
                    For J2 = 0 To Drow2.Length - 1
                        Dim drws As DataRow = Drow2(J2)
                        syncCustCodeUsedInReceipt = True
                    Next

                    If syncCustCodeUsedInReceipt = False Then
                        Str = Str & "delete from l" & CuInfo.licNo & "_" & compid & "_ledgername where id=" & SqlText(Drow.Item("id")) & " " & ";;del;;"
                    End If

                    ' The counter is tested before it is incremented, and it continues from the
                    ' upload loop. A batch is sent whenever the count is a multiple of 100 and
                    ' deletes are pending.
                    If (I Mod 100 = 0) And (Str.Length > 0) Then
                        SyncServx.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, Str)
                        Str = String.Empty
                        I = 0
                        syncok = True
                    End If
                    I = I + 1
                    J = J + 1
                Next
                If syncok = False And (Str.Length > 0) Then
                    SyncServx.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, Str)
                    Str = String.Empty
                    I = 0
                    syncok = True
                End If
            Catch ex As Exception

            End Try


        Catch ex As Exception
            ' Reports failures in the ledger upload section. Errors in the server comparison are
            ' swallowed by the inner handler.
            MsgBox("Ledger upload did not complete." & vbCrLf & ex.Message)
        End Try

        cmd = New OleDbCommand
        cmd.Connection = mylocal
        ' Only support rows whose sgcode is AREA or ROUT, or starts with J6 or J5, are synced. The
        ' local query takes the substring function name from SubstringCmd.
        cmd.CommandText = "select * from supportall where (sgcode='AREA' or sgcode='ROUT' or " & SubstringCmd & "(sgcode,1,2)='J6' or " & SubstringCmd & "(sgcode,1,2)='J5') "
        adptr = New OleDbDataAdapter(cmd)
        dtbl = New DataTable
        Try
            adptr.Fill(dtbl)

            ' The support table is keyed by code together with sgcode, so every delete and lookup
            ' below uses both.
            Dim syncCustCodeUsedInReceipt As Boolean = sync_CheckDataTables(dtbl, "supportAll", "code", conn)
            Dim J As Integer = 0
            Dim Str As String = String.Empty
            Dim Val As String = String.Empty
            Dim qry As String = String.Empty
            Dim m As String = String.Empty
            Dim n As String = String.Empty

            For Each col As DataColumn In dtbl.Columns
                qry = qry & "[" & col.ColumnName & "],"
                m = m & col.DataType.ToString & ";c" & J & ";"
                n = n & "@a" & J & ","
                J = J + 1
            Next
            J = 0
            If qry.Length > 0 Then
                qry = Mid(qry, 1, Len(qry) - 1)
                n = Mid(n, 1, Len(n) - 1)
            End If

            For Each drw As DataRow In dtbl.Rows
                syncok = False
                ' Uses the same selection rule as the ledger section: 'N' rows get
                ' delete-then-insert, and 'Y' rows are sent again only when the check returned
                ' True.
                If drw.Item("syncs") = "N" Or (drw.Item("syncs") = "Y" And syncCustCodeUsedInReceipt = True) Then
                    If drw.Item("syncs") = "N" Or syncCustCodeUsedInReceipt = False Then
                        Try
                            Str = Str & "delete from l" & CuInfo.licNo & "_" & compid & "_supportall where code=" & SqlText(drw.Item("code")) & " and sgcode=" & SqlText(drw.Item("sgcode")) & " " + ";;del;;"
                        Catch ex As Exception
                            MsgBox(drw.Item("parnam") & " is Not Deleted from Server")
                        End Try
                    End If
                    Try
                        cmd.CommandText = "insert into l" & CuInfo.licNo & "_" & compid & "_supportall(" & qry & ") Values(" & n & ")"

                        Dim J1 As Integer = 0
                        For Each col As DataColumn In dtbl.Columns
                            If IsDBNull(drw.Item(col.ColumnName)) Then
                                Val = Val & String.Empty & ";m" & J1 & ";"
                            ElseIf drw.Item(col.ColumnName).ToString().Length = 0 And col.DataType Is GetType(System.String) Then
                                Val = Val & String.Empty & ";m" & J1 & ";"
                            Else
                                If (col.DataType Is GetType(System.DateTime)) Then
                                    If (IsDate(drw.Item(col.ColumnName))) Then
                                        Val = Val & Format(drw.Item(col.ColumnName), "M/d/yyyy") + ";m" & J1 & ";"
                                    Else
                                        Val = Val & drw.Item(col.ColumnName) & ";m" & J1 & ";"
                                    End If

                                Else
                                    Val = Val & drw.Item(col.ColumnName) & ";m" & J1 & ";"
                                End If
                            End If
                            J1 = J1 + 1
                        Next
                        Val = Val & ";;mdrow;;"
                        cmd = New OleDbCommand
                        cmd.Connection = mylocal
                        cmd.CommandText = "update supportall set syncs='U' where code=?  and sgcode=? "
                        cmd.Parameters.AddWithValue("@code", drw.Item("code"))
                        cmd.Parameters.AddWithValue("@sgcode", drw.Item("sgcode"))
                        cmd.ExecuteNonQuery()

                    Catch ex As Exception

                        MsgBox(drw.Item("parnam") & " is Not Updated to Server")
                    End Try
                End If
                I = I + 1
                ' This section and order_Customer flush on every 100th row, and once after the
                ' loop when the last row did not flush, even when no text is pending.
                If (I Mod 100 = 0) Then
                    SyncServx.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, Str)
                    Dim RetVal As String = SyncServx.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_supportAll(" & qry & ") Values(" & n & ")", m, Val)
                    If Trim(RetVal) <> "Submited Succesfuly!" Then
                        MsgBox(RetVal)
                    End If
                    Str = String.Empty
                    Val = String.Empty
                    I = 0
                    syncok = True
                End If
                J = J + 1
            Next
            If syncok = False Then
                SyncServx.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, Str)
                Dim RetVal As String = SyncServx.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_supportAll(" & qry & ") Values(" & n & ")", m, Val)
                If Trim(RetVal) <> "Submited Succesfuly!" Then
                    MsgBox(RetVal)
                End If
                Str = String.Empty
                Val = String.Empty
                I = 0
                syncok = True
            End If

            Dim dtbl1 As DataTable

            cmd = New OleDbCommand
            cmd.Connection = conn
            ' The server read repeats the AREA/ROUT/J6/J5 filter, so server support rows outside
            ' those groups are never considered for deletion.
            cmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_supportall where (sgcode='AREA' or sgcode='ROUT' or substring(sgcode,1,2)='J6' or substring(sgcode,1,2)='J5')  "
            adptr = New OleDbDataAdapter(cmd)
            dtbl1 = New DataTable
            Try
                adptr.Fill(dtbl1)

                J = 0
                For Each Drow As DataRow In dtbl1.Rows
                    syncok = False
                    syncCustCodeUsedInReceipt = False
                    ' A server row counts as present only when a local row has both the same code
                    ' and the same sgcode.
                    Dim Drow2 As DataRow() = dtbl.Select("code='" & Drow.Item("code") & "' and sgcode='" & Drow.Item("sgcode") & "' ")
                    For J2 = 0 To Drow2.Length - 1
                        Dim drws As DataRow = Drow2(J2)
                        syncCustCodeUsedInReceipt = True
                    Next

                    If syncCustCodeUsedInReceipt = False Then
                        Str = Str & "delete from l" & CuInfo.licNo & "_" & compid & "_supportall where code=" & SqlText(Drow.Item("code")) & " and sgcode=" & SqlText(Drow.Item("sgcode")) & " " + ";;del;;"
                    End If

                    If (I Mod 100 = 0) Then
                        SyncServx.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, Str)
                        Str = String.Empty
                        I = 0
                        syncok = True
                    End If
                    J = J + 1
                Next
                If syncok = False Then
                    SyncServx.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, Str)
                    Str = String.Empty
                    I = 0
                    syncok = True
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
        cmd = New OleDbCommand
        cmd.Connection = mylocal
        ' The order_Customer rows and the customer section share one outer handler. An error that
        ' escapes order_Customer's upload also skips the customer upload.
        cmd.CommandText = "select * from order_Customer  "
        adptr = New OleDbDataAdapter(cmd)
        dtbl = New DataTable

        Try
            adptr.Fill(dtbl)
            Dim syncCustCodeUsedInReceipt As Boolean = sync_CheckDataTables(dtbl, "order_Customer", "id", conn)

            Dim Str As String = String.Empty
            Dim Val As String = String.Empty
            Dim J As Integer = 0
            Dim qryCols As String = String.Empty
            Dim qrym As String = String.Empty
            Dim qryn As String = String.Empty
            For Each col As DataColumn In dtbl.Columns
                qryCols = qryCols & "[" & col.ColumnName & "],"
                qrym = qrym & col.DataType.ToString & ";c" & J & ";"
                qryn = qryn & "@a" & J & ","
                J = J + 1
            Next
            J = 0
            If qryCols.Length > 0 Then
                qryCols = Mid(qryCols, 1, Len(qryCols) - 1)
                qryn = Mid(qryn, 1, Len(qryn) - 1)
            End If

            I = 0

            For Each drw As DataRow In dtbl.Rows
                syncok = False
                ' Here the delete is queued only when the check returned False, so only 'N' rows
                ' get one. When it returned True, both 'N' and 'Y' rows are sent as inserts with
                ' no preceding delete.
                If drw.Item("syncs") = "N" Or (drw.Item("syncs") = "Y" And syncCustCodeUsedInReceipt = True) Then

                    If syncCustCodeUsedInReceipt = False Then
                        Try
                            Str = Str & "delete from l" & CuInfo.licNo & "_" & compid & "_order_Customer where id=" & SqlText(drw.Item("id")) & " ;;del;;"
                        Catch ex As Exception
                            MsgBox(drw.Item("lname") & " is Not Deleted from Server")
                        End Try
                    End If


                    Try
                        cmd.CommandText = "insert into l" & CuInfo.licNo & "_" & compid & "_order_Customer(" & qryCols & ") Values(" & qryn & ")"

                        Dim J1 As Integer = 0
                        For Each col As DataColumn In dtbl.Columns
                            If IsDBNull(drw.Item(col.ColumnName)) Then
                                Val = Val & String.Empty & ";m" & J1 & ";"
                            ElseIf drw.Item(col.ColumnName).ToString().Length = 0 And col.DataType Is GetType(System.String) Then
                                Val = Val & String.Empty & ";m" & J1 & ";"
                            Else
                                If (col.DataType Is GetType(System.DateTime)) Then
                                    If (IsDate(drw.Item(col.ColumnName))) Then
                                        Val = Val & Format(drw.Item(col.ColumnName), "M/d/yyyy") + ";m" & J1 & ";"
                                    Else
                                        Val = Val & drw.Item(col.ColumnName) & ";m" & J1 & ";"
                                    End If
                                Else
                                    Val = Val & drw.Item(col.ColumnName) & ";m" & J1 & ";"
                                End If
                            End If
                            J1 = J1 + 1
                        Next
                        Val = Val & ";;mdrow;;"
                        cmd = New OleDbCommand
                        cmd.Connection = mylocal
                        cmd.CommandText = "update order_Customer set syncs='U' where id=? "
                        cmd.Parameters.AddWithValue("@id", drw.Item("id"))
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception

                        MsgBox(drw.Item("lname") & " is Not Updated to Server")
                    End Try
                End If
                I = I + 1
                If (I Mod 100 = 0) Then
                    SyncServx.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, Str)
                    Dim RetVal As String = SyncServx.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_order_Customer(" & qryCols & ") Values(" & qryn & ")", qrym, Val)
                    If Trim(RetVal) <> "Submited Succesfuly!" Then
                        MsgBox(RetVal)
                    End If
                    Str = String.Empty
                    Val = String.Empty
                    I = 0
                    syncok = True
                End If
                J = J + 1
            Next

            If syncok = False Then
                SyncServx.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, Str)
                Dim RetVal As String = SyncServx.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_order_Customer(" & qryCols & ") Values(" & qryn & ")", qrym, Val)
                If Trim(RetVal) <> "Submited Succesfuly!" Then
                    MsgBox(RetVal)
                End If
                Str = String.Empty
                Val = String.Empty
                I = 0
                syncok = True
            End If
            Dim dtbl1 As DataTable

            cmd = New OleDbCommand
            cmd.Connection = conn
            ' Unlike the other tables, server order_Customer rows missing locally are deleted
            ' right away over the direct server connection with a parameterised statement, not
            ' batched through the service.
            cmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_order_Customer  "
            adptr = New OleDbDataAdapter(cmd)
            dtbl1 = New DataTable
            Try
                adptr.Fill(dtbl1)

                J = 0
                For Each Drow As DataRow In dtbl1.Rows
                    syncCustCodeUsedInReceipt = False
                    ' The id is matched as quoted text against the local table. Any number of
                    ' matches marks the row as present.
                    Dim Drow2 As DataRow() = dtbl.Select("id='" & Drow.Item("id") & "'")
                    For J2 = 0 To Drow2.Length - 1
                        Dim drws As DataRow = Drow2(J2)
                        syncCustCodeUsedInReceipt = True
                    Next
                    If syncCustCodeUsedInReceipt = False Then
                        cmd = New OleDbCommand
                        cmd.Connection = conn
                        cmd.CommandText = "delete from l" & CuInfo.licNo & "_" & compid & "_order_Customer where id=? "
                        cmd.Parameters.AddWithValue("@id", Drow.Item("id"))
                        cmd.ExecuteNonQuery()
                    End If
                    J = J + 1
                Next
            Catch ex As Exception

            End Try


            ' Customer rows are read from the local database while the server connection stays
            ' open. This section runs only if the order_Customer upload did not throw.
            cmd = New OleDbCommand
            cmd.Connection = mylocal
            cmd.CommandText = "select * from customer  "
            adptr = New OleDbDataAdapter(cmd)
            dtbl = New DataTable

            Try
                adptr.Fill(dtbl)

                ' The customer table is keyed by cid. Its result controls re-sending 'Y' rows in
                ' the same way as for the ledger.
                syncCustCodeUsedInReceipt = sync_CheckDataTables(dtbl, "customer ", "cid", conn)

                J = 0
                qryCols = String.Empty
                Dim custQrym As String = String.Empty
                qryn = String.Empty
                For Each col As DataColumn In dtbl.Columns
                    qryCols = qryCols & "[" & col.ColumnName & "],"
                    custQrym = custQrym & col.DataType.ToString & ";c" & J & ";"
                    qryn = qryn & "@a" & J & ","
                    J = J + 1
                Next
                J = 0
                If qryCols.Length > 0 Then
                    qryCols = Mid(qryCols, 1, Len(qryCols) - 1)
                    qryn = Mid(qryn, 1, Len(qryn) - 1)
                End If
                Dim custStr As String = String.Empty
                Dim custVal As String = String.Empty
                Dim syncQuery = String.Empty
                Dim syncVal As String = String.Empty

                For Each drw As DataRow In dtbl.Rows
                    syncok = False
                    If drw.Item("syncs") = "N" Or (drw.Item("syncs") = "Y" And syncCustCodeUsedInReceipt = True) Then
                        If drw.Item("syncs") = "N" Or syncCustCodeUsedInReceipt = False Then
                            Try
                                ' SqlNumberOrText writes cid unquoted when it comes back as a
                                ' numeric type, and quoted and escaped otherwise.
                                custStr = custStr & "delete from l" & CuInfo.licNo & "_" & compid & "_customer where cid=" & SqlNumberOrText(drw.Item("cid")) & " " & ";;del;;"
                            Catch ex As Exception
                                MsgBox(drw.Item("cname") & " is Not Deleted from Server")
                            End Try
                        End If

                        Try
                            Dim J1 As Integer = 0
                            For Each col As DataColumn In dtbl.Columns
                                If IsDBNull(drw.Item(col.ColumnName)) Then
                                    custVal = custVal & String.Empty & ";m" & J1 & ";"
                                ElseIf drw.Item(col.ColumnName).ToString().Length = 0 And col.DataType Is GetType(System.String) Then
                                    custVal = custVal & String.Empty & ";m" & J1 & ";"
                                Else
                                    If (col.DataType Is GetType(System.DateTime)) Then
                                        If (IsDate(drw.Item(col.ColumnName))) Then
                                            custVal = custVal & Format(drw.Item(col.ColumnName), "M/d/yyyy") + ";m" & J1 & ";"
                                        Else
                                            custVal = custVal & drw.Item(col.ColumnName) & ";m" & J1 & ";"
                                        End If
                                    Else
                                        custVal = custVal & drw.Item(col.ColumnName) & ";m" & J1 & ";"
                                    End If
                                End If
                                J1 = J1 + 1
                            Next
                            custVal = custVal & ";;mdrow;;"
                            cmd = New OleDbCommand
                            cmd.Connection = mylocal
                            cmd.CommandText = "update customer set syncs='U' where cid=? "
                            cmd.Parameters.AddWithValue("@cid", drw.Item("cid"))
                            cmd.ExecuteNonQuery()
                        Catch ex As Exception

                            MsgBox(drw.Item("cname") & " is Not Updated to Server")
                        End Try
                    End If
                    I = I + 1
                    If (I Mod 100 = 0) And (custStr.Length > 0 Or custVal.Length > 0) Then
                        SyncServx.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, custStr)
                        Dim RetVal As String = SyncServx.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_customer(" & qryCols & ") Values(" & qryn & ")", custQrym, custVal)
                        If Trim(RetVal) <> "Submited Succesfuly!" Then
                            MsgBox(RetVal)
                        End If
                        custStr = String.Empty
                        custVal = String.Empty
                        I = 0
                        syncok = True
                    End If
                    J = J + 1
                Next

                ' The final send covers rows after the last 100-row boundary. The buffers are then
                ' cleared again before the server comparison uses custStr for deletes.
                If syncok = False And (custStr.Length > 0 Or custVal.Length > 0) Then
                    SyncServx.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, custStr)
                    Dim RetVal As String = SyncServx.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_customer(" & qryCols & ") Values(" & qryn & ")", custQrym, custVal)
                    If Trim(RetVal) <> "Submited Succesfuly!" Then
                        MsgBox(RetVal)
                    End If
                    custStr = String.Empty
                    custVal = String.Empty
                    I = 0
                    syncok = True
                End If


                custStr = String.Empty
                custVal = String.Empty
                Dim sessionqry As String = String.Empty
                Dim ssnval As String = String.Empty

                cmd = New OleDbCommand
                cmd.Connection = conn
                ' Compares all server customer rows with the local customer table and queues
                ' deletes for cids that are not found locally.
                cmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_customer  "
                adptr = New OleDbDataAdapter(cmd)
                dtbl1 = New DataTable
                Try
                    adptr.Fill(dtbl1)

                    J = 0
                    For Each Drow As DataRow In dtbl1.Rows
                        syncok = False
                        syncCustCodeUsedInReceipt = False
                        Dim Drow2 As DataRow() = dtbl.Select("cid='" & Drow.Item("cid") & "'")
                        For J2 = 0 To Drow2.Length - 1
                            Dim drws As DataRow = Drow2(J2)
                            syncCustCodeUsedInReceipt = True
                        Next

                        If syncCustCodeUsedInReceipt = False Then
                            custStr = custStr & "delete from l" & CuInfo.licNo & "_" & compid & "_customer where cid=" & SqlNumberOrText(Drow.Item("cid")) & " " & ";;del;;"
                        End If

                        If (I Mod 100 = 0) And (custStr.Length > 0) Then
                            SyncServx.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, custStr)
                            custStr = String.Empty
                            I = 0
                            syncok = True
                        End If
                        I = I + 1
                        J = J + 1
                    Next
                    If syncok = False And (custStr.Length > 0) Then
                        SyncServx.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, custStr)
                        custStr = String.Empty
                        I = 0
                        syncok = True
                    End If
                Catch ex As Exception

                End Try


            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
        ' Closing is not wrapped in a handler. Every earlier section catches its own errors, so
        ' this line is reached unless an open or rethrow ended the method earlier.
        mylocal.Close()

        ' Closing the server connection is attempted last, and any error from it is ignored.
        Try
            conn.Close()
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Produces a T-SQL string literal. Single quotes are doubled, and each ';' becomes ";'+'" so
    ''' that the literal is rebuilt by '+' on the server and no run of two semicolons remains inside
    ''' it. For O'Neil;x the result is 'O''Neil;'+'x'.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return "'" & Convert.ToString(value).Replace("'", "''").Replace(";", ";'+'") & "'"
    End Function

    ''' <summary>
    ''' Numeric CLR types are written unquoted with Convert.ToString, and everything else goes
    ''' through SqlText. An Integer 42 gives 42, while the string "42" gives '42'.
    ''' </summary>
    Private Shared Function SqlNumberOrText(ByVal value As Object) As String
        If TypeOf value Is Integer OrElse TypeOf value Is Long OrElse TypeOf value Is Short OrElse TypeOf value Is Byte OrElse TypeOf value Is Decimal OrElse TypeOf value Is Double OrElse TypeOf value Is Single Then
            Return Convert.ToString(value)
        End If
        Return SqlText(value)
    End Function


End Class
