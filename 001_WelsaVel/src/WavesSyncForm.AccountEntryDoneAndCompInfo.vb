' Copies company settings, slip numbers and mdoc rows from the local databases into per-licence,
' per-company tables reached through ConString, and closes the form once the selected parts have
' finished. The company and slipno rows are written straight through that connection by deleting
' and then inserting. The mdoc rows are packed into delimited batch strings and sent through the
' appLoginSer1 service in groups, and each uploaded row is then marked 'U' locally. Server mdoc
' rows with no local match are then deleted. The completion handler reads the flags set by each
' worker (CompInfoTrue, InvMastTrue, InvEntryTrue, AccMastTrue, AccEntryTrue) and finishes the
' sync only when every part the user selected is done.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports System.Web.Script.Serialization.JavaScriptSerializer
Imports WelsaVel.appLoginSer
Imports System.Data.SqlClient
Imports WelsaVel.ImportFinalBizConEXE
Partial Public Class WavesSyncForm
    Inherits System.Windows.Forms.Form

    'Server Sync
#Region "Server Sync"
    ''' <summary>
    ''' Runs on the UI thread when the worker reports progress; the percentage goes straight to the
    ''' bar, so it must lie within the bar's Minimum to Maximum range.
    ''' </summary>
    Private Sub BgwAccountEntry_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BgwAccountEntry.ProgressChanged
        pgAccountEntry.Value = e.ProgressPercentage
        pgAccountEntry.Refresh()
    End Sub

    ''' <summary>
    ''' Flags account entry as finished and checks whether the whole sync can end, but only once
    ''' company info has also finished; otherwise it returns and leaves the form open.
    ''' </summary>
    Private Sub BgwAccountEntry_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BgwAccountEntry.RunWorkerCompleted
        AccEntryTrue = True
        PbAccEntry.Visible = True
        If CompInfoTrue = True Then
            ' Each of the four clauses holds when that part was not selected ("NO" and its flag
            ' still False) or when its flag is set. For example, txtInventory "YES" with
            ' InvMastTrue False blocks completion, while "NO" with False lets it pass.
            ' AccEntryTrue was set just above, so its clause always holds here.
            If ((txtInventory.Text = "NO" And InvMastTrue = False) Or InvMastTrue = True) AndAlso ((txtInvEntry.Text = "NO" And InvEntryTrue = False) Or InvEntryTrue = True) AndAlso ((txtAccount.Text = "NO" And AccMastTrue = False) Or AccMastTrue = True) AndAlso ((txtAccEntry.Text = "NO" And AccEntryTrue = False) Or AccEntryTrue = True) Then
                MsgBox("Sync Completed")
                ShadowForm1.Close()
                IndexUpdateForm.Close()
                ' Calls the quit handler directly so that closing follows the same path as the
                ' Quit button.
                btnQuit_Click(btnQuit, New EventArgs)
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Exceptions thrown here and not caught go to the BackgroundWorker's RunWorkerCompleted as
    ''' e.Error rather than crashing the form.
    ''' </summary>
    Private Sub BgwCompInfo_DoWork(sender As Object, e As DoWorkEventArgs) Handles BgwCompInfo.DoWork
        Dim connection As New OleDbConnection
        ' If the target connection cannot open, the whole company-info export ends silently.
        Try
            connection = New OleDbConnection()
            connection.ConnectionString = ConString
            connection.Open()
        Catch ex As Exception
            Exit Sub
        End Try

        ' This source connection is opened outside any Try, so a failure here ends the work with
        ' an unhandled error.
        Dim connectionlogin As OleDbConnection
        connectionlogin = New OleDbConnection()
        connectionlogin.ConnectionString = connectionStringLogin
        connectionlogin.Open()
        Dim Commandlogin As New OleDbCommand
        Commandlogin.Connection = connectionlogin

        'cominfo
        If compid.Length = 5 Then
            If DataFrom = "server" Then
                Commandlogin.CommandText = "select top 1 * from company where substring(id,1,2)='" & Mid(compid, 1, 2) & "' order by compname desc"
            Else
                Commandlogin.CommandText = "select top 1 * from company where mid(id,1,2)='" & Mid(compid, 1, 2) & "' order by compname desc"
            End If
        Else
            If DataFrom = "server" Then
                Commandlogin.CommandText = "select top 1 * from company where substring(id,1,1)='" & Mid(compid, 1, 1) & "' AND LEN(ID)=3 order by compname desc"
            Else
                Commandlogin.CommandText = "select top 1 * from company where mid(id,1,1)='" & Mid(compid, 1, 1) & "' AND LEN(ID)=3 order by compname desc"
            End If
        End If
        Dim ComAdapter As OleDbDataAdapter = New OleDbDataAdapter(Commandlogin)
        Dim dtable As DataTable = New DataTable
        Try
            ComAdapter.Fill(dtable)
            ' The financial-year columns are overwritten only in memory with the year being
            ' synced; nothing writes them back to the source.
            For Each dr As DataRow In dtable.Rows
                dr("compfrom") = financialyearfrom
                dr("compto") = financialyearto
            Next
            sync_CheckDataTables(dtable, "company", "id", connection)
            Dim i As Integer = 0
            Dim columnNames As String = String.Empty
            Dim columnparam As String = String.Empty
            ' Builds "[col1],[col2]" and "?,?". OleDb binds "?" by position, so parameters must
            ' later be added in this same column order; the "@" names are ignored.
            For Each col As DataColumn In dtable.Columns
                columnNames = columnNames & "[" + col.ColumnName & "],"
                columnparam = columnparam & "?,"
            Next
            ' Drops the trailing comma. With no columns, both strings stay empty.
            If columnNames.Length > 0 Then
                columnNames = Mid(columnNames, 1, Len(columnNames) - 1)
                columnparam = Mid(columnparam, 1, Len(columnparam) - 1)
            End If

            ' The connection is closed and reopened for each row before the delete. The delete has
            ' no WHERE clause, so the server company table is emptied before the single selected
            ' row is inserted.
            For Each drow As DataRow In dtable.Rows
                Try
                    If connection.State = ConnectionState.Open Then
                        connection.Close()
                    End If
                    connection.Open()
                    Commandlogin = New OleDbCommand
                    Commandlogin.Connection = connection
                    ' Target tables are named l<licNo>_<compid>_<table>, so each licence and
                    ' company gets its own set.
                    Commandlogin.CommandText = "delete from l" & CuInfo.licNo & "_" & compid & "_company "
                    Commandlogin.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Company Not Deleted From Server")
                End Try
                Try

                    'insert
                    Commandlogin = New OleDbCommand
                    Commandlogin.Connection = connection
                    Commandlogin.CommandText = "insert into l" & CuInfo.licNo & "_" & compid & "_company(" & columnNames & ") Values(" & columnparam & ")"
                    ' Columns are walked in the same order as columnNames, keeping each value
                    ' aligned with its "?". Nulls are passed as DBNull.
                    For Each dCol As DataColumn In dtable.Columns
                        If IsDBNull(drow(dCol.ColumnName)) Then
                            Commandlogin.Parameters.AddWithValue("@" & dCol.ColumnName, DBNull.Value)
                        Else
                            If drow(dCol.ColumnName).ToString.Length = 0 Then
                                Commandlogin.Parameters.AddWithValue("@" & dCol.ColumnName, drow(dCol.ColumnName))
                            Else
                                Commandlogin.Parameters.AddWithValue("@" & dCol.ColumnName, drow(dCol.ColumnName))
                            End If

                        End If
                    Next
                    Commandlogin.ExecuteNonQuery()

                Catch ex As Exception
                    ' A failed delete or insert only shows a message; the loop goes on to the next
                    ' row.
                    MsgBox("Company Not Updated to Server")
                End Try
                i = i + 1


            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
            MessageBox.Show("Company Export Failed")
        End Try
        ' Switches the source connection to connectionString for slipno and mdoc. It stays open
        ' until the end because MarkMdocRowsUploaded uses it.
        connectionlogin.Close()
        connectionlogin = New OleDbConnection()
        connectionlogin.ConnectionString = connectionString
        connectionlogin.Open()
        Commandlogin = New OleDbCommand
        Commandlogin.Connection = connectionlogin
        Commandlogin.CommandText = "select * from slipno "
        ComAdapter = New OleDbDataAdapter(Commandlogin)
        dtable = New DataTable
        Try
            ComAdapter.Fill(dtable)
            sync_CheckDataTables(dtable, "slipno", "srno", connection)

            Dim i As Integer = 0
            Dim columnNames As String = String.Empty
            Dim columnparam As String = String.Empty
            For Each col As DataColumn In dtable.Columns
                columnNames = columnNames & "[" + col.ColumnName & "],"
                columnparam = columnparam & "?,"
            Next

            If columnNames.Length > 0 Then
                columnNames = Mid(columnNames, 1, Len(columnNames) - 1)
                columnparam = Mid(columnparam, 1, Len(columnparam) - 1)
            End If

            ' Each local slipno row replaces the server row with the same srno. Server rows whose
            ' srno is absent locally are left in place.
            For Each drow As DataRow In dtable.Rows
                Try
                    If connection.State = ConnectionState.Open Then
                        connection.Close()
                    End If
                    connection.Open()
                    Commandlogin = New OleDbCommand
                    Commandlogin.Connection = connection
                    ' srno is joined unquoted, so it must be numeric for the statement to parse.
                    Commandlogin.CommandText = "delete from l" & CuInfo.licNo & "_" & compid & "_slipno where srno=" & drow("srno")
                    Commandlogin.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Company Not Deleted From Server")
                End Try
                Try
                    'insert
                    Commandlogin = New OleDbCommand
                    Commandlogin.Connection = connection
                    Commandlogin.CommandText = "insert into l" & CuInfo.licNo & "_" & compid & "_slipno(" & columnNames & ") Values(" & columnparam & ")"
                    For Each dCol As DataColumn In dtable.Columns
                        If IsDBNull(drow(dCol.ColumnName)) Then
                            Commandlogin.Parameters.AddWithValue("@" & dCol.ColumnName, DBNull.Value)
                        Else
                            If drow(dCol.ColumnName).ToString.Length = 0 Then
                                Commandlogin.Parameters.AddWithValue("@" & dCol.ColumnName, (drow(dCol.ColumnName)))
                            Else
                                Commandlogin.Parameters.AddWithValue("@" & dCol.ColumnName, (drow(dCol.ColumnName)))
                            End If

                        End If
                    Next

                    Commandlogin.ExecuteNonQuery()
                Catch ex As Exception
                    MsgBox("Settings Not Updated to Server")
                End Try
                i = i + 1
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
            MessageBox.Show("Settings Export Failed")
        End Try

        'mdoctbl
        Dim cserv As New appLoginSer.appLoginSer1

        ' cnt counts every mdoc row examined, including skipped ones, and triggers a batch send
        ' every 100 rows.
        Dim cnt As Integer = 0
        Dim errChk As Boolean = False
        Dim innerString As String = String.Empty
        Dim acString As String = String.Empty
        Dim batchString As String = String.Empty
        Dim batchSingString As String = String.Empty
        Dim mdocBatchRows As New List(Of DataRow)
        Commandlogin = New OleDbCommand
        Commandlogin.Connection = connectionlogin
        Commandlogin.CommandText = "select * from mdoc "
        ComAdapter = New OleDbDataAdapter(Commandlogin)
        dtable = New DataTable
        Try
            ComAdapter.Fill(dtable)
            ' The result decides whether rows flagged "Y" are re-sent.
            Dim isTblExisit As Boolean = sync_CheckDataTables(dtable, "mdoc", "frmType", connection)

            Dim i As Integer = 0
            Dim columnString As String = String.Empty
            Dim columnparam As String = String.Empty
            Dim columnNames As String = String.Empty
            For Each col As DataColumn In dtable.Columns
                columnNames = columnNames & "[" + col.ColumnName & "],"
                ' For the service, columnparam becomes "<type>;c<i>;" per column and columnString
                ' "@a0,@a1,...". Two columns String and Int32 give
                ' "System.String;c0;System.Int32;c1;" and "@a0,@a1". Only columnString loses its
                ' trailing separator.
                columnparam = columnparam & col.DataType.ToString & ";c" & i & ";"
                columnString = columnString & "@a" & i & ","
                i = i + 1
            Next
            i = 0
            If columnNames.Length > 0 Then
                columnNames = Mid(columnNames, 1, Len(columnNames) - 1)
                columnString = Mid(columnString, 1, Len(columnString) - 1)
            End If
            For Each drow As DataRow In dtable.Rows
                errChk = False
                ' Rows with syncs "N" are always sent. Rows with "Y" are sent only when the server
                ' table already existed, and any other value, such as "U", is skipped.
                If drow("syncs") = "N" Or (drow("syncs") = "Y" And isTblExisit = True) Then

                    ' Given the outer test, this holds only for syncs "N": with "Y" the table must
                    ' exist. So only "N" rows are deleted from the server before being
                    ' re-inserted.
                    If drow("syncs") = "N" Or isTblExisit = False Then
                        Try
                            ' Delete statements are chained with " ;;del;;" as the separator.
                            ' Single quotes in the text keys are doubled, and sno is left
                            ' unquoted.
                            batchSingString = batchSingString & "delete from l" & CuInfo.licNo & "_" & compid & "_mdoc where frmType='" & drow("frmType").ToString.Replace("'", "''") & "' and frmHead='" & drow("frmHead").ToString.Replace("'", "''") & "' and frmName='" & drow("frmName").ToString.Replace("'", "''") & "' and sno=" & drow("sno") & " ;;del;;"
                        Catch ex As Exception
                            MsgBox(drow("billname") & " Not Deleted From Server")
                        End Try
                    End If

                    Try
                        Dim i1 As Integer = 0
                        ' Each value is followed by ";m<column index>;", and the row ends with
                        ' ";;mdrow;;". A row ("A", null, 5) becomes "A;m0;;m1;5;m2;;;mdrow;;".
                        ' Null and empty strings both become empty text, and valid dates are
                        ' written month/day/year without leading zeros.
                        For Each dCol As DataColumn In dtable.Columns
                            If IsDBNull(drow(dCol.ColumnName)) Then
                                batchString = batchString & "" & ";m" & i1 & ";"
                            ElseIf drow(dCol.ColumnName).ToString.Length = 0 And dCol.DataType Is GetType(String) Then
                                batchString = batchString & "" & ";m" & i1 & ";"
                            Else
                                If dCol.DataType Is GetType(DateTime) Then
                                    If IsDate(drow(dCol.ColumnName)) Then
                                        batchString = batchString & Format((drow(dCol.ColumnName)), "M/d/yyyy") & ";m" & i1 & ";"
                                    Else
                                        batchString = batchString & drow(dCol.ColumnName) & ";m" & i1 & ";"
                                    End If
                                Else
                                    batchString = batchString & drow(dCol.ColumnName) & ";m" & i1 & ";"
                                End If
                            End If
                            i1 = i1 + 1
                        Next

                        batchString = batchString & ";;mdrow;;"
                        ' Kept so that only rows in a batch the service accepted are marked
                        ' uploaded.
                        mdocBatchRows.Add(drow)
                    Catch ex As Exception
                        MsgBox(drow("frmType") & " Not Updated to Server")
                    End Try
                End If

                cnt = cnt + 1
                ' Flushes when cnt reaches a multiple of 100 and something is queued.
                If cnt Mod 100 = 0 And (batchSingString.Length > 0 Or batchString.Length > 0 Or innerString.Length > 0 Or acString.Length > 0) Then
                    ' Deletes are sent before the inserts so that re-sent rows are removed first;
                    ' reversed, the new rows would be deleted.
                    cserv.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, batchSingString)
                    Dim mstr As String = cserv.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_mdoc(" & columnNames & ") Values(" & columnString & ")", columnparam, batchString)
                    ' Success is recognised only by this exact reply text after trimming. Any
                    ' other reply is shown, and the rows keep their syncs value so they are
                    ' selected again next time.
                    If Trim(mstr) <> "Submited Succesfuly!" Then
                        MsgBox(mstr)
                    Else
                        MarkMdocRowsUploaded(mdocBatchRows, connectionlogin)
                    End If
                    mdocBatchRows.Clear()
                    batchSingString = String.Empty
                    batchString = String.Empty
                    innerString = String.Empty
                    acString = String.Empty
                    cnt = 0
                    ' errChk stays True only until the next row resets it, so after the loop it
                    ' shows whether rows remain unsent since the last flush.
                    errChk = True

                End If
                i = i + 1
            Next
            ' Sends whatever is left from the last partial batch of fewer than 100 rows.
            If errChk = False And (batchSingString.Length > 0 Or batchString.Length > 0 Or innerString.Length > 0 Or acString.Length > 0) Then
                cserv.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, batchSingString)
                Dim mstr As String = cserv.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_mdoc(" & columnNames & ") Values(" & columnString & ")", columnparam, batchString)
                If Trim(mstr) <> "Submited Succesfuly!" Then
                    MsgBox(mstr)
                Else
                    MarkMdocRowsUploaded(mdocBatchRows, connectionlogin)
                End If
                mdocBatchRows.Clear()
                batchSingString = String.Empty
                batchString = String.Empty
                innerString = String.Empty
                acString = String.Empty
                cnt = 0
                errChk = True
            End If

            ' Reopens the target connection to read the server copy of mdoc and find rows no
            ' longer present locally.
            If connection.State = ConnectionState.Open Then
                connection.Close()
            End If
            connection.Open()

            Commandlogin = New OleDbCommand
            Commandlogin.Connection = connection
            Commandlogin.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_mdoc "
            ComAdapter = New OleDbDataAdapter(Commandlogin)
            Dim lcdtable As DataTable = New DataTable
            Try
                ComAdapter.Fill(lcdtable)
                connection.Close()
                For Each drow As DataRow In lcdtable.Rows
                    errChk = False

                    ' A server row is kept when any local row matches all four key fields:
                    ' frmType, frmHead, frmName and sno.
                    Dim drows As DataRow() = dtable.Select("frmType='" & drow("frmType").ToString.Replace("'", "''") & "' and frmHead='" & drow("frmHead").ToString.Replace("'", "''") & "' and frmName='" & drow("frmName").ToString.Replace("'", "''") & "' and sno=" & drow("sno"))
                    Dim fQunt As Boolean = False
                    For Each sdrow As DataRow In drows
                        fQunt = True
                    Next
                    If fQunt = False Then
                        batchSingString = batchSingString & "delete from l" & CuInfo.licNo & "_" & compid & "_mdoc where frmType='" & drow("frmType").ToString.Replace("'", "''") & "' and frmHead='" & drow("frmHead").ToString.Replace("'", "''") & "' and frmName='" & drow("frmName").ToString.Replace("'", "''") & "' and sno=" & drow("sno") & " ;;del;;"
                    End If
                    ' cnt is not advanced in this loop, so the test uses the value left from the
                    ' upload. At 0, each queued delete is sent at once; otherwise the deletes
                    ' collect and go out in the send after the loop.
                    If cnt Mod 100 = 0 And batchSingString.Length > 0 Then
                        cserv.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, batchSingString)

                        batchSingString = String.Empty
                        cnt = 0
                        errChk = True

                    End If

                Next
                ' Sends the remaining deletes when the loop ended without a flush.
                If errChk = False And batchSingString.Length > 0 Then
                    cserv.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, batchSingString)
                    batchSingString = String.Empty
                    cnt = 0
                    errChk = True
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception
            MsgBox(ex.ToString)
            MessageBox.Show("Mdoc Export Failed")
        End Try

        ' Closed only now because the mark-uploaded updates above run on this connection.
        connectionlogin.Close()

        Try
            connection.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets syncs to 'U' for each uploaded row, one UPDATE per row, on an already open connection.
    ''' Parameters are added in the order of the four "?" markers. Rows marked 'U' fall outside the
    ''' upload filter on later runs.
    ''' </summary>
    Private Sub MarkMdocRowsUploaded(rows As List(Of DataRow), conn As OleDbConnection)
        For Each mrow As DataRow In rows
            Dim markCmd As New OleDbCommand
            markCmd.Connection = conn
            markCmd.CommandText = "update mdoc set syncs='U' where frmType=? and frmHead=? and frmName=? and sno=?"
            markCmd.Parameters.AddWithValue("@frmType", mrow("frmType"))
            markCmd.Parameters.AddWithValue("@frmHead", mrow("frmHead"))
            markCmd.Parameters.AddWithValue("@frmName", mrow("frmName"))
            markCmd.Parameters.AddWithValue("@sno", mrow("sno"))
            markCmd.ExecuteNonQuery()
        Next
    End Sub

#End Region

End Class
