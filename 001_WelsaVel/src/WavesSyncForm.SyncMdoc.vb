' Copies the local mdoc table to a server table named from CuInfo.licNo and compid, then deletes
' server rows that no longer exist locally. Rows flagged 'N' are sent as a delete plus an insert
' keyed on frmType, frmHead, frmName and sno. Rows flagged 'Y' get only an insert, and only when
' sync_CheckDataTables returns True. Each row is packed into one delimited string and sent through
' the appLoginSer web service every 100 local rows scanned, with deletes before inserts. Each row
' that is sent is marked 'U' locally, and IndexUpdateForm shows the progress.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms

Partial Public Class WavesSyncForm
    Inherits Form

    ''' <summary>
    ''' conString opens the server database directly, and the module-level connectionString opens
    ''' the local one. The server is only read over OleDb, while all writes to it go through wsup.
    ''' </summary>
    Private Sub sync_Mdoc(conString As String)
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        Dim Query As String = String.Empty
        ''--------------------------Server
        Dim con1 As New OleDbConnection ''server
        Try
            con1 = New OleDbConnection
            con1.ConnectionString = conString
            con1.Open()
        Catch ex As Exception
            ' If the server connection fails, the method returns without a message, and nothing is
            ' read or sent.
            Exit Sub
        End Try
        Dim wsup As New appLoginSer.appLoginSer1
        ''--------------------------Client
        Dim con As New OleDbConnection ''Client
        con.ConnectionString = connectionString
        con.Open()
        Dim recno As Integer = 0
        Dim Flag As Boolean = False
        Dim Qdelete As String = String.Empty
        Dim filedValue As String = String.Empty
        Dim Qinsert As String = String.Empty
        Dim Qupdate As String = String.Empty
        Dim filednames As String = String.Empty
        Dim filedtype As String = String.Empty
        Dim qcom As New OleDbCommand
        qcom.Connection = con
        qcom.CommandText = "select * from mdoc "
        Dim logadp As New OleDbDataAdapter(qcom)
        Dim logTbl As New DataTable
        Try
            logadp.Fill(logTbl)
            ' The Boolean result only decides whether rows already flagged 'Y' are sent again.
            Dim syncCheck As Boolean = sync_CheckDataTables(logTbl, "mdoc", "frmType", con1)
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Sync : Format" & vbCrLf & "File : Formats" & vbCrLf & "Data : " & My.Application.Info.DirectoryPath
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()
            IndexUpdateForm.ProgressBar1.Maximum = logTbl.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & logTbl.Rows.Count
            Dim colCount As Integer = 0
            Dim filedname As String = String.Empty
            Dim filedValue1 As String = String.Empty
            Dim filedtype1 As String = String.Empty
            Dim filedname1 As String = String.Empty
            Dim filedValue11 As String = String.Empty
            Dim filedtype11 As String = String.Empty
            ' Builds three parallel lists once for the insert template. For columns frmType
            ' (String) and sno (Int32), this gives "[frmType],[sno]",
            ' "System.String;c0;System.Int32;c1;" and "@a0,@a1".
            For Each rows1 As DataColumn In logTbl.Columns
                filedname1 = filedname1 & "[" & rows1.ColumnName & "],"
                filedtype11 = filedtype11 & rows1.DataType.ToString & ";c" & colCount & ";"
                filedValue11 = filedValue11 & "@a" & colCount & ","
                colCount = colCount + 1
            Next
            colCount = 0
            ' The trim is guarded because Mid with a length of -1 would throw when the table has
            ' no columns.
            If filedname1.Length > 0 Then
                filedname1 = Mid(filedname1, 1, Len(filedname1) - 1)
                filedValue11 = Mid(filedValue11, 1, Len(filedValue11) - 1)
            End If
            For Each rows As DataRow In logTbl.Rows
                Flag = False
                ' And binds tighter than Or, so this reads as syncs='N' Or (syncs='Y' And
                ' syncCheck). Any other flag, such as 'U', skips the row. The inner test therefore
                ' queues a delete only for 'N' rows.
                If rows("syncs") = "N" Or rows("syncs") = "Y" And syncCheck = True Then
                    If rows("syncs") = "N" Or syncCheck = False Then
                        Try
                            ' Deletes are joined with the ";;del;;" separator and sent as one
                            ' batch before the inserts, so that an 'N' row replaces its old server
                            ' copy rather than duplicating it.
                            Qdelete = Qdelete & "delete from l" & CuInfo.licNo & "_" & compid & "_mdoc where frmType='" & rows("frmType").ToString.Replace("'", "''") & "' and frmHead='" & rows("frmHead").ToString.Replace("'", "''") & "' and frmName='" & rows("frmName").ToString.Replace("'", "''") & "' and sno=" & rows("sno") & " ;;del;;"
                        Catch ex As Exception
                            MsgBox(rows("billname") & " Not Deleted From Server")
                        End Try
                    End If
                    Try
                        Dim iCount1 As Integer = 0
                        ' Each value is followed by ";m<index>;", and null or empty strings become
                        ' nothing. Columns "A", 3 and null give "A;m0;3;m1;;m2;", and then the row
                        ' terminator is added.
                        For Each dc As DataColumn In logTbl.Columns
                            If IsDBNull(rows(dc.ColumnName)) Then
                                filedValue = filedValue & String.Empty & ";m" & iCount1 & ";"
                            ElseIf rows(dc.ColumnName).ToString.Length = 0 And dc.DataType = GetType(System.String) Then
                                filedValue = filedValue & String.Empty & ";m" & iCount1 & ";"
                            ElseIf dc.DataType = GetType(System.DateTime) Then
                                If IsDate(rows(dc.ColumnName)) Then
                                    ' A date value loses its time part and is written as
                                    ' month/day/year without leading zeros.
                                    filedValue = filedValue & Format(rows(dc.ColumnName), "M/d/yyyy") & ";m" & iCount1 & ";"
                                Else
                                    filedValue = filedValue & rows(dc.ColumnName) & ";m" & iCount1 & ";"
                                End If
                            Else
                                filedValue = filedValue & rows(dc.ColumnName) & ";m" & iCount1 & ";"
                            End If
                            iCount1 = iCount1 + 1
                        Next
                        filedValue = filedValue & ";;mdrow;;"
                        qcom = New OleDbCommand
                        qcom.Connection = con
                        ' The row is marked 'U' as soon as it is queued, before its batch reaches
                        ' the server. Because of that, later runs skip it under the test above.
                        qcom.CommandText = "update mdoc set syncs='U' where frmType=? and frmHead=? and frmName=? and sno=?"
                        qcom.Parameters.AddWithValue("@frmType", rows("frmType"))
                        qcom.Parameters.AddWithValue("@frmHead", rows("frmHead"))
                        qcom.Parameters.AddWithValue("@frmName", rows("frmName"))
                        qcom.Parameters.AddWithValue("@sno", rows("sno"))
                        qcom.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox(rows("fmrtype") & " Not Updated to Server")
                    End Try
                End If
                recno = recno + 1
                ' recno counts every scanned row, including skipped ones. It resets only when a
                ' batch is sent, so a batch goes out after each 100 rows if anything is pending.
                If recno Mod 100 = 0 And (Qdelete.Length > 0 Or filedValue.Length > 0 Or Qinsert.Length > 0 Or Qupdate.Length > 0) Then
                    wsup.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, Qdelete)
                    ' The same insert template, built from the column lists, is sent with the type
                    ' list and every packed row. The service is expected to split filedValue on
                    ' ";;mdrow;;".
                    Dim msg As String = wsup.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_mdoc(" & filedname1 & ") Values(" & filedValue11 & ")", filedtype11, filedValue)
                    ' Any reply other than this exact text is shown to the user, but the loop
                    ' carries on.
                    If Trim(msg) <> "Submited Succesfuly!" Then
                        MsgBox(msg)
                    End If
                    Qdelete = String.Empty
                    filedValue = String.Empty
                    Qinsert = String.Empty
                    Qupdate = String.Empty
                    recno = 0
                    ' Flag is reset to False at the start of each row, so after the loop it is
                    ' True only if the last row sent a batch.
                    Flag = True
                End If
                colCount = colCount + 1
                IndexUpdateForm.ProgressBar1.Value = colCount
                ' colCount is reused here as a count of processed rows. For example, 50 of 200
                ' rows shows "25 %". An empty table never enters the loop, so no division by zero
                ' occurs.
                IndexUpdateForm.lblCentre.Text = Math.Round(colCount / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & colCount
                IndexUpdateForm.Refresh()
            Next
            ' Sends what remains after the last full batch of 100.
            If Flag = False And (Qdelete.Length > 0 Or filedValue.Length > 0 Or Qinsert.Length > 0 Or Qupdate.Length > 0) Then
                wsup.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, Qdelete)
                Dim msg As String = wsup.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_mdoc(" & filedname1 & ") Values(" & filedValue11 & ")", filedtype11, filedValue)
                If Trim(msg) <> "Submited Succesfuly!" Then
                    MsgBox(msg)
                End If
                Qdelete = String.Empty
                filedValue = String.Empty
                Qinsert = String.Empty
                Qupdate = String.Empty
                recno = 0
                Flag = True
            End If
            ''-----------------------------Update Deleted Record 
            If con1.State = ConnectionState.Open Then con1.Close()
            con1.Open()
            qcom = New OleDbCommand
            qcom.Connection = con1
            ' Reads the whole server table back to find rows whose key no longer exists in the
            ' local snapshot in logTbl.
            qcom.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_mdoc "
            logadp = New OleDbDataAdapter(qcom)
            Dim servTbl As New DataTable
            Try
                logadp.Fill(servTbl)
                con1.Close()
                For Each rows As DataRow In servTbl.Rows
                    Flag = False
                    Dim aflag As Boolean = False
                    ' The key values are quoted with doubled apostrophes for DataTable.Select. sno
                    ' is left unquoted, so it is compared as a number.
                    For Each dr1 As DataRow In logTbl.Select("frmType='" & rows("frmType").ToString.Replace("'", "''") & "' and frmHead='" & rows("frmHead").ToString.Replace("'", "''") & "' and frmName='" & rows("frmName").ToString.Replace("'", "''") & "' and sno=" & rows("sno"))
                        aflag = True
                    Next
                    If aflag = False Then Qdelete = Qdelete & "delete from l" & CuInfo.licNo & "_" & compid & "_mdoc where frmType='" & rows("frmType").ToString.Replace("'", "''") & "' and frmHead='" & rows("frmHead").ToString.Replace("'", "''") & "' and frmName='" & rows("frmName").ToString.Replace("'", "''") & "' and sno=" & rows("sno") & " ;;del;;"
                    ' recno is not advanced in this loop, so this test gives the same answer for
                    ' every server row. When recno is 0, as it is after any send above, each
                    ' missing row's delete is sent on its own.
                    If recno Mod 100 = 0 And Qdelete.Length > 0 Then
                        wsup.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, Qdelete)
                        Qdelete = String.Empty
                        recno = 0
                        Flag = True
                    End If
                Next
                ' Sends any deletes still pending after the scan.
                If Flag = False And Qdelete.Length > 0 Then
                    wsup.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, Qdelete)
                    Qdelete = String.Empty
                    recno = 0
                    Flag = True
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' Shows any failure in reading or sending the local table, along with the generic
            ' message. A failure while reading the server table back is ignored silently.
            MsgBox(ex.ToString)
            MessageBox.Show("Mdoc Export Failed")
        End Try
        con.Close()
        ' Closing con1 may fail here after earlier errors, and that failure is swallowed.
        Try
            con1.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
