' Uploads the local inventory voucher master table mdis and its item table dis to a server through
' an appLoginSer1 object. It then removes rows on the far side that no longer exist locally. The
' first pass walks local master rows whose syncs flag allows upload, queues delete statements,
' serializes every column value into delimited text, and flushes batches through
' UploadDataToServer_QueryExecution for the deletes followed by UploadDataToServer for the insert
' template plus rows. Local rows are stamped syncs='U' only after every batch reports success. The
' second pass reads the l<licNo>_<compid> tables through the conString connection and sends
' deletes for master and item rows with no local match.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Net.Mail


Partial Public Class AutoUploadDataToServerForm
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' conString opens the database holding the l&lt;licNo&gt;_&lt;compid&gt;_mdis and _dis tables,
    ''' while the form's connectionString is the local source. A failure to open conString is
    ''' swallowed so the local reads can still start.
    ''' </summary>
    Private Sub sync_Inventory_Entry(ByVal conString As String)
        Dim str As String = String.Empty
        Dim cnOffline As New OleDbConnection, cnLocal As OleDbConnection
        'Pickup secondary Data 
        'transfer mdis and dis tables
        Try
            cnOffline = New OleDbConnection
            cnOffline.ConnectionString = conString
            cnOffline.Open()
        Catch ex As Exception

        End Try

        cnLocal = New OleDbConnection
        ' Unlike the conString connection, a failure to open the local database is not caught and
        ' leaves the method.
        cnLocal.ConnectionString = connectionString
        cnLocal.Open()
        Dim cmdLocal, cmdoffline As OleDbCommand
        Dim daLOCAL As OleDbDataAdapter
        Dim LOCAL_MDIS, LOCAL_DIS As DataTable

        'LOCAL  get data 
        cmdLocal = New OleDbCommand
        daLOCAL = New OleDbDataAdapter
        LOCAL_MDIS = New DataTable

        'Local get data
        cmdLocal = New OleDbCommand
        cmdLocal.Connection = cnLocal
        cmdLocal.CommandText = "select * from mdis  "
        daLOCAL = New OleDbDataAdapter(cmdLocal)
        LOCAL_MDIS = New DataTable
        Dim j As Integer = 0
        Try
            ' Whole tables are loaded into memory; both passes below look rows up in these copies
            ' with DataTable.Select rather than querying again.
            daLOCAL.Fill(LOCAL_MDIS)

            cmdLocal = New OleDbCommand
            cmdLocal.Connection = cnLocal
            cmdLocal.CommandText = "select * from dis "
            daLOCAL = New OleDbDataAdapter(cmdLocal)
            LOCAL_DIS = New DataTable
            daLOCAL.Fill(LOCAL_DIS)

            Dim tblmdisEXIST, tbldisEXIST As Boolean
            ' Only the mdis and dis results are kept, and they decide below whether delete
            ' statements are queued before rows are resent. The order variants are checked against
            ' the same local tables, with their results discarded.
            tblmdisEXIST = sync_CheckDataTables(LOCAL_MDIS, "mdis", "voucher", cnOffline)
            sync_CheckDataTables(LOCAL_MDIS, "ordermdis", "voucher", cnOffline)
            tbldisEXIST = sync_CheckDataTables(LOCAL_DIS, "dis", "voucher", cnOffline)
            sync_CheckDataTables(LOCAL_DIS, "orderdis", "voucher", cnOffline)

            ' All server calls go through this object with SP, SDB, SUI, SUP, the licence number
            ' and compid; remote table names are built as l<licNo>_<compid>_<table>.
            Dim app As New appLoginSer.appLoginSer1
            Dim iii As Integer = 0

            Dim strText, strvalues, strTypes As String
            strText = String.Empty
            strvalues = String.Empty
            strTypes = String.Empty
            ' Builds three parallel strings in column order: a bracketed column list, @a
            ' placeholders and a type list. Columns voucher (Int32) and account (String) give
            ' "[voucher],[account]", "@a0,@a1" and "System.Int32;c0;System.String;c1;". The row
            ' serialization below must emit values in this same column order.
            For Each clm As DataColumn In LOCAL_MDIS.Columns
                strText += "[" + clm.ColumnName & "],"
                strTypes += clm.DataType.ToString() + ";c" + CStr(iii) + ";"
                strvalues += "@a" + CStr(iii) & ","
                iii += 1
            Next
            iii = 0
            ' Trims the trailing comma; skipped when the table has no columns, where Len-1 would
            ' be negative.
            If strText.Length > 0 Then
                strText = Mid(strText, 1, Len(strText) - 1)
                strvalues = Mid(strvalues, 1, Len(strvalues) - 1)
            End If

            Dim detstrText, detstrvalues, detstrTypes As String
            detstrText = String.Empty
            detstrvalues = String.Empty
            detstrTypes = String.Empty
            ' Same construction for dis; iii was reset, so the placeholders restart at @a0.
            For Each clm As DataColumn In LOCAL_DIS.Columns
                detstrText += "[" + clm.ColumnName & "],"
                detstrTypes += clm.DataType.ToString() + ";c" + CStr(iii) + ";"
                detstrvalues += "@a" + CStr(iii) & ","
                iii += 1
            Next
            iii = 0
            If detstrText.Length > 0 Then
                detstrText = Mid(detstrText, 1, Len(detstrText) - 1)
                detstrvalues = Mid(detstrvalues, 1, Len(detstrvalues) - 1)
            End If

            ' dddd counts item rows serialized since the last item flush, and i counts master rows
            ' since the last master flush.
            Dim dddd As Integer = 0
            Dim i As Integer = 0

            Dim checkupdate As Boolean = False
            Dim checkupdatedetail As Boolean = False
            Dim commandtext As String = String.Empty
            Dim delcommandtext As String = String.Empty
            Dim detcmdtext As String = String.Empty
            Dim detdelcmdtext As String = String.Empty
            ' Local syncs='U' updates are held here and executed only if every upload succeeded,
            ' so a failed batch leaves all rows of this run with their previous syncs value.
            Dim pendingUpdates As New System.Collections.Generic.List(Of OleDbCommand)
            Dim uploadFailed As Boolean = False
            For Each RowM As DataRow In LOCAL_MDIS.Rows
                checkupdate = False

                ' Rows go up when syncs is "N", or when it is "Y" while the mdis check returned
                ' True; any other value, such as the "U" written below, skips the row. Given this
                ' test, the inner condition is true only for syncs "N".
                If RowM.Item("syncs") = "N" Or (RowM.Item("syncs") = "Y" And tblmdisEXIST = True) Then
                    If RowM.Item("syncs") = "N" Or tblmdisEXIST = False Then
                        Try
                            ' Queues a server delete keyed on voucher and account, narrowed by vcn
                            ' for account "Y" or by challan for "N"/"C". ";;del;;" separates
                            ' statements in the batch, quotes in text values are doubled, and
                            ' voucher is inserted as is.
                            commandtext += "delete from l" & CuInfo.licNo & "_" & compid & "_mdis where voucher=" & RowM.Item("voucher") & " and account='" & RowM.Item("account").ToString().Replace("'", "''") & "' "
                            If RowM.Item("account") = "Y" Then
                                commandtext += " and vcn='" & RowM.Item("vcn").ToString().Replace("'", "''") & "' "
                            ElseIf RowM.Item("account") = "N" Or RowM.Item("account") = "C" Then
                                commandtext += " and challan='" & RowM.Item("challan").ToString().Replace("'", "''") & "' "
                            End If
                            commandtext += ";;del;;"
                        Catch ex As Exception
                            MsgBox(RowM.Item("vcn") & RowM.Item("challan") & " is Not Deleted to Server")
                        End Try
                    End If

                    Try
                        j = 0
                        ' Writes each value followed by ";m<index>;", writing nothing for DBNull
                        ' or empty strings and M/d/yyyy for valid dates, then ends the row with
                        ' ";;mdrow;;". Voucher 5 and account "Y" give "5;m0;Y;m1;;;mdrow;;".
                        For Each clm As DataColumn In LOCAL_MDIS.Columns
                            If IsDBNull(RowM.Item(clm.ColumnName)) Then
                                delcommandtext = delcommandtext & String.Empty & ";m" & (CStr(j)) & ";"
                            Else
                                If (RowM.Item(clm.ColumnName).ToString().Length = 0 And clm.DataType Is GetType(System.String)) Then
                                    delcommandtext = delcommandtext & String.Empty & ";m" & CStr(j) & ";"
                                Else
                                    If clm.DataType Is GetType(System.DateTime) Then
                                        If IsDate(RowM.Item(clm.ColumnName)) = True Then
                                            delcommandtext = delcommandtext & Format(RowM.Item(clm.ColumnName), "M/d/yyyy") & ";m" & CStr(j) & ";"
                                        Else
                                            delcommandtext = delcommandtext & RowM.Item(clm.ColumnName) & ";m" & CStr(j) & ";"
                                        End If
                                    Else
                                        delcommandtext = delcommandtext & RowM.Item(clm.ColumnName) & ";m" & CStr(j) & ";"
                                    End If
                                End If
                            End If
                            j += 1
                        Next
                        j = 0
                        delcommandtext += ";;mdrow;;"

                        ' The OleDb ? markers are bound by position, so the parameters must be
                        ' added in the same order the conditions are appended to the text.
                        cmdLocal = New OleDbCommand
                        cmdLocal.Connection = cnLocal
                        cmdLocal.CommandText = "update mdis set syncs='U' where voucher=? and account=? "
                        cmdLocal.Parameters.AddWithValue("@voucher", RowM.Item("voucher"))
                        cmdLocal.Parameters.AddWithValue("@account", RowM.Item("account"))
                        If RowM.Item("account") = "Y" Then
                            cmdLocal.CommandText += " and vcn=? "
                            cmdLocal.Parameters.AddWithValue("@vcn", RowM.Item("vcn"))
                        ElseIf RowM.Item("account") = "N" Or RowM.Item("account") = "C" Then
                            cmdLocal.CommandText += " and challan=? "
                            cmdLocal.Parameters.AddWithValue("@challan", RowM.Item("challan"))
                        End If
                        pendingUpdates.Add(cmdLocal)
                    Catch ex As Exception
                        MsgBox(RowM.Item("vcn") & RowM.Item("challan") & " is Not Updated to Server")
                    End Try
                    ' Item rows are found in the local dis copy by voucher and vcn. For account
                    ' "N" or "C", the master's challan value is compared against the items' vcn
                    ' column.
                    Dim delseelct As String = "voucher=" & RowM.Item("voucher") & "  "
                    ' select related items 
                    If RowM.Item("account") = "Y" Then
                        delseelct += " and vcn='" & RowM.Item("vcn").ToString().Replace("'", "''") & "' "
                    ElseIf RowM.Item("account") = "N" Or RowM.Item("account") = "C" Then
                        delseelct += " and vcn='" & RowM.Item("challan").ToString().Replace("'", "''") & "' "
                    End If


                    Dim rows() As DataRow = LOCAL_DIS.Select(delseelct)
                    For Each Rowdd As DataRow In rows

                        ' write all items

                        checkupdatedetail = False

                        ' When the dis check returned False, each item queues a delete keyed on
                        ' voucher and misc1 only.
                        If tbldisEXIST = False Then
                            Try
                                detcmdtext = detcmdtext & "delete from l" & CuInfo.licNo & "_" & compid & "_dis where voucher=" & Rowdd.Item("voucher") & " and misc1=" & Rowdd.Item("misc1") & ";;del;;"
                            Catch ex As Exception
                                MsgBox(Rowdd.Item("vcn") & " is Not Deleted to Server")
                            End Try
                        End If


                        Try
                            j = 0
                            ' Same serialization as the master row, following dis column order.
                            For Each clm As DataColumn In LOCAL_DIS.Columns
                                If IsDBNull(Rowdd.Item(clm.ColumnName)) Then
                                    detdelcmdtext = detdelcmdtext & String.Empty & ";m" & (CStr(j)) & ";"
                                Else
                                    If (Rowdd.Item(clm.ColumnName).ToString().Length = 0 And clm.DataType Is GetType(System.String)) Then
                                        detdelcmdtext = detdelcmdtext & String.Empty & ";m" & CStr(j) & ";"
                                    Else
                                        If clm.DataType Is GetType(System.DateTime) Then
                                            If IsDate(Rowdd.Item(clm.ColumnName)) = True Then
                                                detdelcmdtext = detdelcmdtext & Format(Rowdd.Item(clm.ColumnName), "M/d/yyyy") & ";m" & CStr(j) & ";"
                                            Else
                                                detdelcmdtext = detdelcmdtext & Rowdd.Item(clm.ColumnName) & ";m" & CStr(j) & ";"
                                            End If
                                        Else
                                            detdelcmdtext = detdelcmdtext & Rowdd.Item(clm.ColumnName) & ";m" & CStr(j) & ";"
                                        End If
                                    End If
                                End If
                                j += 1
                            Next
                            j = 0
                            detdelcmdtext += ";;mdrow;;"

                        Catch ex As Exception
                            MsgBox(Rowdd.Item("vcn") & " is Not Updated to Server")
                        End Try
                        ' Counted per item row, so the threshold below is reached by total items,
                        ' not by masters.
                        dddd += 1
                    Next

                End If
                ' Because i starts at 0, the first row with pending text flushes alone; i is then
                ' reset to 0 and bumped to 1, so the next flush comes 100 rows later. Deletes run
                ' before the insert so that server rows just deleted are sent again in the same
                ' batch.
                If i Mod 100 = 0 And (commandtext.Length > 0 Or delcommandtext.Length > 0) Then
                    app.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, commandtext)
                    Dim resultmsg As String = app.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_mdis(" & strText & ") Values(" & strvalues & ")", strTypes, delcommandtext)
                    ' Success is recognized only by this exact text after trimming; anything else
                    ' blocks the local syncs updates and is shown to the user.
                    If Trim(resultmsg) <> "Submited Succesfuly!" Then
                        uploadFailed = True
                        MsgBox(resultmsg)
                    End If
                    commandtext = String.Empty
                    delcommandtext = String.Empty
                    i = 0

                    checkupdate = True
                End If
                i += 1
                ' Checked once per master row, so a batch sent here holds 100 items or more,
                ' exceeding 100 by up to that master's item count.
                If dddd >= 100 And (detcmdtext.Length > 0 Or detdelcmdtext.Length > 0) Then
                    app.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, detcmdtext)
                    Dim resultmsg As String = app.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_dis(" & detstrText & ") Values(" & detstrvalues & ")", detstrTypes, detdelcmdtext)
                    If Trim(resultmsg) <> "Submited Succesfuly!" Then
                        uploadFailed = True
                        MsgBox(resultmsg)
                    End If
                    detcmdtext = String.Empty
                    detdelcmdtext = String.Empty
                    dddd = 0

                    checkupdatedetail = True

                End If


                iii += 1
            Next


            ' checkupdate is reset for each master row, so it is False here unless the last row
            ' flushed, in which case the buffers are already empty; this sends the final partial
            ' batch.
            If checkupdate = False And (commandtext.Length > 0 Or delcommandtext.Length > 0) Then
                app.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, commandtext)
                Dim resultmsg As String = app.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_mdis(" & strText & ") Values(" & strvalues & ")", strTypes, delcommandtext)
                If Trim(resultmsg) <> "Submited Succesfuly!" Then
                    uploadFailed = True
                    MsgBox(resultmsg)
                End If
                commandtext = String.Empty
                delcommandtext = String.Empty
                i = 0

                checkupdate = True
            End If

            ' checkupdatedetail is set only by a flush and reset for every later item row, so
            ' leftover item text always reaches this final send.
            If checkupdatedetail = False And (detcmdtext.Length > 0 Or detdelcmdtext.Length > 0) Then
                app.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, detcmdtext)
                Dim resultmsg As String = app.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_dis(" & detstrText & ") Values(" & detstrvalues & ")", detstrTypes, detdelcmdtext)
                If Trim(resultmsg) <> "Submited Succesfuly!" Then
                    uploadFailed = True
                    MsgBox(resultmsg)
                End If
                detcmdtext = String.Empty
                detdelcmdtext = String.Empty
                dddd = 0

                checkupdatedetail = True
            End If
            ' Either every collected row is marked 'U' in one go, or none is.
            If uploadFailed = False Then
                For Each cmdUpd As OleDbCommand In pendingUpdates
                    cmdUpd.ExecuteNonQuery()
                Next
            End If
            pendingUpdates.Clear()
            commandtext = String.Empty
            delcommandtext = String.Empty
            detcmdtext = String.Empty
            detdelcmdtext = String.Empty


            ' pickup offline data and verify response
            cmdLocal = New OleDbCommand
            cmdLocal.Connection = cnOffline
            ' Second pass: reads the tables named like the upload targets through the conString
            ' connection, to remove rows that have no local counterpart.
            cmdLocal.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_mdis  "
            daLOCAL = New OleDbDataAdapter(cmdLocal)
            Dim tblOffline As New DataTable
            Try
                daLOCAL.Fill(tblOffline)

                cmdLocal = New OleDbCommand
                cmdLocal.Connection = cnOffline
                cmdLocal.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_dis "
                daLOCAL = New OleDbDataAdapter(cmdLocal)
                Dim tbldetailOffline As DataTable = New DataTable
                daLOCAL.Fill(tbldetailOffline)

                iii = 0
                i = 0
                For Each RowM As DataRow In tblOffline.Rows
                    checkupdate = False
                    tblmdisEXIST = False
                    ' tblmdisEXIST is reused as a found flag; a remote master counts as present if
                    ' any local mdis row shares its voucher and account, regardless of vcn or
                    ' challan.
                    Dim ifoundx() As DataRow = LOCAL_MDIS.Select("voucher=" & RowM.Item("voucher") & " and account='" & RowM.Item("account") & "' ")
                    For Each fr As DataRow In ifoundx
                        tblmdisEXIST = True
                        Exit For
                    Next
                    If tblmdisEXIST = False Then
                        ' Built like the first pass's delete, keyed by the remote row's own
                        ' values.
                        commandtext += "delete from l" & CuInfo.licNo & "_" & compid & "_mdis where voucher=" & RowM.Item("voucher") & " and account='" & RowM.Item("account").ToString().Replace("'", "''") & "' "
                        If RowM.Item("account") = "Y" Then
                            commandtext += " and vcn='" & RowM.Item("vcn").ToString().Replace("'", "''") & "' "
                        ElseIf RowM.Item("account") = "N" Or RowM.Item("account") = "C" Then
                            commandtext += " and challan='" & RowM.Item("challan").ToString().Replace("'", "''") & "' "
                        End If
                        commandtext += ";;del;;"
                    End If

                    Dim delseelct As String = "voucher=" & RowM.Item("voucher") & "  "
                    If RowM.Item("account") = "Y" Then
                        delseelct += " and vcn='" & RowM.Item("vcn").ToString().Replace("'", "''") & "' "
                    ElseIf RowM.Item("account") = "N" Or RowM.Item("account") = "C" Then
                        delseelct += " and vcn='" & RowM.Item("challan").ToString().Replace("'", "''") & "' "
                    End If
                    Dim rows() As DataRow = tbldetailOffline.Select(delseelct)
                    For Each Rowdd As DataRow In rows
                        tblmdisEXIST = False
                        ' An item counts as present when a local dis row matches voucher, misc1
                        ' and code, but the delete for a missing one is keyed on voucher and misc1
                        ' only.
                        Dim dfoundx() As DataRow = LOCAL_DIS.Select("voucher=" & Rowdd.Item("voucher") & " and misc1=" & Rowdd.Item("misc1") & " and code=" & Rowdd.Item("code"))
                        For Each fr As DataRow In dfoundx
                            tblmdisEXIST = True
                            Exit For
                        Next
                        If tblmdisEXIST = False Then
                            detcmdtext = detcmdtext & "delete from l" & CuInfo.licNo & "_" & compid & "_dis where voucher=" & Rowdd.Item("voucher") & " and misc1=" & Rowdd.Item("misc1") & ";;del;;"
                        End If

                    Next

                    ' Same batching pattern as the first pass but every 50 masters, sending
                    ' deletes only; no result is checked and no local rows are updated.
                    If i Mod 50 = 0 And (commandtext.Length > 0 Or detcmdtext.Length > 0) Then
                        app.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, commandtext)
                        app.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, detcmdtext)

                        commandtext = String.Empty
                        detcmdtext = String.Empty
                        i = 0

                        checkupdate = True
                    End If
                    i += 1
                    iii += 1

                Next
                ' Sends the remainder; checkupdate is reset per remote master row, as in the first
                ' pass.
                If checkupdate = False And (commandtext.Length > 0 Or detcmdtext.Length > 0) Then
                    app.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, commandtext)
                    app.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, detcmdtext)

                    commandtext = String.Empty
                    detcmdtext = String.Empty
                    i = 0

                    checkupdate = True
                End If
            Catch ex As Exception
                ' A failure here is only reported, leaving whatever the first pass already sent
                ' and marked in place.
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
            ' Any failure in the first pass, including the local table reads, ends the sync here;
            ' updates already executed stay applied.
            MsgBox(ex.Message)
        End Try
        cnLocal.Close()
        Try
            ' Errors closing the conString connection are ignored, matching how its open was
            ' handled.
            cnOffline.Close()
        Catch ex As Exception

        End Try
    End Sub


End Class
