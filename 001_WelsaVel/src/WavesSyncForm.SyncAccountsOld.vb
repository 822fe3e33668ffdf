' Sends rows from several tables in the database at CompanyModule.connectionString to the
' appLoginSer1 service object, then removes copies of rows the source table no longer has, showing
' progress on IndexUpdateForm. Two connections stay open for the whole run. con reads each source
' table and stamps every row it serializes with syncs='U'. conlocal, opened from the conString
' argument, is handed to sync_CheckDataTables and is read to find stale rows. Tables run in a
' fixed order: suppItems, favTask, cartTask, ledgername, supportall, order_Customer, customer.
' Each of the last four follows the same path: check the table, build column and parameter lists,
' queue delete statements in un and row values in vals, flush both every 100 rows and once after
' the loop, then compare the l<licNo>_<compid>_ copy with the source to drop missing keys.
Imports System.Data.OleDb
Partial Public Class WavesSyncForm
    Inherits Form

    ''' <summary>
    ''' Relies on shared state outside this method: CuInfo.licNo and compid build every target table
    ''' name, and SP, SDB, SUI and SUP are passed unchanged to every service call. For example,
    ''' licNo 12 and compid 3 turn ledgername into l12_3_ledgername. Nothing is returned, and every
    ''' failure is reported only through message boxes.
    ''' </summary>
    Private Sub sync_AccountsOld(ByVal conString As String)
        ' The panel is shown and repainted before any connection opens, so the progress display is
        ' visible even if opening conlocal fails straight away.
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()

        Dim user As String = String.Empty

        Dim conlocal As New OleDbConnection

        'Local 
        Try
            conlocal = New OleDbConnection
            conlocal.ConnectionString = conString
            ' If conString cannot be opened, the method shows the exception and leaves before con
            ' is opened. At that point no source row has been read or marked.
            conlocal.Open()

        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try

        Dim cmm As New OleDbCommand
        Dim dtA As New OleDbDataAdapter(cmm)
        Dim dt As New DataTable

        ' con is opened outside any Try, so a failure here goes to the caller rather than to a
        ' message box. It is the only connection used to read source tables and to write the
        ' syncs='U' marks.
        Dim con As New OleDbConnection
        con.ConnectionString = CompanyModule.connectionString
        con.Open()

        ' One service instance carries every upload in this method. Delete batches go through
        ' UploadDataToServer_QueryExecution, and insert batches go through UploadDataToServer.
        Dim obj As New appLoginSer.appLoginSer1

        ' The three eno=0 tables are only passed to sync_CheckDataTables with their key column; no
        ' rows are uploaded and the returned Boolean is discarded. Each table has its own Try, so
        ' a failure on one still lets the next be checked.
        Try
            cmm = New OleDbCommand
            cmm.Connection = con
            cmm.CommandText = "select * from suppItems where eno=0  "
            dtA = New OleDbDataAdapter(cmm)
            dt = New DataTable
            dtA.Fill(dt)
            sync_CheckDataTables(dt, "suppItems", "eno", conlocal)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Try
            cmm = New OleDbCommand
            cmm.Connection = con
            cmm.CommandText = "select * from favTask where eno=0  "
            dtA = New OleDbDataAdapter(cmm)
            dt = New DataTable
            dtA.Fill(dt)
            sync_CheckDataTables(dt, "favTask", "eno", conlocal)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Try
            cmm = New OleDbCommand
            cmm.Connection = con
            cmm.CommandText = "select * from cartTask where eno=0  "
            dtA = New OleDbDataAdapter(cmm)
            dt = New DataTable
            dtA.Fill(dt)
            sync_CheckDataTables(dt, "cartTask", "eno", conlocal)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        ' uploadCode counts rows toward the next 100-row flush. isuploaded records whether the row
        ' just handled triggered a flush. Both are shared by every section below, so a section can
        ' start with a value left by the one before unless it resets it.
        Dim uploadCode As Integer = 0
        Dim isuploaded As Boolean = False

        cmm = New OleDbCommand
        cmm.Connection = con
        cmm.CommandText = "select * from ledgername  "
        dtA = New OleDbDataAdapter(cmm)
        dt = New DataTable
        ' This Try covers the ledgername upload and its stale-row pass. A failure shows "Ledgers
        ' Export Failed" and moves on to supportall.
        Try
            dtA.Fill(dt)
            ' The Boolean returned for ledgername decides below which rows are sent and whether
            ' their old copies are deleted first.
            Dim istablealter As Boolean = sync_CheckDataTables(dt, "ledgername", "id", conlocal)

            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            ' Three fixed-width lines name the sync stage, the file group and the application
            ' folder shown to the user.
            IndexUpdateForm.lblTop.Text = "Sync : Accounts" & vbCrLf & _
            "File : " & "Ledgers" & vbCrLf & _
            "Data : " & My.Application.Info.DirectoryPath

            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()


            ' The bar's maximum is the source row count, so each row moves it by one step. When
            ' there are zero rows the loop never runs and the percentage never divides by zero.
            IndexUpdateForm.ProgressBar1.Maximum = dt.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt.Rows.Count
            Dim cnt As Integer = 0

            Dim fields As String = String.Empty
            Dim dFields As String = String.Empty
            Dim vFields As String = String.Empty
            Dim xFields As String = String.Empty

            ' Builds three strings from the columns in order. For columns id (Int32) and lname
            ' (String): fields becomes "[id],[lname],", dFields becomes
            ' "System.Int32;c0;System.String;c1;", and xFields becomes "@a0,@a1,". The index i
            ' ties the i-th column to "c i" in dFields, "@a i" in xFields and "m i" in the row
            ' values.
            For Each col As DataColumn In dt.Columns
                fields = fields & "[" & col.ColumnName & "],"
                dFields = dFields + col.DataType.ToString + ";" & "c" & cnt & ";"
                xFields = xFields + "@a" & cnt & ","
                cnt = cnt + 1
            Next
            ' cnt is reused from here on as the count of rows processed for the progress bar.
            cnt = 0
            ' Drops only the trailing comma from fields and xFields; dFields keeps its final ";".
            ' The guard skips Mid on an empty string when the table has no columns.
            If fields.Length > 0 Then
                fields = Mid(fields, 1, Len(fields) - 1)
                xFields = Mid(xFields, 1, Len(xFields) - 1)
            End If
            Dim un As String = String.Empty
            Dim vals As String = String.Empty

            Dim cn As String = String.Empty
            Dim val As String = String.Empty

            For Each r As DataRow In dt.Rows
                ' isuploaded is cleared on every row, so after the loop it is True only if the
                ' last row itself triggered a flush.
                isuploaded = False
                ' And binds tighter than Or, so this reads as N, or (Y and istablealter). Rows
                ' marked N are always handled. Rows marked Y are handled only when istablealter is
                ' True. Every other syncs value, including U, is skipped but still counted toward
                ' the batch.
                If SyncsOf(r) = "N" Or SyncsOf(r) = "Y" And istablealter = True Then
                    ' Combined with the outer test: an N row queues a delete of its old copy and
                    ' then an insert. A Y row, which only gets here when istablealter is True,
                    ' gets an insert without a delete.
                    If SyncsOf(r) = "N" Or istablealter = False Then
                        Try
                            ' Each delete ends with ";;del;;" so several can travel in one string.
                            ' QuoteText doubles apostrophes so the id stays a single quoted
                            ' literal.
                            un = un & "delete from l" & CuInfo.licNo & "_" & compid & "_ledgername where id='" & QuoteText(r("id")) & "' " & ";;del;;"

                        Catch ex As Exception
                            MsgBox(r("lname") & " is Not Deleted from Server")
                        End Try
                    End If


                    Try

                        Dim cnt1 As Integer = 0

                        ' Serializes the row in column order, writing each value followed by
                        ' ";m<i>;". A row with id 7, lname Cash and a null third column adds
                        ' "7;m0;Cash;m1;;m2;", and the terminator below then adds ";;mdrow;;".
                        For Each col As DataColumn In dt.Columns
                            ' Nulls and empty strings are both written as nothing before their
                            ' marker, so the two cannot be told apart in vals.
                            If IsDBNull(r(col.ColumnName)) Then
                                vals = vals & String.Empty & ";m" & cnt1 & ";"
                            ElseIf r(col.ColumnName).ToString.Length = 0 And col.DataType Is GetType(String) Then
                                vals = vals & String.Empty & ";m" & cnt1 & ";"
                            ElseIf col.DataType Is GetType(DateTime) Then
                                If IsDate(r(col.ColumnName)) Then
                                    vals = vals + Format(r(col.ColumnName), "M/d/yyyy") + ";m" & cnt1 & ";"
                                Else
                                    vals = vals & r(col.ColumnName) & ";m" & cnt1 & ";"
                                End If


                            Else
                                vals = vals & r(col.ColumnName) & ";m" & cnt1 & ";"
                            End If
                            cnt1 = cnt1 + 1
                        Next

                        ' ";;mdrow;;" closes the row, so vals can hold up to a batch of rows for
                        ' the single insert template built from fields and xFields.
                        vals = vals & ";;mdrow;;"

                        ' The source row is marked U as soon as it is serialized, before its batch
                        ' is sent. OleDb binds ? parameters by position, so the name "@id" is not
                        ' what matches them.
                        cmm = New OleDbCommand
                        cmm.Connection = con
                        cmm.CommandText = "update ledgername set syncs='U' where id=? "
                        cmm.Parameters.AddWithValue("@id", r("id"))
                        cmm.ExecuteNonQuery()


                    Catch ex As Exception
                        ' A failure on one row shows its lname and the loop goes on to the next
                        ' row.
                        MsgBox(r("lname") & " is Not Updated to Server")
                    End Try
                End If
                ' Every row is counted here, even skipped ones, so a flush happens every 100
                ' source rows rather than every 100 sent rows.
                uploadCode = uploadCode + 1
                ' Flushes only when something is queued. A 100-row window where every row was
                ' skipped sends nothing, and the counter starts again from zero.
                If uploadCode Mod 100 = 0 And (un.Length > 0 Or vals.Length > 0) Then
                    ' Deletes are sent before inserts, so an N row's old copy is removed before
                    ' the new one arrives.
                    obj.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, un)

                    ' Sends one parameterized insert template together with the column type list
                    ' and every row queued in vals. The service fills @a0, @a1 and so on from each
                    ' row's values.
                    Dim ret As String = obj.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_ledgername(" & fields & ") Values(" & xFields & ")", dFields, vals)

                    ' Any reply other than this exact text, after trimming, is shown to the user.
                    ' The loop goes on either way and the rows stay marked U.
                    If Trim(ret) <> "Submited Succesfuly!" Then
                        MsgBox(ret)
                    End If
                    ' Clearing both buffers and the counter starts the next batch of 100 from
                    ' empty.
                    un = String.Empty
                    vals = String.Empty
                    uploadCode = 0
                    isuploaded = True
                End If

                cnt = cnt + 1
                IndexUpdateForm.ProgressBar1.Value = cnt
                ' Percentage is rounded by CInt. For example, 37 of 250 gives 14.8, which shows as
                ' "15 %".
                IndexUpdateForm.lblCentre.Text = CInt(cnt / IndexUpdateForm.ProgressBar1.Maximum * 100) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & cnt

                ' Refresh repaints at once, so the labels update while this loop keeps running
                ' without returning to the message loop.
                IndexUpdateForm.Refresh()

            Next
            ' Sends whatever the loop left queued. With 250 rows, flushes happen at rows 100 and
            ' 200 and this call sends rows 201 to 250. With exactly 200 rows, row 200 flushed,
            ' isuploaded is True and this is skipped.
            If isuploaded = False And (un.Length > 0 Or vals.Length > 0) Then
                obj.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, un)

                Dim ret As String = obj.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_ledgername(" & fields & ") Values(" & xFields & ")", dFields, vals)

                If Trim(ret) <> "Submited Succesfuly!" Then
                    MsgBox(ret)
                End If
                un = String.Empty
                vals = String.Empty
                uploadCode = 0
                isuploaded = True
            End If

            un = String.Empty
            vals = String.Empty
            cn = String.Empty
            val = String.Empty

            ' Second pass over ledgername: reads the l<licNo>_<compid>_ledgername table through
            ' conlocal to find ids the source table no longer holds.
            cmm = New OleDbCommand
            cmm.Connection = conlocal
            cmm.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_ledgername  "
            dtA = New OleDbDataAdapter(cmm)
            Dim dtlocal As New DataTable
            Try
                dtA.Fill(dtlocal)
                IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
                IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
                IndexUpdateForm.lblTop.Text = "Sync : Deleting Deleted Accounts" & vbCrLf & _
                "File : " & "Ledgers" & vbCrLf & _
                "Data : " & My.Application.Info.DirectoryPath

                mainform.Refresh()
                IndexUpdateForm.lblCentre.Text = "0 %"
                IndexUpdateForm.ProgressBar1.Value = 0
                IndexUpdateForm.Refresh()


                IndexUpdateForm.ProgressBar1.Maximum = dtlocal.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dtlocal.Rows.Count
                cnt = 0
                For Each r As DataRow In dtlocal.Rows
                    isuploaded = False
                    Dim alterExists As Boolean = False

                    ' dt still holds the source ledgername rows read above, so an empty result
                    ' means this id is gone from the source. The id is quoted and escaped the same
                    ' way as in the delete statements.
                    Dim topServerRecord() As DataRow = dt.Select("id='" & QuoteText(r("id")) & "'")
                    For Each rpw As DataRow In topServerRecord
                        alterExists = True
                    Next
                    ' Only ids with no source match are queued for deletion. Rows that still exist
                    ' are not compared column by column here.
                    If alterExists = False Then
                        un = un & "delete from l" & CuInfo.licNo & "_" & compid & "_ledgername where id='" & QuoteText(r("id")) & "' " & ";;del;;"
                    End If
                    ' Tested before uploadCode is incremented. uploadCode enters this loop at 0,
                    ' so if the first stale id is on the first row it is sent alone at once. After
                    ' that, a batch goes out each time the counter returns to a multiple of 100
                    ' with something queued.
                    If uploadCode Mod 100 = 0 And un.Length > 0 Then
                        obj.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, un)
                        un = String.Empty
                        uploadCode = 0
                        isuploaded = True
                    End If
                    uploadCode = uploadCode + 1

                    cnt = cnt + 1
                    IndexUpdateForm.ProgressBar1.Value = cnt
                    IndexUpdateForm.lblCentre.Text = CInt(cnt / IndexUpdateForm.ProgressBar1.Maximum * 100) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & cnt

                    IndexUpdateForm.Refresh()
                Next

                ' Sends any deletes queued since the last flush. As in the upload loop, isuploaded
                ' only reflects whether the last row flushed.
                If isuploaded = False And un.Length > 0 Then
                    obj.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, un)
                    un = String.Empty
                    uploadCode = 0
                    isuploaded = True
                End If
            Catch ex As Exception
                ' A failure in the stale-row pass is reported separately, so it does not hide a
                ' ledger upload that already finished.
                MsgBox(ex.ToString)
                MessageBox.Show("Deleted Ledgers Deletion Failed")
            End Try


        Catch ex As Exception
            MsgBox(ex.ToString)
            MessageBox.Show("Ledgers Export Failed")
        End Try

        cmm = New OleDbCommand
        cmm.Connection = con
        ' Only support rows whose sgcode is AREA or ROUT, or starts with J6 or J5, are synced.
        ' SubstringCmd provides the substring function name for the source database's SQL dialect.
        cmm.CommandText = "select * from supportall where (sgcode='AREA' or sgcode='ROUT' or " & SubstringCmd & "(sgcode,1,2)='J6' or " & SubstringCmd & "(sgcode,1,2)='J5') "
        dtA = New OleDbDataAdapter(cmm)
        dt = New DataTable

        Try

            dtA.Fill(dt)
            ' supportall rows are keyed by the pair code and sgcode, so both appear in every
            ' delete, mark and lookup below.
            Dim isTableAlter As Boolean = sync_CheckDataTables(dt, "supportAll", "code", conlocal)
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Sync : Accounts" & vbCrLf & _
            "File : " & "Others" & vbCrLf & _
            "Data : " & My.Application.Info.DirectoryPath

            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()


            IndexUpdateForm.ProgressBar1.Maximum = dt.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt.Rows.Count
            Dim cnt As Integer = 0

            Dim fields As String = String.Empty
            Dim dFields As String = String.Empty
            Dim vFields As String = String.Empty
            Dim xFields As String = String.Empty

            ' Here vFields plays the part that fields plays in the other sections. It is the
            ' bracketed column list used in the insert template.
            For Each col As DataColumn In dt.Columns
                vFields = vFields & "[" & col.ColumnName & "],"
                dFields = dFields & col.DataType.ToString + ";" & "c" & cnt & ";"
                xFields = xFields + "@a" & cnt & ","
                cnt = cnt + 1
            Next
            cnt = 0
            If vFields.Length > 0 Then
                vFields = Mid(vFields, 1, Len(vFields) - 1)
                xFields = Mid(xFields, 1, Len(xFields) - 1)
            End If
            Dim un As String = String.Empty
            Dim vals As String = String.Empty
            For Each r As DataRow In dt.Rows
                isuploaded = False

                ' Same selection as the ledger loop: N rows always, Y rows only when isTableAlter
                ' is True. Only N rows queue a delete first.
                If SyncsOf(r) = "N" Or SyncsOf(r) = "Y" And isTableAlter = True Then
                    If SyncsOf(r) = "N" Or isTableAlter = False Then
                        Try
                            ' The delete matches both key parts, because one code can appear under
                            ' several sgcode values.
                            un = un & "delete from l" & CuInfo.licNo & "_" & compid & "_supportall where code='" & QuoteText(r("code")) & "' and sgcode='" & QuoteText(r("sgcode")) & "' " & ";;del;;"

                        Catch ex As Exception
                            MsgBox(r("parnam") & " is Not Deleted from Server")
                        End Try
                    End If


                    Try
                        cmm.CommandText = "insert into l" & CuInfo.licNo & "_" & compid & "_supportall(" & vFields & ") Values(" & xFields & ")"

                        Dim cnt1 As Integer = 0

                        For Each col As DataColumn In dt.Columns
                            If IsDBNull(r(col.ColumnName)) Then
                                vals = vals & String.Empty & ";m" & cnt1 & ";"
                            ElseIf r(col.ColumnName).ToString.Length = 0 And col.DataType Is GetType(String) Then
                                vals = vals & String.Empty & ";m" & cnt1 & ";"
                            ElseIf col.DataType Is GetType(DateTime) Then
                                If IsDate(r(col.ColumnName)) Then
                                    vals = vals + Format(r(col.ColumnName), "M/d/yyyy") + ";m" & cnt1 & ";"

                                Else
                                    vals = vals & r(col.ColumnName) & ";m" & cnt1 & ";"
                                End If

                            Else
                                vals = vals & r(col.ColumnName) & ";m" & cnt1 & ";"
                            End If
                            cnt1 = cnt1 + 1
                        Next

                        vals = vals & ";;mdrow;;"

                        ' Parameters are added in the same order as the ? marks, code then sgcode,
                        ' since OleDb matches them by position.
                        cmm = New OleDbCommand
                        cmm.Connection = con
                        cmm.CommandText = "update supportall set syncs='U' where code=?  and sgcode=? "
                        cmm.Parameters.AddWithValue("@code", r("code"))
                        cmm.Parameters.AddWithValue("@sgcode", r("sgcode"))
                        cmm.ExecuteNonQuery()


                    Catch ex As Exception
                        MsgBox(r("parnam") & " is Not Updated to Server")
                    End Try
                End If
                uploadCode = uploadCode + 1
                ' Unlike the ledger and customer sections, this flush does not check whether
                ' anything is queued. Every 100th row triggers both service calls, even with empty
                ' buffers.
                If uploadCode Mod 100 = 0 Then
                    obj.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, un)

                    Dim ret As String = obj.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_supportAll(" & vFields & ") Values(" & xFields & ")", dFields, vals)
                    If Trim(ret) <> "Submited Succesfuly!" Then
                        MsgBox(ret)
                    End If
                    un = String.Empty
                    vals = String.Empty
                    uploadCode = 0
                    isuploaded = True
                End If

                cnt = cnt + 1
                IndexUpdateForm.ProgressBar1.Value = cnt
                IndexUpdateForm.lblCentre.Text = CInt(cnt / IndexUpdateForm.ProgressBar1.Maximum * 100) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & cnt

                IndexUpdateForm.Refresh()
            Next
            ' Runs whenever the last row did not flush, whether or not un or vals hold anything.
            If isuploaded = False Then
                obj.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, un)

                Dim ret As String = obj.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_supportAll(" & vFields & ") Values(" & xFields & ")", dFields, vals)
                If Trim(ret) <> "Submited Succesfuly!" Then
                    MsgBox(ret)
                End If
                un = String.Empty
                vals = String.Empty
                uploadCode = 0
                isuploaded = True
            End If

            cmm = New OleDbCommand
            cmm.Connection = conlocal
            ' This query spells out substring literally instead of using SubstringCmd, so it
            ' depends on the database behind conlocal accepting that name.
            cmm.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_supportall where (sgcode='AREA' or sgcode='ROUT' or substring(sgcode,1,2)='J6' or substring(sgcode,1,2)='J5')  "
            dtA = New OleDbDataAdapter(cmm)
            Dim dtlocal As New DataTable
            Try
                dtA.Fill(dtlocal)
                IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
                IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
                IndexUpdateForm.lblTop.Text = "Sync : Deleting Deleted Accounts" & vbCrLf & _
                "File : " & "Others" & vbCrLf & _
                "Data : " & My.Application.Info.DirectoryPath

                mainform.Refresh()
                IndexUpdateForm.lblCentre.Text = "0 %"
                IndexUpdateForm.ProgressBar1.Value = 0
                IndexUpdateForm.Refresh()


                IndexUpdateForm.ProgressBar1.Maximum = dtlocal.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dtlocal.Rows.Count
                cnt = 0
                For Each r As DataRow In dtlocal.Rows
                    isuploaded = False
                    Dim alterExists As Boolean = False

                    ' A local row counts as present only when a source row matches both code and
                    ' sgcode.
                    Dim topServerRecord() As DataRow = dt.Select("code='" & QuoteText(r("code")) & "' and sgcode='" & QuoteText(r("sgcode")) & "' ")
                    For Each rpw As DataRow In topServerRecord
                        alterExists = True
                    Next
                    If alterExists = False Then
                        un = un & "delete from l" & CuInfo.licNo & "_" & compid & "_supportall where code='" & QuoteText(r("code")) & "' and sgcode='" & QuoteText(r("sgcode")) & "' ;;del;;"
                    End If
                    ' uploadCode is never incremented in this loop, so the Mod test gives the same
                    ' answer on every row. When the loop is entered with 0, as it is after the
                    ' flushes above, each row calls UploadDataToServer_QueryExecution with
                    ' whatever un holds, which may be empty.
                    If uploadCode Mod 100 = 0 Then
                        obj.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, un)
                        un = String.Empty
                        uploadCode = 0
                        isuploaded = True
                    End If

                    cnt = cnt + 1
                    IndexUpdateForm.ProgressBar1.Value = cnt
                    IndexUpdateForm.lblCentre.Text = CInt(cnt / IndexUpdateForm.ProgressBar1.Maximum * 100) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & cnt

                    IndexUpdateForm.Refresh()
                Next


                ' isuploaded is True whenever the last row flushed, so this runs only when the
                ' loop handled no rows or the last row did not reach a flush.
                If isuploaded = False Then
                    obj.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, un)
                    un = String.Empty
                    uploadCode = 0
                    isuploaded = True
                End If

            Catch ex As Exception
                MsgBox(ex.ToString)
                MessageBox.Show("Ledgers Export Failed")
            End Try


        Catch ex As Exception
            MsgBox(ex.ToString)
            MessageBox.Show("Item Export Failed")
        End Try


        '' Order Dtatils
        cmm = New OleDbCommand
        cmm.Connection = con
        ' The order_Customer Try also contains the whole customer section. An exception from the
        ' order_Customer upload skips customer entirely.
        cmm.CommandText = "select * from order_Customer  "
        dtA = New OleDbDataAdapter(cmm)
        dt = New DataTable
        Try
            dtA.Fill(dt)
            ' isTableUpdate is reused later for customer, where it is overwritten with that
            ' table's result.
            Dim isTableUpdate As Boolean = sync_CheckDataTables(dt, "order_Customer", "id", conlocal)
            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Sync : Accounts" & vbCrLf & _
            "File : " & "Ledgers" & vbCrLf & _
            "Data : " & My.Application.Info.DirectoryPath

            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()
            Dim un As String = String.Empty
            Dim vals As String = String.Empty

            IndexUpdateForm.ProgressBar1.Maximum = dt.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt.Rows.Count
            Dim cnt As Integer = 0

            Dim fields As String = String.Empty
            Dim dFields As String = String.Empty
            Dim vFields As String = String.Empty
            Dim xFields As String = String.Empty

            For Each col As DataColumn In dt.Columns
                fields = fields & "[" & col.ColumnName & "],"
                dFields = dFields + col.DataType.ToString + ";" & "c" & cnt & ";"
                xFields = xFields + "@a" & cnt & ","
                cnt = cnt + 1
            Next
            cnt = 0
            If fields.Length > 0 Then
                fields = Mid(fields, 1, Len(fields) - 1)
                xFields = Mid(xFields, 1, Len(xFields) - 1)
            End If
            ' The counter is reset explicitly here, so the order_Customer batches always start at
            ' 0 regardless of earlier sections.
            uploadCode = 0
            For Each r As DataRow In dt.Rows
                isuploaded = False
                ' Same outer selection as the other sections: N rows always, Y rows only when
                ' isTableUpdate is True.
                If SyncsOf(r) = "N" Or SyncsOf(r) = "Y" And isTableUpdate = True Then
                    ' Unlike the other sections, the inner test ignores syncs. An N row gets a
                    ' delete first only when isTableUpdate is False. When isTableUpdate is True,
                    ' every handled row, N or Y, is only inserted.
                    If isTableUpdate = False Then
                        Try

                            un = un & "delete from l" & CuInfo.licNo & "_" & compid & "_order_Customer where id='" & QuoteText(r("id")) & "' " & ";;del;;"

                        Catch ex As Exception
                            MsgBox(r("lname") & " is Not Deleted from Server")
                        End Try
                    End If


                    Try
                        cmm.CommandText = "insert into l" & CuInfo.licNo & "_" & compid & "_order_Customer(" & fields & ") Values(" & xFields & ")"

                        Dim cnt1 As Integer = 0

                        For Each col As DataColumn In dt.Columns
                            If IsDBNull(r(col.ColumnName)) Then
                                vals = vals & String.Empty & ";m" & cnt1 & ";"
                            ElseIf r(col.ColumnName).ToString.Length = 0 And col.DataType Is GetType(String) Then
                                vals = vals & String.Empty & ";m" & cnt1 & ";"
                            ElseIf col.DataType Is GetType(DateTime) Then
                                If IsDate(r(col.ColumnName)) Then
                                    vals = vals + Format(r(col.ColumnName), "M/d/yyyy") + ";m" & cnt1 & ";"
                                Else
                                    vals = vals & r(col.ColumnName) & ";m" & cnt1 & ";"
                                End If

                            Else
                                vals = vals & r(col.ColumnName) & ";m" & cnt1 & ";"
                            End If
                            cnt1 = cnt1 + 1
                        Next

                        vals = vals & ";;mdrow;;"

                        cmm = New OleDbCommand
                        cmm.Connection = con
                        cmm.CommandText = "update order_Customer set syncs='U' where id=? "
                        cmm.Parameters.AddWithValue("@id", r("id"))
                        cmm.ExecuteNonQuery()

                    Catch ex As Exception
                        MsgBox(r("lname") & " is Not Updated to Server")
                    End Try
                End If
                uploadCode = uploadCode + 1
                ' As in supportall, every 100th row flushes whether or not anything is queued.
                If uploadCode Mod 100 = 0 Then
                    obj.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, un)

                    Dim ret As String = obj.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_order_Customer(" & fields & ") Values(" & xFields & ")", dFields, vals)

                    If Trim(ret) <> "Submited Succesfuly!" Then
                        MsgBox(ret)
                    End If
                    un = String.Empty
                    vals = String.Empty
                    uploadCode = 0
                    isuploaded = True
                End If


                cnt = cnt + 1
                IndexUpdateForm.ProgressBar1.Value = cnt
                IndexUpdateForm.lblCentre.Text = CInt(cnt / IndexUpdateForm.ProgressBar1.Maximum * 100) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & cnt

                IndexUpdateForm.Refresh()
            Next
            ' Runs when the last row did not flush, even if both buffers are empty.
            If isuploaded = False Then
                obj.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, un)

                Dim ret As String = obj.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_order_Customer(" & fields & ") Values(" & xFields & ")", dFields, vals)

                If Trim(ret) <> "Submited Succesfuly!" Then
                    MsgBox(ret)
                End If
                un = String.Empty
                vals = String.Empty
                uploadCode = 0
                isuploaded = True
            End If

            ' The stale-row pass for order_Customer works directly on conlocal instead of going
            ' through the service.
            cmm = New OleDbCommand
            cmm.Connection = conlocal
            cmm.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_order_Customer  "
            dtA = New OleDbDataAdapter(cmm)
            Dim dtlocal As New DataTable
            Try
                dtA.Fill(dtlocal)
                IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
                IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
                IndexUpdateForm.lblTop.Text = "Sync : Deleting Deleted Accounts" & vbCrLf & _
                "File : " & "Ledgers" & vbCrLf & _
                "Data : " & My.Application.Info.DirectoryPath

                mainform.Refresh()
                IndexUpdateForm.lblCentre.Text = "0 %"
                IndexUpdateForm.ProgressBar1.Value = 0
                IndexUpdateForm.Refresh()


                IndexUpdateForm.ProgressBar1.Maximum = dtlocal.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dtlocal.Rows.Count
                cnt = 0
                ' No batching here: each id missing from the source is deleted at once with its
                ' own parameterized command on conlocal.
                For Each r As DataRow In dtlocal.Rows
                    Dim alterExists As Boolean = False

                    ' dt still holds the order_Customer source rows at this point, because the
                    ' customer query below has not yet replaced it.
                    Dim topServerRecord() As DataRow = dt.Select("id='" & QuoteText(r("id")) & "'")
                    For Each rpw As DataRow In topServerRecord
                        alterExists = True
                    Next
                    If alterExists = False Then
                        cmm = New OleDbCommand
                        cmm.Connection = conlocal
                        cmm.CommandText = "delete from l" & CuInfo.licNo & "_" & compid & "_order_Customer where id=? "
                        cmm.Parameters.AddWithValue("@id", r("id"))
                        cmm.ExecuteNonQuery()
                    End If


                    cnt = cnt + 1
                    IndexUpdateForm.ProgressBar1.Value = cnt
                    IndexUpdateForm.lblCentre.Text = CInt(cnt / IndexUpdateForm.ProgressBar1.Maximum * 100) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & cnt

                    IndexUpdateForm.Refresh()
                Next


            Catch ex As Exception
                ' A failure here is reported, but customer sync still runs because it sits after
                ' this inner Try.
                MsgBox(ex.ToString)
                MessageBox.Show("Deleted Ledgers Deletion Failed")
            End Try

            '' Dealers Data

            cmm = New OleDbCommand
            cmm.Connection = con
            ' Customer sync reuses the buffers, counters and isTableUpdate from the order_Customer
            ' section. It resets each one before use.
            cmm.CommandText = "select * from customer  "
            dtA = New OleDbDataAdapter(cmm)
            dt = New DataTable
            Try
                dtA.Fill(dt)
                ' The table name is passed with a trailing space, exactly as given.
                isTableUpdate = sync_CheckDataTables(dt, "customer ", "cid", conlocal)

                IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
                IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
                IndexUpdateForm.lblTop.Text = "Sync : Customer" & vbCrLf & _
                "File : " & "Ledgers" & vbCrLf & _
                "Data : " & My.Application.Info.DirectoryPath

                mainform.Refresh()
                IndexUpdateForm.lblCentre.Text = "0 %"
                IndexUpdateForm.ProgressBar1.Value = 0
                IndexUpdateForm.Refresh()


                IndexUpdateForm.ProgressBar1.Maximum = dt.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt.Rows.Count
                cnt = 0

                ' Column strings are rebuilt for the customer table's own columns, replacing those
                ' left from order_Customer.
                fields = String.Empty
                dFields = String.Empty
                vFields = String.Empty
                xFields = String.Empty

                For Each col As DataColumn In dt.Columns
                    fields = fields & "[" & col.ColumnName & "],"
                    dFields = dFields + col.DataType.ToString + ";" & "c" & cnt & ";"
                    xFields = xFields + "@a" & cnt & ","
                    cnt = cnt + 1
                Next
                cnt = 0
                If fields.Length > 0 Then
                    fields = Mid(fields, 1, Len(fields) - 1)
                    xFields = Mid(xFields, 1, Len(xFields) - 1)
                End If
                un = String.Empty
                vals = String.Empty

                Dim cn As String = String.Empty
                Dim val As String = String.Empty

                For Each r As DataRow In dt.Rows
                    isuploaded = False
                    ' Same selection as ledgername: N rows always, Y rows only when isTableUpdate
                    ' is True. Only N rows queue a delete first.
                    If SyncsOf(r) = "N" Or SyncsOf(r) = "Y" And isTableUpdate = True Then
                        If SyncsOf(r) = "N" Or isTableUpdate = False Then
                            Try

                                ' cid is added without quotes or QuoteText, so it is compared as a
                                ' bare literal in the statement sent to the service.
                                un = un & "delete from l" & CuInfo.licNo & "_" & compid & "_customer where cid='" & r("cid") & "' " & ";;del;;"

                            Catch ex As Exception
                                MsgBox(r("cname") & " is Not Deleted from Server")
                            End Try
                        End If


                        Try

                            Dim cnt1 As Integer = 0

                            For Each col As DataColumn In dt.Columns
                                If IsDBNull(r(col.ColumnName)) Then
                                    vals = vals & String.Empty & ";m" & cnt1 & ";"
                                ElseIf r(col.ColumnName).ToString.Length = 0 And col.DataType Is GetType(String) Then
                                    vals = vals & String.Empty & ";m" & cnt1 & ";"
                                ElseIf col.DataType Is GetType(DateTime) Then
                                    If IsDate(r(col.ColumnName)) Then
                                        vals = vals + Format(r(col.ColumnName), "M/d/yyyy") + ";m" & cnt1 & ";"
                                    Else
                                        vals = vals & r(col.ColumnName) & ";m" & cnt1 & ";"
                                    End If


                                Else
                                    vals = vals & r(col.ColumnName) & ";m" & cnt1 & ";"
                                End If
                                cnt1 = cnt1 + 1
                            Next

                            vals = vals & ";;mdrow;;"

                            cmm = New OleDbCommand
                            cmm.Connection = con
                            ' The source customer row is marked U before its batch is sent,
                            ' matched by cid through a positional parameter.
                            cmm.CommandText = "update customer set syncs='U' where cid=? "
                            cmm.Parameters.AddWithValue("@cid", r("cid"))
                            cmm.ExecuteNonQuery()


                        Catch ex As Exception
                            MsgBox(r("cname") & " is Not Updated to Server")
                        End Try
                    End If
                    uploadCode = uploadCode + 1
                    ' As in ledgername, a flush needs something queued, so windows of skipped rows
                    ' send nothing.
                    If uploadCode Mod 100 = 0 And (un.Length > 0 Or vals.Length > 0) Then
                        obj.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, un)

                        Dim ret As String = obj.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_customer(" & fields & ") Values(" & xFields & ")", dFields, vals)

                        If Trim(ret) <> "Submited Succesfuly!" Then
                            MsgBox(ret)
                        End If
                        un = String.Empty
                        vals = String.Empty
                        uploadCode = 0
                        isuploaded = True
                    End If


                    cnt = cnt + 1
                    IndexUpdateForm.ProgressBar1.Value = cnt
                    IndexUpdateForm.lblCentre.Text = CInt(cnt / IndexUpdateForm.ProgressBar1.Maximum * 100) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & cnt

                    IndexUpdateForm.Refresh()
                Next
                ' Sends the customer rows left over after the last 100-row flush.
                If isuploaded = False And (un.Length > 0 Or vals.Length > 0) Then
                    obj.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, un)

                    Dim ret As String = obj.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_customer(" & fields & ") Values(" & xFields & ")", dFields, vals)

                    If Trim(ret) <> "Submited Succesfuly!" Then
                        MsgBox(ret)
                    End If
                    un = String.Empty
                    vals = String.Empty
                    uploadCode = 0
                    isuploaded = True
                End If

                un = String.Empty
                vals = String.Empty
                cn = String.Empty
                val = String.Empty

                ' Reads the l<licNo>_<compid>_customer copy through conlocal to find customers
                ' that no longer exist in the source.
                cmm = New OleDbCommand
                cmm.Connection = conlocal
                cmm.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_customer  "
                dtA = New OleDbDataAdapter(cmm)
                dtlocal = New DataTable
                Try
                    dtA.Fill(dtlocal)
                    IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
                    IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
                    IndexUpdateForm.lblTop.Text = "Sync : Deleting Deleted Customer" & vbCrLf & _
                    "File : " & "Ledgers" & vbCrLf & _
                    "Data : " & My.Application.Info.DirectoryPath

                    mainform.Refresh()
                    IndexUpdateForm.lblCentre.Text = "0 %"
                    IndexUpdateForm.ProgressBar1.Value = 0
                    IndexUpdateForm.Refresh()


                    IndexUpdateForm.ProgressBar1.Maximum = dtlocal.Rows.Count
                    IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dtlocal.Rows.Count
                    cnt = 0
                    For Each r As DataRow In dtlocal.Rows
                        isuploaded = False
                        Dim alterExists As Boolean = False

                        ' The filter also uses cid unquoted, so it relies on the cid text being a
                        ' valid bare literal in a DataTable expression.
                        Dim topServerRecord() As DataRow = dt.Select("cid=" & r("cid") & "")
                        For Each rpw As DataRow In topServerRecord
                            alterExists = True
                        Next
                        If alterExists = False Then
                            un = un & "delete from l" & CuInfo.licNo & "_" & compid & "_customer where cid=" & r("cid") & " " & ";;del;;"
                        End If
                        ' Like the ledger pass, this is tested before the counter is incremented.
                        ' uploadCode enters at 0 after the final customer flush, so a stale id on
                        ' the first row goes out at once.
                        If uploadCode Mod 100 = 0 And un.Length > 0 Then
                            obj.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, un)
                            un = String.Empty
                            uploadCode = 0
                            isuploaded = True
                        End If
                        uploadCode = uploadCode + 1

                        cnt = cnt + 1
                        IndexUpdateForm.ProgressBar1.Value = cnt
                        IndexUpdateForm.lblCentre.Text = CInt(cnt / IndexUpdateForm.ProgressBar1.Maximum * 100) & " %"
                        IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & cnt

                        IndexUpdateForm.Refresh()
                    Next

                    If isuploaded = False And un.Length > 0 Then
                        obj.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, un)
                        un = String.Empty
                        uploadCode = 0
                        isuploaded = True
                    End If

                Catch ex As Exception
                    ' Failure in the customer stale-row pass is reported on its own, after the
                    ' customer upload has already run.
                    MsgBox(ex.ToString)
                    MessageBox.Show("Deleted Customer Deletion Failed")
                End Try


            Catch ex As Exception
                ' Catches failures in the customer upload and in its setup.
                MsgBox(ex.ToString)
                MessageBox.Show("Ledgers Export Failed")
            End Try

        Catch ex As Exception
            ' Catches failures from the order_Customer upload. Any exception raised here has
            ' already skipped the customer section.
            MsgBox(ex.ToString)
            MessageBox.Show("Ledgers Export Failed")
        End Try


        ' con is closed without a guard, so an error here reaches the caller. The conlocal close
        ' that follows swallows any error.
        con.Close()
        Try
            conlocal.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Converts any value to text and doubles each apostrophe, so O'Neil becomes O''Neil and stays
    ''' one quoted literal. That works both in SQL and in DataTable.Select filters. Convert.ToString
    ''' turns Nothing and DBNull into an empty string.
    ''' </summary>
    Private Shared Function QuoteText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function
End Class
