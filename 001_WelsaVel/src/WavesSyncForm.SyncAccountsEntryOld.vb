' Sends three local tables (vouchers, pendings and pend), read through connectionString, to
' per-licence server tables named l<licNo>_<compid>_<table>, then removes from those server tables
' any row that no longer exists locally. Each table follows the same path: sync_CheckDataTables is
' given the rows and the server connection, each unsent row becomes a delete statement plus a
' delimited row string, the local row is marked U, and the queued work goes out in batches through
' the appLoginSer1 web service using the decrypted SP, SDB, SUI and SUP. A second pass reads the
' server table over conString and queues deletes for keys missing locally. Every pass draws its
' progress directly on IndexUpdateForm's controls, so the method belongs on the window thread. The
' tables run in a fixed order, and each has its own Try, so a failure in one is shown and the next
' still runs.
Imports WelsaVel.appLoginSer
Imports System.Data.OleDb
Imports System.IO
Imports Newtonsoft.Json


Partial Public Class WavesSyncForm
    Inherits Form

    ''' <summary>
    ''' conString opens lcon, which is used for the server-side reads in the deletion passes and is
    ''' handed to sync_CheckDataTables; the rows themselves reach the server only through the web
    ''' service calls.
    ''' </summary>
    Private Sub sync_Accounts_EntryOLD(conString As String)
        ' The panel is shown and repainted at once, because the loops below redraw the labels only
        ' through explicit Refresh calls.
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        ' This client makes two calls: UploadDataToServer_QueryExecution runs a batch of queued
        ' delete statements, and UploadDataToServer inserts a batch of serialized rows and returns
        ' a status string that is checked against "Submited Succesfuly!".
        Dim appL As New appLoginSer.appLoginSer1
        Dim sQ As String = String.Empty
        Dim lcon As New OleDbConnection
        ' A failed open is swallowed here and lcon stays closed, so only the steps that read
        ' through lcon are affected, while the uploads still go through the web service.
        Try
            lcon = New OleDbConnection
            lcon.ConnectionString = conString
            lcon.Open()
        Catch ex As Exception
        End Try
        ' The local connection is opened outside any Try, so a failure here leaves the method with
        ' the exception before any table is touched.
        Dim acon As New OleDbConnection
        acon.ConnectionString = connectionString
        acon.Open()
        ' syncMax counts rows since the last batch was sent. It is reset only when a batch goes
        ' out, so it carries over from one loop to the next, and a batch boundary in one table
        ' depends on where the previous table stopped.
        Dim syncMax As New Integer
        ' vUpSuccess is True only when the check on the most recent row sent a batch; after each
        ' loop it decides whether the leftover buffers still need sending.
        Dim vUpSuccess As Boolean = False
        syncMax = 0
        'Accounts
        Dim iQ As String = String.Empty
        ' Each table has its own pair of buffers: sQ and iQ for vouchers, vQ and umelemnt for
        ' pendings, and vQt and melemnt for pend. The first of each pair collects delete
        ' statements ending in ";;del;;", and the second collects serialized rows.
        Dim vQ As String = String.Empty
        Dim vQt As String = String.Empty
        Dim melemnt As String = String.Empty
        Dim umelemnt As String = String.Empty
        Dim mdrow As String = String.Empty
        Dim Acmd As New OleDbCommand
        Dim acmd1 As New OleDbDataAdapter(Acmd)
        Dim atable1 As New DataTable

        Acmd = New OleDbCommand
        Acmd.Connection = acon
        ' Every column is selected, so the column list, placeholders and type list sent to the
        ' server follow the local table's columns exactly, in their order.
        Acmd.CommandText = "select * from vouchers"
        acmd1 = New OleDbDataAdapter(Acmd)
        atable1 = New DataTable


        Try
            acmd1.Fill(atable1)
            ' isAddNew1 decides whether rows already marked Y are sent again as well as those
            ' marked N.
            Dim isAddNew1 As Boolean = sync_CheckDataTables(atable1, "vouchers", "voucher", lcon)

            ' The same vouchers rows are passed under the name ordervouchers. This call's result
            ' is not kept, so only the vouchers result above decides which rows are resent.
            sync_CheckDataTables(atable1, "ordervouchers", "voucher", lcon)

            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Sync : Accounts" & vbNewLine & "File : Entry" & vbNewLine & "Data : " & My.Application.Info.DirectoryPath
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()
            ' Maximum is set to the row count, so Value, which is set to nRow after each row,
            ' reaches it exactly on the last row.
            IndexUpdateForm.ProgressBar1.Maximum = atable1.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & atable1.Rows.Count

            Dim nRow As Integer = 0
            Dim columnN As String = String.Empty
            Dim colDataType As String = String.Empty
            Dim columnV As String = String.Empty
            ' Builds three parallel lists from the columns. For columns voucher (Int32) and narr
            ' (String), this gives columnN "[voucher],[narr]", columnV "@a0,@a1" and colDataType
            ' "System.Int32;c0;System.String;c1;". The web service receives the placeholders and
            ' types by position.
            For Each Dcol As DataColumn In atable1.Columns
                columnN = columnN & "[" & Dcol.ColumnName & "],"
                colDataType = colDataType & Dcol.DataType.ToString & ";c" & nRow & ";"
                columnV = columnV & "@a" & nRow & ","
                nRow = nRow + 1
            Next
            nRow = 0
            ' Drops the trailing comma from the column and placeholder lists. If the table has no
            ' columns, both stay empty. colDataType keeps its own ";c<n>;" endings.
            If columnN.Length > 0 Then
                columnN = Mid(columnN, 1, Len(columnN) - 1)
                columnV = Mid(columnV, 1, Len(columnV) - 1)
            End If

            For Each Drow As DataRow In atable1.Rows
                vUpSuccess = False
                ' A row marked N is always queued. A row marked Y is queued only when isAddNew1 is
                ' True. Any other mark, including the U written below, is skipped. With isAddNew1
                ' False, only N rows go.
                If Drow("syncs") = "N" Or (Drow("syncs") = "Y" And isAddNew1 = True) Then
                    ' The delete is queued for every N row, and for Y rows only when isAddNew1 is
                    ' False; since Y rows get here only when it is True, resent Y rows get an
                    ' insert with no delete.
                    If Drow("syncs") = "N" Or isAddNew1 = False Then
                        Try
                            ' The key is voucher plus eno. The batch runs its deletes before its
                            ' inserts, so a row already on the server is replaced rather than
                            ' doubled.
                            sQ = sQ & "delete from l" & CuInfo.licNo & "_" & compid & "_vouchers where voucher=" & Drow("voucher") & " and eno=" & Drow("eno") & ";;del;;"
                        Catch ex As Exception
                            MsgBox(Drow("vchno") & " is Not Deleted from Server")
                        End Try
                    End If

                    Try
                        Acmd.CommandText = "insert into l" & CuInfo.licNo & "_" & compid & "_vouchers(" & columnN & ") Values(" & columnV & ")"
                        Dim mRow As Integer = 0
                        ' Each value is written followed by ";m<index>;", and each row ends with
                        ' ";;mdrow;;". For voucher 5 and narr "cash", this gives
                        ' "5;m0;cash;m1;;;mdrow;;".
                        For Each DCol As DataColumn In atable1.Columns
                            ' A NULL and an empty string column both serialize as nothing before
                            ' their marker.
                            If IsDBNull(Drow(DCol.ColumnName)) Then
                                iQ = iQ & "" & ";m" & mRow & ";"
                            ElseIf Drow(DCol.ColumnName).ToString.Length = 0 And DCol.DataType Is GetType(String) Then
                                iQ = iQ & String.Empty & ";m" & mRow & ";"
                            Else
                                ' Date columns that pass IsDate are written as M/d/yyyy. Any other
                                ' value is written as its default text.
                                If DCol.DataType Is GetType(Date) Then
                                    If IsDate(Drow(DCol.ColumnName)) Then
                                        iQ = iQ & Format(Drow(DCol.ColumnName), "M/d/yyyy") & ";m" & mRow & ";"
                                    Else
                                        iQ = iQ & Drow(DCol.ColumnName) & ";m" & mRow & ";"
                                    End If
                                Else
                                    iQ = iQ & Drow(DCol.ColumnName) & ";m" & mRow & ";"
                                End If
                            End If
                            mRow = mRow + 1
                        Next
                        mRow = 0
                        iQ = iQ & ";;mdrow;;"

                        Acmd = New OleDbCommand
                        Acmd.Connection = acon
                        ' The local row is marked U as soon as it is queued, before its batch
                        ' reaches the server. OleDb parameters bind by position, so the name given
                        ' here does not matter, only the order.
                        Acmd.CommandText = "update vouchers set syncs='U' WHERE voucher=?"
                        Acmd.Parameters.AddWithValue("@voucher", Drow("voucher"))
                        Acmd.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox(Drow("vchno") & " is Not Updated to Server")
                    End Try

                End If

                ' Because syncMax starts at 0, the first row triggers a batch on its own. After
                ' the reset, the counter climbs again, and the next batch goes when it reaches 100
                ' on the hundred-and-first row after that. So batches hold one row first, then
                ' about a hundred.
                If syncMax Mod 100 = 0 And (sQ.Length > 0 Or iQ.Length > 0) Then
                    ' The deletes go first, so the inserts that follow in the same batch land on
                    ' keys already cleared.
                    appL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, sQ)
                    Dim vQST As String = appL.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_vouchers(" & columnN & ") Values(" & columnV & ")", colDataType, iQ)
                    ' Any reply other than the exact success text is shown, and Exit Try leaves
                    ' the whole vouchers section, including the deletion pass below, and moves on
                    ' to pendings.
                    If Trim(vQST) <> "Submited Succesfuly!" Then
                        MsgBox(vQST)
                        Exit Try
                    End If
                    sQ = String.Empty : iQ = String.Empty : syncMax = 0 : vUpSuccess = True
                End If
                syncMax = syncMax + 1

                nRow = nRow + 1
                IndexUpdateForm.ProgressBar1.Value = nRow
                ' Percentage of rows done, rounded. For example, 37 of 250 rows gives 14.8, which
                ' shows as "15 %".
                IndexUpdateForm.lblCentre.Text = Math.Round((nRow / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & nRow
                IndexUpdateForm.Refresh()
            Next
            ' Sends whatever was queued after the last in-loop batch. This is skipped only when
            ' the final row itself triggered a send.
            If vUpSuccess = False And (sQ.Length > 0 Or iQ.Length > 0) Then
                appL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, sQ)
                Dim vQST As String = appL.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_vouchers(" & columnN & ") Values(" & columnV & ")", colDataType, iQ)
                If Trim(vQST) <> "Submited Succesfuly!" Then
                    MsgBox(vQST)
                    Exit Try
                End If
                sQ = String.Empty : iQ = String.Empty : syncMax = 0 : vUpSuccess = True
            End If


            Acmd = New OleDbCommand
            Acmd.Connection = lcon
            ' Reads the server copy over lcon. This pass removes server rows whose key no longer
            ' exists in the local table.
            Acmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_vouchers  "
            acmd1 = New OleDbDataAdapter(Acmd)
            Dim atable12 As New DataTable

            Try
                acmd1.Fill(atable12)
                IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
                IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
                IndexUpdateForm.lblTop.Text = "Sync : Deleting Deleted Accounts" & vbNewLine & "File : Entry" & vbNewLine & "Data : " & My.Application.Info.DirectoryPath
                mainform.Refresh()
                IndexUpdateForm.lblCentre.Text = "0 %"
                IndexUpdateForm.ProgressBar1.Value = 0
                IndexUpdateForm.Refresh()
                ' With an empty server table, Maximum is 0 and the loop body never runs, so the
                ' percentage is never divided by zero.
                IndexUpdateForm.ProgressBar1.Maximum = atable12.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & atable12.Rows.Count
                nRow = 0
                For Each Drow1 As DataRow In atable12.Rows
                    vUpSuccess = False
                    Dim isFoundP As Boolean = False
                    Dim foundRows() As DataRow = Nothing
                    ' Matches on voucher and eno against every local row loaded above, whatever
                    ' its syncs mark. A server row with no local match gets a delete queued.
                    foundRows = atable1.Select("voucher=" & Drow1("voucher") & " and eno=" & Drow1("eno"))
                    For Each foundRow As DataRow In foundRows
                        isFoundP = True
                    Next
                    If isFoundP = False Then
                        sQ = sQ & "delete from l" & CuInfo.licNo & "_" & compid & "_vouchers where voucher=" & Drow1("voucher") & " and eno=" & Drow1("eno") & ";;del;;"
                    End If
                    ' Deletion batches follow the same counter as the uploads. The call's result
                    ' is not checked.
                    If syncMax Mod 100 = 0 And sQ.Length > 0 Then
                        appL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, sQ)
                        sQ = String.Empty : syncMax = 0 : vUpSuccess = True
                    End If
                    syncMax = syncMax + 1

                    nRow = nRow + 1
                    IndexUpdateForm.ProgressBar1.Value = nRow
                    IndexUpdateForm.lblCentre.Text = Math.Round((nRow / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & nRow
                    IndexUpdateForm.Refresh()
                Next
                ' Sends the deletes left after the last in-loop batch.
                If vUpSuccess = False And sQ.Length > 0 Then
                    appL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, sQ)
                    sQ = String.Empty : syncMax = 0 : vUpSuccess = True
                End If
            Catch ex As Exception
                ' A failure in the deletion pass is reported on its own, and the outer section
                ' still counts as finished.
                MsgBox(ex.ToString())
                MessageBox.Show("Deleting Entry Failed")
            End Try
        Catch ex As Exception
            ' Any other failure in the vouchers section, including the first Fill, is shown here,
            ' and the pendings section still runs.
            MsgBox(ex.ToString())
            MessageBox.Show("Entry Export Failed")
        End Try
        'Outstanding
        Acmd = New OleDbCommand
        Acmd.Connection = acon
        ' Pendings go the same way as vouchers, but their key is voucher plus svoucher, and they
        ' use the vQ and umelemnt buffers.
        Acmd.CommandText = "select * from pendings "
        acmd1 = New OleDbDataAdapter(Acmd)
        atable1 = New DataTable


        Try
            acmd1.Fill(atable1)
            ' Decides, as for vouchers, whether rows already marked Y are sent again.
            Dim isAddNew1 As Boolean = sync_CheckDataTables(atable1, "pendings", "voucher", lcon)


            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Sync : Accounts" & vbNewLine & "File : OutStanding" & vbNewLine & "Data : " & My.Application.Info.DirectoryPath
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Maximum = atable1.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & atable1.Rows.Count

            Dim nRow As Integer = 0
            Dim columnN As String = String.Empty
            Dim colDataType As String = String.Empty
            Dim columnV As String = String.Empty
            For Each Dcol As DataColumn In atable1.Columns
                columnN = columnN & "[" & Dcol.ColumnName & "],"
                colDataType = colDataType & Dcol.DataType.ToString & ";c" & nRow & ";"
                columnV = columnV & "@a" & nRow & ","
                nRow = nRow + 1
            Next
            nRow = 0
            If columnN.Length > 0 Then
                columnN = Mid(columnN, 1, Len(columnN) - 1)
                columnV = Mid(columnV, 1, Len(columnV) - 1)
            End If

            For Each Drow As DataRow In atable1.Rows
                vUpSuccess = False
                ' Same selection rule as for vouchers: N rows always, Y rows only when isAddNew1
                ' is True.
                If Drow("syncs") = "N" Or (Drow("syncs") = "Y" And isAddNew1 = True) Then
                    If Drow("syncs") = "N" Or isAddNew1 = False Then
                        Try
                            ' Deletes by voucher plus svoucher, so a resent row replaces its
                            ' server copy within the same batch.
                            vQ = vQ & "delete from l" & CuInfo.licNo & "_" & compid & "_pendings where voucher=" & Drow("voucher") & " and svoucher=" & Drow("svoucher") & "  ;;del;;"
                        Catch ex As Exception
                            MsgBox("Outstanding is Not Deleted From Server")
                        End Try
                    End If
                    ' A failure while serializing or marking one row shows a message, and the loop
                    ' goes on to the next row.
                    Try
                        Dim mRow As Integer = 0
                        For Each DCol As DataColumn In atable1.Columns
                            If IsDBNull(Drow(DCol.ColumnName)) Then
                                umelemnt = umelemnt & "" & ";m" & mRow & ";"
                            ElseIf Drow(DCol.ColumnName).ToString.Length = 0 And DCol.DataType Is GetType(String) Then
                                umelemnt = umelemnt & String.Empty & ";m" & mRow & ";"
                            Else
                                If DCol.DataType Is GetType(Date) Then
                                    If IsDate(Drow(DCol.ColumnName)) Then
                                        umelemnt = umelemnt & Format(Drow(DCol.ColumnName), "M/d/yyyy") & ";m" & mRow & ";"
                                    Else
                                        umelemnt = umelemnt & Drow(DCol.ColumnName) & ";m" & mRow & ";"
                                    End If
                                Else
                                    umelemnt = umelemnt & Drow(DCol.ColumnName) & ";m" & mRow & ";"
                                End If
                            End If
                            mRow = mRow + 1
                        Next
                        mRow = 0
                        umelemnt = umelemnt & ";;mdrow;;"

                        Acmd = New OleDbCommand
                        Acmd.Connection = acon
                        ' Both key columns are bound in the order of the question marks: voucher
                        ' first, then svoucher.
                        Acmd.CommandText = "update pendings set syncs='U' where voucher=? and svoucher=?  "
                        Acmd.Parameters.AddWithValue("@voucher", Drow("voucher"))
                        Acmd.Parameters.AddWithValue("@svoucher", Drow("svoucher"))
                        Acmd.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox("Outstanding is Not Updated to Server")
                    End Try

                End If

                ' Batches follow the shared syncMax counter. The reply check below ends the
                ' pendings section on anything but the success text.
                If syncMax Mod 100 = 0 And (vQ.Length > 0 Or umelemnt.Length > 0) Then
                    appL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, vQ)
                    Dim vQST As String = appL.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_pendings(" & columnN & ") Values(" & columnV & ")", colDataType, umelemnt)
                    If Trim(vQST) <> "Submited Succesfuly!" Then
                        MsgBox(vQST)
                        Exit Try
                    End If
                    vQ = String.Empty : umelemnt = String.Empty : syncMax = 0 : vUpSuccess = True
                End If
                syncMax = syncMax + 1

                nRow = nRow + 1
                IndexUpdateForm.ProgressBar1.Value = nRow
                IndexUpdateForm.lblCentre.Text = Math.Round((nRow / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & nRow
                IndexUpdateForm.Refresh()
            Next
            If vUpSuccess = False And (vQ.Length > 0 Or umelemnt.Length > 0) Then
                appL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, vQ)
                Dim vQST As String = appL.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_pendings(" & columnN & ") Values(" & columnV & ")", colDataType, umelemnt)
                If Trim(vQST) <> "Submited Succesfuly!" Then
                    MsgBox(vQST)
                    Exit Try
                End If
                vQ = String.Empty : syncMax = 0 : vUpSuccess = True
            End If


            Acmd = New OleDbCommand
            Acmd.Connection = lcon
            ' Server copy of pendings, compared key by key with the local rows above.
            Acmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_pendings "
            acmd1 = New OleDbDataAdapter(Acmd)
            Dim atable12 As New DataTable

            Try
                acmd1.Fill(atable12)
                IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
                IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
                IndexUpdateForm.lblTop.Text = "Sync : Deleting Deleted Accounts" & vbNewLine & "File : OutStanding" & vbNewLine & "Data : " & My.Application.Info.DirectoryPath
                mainform.Refresh()
                IndexUpdateForm.lblCentre.Text = "0 %"
                IndexUpdateForm.ProgressBar1.Value = 0
                IndexUpdateForm.Refresh()
                IndexUpdateForm.ProgressBar1.Maximum = atable12.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & atable12.Rows.Count
                nRow = 0
                For Each Drow1 As DataRow In atable12.Rows
                    vUpSuccess = False
                    Dim isFoundP As Boolean = False
                    Dim foundRows() As DataRow = Nothing
                    ' A server row survives only if some local row has the same voucher and
                    ' svoucher.
                    foundRows = atable1.Select("voucher=" & Drow1("voucher") & " and svoucher=" & Drow1("svoucher") & "")
                    For Each foundRow As DataRow In foundRows
                        isFoundP = True
                    Next
                    If isFoundP = False Then
                        vQ = vQ & "delete from l" & CuInfo.licNo & "_" & compid & "_pendings where voucher=" & Drow1("voucher") & " and svoucher=" & Drow1("svoucher") & "  ;;del;;"
                    End If
                    ' Deletion batches for pendings are sent without checking a reply.
                    If syncMax Mod 100 = 0 And vQ.Length > 0 Then
                        appL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, vQ)
                        vQ = String.Empty : syncMax = 0 : vUpSuccess = True
                    End If
                    syncMax = syncMax + 1

                    nRow = nRow + 1
                    IndexUpdateForm.ProgressBar1.Value = nRow
                    IndexUpdateForm.lblCentre.Text = Math.Round((nRow / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & nRow
                    IndexUpdateForm.Refresh()
                Next
                If vUpSuccess = False And vQ.Length > 0 Then
                    appL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, vQ)
                    vQ = String.Empty : syncMax = 0 : vUpSuccess = True
                End If
            Catch ex As Exception
                MsgBox(ex.ToString())
                MessageBox.Show("Deleting OutStanding Failed")
            End Try
        Catch ex As Exception
            MsgBox(ex.ToString())
            MessageBox.Show("OutStanding Export Failed")
        End Try

        'Outstanding
        Acmd = New OleDbCommand
        Acmd.Connection = acon
        ' The pend table goes through the same steps with the vQt and melemnt buffers. Its row
        ' loop has no inner Try, so one failing row ends the whole pend section through the outer
        ' catch.
        Acmd.CommandText = "select * from pend "
        acmd1 = New OleDbDataAdapter(Acmd)
        atable1 = New DataTable


        Try
            acmd1.Fill(atable1)
            ' Decides, as for the other tables, whether rows already marked Y are sent again.
            Dim isAddNew1 As Boolean = sync_CheckDataTables(atable1, "pend", "voucher", lcon)


            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Sync : Accounts" & vbNewLine & "File : OutStanding" & vbNewLine & "Data : " & My.Application.Info.DirectoryPath
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Maximum = atable1.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & atable1.Rows.Count

            Dim nRow As Integer = 0
            Dim columnN As String = String.Empty
            Dim colDataType As String = String.Empty
            Dim columnV As String = String.Empty
            For Each Dcol As DataColumn In atable1.Columns
                columnN = columnN & "[" & Dcol.ColumnName & "],"
                colDataType = colDataType & Dcol.DataType.ToString & ";c" & nRow & ";"
                columnV = columnV & "@a" & nRow & ","
                nRow = nRow + 1
            Next
            nRow = 0
            If columnN.Length > 0 Then
                columnN = Mid(columnN, 1, Len(columnN) - 1)
                columnV = Mid(columnV, 1, Len(columnV) - 1)
            End If

            For Each Drow As DataRow In atable1.Rows
                vUpSuccess = False
                ' Same selection rule: N rows always, Y rows only when isAddNew1 is True.
                If Drow("syncs") = "N" Or (Drow("syncs") = "Y" And isAddNew1 = True) Then
                    If Drow("syncs") = "N" Or isAddNew1 = False Then
                        ' For N rows, or when isAddNew1 is False, the key is deleted first so the
                        ' insert replaces the server row.
                        vQt = vQt & "delete from l" & CuInfo.licNo & "_" & compid & "_pend where voucher=" & Drow("voucher") & " and svoucher=" & Drow("svoucher") & "  ;;del;;"
                    End If
                    Dim mRow As Integer = 0
                    For Each DCol As DataColumn In atable1.Columns
                        If IsDBNull(Drow(DCol.ColumnName)) Then
                            melemnt = melemnt & "" & ";m" & mRow & ";"
                        ElseIf Drow(DCol.ColumnName).ToString.Length = 0 And DCol.DataType Is GetType(String) Then
                            melemnt = melemnt & String.Empty & ";m" & mRow & ";"
                        Else
                            If DCol.DataType Is GetType(Date) Then
                                If IsDate(Drow(DCol.ColumnName)) Then
                                    melemnt = melemnt & Format(Drow(DCol.ColumnName), "M/d/yyyy") & ";m" & mRow & ";"
                                Else
                                    melemnt = melemnt & Drow(DCol.ColumnName) & ";m" & mRow & ";"
                                End If
                            Else
                                melemnt = melemnt & Drow(DCol.ColumnName) & ";m" & mRow & ";"
                            End If
                        End If
                        mRow = mRow + 1
                    Next
                    mRow = 0
                    melemnt = melemnt & ";;mdrow;;"

                    ' Marks the pend row U by voucher and svoucher as soon as it is queued.
                    Acmd = New OleDbCommand
                    Acmd.Connection = acon
                    Acmd.CommandText = "update pend set syncs='U' where voucher=? and svoucher=?  "
                    Acmd.Parameters.AddWithValue("@voucher", Drow("voucher"))
                    Acmd.Parameters.AddWithValue("@svoucher", Drow("svoucher"))
                    Acmd.ExecuteNonQuery()
                End If

                ' Sends pend deletes, then rows. Anything but the success reply ends the pend
                ' section.
                If syncMax Mod 100 = 0 And (vQt.Length > 0 Or melemnt.Length > 0) Then
                    appL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, vQt)
                    Dim vQST As String = appL.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_pend(" & columnN & ") Values(" & columnV & ")", colDataType, melemnt)
                    If Trim(vQST) <> "Submited Succesfuly!" Then
                        MsgBox(vQST)
                        Exit Try
                    End If
                    vQt = String.Empty : melemnt = String.Empty : syncMax = 0 : vUpSuccess = True
                End If
                syncMax = syncMax + 1

                nRow = nRow + 1
                IndexUpdateForm.ProgressBar1.Value = nRow
                IndexUpdateForm.lblCentre.Text = Math.Round((nRow / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & nRow
                IndexUpdateForm.Refresh()
            Next
            ' Sends what remains after the loop unless the last row already sent it.
            If vUpSuccess = False And (vQt.Length > 0 Or melemnt.Length > 0) Then
                appL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, vQt)
                Dim vQST As String = appL.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_pend(" & columnN & ") Values(" & columnV & ")", colDataType, melemnt)
                If Trim(vQST) <> "Submited Succesfuly!" Then
                    MsgBox(vQST)
                    Exit Try
                End If
                vQt = String.Empty : melemnt = String.Empty : syncMax = 0 : vUpSuccess = True
            End If


            Acmd = New OleDbCommand
            Acmd.Connection = lcon
            ' Server copy of pend, for removing keys deleted locally.
            Acmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_pend "
            acmd1 = New OleDbDataAdapter(Acmd)
            Dim atable12 As New DataTable

            Try
                acmd1.Fill(atable12)
                IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
                IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
                IndexUpdateForm.lblTop.Text = "Sync : Deleting Deleted Accounts" & vbNewLine & "File : OutStanding" & vbNewLine & "Data : " & My.Application.Info.DirectoryPath
                mainform.Refresh()
                IndexUpdateForm.lblCentre.Text = "0 %"
                IndexUpdateForm.ProgressBar1.Value = 0
                IndexUpdateForm.Refresh()
                IndexUpdateForm.ProgressBar1.Maximum = atable12.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & atable12.Rows.Count
                nRow = 0
                For Each Drow1 As DataRow In atable12.Rows
                    vUpSuccess = False
                    Dim isFoundP As Boolean = False
                    Dim foundRows() As DataRow = Nothing
                    ' Matches on voucher and svoucher against all local pend rows.
                    foundRows = atable1.Select("voucher=" & Drow1("voucher") & " and svoucher=" & Drow1("svoucher") & "")
                    For Each foundRow As DataRow In foundRows
                        isFoundP = True
                    Next
                    If isFoundP = False Then
                        vQt = vQt & "delete from l" & CuInfo.licNo & "_" & compid & "_pend where voucher=" & Drow1("voucher") & " and svoucher=" & Drow1("svoucher") & " ;;del;;"
                    End If
                    ' Deletion batches for pend go without a reply check.
                    If syncMax Mod 100 = 0 And vQt.Length > 0 Then
                        appL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, vQt)
                        vQt = String.Empty : melemnt = String.Empty : syncMax = 0 : vUpSuccess = True
                    End If
                    syncMax = syncMax + 1

                    nRow = nRow + 1
                    IndexUpdateForm.ProgressBar1.Value = nRow
                    IndexUpdateForm.lblCentre.Text = Math.Round((nRow / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & nRow
                    IndexUpdateForm.Refresh()
                Next
                If vUpSuccess = False And vQt.Length > 0 Then
                    appL.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, vQt)
                    vQt = String.Empty : melemnt = String.Empty : syncMax = 0 : vUpSuccess = True
                End If
            Catch ex As Exception
                MsgBox(ex.ToString())
                MessageBox.Show("Deleting OutStanding Failed")
            End Try
        Catch ex As Exception
            MsgBox(ex.ToString())
            MessageBox.Show("OutStanding Export Failed")
        End Try
        ' Both connections are closed only here. The lcon close is wrapped because lcon may never
        ' have opened.
        acon.Close()
        Try
            lcon.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
