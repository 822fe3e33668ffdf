' Pushes inventory master rows (mdis) and their detail rows (dis) from the database in
' connectionString to a server through appLoginSer, then removes server-side rows that no longer
' exist locally. In the first pass, each master row due for sync queues a keyed delete statement
' and a packed parameter string, and its detail rows, found with DataTable.Select, are queued the
' same way; batches go out as deletes first, then one parameterised insert. Each sent master row
' is marked syncs='U' in the local mdis table. In the second pass, the l<licNo>_<compid> tables
' read through the connection built from conString are compared with the local tables, and delete
' statements are queued for rows with no local match. Progress for both passes is shown on
' IndexUpdateForm.
Imports System.Data.OleDb
Imports System.IO
Partial Public Class WavesSyncForm
    Inherits Form


    Private Sub sync_Inventory_EntryOLD(conString As String)
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()

        Dim sql As String = String.Empty

        ' Connection built from the conString argument; the mdis and dis checks and the whole
        ' second pass read through it. If opening fails, the exception is ignored and the
        ' connection is passed on unopened.
        Dim ExcelConnection As New OleDbConnection
        Try
            ExcelConnection = New OleDbConnection
            ExcelConnection.ConnectionString = conString
            ExcelConnection.Open()
        Catch ex As Exception

        End Try

        ' The database in connectionString supplies the mdis and dis rows to send, and the syncs
        ' flag is written back to it; it must open, because no Try guards it.
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()


        Dim cmd As New OleDbCommand
        Dim da As New OleDbDataAdapter
        Dim dt As New DataTable

        cmd = New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = "select * from mdis  "
        da = New OleDbDataAdapter(cmd)
        dt = New DataTable

        Dim i = 0

        Try
            ' dt holds every local master row and dt2 every local detail row; both are reused in
            ' the second pass to decide which remote rows still exist.
            da.Fill(dt)

            cmd = New OleDbCommand
            cmd.Connection = con
            cmd.CommandText = "select * from dis "
            da = New OleDbDataAdapter(cmd)
            Dim dt2 As New DataTable

            da.Fill(dt2)

            Dim create As Boolean = False
            ' Only the results for mdis and dis are kept; create decides whether master rows
            ' already marked Y are resent, and create2 decides whether detail deletes are queued.
            create = sync_CheckDataTables(dt, "mdis", "voucher", ExcelConnection)
            sync_CheckDataTables(dt, "ordermdis", "voucher", ExcelConnection)

            Dim create2 As Boolean = False
            create2 = sync_CheckDataTables(dt2, "dis", "voucher", ExcelConnection)
            sync_CheckDataTables(dt2, "orderdis", "voucher", ExcelConnection)


            IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
            IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
            IndexUpdateForm.lblTop.Text = "Sync : Inventory" & vbCrLf & "File : Transaction" & vbCrLf & "Data : " & My.Application.Info.DirectoryPath

            Dim appLoginSer As New appLoginSer.appLoginSer1
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()
            ' The bar counts master rows only, so detail rows never move it.
            IndexUpdateForm.ProgressBar1.Maximum = dt.Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt.Rows.Count

            Dim icount = 0

            Dim insertQrystr As String = String.Empty
            Dim upadateQrystr As String = String.Empty
            Dim colstr As String = String.Empty
            ' Builds three parallel lists from dt's columns. With columns voucher (Int32) and
            ' account (String), this gives "[voucher],[account]", "@a0,@a1" and
            ' "System.Int32;c0;System.String;c1;", so the column names, placeholders and type
            ' descriptors line up by position with the values packed later.
            For Each col As DataColumn In dt.Columns
                insertQrystr += "[" + col.ColumnName + "],"
                colstr += col.DataType.ToString + ";c" + icount.ToString + ";"
                upadateQrystr += "@a" + icount.ToString + ","
                icount += 1
            Next
            icount = 0
            If insertQrystr.Length > 0 Then
                ' Drops the trailing comma; an empty table leaves all three strings empty.
                insertQrystr = Mid(insertQrystr, 1, Len(insertQrystr) - 1)
                upadateQrystr = Mid(upadateQrystr, 1, Len(upadateQrystr) - 1)
            End If

            Dim insertQrystr2 As String = String.Empty
            Dim upadateQrystr2 As String = String.Empty
            Dim colstr2 As String = String.Empty
            ' icount was reset, so the detail placeholders and type tags also start at @a0 and c0.
            For Each col As DataColumn In dt2.Columns
                insertQrystr2 += "[" + col.ColumnName + "],"
                colstr2 += col.DataType.ToString + ";c" + icount.ToString + ";"
                upadateQrystr2 += "@a" + icount.ToString + ","
                icount += 1
            Next
            icount = 0
            If insertQrystr2.Length > 0 Then
                insertQrystr2 = Mid(insertQrystr2, 1, Len(insertQrystr2) - 1)
                upadateQrystr2 = Mid(upadateQrystr2, 1, Len(upadateQrystr2) - 1)
            End If


            Dim si As Integer = 0
            Dim si2 As Integer = 0
            Dim isSubmit As Boolean = False
            Dim isSubmit2 As Boolean = False
            Dim sqlcmd As String = String.Empty
            Dim sqlcmd2 As String = String.Empty
            Dim sqlparameter As String = String.Empty
            Dim sqlparameter2 As String = String.Empty
            ' sqlcmd and sqlparameter keep growing across rows until a batch is sent; si counts
            ' master rows since the last send.
            For Each Row As DataRow In dt.Rows
                isSubmit = False

                ' Rows marked N are always sent. Rows marked Y are resent only when create is
                ' True. Any other syncs value skips the row, although the batch check and progress
                ' below still run for it.
                If (Row.Item("syncs") = "N") Or (Row.Item("syncs") = "Y" And create = True) Then
                    ' Taken with the outer test, a delete is queued only for N rows: a Y row gets
                    ' here only when create is True, which fails this test.
                    If (Row.Item("syncs") = "N") Or (create = False) Then
                        Try
                            'Fill cmd with delete statement
                            sqlcmd += "delete from l" & CuInfo.licNo & "_" & compid & "_mdis where voucher=" & Row.Item("voucher") & " and account='" & Row.Item("account").ToString.Replace("'", "''") & "' "

                            If Row.Item("account") = "Y" Then
                                sqlcmd += " and vcn='" & Row.Item("vcn").ToString.Replace("'", "''") & "' "
                            ElseIf Row.Item("account") = "N" Or Row.Item("account") = "C" Then
                                sqlcmd += " and challan='" & Row.Item("challan").ToString.Replace("'", "''") & "' "
                            End If

                            ' Marker appended after each delete, so one string carries the whole
                            ' batch of statements.
                            sqlcmd += ";;del;;"
                        Catch ex As Exception
                            MsgBox(Row.Item("vcn") & Row.Item("challan") & " is Not Deleted to Server")
                        End Try
                    End If

                    Try

                        Dim tci = 0
                        ' Packs one value per column followed by ";m<index>;". Nulls and empty
                        ' strings become empty values, and valid dates are formatted M/d/yyyy. A
                        ' row with voucher 5 and a null account gives "5;m0;;m1;", then
                        ' ";;mdrow;;" ends the row.
                        For Each dc As DataColumn In dt.Columns
                            If IsDBNull(Row.Item(dc.ColumnName)) Then
                                sqlparameter += String.Empty & ";m" & tci & ";"
                            ElseIf Row.Item(dc.ColumnName).ToString.Length = 0 And dc.DataType Is GetType(System.String) Then
                                sqlparameter += String.Empty & ";m" & tci & ";"
                            ElseIf dc.DataType Is GetType(System.DateTime) Then
                                If IsDate(Row.Item(dc.ColumnName)) Then
                                    sqlparameter += Format(Row.Item(dc.ColumnName), "M/d/yyyy") & ";m" & tci & ";"
                                Else
                                    sqlparameter += Row.Item(dc.ColumnName) & ";m" & tci & ";"
                                End If
                            Else : sqlparameter += Row.Item(dc.ColumnName) & ";m" & tci & ";"
                            End If

                            tci += 1
                        Next
                        tci = 0
                        sqlparameter += ";;mdrow;;"

                        cmd = New OleDbCommand
                        cmd.Connection = con
                        ' Uses the same voucher, account and vcn or challan key as the delete. The
                        ' mark is written locally as soon as the row is packed, before the batch
                        ' that holds it is sent.
                        cmd.CommandText = "update mdis set syncs='U' where voucher=? and account=? "
                        cmd.Parameters.AddWithValue("@voucher", Row.Item("voucher"))
                        cmd.Parameters.AddWithValue("@account", Row.Item("account"))

                        If Row.Item("account") = "Y" Then
                            cmd.CommandText += " and vcn=? "
                            cmd.Parameters.AddWithValue("@vcn", Row.Item("vcn"))
                        ElseIf Row.Item("account") = "N" Or Row.Item("account") = "C" Then
                            cmd.CommandText += " and challan=? "
                            cmd.Parameters.AddWithValue("@challan", Row.Item("challan"))
                        End If

                        cmd.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox(Row.Item("vcn") & Row.Item("challan") & " is Not Updated to Server")
                    End Try

                    ' Selects the detail rows for this master. For N or C accounts, the master's
                    ' challan value is matched against the detail table's vcn column.
                    Dim findCmd As String = "voucher=" & Row.Item("voucher") & "  "
                    If Row.Item("account") = "Y" Then
                        findCmd += " and vcn='" & Row.Item("vcn").ToString.Replace("'", "''") & "' "
                    ElseIf Row.Item("account") = "N" Or Row.Item("account") = "C" Then
                        findCmd += " and vcn='" & Row.Item("challan").ToString.Replace("'", "''") & "' "
                    End If
                    Dim rows As DataRow() = dt2.Select(findCmd)
                    For Each Row2 As DataRow In rows
                        isSubmit2 = False

                        ' Detail deletes are keyed on voucher and misc1 only, so every server
                        ' detail row sharing those two values goes.
                        If create2 = False Then
                            'Fill cmd with delete statement
                            Try
                                sqlcmd2 += "delete from l" & CuInfo.licNo & "_" & compid & "_dis where voucher=" & Row2.Item("voucher") & " and misc1=" & Row2.Item("misc1") & ";;del;;"
                            Catch ex As Exception
                                MsgBox(Row2.Item("vcn") & " is Not Deleted to Server")
                            End Try
                        End If


                        Try
                            ' Same packing rules as the master rows; every matched detail row is
                            ' queued for insert whether or not a delete was queued.
                            Dim tci = 0
                            For Each dc As DataColumn In dt2.Columns
                                If IsDBNull(Row2.Item(dc.ColumnName)) Then
                                    sqlparameter2 += String.Empty & ";m" & tci & ";"
                                ElseIf Row2.Item(dc.ColumnName).ToString.Length = 0 And dc.DataType Is GetType(System.String) Then
                                    sqlparameter2 += String.Empty & ";m" & tci & ";"
                                ElseIf dc.DataType Is GetType(System.DateTime) Then
                                    If IsDate(Row2.Item(dc.ColumnName)) Then
                                        sqlparameter2 += Format(Row2.Item(dc.ColumnName), "M/d/yyyy") & ";m" & tci & ";"
                                    Else
                                        sqlparameter2 += Row2.Item(dc.ColumnName) & ";m" & tci & ";"
                                    End If
                                Else : sqlparameter2 += Row2.Item(dc.ColumnName) & ";m" & tci & ";"
                                End If
                                tci += 1
                            Next
                            tci = 0

                            sqlparameter2 += ";;mdrow;;"

                        Catch ex As Exception
                            MsgBox(Row2.Item("vcn") & " is Not Updated to Server")
                        End Try

                        si2 += 1
                    Next
                End If

                ' si starts at 0, so the first row's batch is sent at once. After the reset, si is
                ' 1 on the next row and reaches 100 again a hundred rows later, so later sends
                ' come every 100 master rows.
                If si Mod 100 = 0 And (sqlcmd.Length > 0 Or sqlparameter.Length > 0) Then
                    ' Deletes are sent before the insert, so a changed row's old server copy is
                    ' removed before the new one is added.
                    Dim strVal = appLoginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, sqlcmd)

                    Dim reter = appLoginSer.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_mdis" & "(" & insertQrystr & ")" & " Values(" & upadateQrystr & ")", colstr, sqlparameter)
                    ' Any reply other than this exact success text is shown to the user; the loop
                    ' carries on either way.
                    If Trim(reter) <> "Submited Succesfuly!" Then
                        MsgBox(reter)
                    End If

                    sqlcmd = String.Empty
                    sqlparameter = String.Empty
                    si = 0
                    isSubmit = True
                End If
                si += 1


                ' si2 counts detail rows but is tested only once per master row, so one batch can
                ' hold more than 100 detail rows.
                If si2 >= 100 And (sqlcmd2.Length > 0 Or sqlparameter2.Length > 0) Then
                    Dim strVal2 = appLoginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, sqlcmd2)

                    Dim reter2 = appLoginSer.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_dis" & "(" & insertQrystr2 & ")" & " Values(" & upadateQrystr2 & ")", colstr2, sqlparameter2)
                    If Trim(reter2) <> "Submited Succesfuly!" Then
                        MsgBox(reter2)
                    End If

                    sqlcmd2 = String.Empty
                    sqlparameter2 = String.Empty
                    si2 = 0
                    isSubmit2 = True
                End If


                i += 1
                IndexUpdateForm.ProgressBar1.Value = i
                IndexUpdateForm.lblCentre.Text = Math.Round((i / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & i
                IndexUpdateForm.Refresh()
            Next

            ' Sends whatever is left after the loop. isSubmit is reset at the start of each row,
            ' so a leftover batch is sent unless the last row itself triggered a send.
            If isSubmit = False And (sqlcmd.Length > 0 Or sqlparameter.Length > 0) Then
                Dim strVal = appLoginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, sqlcmd)

                Dim reter = appLoginSer.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_mdis" & "(" & insertQrystr & ")" & " Values(" & upadateQrystr & ")", colstr, sqlparameter)
                If Trim(reter) <> "Submited Succesfuly!" Then
                    MsgBox(reter)
                End If

                sqlcmd = String.Empty
                sqlparameter = String.Empty
                si = 0
                isSubmit = True

            End If

            ' Final send for the detail buffers, with the same rules as the master send above.
            If isSubmit2 = False And (sqlcmd2.Length > 0 Or sqlparameter2.Length > 0) Then
                Dim strVal2 = appLoginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, sqlcmd2)

                Dim reter2 = appLoginSer.UploadDataToServer(SP, SDB, SUI, SUP, CuInfo.licNo, compid, "insert into l" & CuInfo.licNo & "_" & compid & "_dis" & "(" & insertQrystr2 & ")" & " Values(" & upadateQrystr2 & ")", colstr2, sqlparameter2)
                If Trim(reter2) <> "Submited Succesfuly!" Then
                    MsgBox(reter2)
                End If

                sqlcmd2 = String.Empty
                sqlparameter2 = String.Empty
                si2 = 0
                isSubmit2 = True
            End If



            '*********************Delete deleted
            sqlcmd = String.Empty
            sqlparameter = String.Empty
            sqlcmd2 = String.Empty
            sqlparameter2 = String.Empty

            ' The second pass reads the l<licNo>_<compid> tables through the conString connection;
            ' a failure here is caught by the inner handler and does not undo the first pass.
            cmd = New OleDbCommand
            cmd.Connection = ExcelConnection
            cmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_mdis  "
            da = New OleDbDataAdapter(cmd)
            Dim dt3 As New DataTable

            Try
                da.Fill(dt3)

                cmd = New OleDbCommand
                cmd.Connection = ExcelConnection
                cmd.CommandText = "select * from l" & CuInfo.licNo & "_" & compid & "_dis "
                da = New OleDbDataAdapter(cmd)
                Dim dt4 As New DataTable

                da.Fill(dt4)

                IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
                IndexUpdateForm.lblTop.Font = New Font("Courier New", 14, FontStyle.Regular)
                IndexUpdateForm.lblTop.Text = "Sync : Deleting Deleted Inventory" & vbCrLf & "File : Transaction" & vbCrLf & "Data : " & My.Application.Info.DirectoryPath

                mainform.Refresh()
                IndexUpdateForm.lblCentre.Text = "0 %"
                IndexUpdateForm.ProgressBar1.Value = 0
                IndexUpdateForm.Refresh()
                ' The bar is restarted against the remote master row count.
                IndexUpdateForm.ProgressBar1.Maximum = dt3.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt3.Rows.Count

                Dim i3 = 0, si3 = 0
                For Each Row3 As DataRow In dt3.Rows

                    isSubmit = False

                    ' i, declared Integer, is reused as a found flag: True is stored as -1 and
                    ' False as 0, and the i = False test still tells them apart.
                    i = False
                    ' A remote master row counts as still present if any local mdis row has the
                    ' same voucher and account; vcn and challan are not compared here.
                    Dim rows As DataRow() = dt.Select("voucher=" & Row3.Item("voucher") & " and account='" & Row3.Item("account").ToString.Replace("'", "''") & "' ")
                    For Each Row As DataRow In rows
                        i = True
                        Exit For
                    Next

                    If i = False Then

                        'Fill cmd with delete statement
                        sqlcmd += "delete from l" & CuInfo.licNo & "_" & compid & "_mdis where voucher=" & Row3.Item("voucher") & " and account='" & Row3.Item("account").ToString.Replace("'", "''") & "' "

                        ' The delete itself narrows on vcn or challan, using the same account rule
                        ' as the first pass.
                        If Row3.Item("account") = "Y" Then
                            sqlcmd += " and vcn='" & Row3.Item("vcn").ToString.Replace("'", "''") & "' "
                        ElseIf Row3.Item("account") = "N" Or Row3.Item("account") = "C" Then
                            sqlcmd += " and challan='" & Row3.Item("challan").ToString.Replace("'", "''") & "' "
                        End If

                        sqlcmd += ";;del;;"

                    End If

                    Dim findcd As String = "voucher=" & Row3.Item("voucher") & "  "
                    If Row3.Item("account") = "Y" Then
                        findcd += " and vcn='" & Row3.Item("vcn").ToString.Replace("'", "''") & "' "
                    ElseIf Row3.Item("account") = "N" Or Row3.Item("account") = "C" Then
                        findcd += " and vcn='" & Row3.Item("challan").ToString.Replace("'", "''") & "' "
                    End If

                    ' Walks the remote detail rows of this master even when the master itself
                    ' still exists, so details removed locally are also caught.
                    Dim rows2 As DataRow() = dt4.Select(findcd)
                    For Each Row4 As DataRow In rows2
                        i = False

                        ' A remote detail row counts as present only if a local dis row matches
                        ' voucher, misc1 and code, but the queued delete is keyed on voucher and
                        ' misc1 alone.
                        Dim rows3 As DataRow() = dt2.Select("voucher=" & Row4.Item("voucher") & " and misc1=" & Row4.Item("misc1") & " and code=" & Row4.Item("code"))
                        For Each Row5 As DataRow In rows3
                            i = True
                            Exit For
                        Next

                        If i = False Then
                            'Fill cmd with delete statement
                            sqlcmd2 += "delete from l" & CuInfo.licNo & "_" & compid & "_dis where voucher=" & Row4.Item("voucher") & " and misc1=" & Row4.Item("misc1") & ";;del;;"
                        End If

                    Next

                    ' Same timing as the first pass: the first row sends at once, then every 50
                    ' master rows. Both delete buffers are sent together, and no replies are
                    ' checked.
                    If si3 Mod 50 = 0 And (sqlcmd.Length > 0 Or sqlcmd2.Length > 0) Then
                        Dim strVal = appLoginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, sqlcmd)
                        Dim strVal2 = appLoginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, sqlcmd2)
                        sqlcmd = String.Empty
                        sqlcmd2 = String.Empty
                        si3 = 0
                        isSubmit = True
                    End If
                    si3 += 1

                    i3 += 1
                    IndexUpdateForm.ProgressBar1.Value = i3
                    IndexUpdateForm.lblCentre.Text = Math.Round((i3 / IndexUpdateForm.ProgressBar1.Maximum) * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & i3
                    IndexUpdateForm.Refresh()

                Next

                ' Sends deletes still queued when the loop ends.
                If isSubmit = False And (sqlcmd.Length > 0 Or sqlcmd2.Length > 0) Then
                    Dim strVal = appLoginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, sqlcmd)
                    Dim strVal2 = appLoginSer.UploadDataToServer_QueryExecution(SP, SDB, SUI, SUP, CuInfo.licNo, compid, sqlcmd2)
                    sqlcmd = String.Empty
                    sqlcmd2 = String.Empty
                    si3 = 0
                    isSubmit = True
                End If

            Catch ex As Exception
                ' The full exception text is shown, then a short failure notice, for the deletion
                ' pass only.
                MsgBox(ex.ToString)
                MessageBox.Show("Inventory Deletion Failed")
            End Try

        Catch ex As Exception
            ' Catches failures from the first pass, and from the second pass's handlers; the local
            ' connection is still closed below.
            MsgBox(ex.ToString)
            MessageBox.Show("Inventory Export Failed")
        End Try
        con.Close()
        Try
            ' Closing is guarded because this connection may never have opened.
            ExcelConnection.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
