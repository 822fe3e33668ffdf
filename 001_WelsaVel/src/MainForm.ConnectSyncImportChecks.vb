' Downloads the day's compressed sync database for the configured company folder and branch,
' unpacks it, opens a temporary copy and hands its party and item lists to MapPartyForm for
' mapping. Connect_Sync_CheckLedger and Connect_Sync_CheckItem each resolve one imported record
' against the local database reached through connectionString. They try a saved mapping first,
' then a name match, and otherwise insert a new record under a freshly allocated code.
' CreateTable_UPdateData copies a DataTable into an OleDb database, optionally creating the table
' first, and Mark_UnSync clears transfer markers on records in a date range. The check methods and
' Mark_UnSync open their own local connection and close it in a Finally block, while the import
' connection is owned by the caller.
Imports System.Data 'for all datatable related transaction its,must
Imports System.Data.OleDb 'for all database relared its must
Imports MaterialSkin
Imports System.Net.Mail
Imports System.Management
Imports System.IO.Compression
Imports Microsoft.AspNetCore.SignalR.Client
Imports Newtonsoft.Json

Partial Friend Class mainform
    Inherits System.Windows.Forms.Form

#Region "Top Menu "

#Region "Sync"


    ''' <summary>
    ''' Copies every row of dt into tbName over cn. When ctab is False it first issues CREATE TABLE,
    ''' so calling it with False for a table that already exists makes the create fail, and the
    ''' outer Catch shows tbName and the error without inserting anything. Columns named TEMPID, in
    ''' any letter case, are skipped both in the schema and in the inserts.
    ''' </summary>
    Public Sub CreateTable_UPdateData(cn As OleDbConnection, dt As DataTable, tbName As String, Optional ctab As Boolean = False)
        Try
            Dim strColumns As String = String.Empty
            Dim strColType As String = String.Empty
            Dim strPara As String = String.Empty

            ' One pass builds three parallel comma lists: bracketed names, one ? per column, and
            ' column definitions. For example, columns TempId, Name (String) and Qty (Int32) give
            ' "[Name],[Qty],", "?,?," and " [Name] text(250), [Qty] Double,".
            For Each col As DataColumn In dt.Columns
                If UCase(col.ColumnName) <> "TEMPID" Then
                    strColumns &= "[" & col.ColumnName & "],"
                    strPara &= "?,"
                    'CREATE COLUMN TYPE
                    If col.DataType.Name = "String" Then
                        ' Strings become text(250), and any type not listed below falls back to
                        ' the same text(250) definition.
                        strColType = strColType & " [" & col.ColumnName & "] text(250),"
                    ElseIf col.DataType.Name = "DateTime" Then
                        strColType = strColType & " [" & col.ColumnName & "] Date,"
                    ElseIf col.DataType.Name = "Double" Then
                        strColType = strColType & " [" & col.ColumnName & "] Double,"
                    ElseIf col.DataType.Name = "Int32" Then
                        ' Int32 columns are created as Double, matching the Double parameter type
                        ' used for them in the insert.
                        strColType = strColType & " [" & col.ColumnName & "] Double,"
                    ElseIf col.DataType.Name = "Counter" Then
                        strColType = strColType & " [" & col.ColumnName & "] counter,"
                    Else
                        strColType = strColType & " [" & col.ColumnName & "] text(250),"
                    End If
                End If
            Next
            ' Drops the trailing comma. If TEMPID is the only column, the lists stay empty and the
            ' generated statements fail inside the Try.
            If strColumns.Length > 0 Then
                strColumns = Mid(strColumns, 1, Len(strColumns) - 1)
            End If
            If strPara.Length > 0 Then
                strPara = Mid(strPara, 1, Len(strPara) - 1)
            End If

            If strColType.Length > 0 Then
                strColType = Mid(strColType, 1, Len(strColType) - 1)
            End If


            Dim cm As New OleDbCommand
            If ctab = False Then
                cm = New OleDbCommand
                cm.Connection = cn
                cm.CommandText = "create table " & tbName & "(" & strColType & ")"
                cm.ExecuteNonQuery()
            End If


            ' Each row gets its own command and Try, so a failing row shows a message box and the
            ' loop goes on with the next row, which can leave a partial copy.
            For Each dr As DataRow In dt.Rows

                Try

                    cm = New OleDbCommand
                    cm.Connection = cn
                    cm.CommandText = "insert into " & tbName & "(" & strColumns & ") Values(" & strPara & ")"
                    ' Parameters are added in the same column order, skipping TEMPID the same way,
                    ' because OleDb binds ? placeholders by position, not by the names given here.
                    For Each col As DataColumn In dt.Columns
                        If UCase(col.ColumnName) <> "TEMPID" Then

                            If col.DataType Is GetType(String) Then
                                ' Appending "" turns DBNull into an empty string, so null text is
                                ' stored as empty text.
                                cm.Parameters.AddWithValue("@" & col.ColumnName, dr.Item(col.ColumnName) & "")
                            ElseIf col.DataType Is GetType(Double) Then
                                cm.Parameters.Add((col.ColumnName), OleDbType.Double)
                                ' Val reads the leading number from the text form, so a null or
                                ' non-numeric value is stored as 0.
                                cm.Parameters((col.ColumnName)).Value = Val(dr.Item(col.ColumnName) & "")
                            ElseIf col.DataType Is GetType(Integer) Then
                                cm.Parameters.Add((col.ColumnName), OleDbType.Double)
                                cm.Parameters((col.ColumnName)).Value = Val(dr.Item(col.ColumnName) & "")
                            ElseIf col.DataType Is GetType(Date) Then
                                cm.Parameters.Add((col.ColumnName), OleDbType.Date)
                                ' Unlike the other branches, dates keep DBNull as a real null
                                ' instead of converting it.
                                If IsDBNull(dr.Item(col.ColumnName)) = False Then
                                    cm.Parameters((col.ColumnName)).Value = Convert.ToDateTime(dr.Item(col.ColumnName))
                                Else
                                    cm.Parameters((col.ColumnName)).Value = DBNull.Value
                                End If
                            Else
                                ' Any remaining type is sent as character data through its string
                                ' form.
                                cm.Parameters.Add((col.ColumnName), OleDbType.Char)
                                cm.Parameters((col.ColumnName)).Value = dr.Item(col.ColumnName) & ""
                            End If
                        End If
                    Next

                    cm.ExecuteNonQuery()

                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
            Next
        Catch ex As Exception
            MsgBox(tbName & vbNewLine & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fetches today's file for compfoldersync and compbranchsync, named with the date as
    ''' dd_MM_yyyy. It decompresses the file beside the download, opens a copy of it, and leaves the
    ''' main form disabled while MapPartyForm takes over with the open import connection.
    ''' </summary>
    Public Sub Connect_Sync_Import_Mapping_Ledger()

        Dim x As New Random
        ' Each pass picks a new random temp name. A failed download or decompression ends the
        ' method, and the caller reports it.
        Do
            filenm = My.Application.Info.DirectoryPath & "\temp\waves" & x.Next() & ".wvs.gz"
            Try
                If System.IO.File.Exists(filenm) Then
                    System.IO.File.Delete(filenm)
                End If
                My.Computer.Network.DownloadFile("https://sync.example/" & compfoldersync & "/" & compbranchsync & Format(Date.Today.Date, "dd_MM_yyyy") & ".wvs.gz", filenm)

                Try
                    Dim fileToDecompress As IO.FileInfo = New IO.FileInfo(filenm)

                    ' Get the stream of the source file.
                    Using originalFileStream As IO.FileStream = fileToDecompress.OpenRead()
                        ' Get original file name
                        Dim currentFileName As String = fileToDecompress.FullName

                        ' Create the decompressed file stream.
                        Using decompressedFileStream As IO.FileStream = IO.File.Create(currentFileName.Remove(currentFileName.Length - fileToDecompress.Extension.Length))
                            ' Decompress the file.
                            Using decompressionStream As IO.Compression.GZipStream = New IO.Compression.GZipStream(originalFileStream, IO.Compression.CompressionMode.Decompress)
                                ' A failed decompression ends the method before the import.
                                decompressionStream.CopyTo(decompressedFileStream)
                            End Using
                        End Using
                    End Using
                Catch ex As Exception
                    Throw
                End Try

                ' Both Catch blocks rethrow, so the loop body runs once and ends either here or by
                ' leaving the method.
                Exit Do
            Catch ex As Exception
                Throw
            End Try
        Loop


        Dim fn As String = Replace(filenm, ".gz", "")

        ' The connection opens this separately named .mdb copy rather than the decompressed file
        ' itself.
        Dim tmpFn As String = My.Application.Info.DirectoryPath & "\Temp\tmp" & x.Next() & ".mdb"

        Dim db As OleDbConnection = Nothing
        If fn.ToString.Length > 0 Then
            Try
                ' The main form stays disabled from here on. This method re-enables it on no path,
                ' and the wait display is shown while the copy and the queries run.
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                pleasewaitform.lblMsg1.Text = "Importing Data"

                WaitShadow.ShadoAlign(pleasewaitform)
                pleasewaitform.Show()
                Me.Refresh()
                pleasewaitform.Refresh()
                ' Late-bound COM object; copyfile copies the decompressed file fn to tmpFn.
                FileSystemObject = CreateObject("Scripting.FileSystemObject")
                FileSystemObject.copyfile(fn, tmpFn)

                db = New OleDbConnection
                ' Opens the temporary copy through the Jet 4.0 OLE DB provider.
                db.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & tmpFn & ";Persist Security Info=False;"
                db.Open()

                ' Create a command from a statement.
                Dim com As OleDbCommand = New OleDbCommand()
                com.Connection = db
                ' Party list sorted by name, leaving out rows whose ordno starts with J5, J6, D12
                ' or D11. The aliases customer_name, address and city are the column names
                ' Load_DGV_Order receives.
                com.CommandText = "select lname as customer_name,add1 as address,city as city from templed where (mid(ordno,1,2)<>'J5' AND mid(ordno,1,2)<>'J6' AND mid(ordno,1,3)<>'D12' AND mid(ordno,1,3)<>'D11') order by lname"
                Dim ldAdpt As New OleDbDataAdapter(com)
                Dim tb As New DataTable
                ldAdpt.Fill(tb)

                com = New OleDbCommand
                com.Connection = db
                ' Item list aliased to item_name (billname) and item_code (name), sorted by
                ' billname.
                com.CommandText = "select billname as item_name,name as item_code from tempitem order by billname"
                Dim itemAdp As New OleDbDataAdapter(com)
                Dim tbItem As New DataTable
                itemAdp.Fill(tbItem)


                ' The wait display is closed before the mapping form appears. On an exception
                ' above this point, the Catch closes db and rethrows instead.
                WaitShadow.Close()
                pleasewaitform.Close()


                Me.Enabled = False
                MapPartyForm.meLoadAs = Me.Name & "waves_sync"
                MapPartyForm.meLoadFor = "waves_sync"
                ' The open connection is handed over and not closed in this method, so it stays
                ' open for the mapping form.
                MapPartyForm.myImportConn = db
                MapPartyForm.Show()


                ' The item table is set after Show and before Load_DGV_Order fills the grid with
                ' the party table.
                MapPartyForm.myItemTable = tbItem

                MapPartyForm.Load_DGV_Order(tb)
                MapPartyForm.DGV.Focus()

            Catch ex As Exception
                ' Before the mapping form has the connection, the caller reports the error and
                ' restores the main form.
                If db IsNot Nothing AndAlso MapPartyForm.myImportConn Is db Then
                    ' Once MapPartyForm holds db, an error is only shown as a message and db is
                    ' left open for that form.
                    MsgBox(ex.Message)
                Else
                    If db IsNot Nothing Then db.Close()
                    Throw
                End If
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Returns the local ledger id for the import row whose templed.id equals code, or an empty
    ''' string when there is none. Resolution order is a mapParty entry matching the imported name,
    ''' address and city, then a Ledgername row with the same name, then a new Ledgername record
    ''' under new_LedgerCode(). Matched ledgers get syncs set to N.
    ''' </summary>
    Public Function Connect_Sync_CheckLedger(cn As OleDbConnection, code As String, openingType As String) As String


        ' cons reaches the local database through connectionString, while cn is the caller's
        ' import connection and only serves the templed read.
        Dim cons As New OleDbConnection
        cons.ConnectionString = connectionString
        cons.Open()
        Try


        Connect_Sync_CheckLedger = String.Empty
        Dim com As OleDbCommand = New OleDbCommand()

        com = New OleDbCommand
        com.Connection = cn
        com.CommandText = "select * from templed where id=? "
        com.Parameters.AddWithValue("@a", code & "")
        Dim ldAdpt As New OleDbDataAdapter(com)
        Dim tb As New DataTable
        ldAdpt.Fill(tb)


        If tb.Rows.Count > 0 Then
            ' If several templed rows share the id, each is resolved in turn and the value
            ' returned is the one from the last row.
            For Each dr As DataRow In tb.Rows

                com = New OleDbCommand
                com.Connection = cons
                ' The mapping joins mapParty to Ledgername. The imported add1 and city are
                ' compared with mappartyadd and mappartycity, with nulls sent as empty text, while
                ' lname is sent unchanged.
                com.CommandText = "select m.mypartycode,l.lname,l.[add],l.city from mapParty as m,Ledgername as l where m.mappartyname=? and m.mappartyadd=? and m.mappartycity=? and l.id=m.mypartycode "
                com.Parameters.AddWithValue("@a", dr.Item("lname"))
                com.Parameters.AddWithValue("@b", dr.Item("add1") & String.Empty)
                com.Parameters.AddWithValue("@c", dr.Item("city") & String.Empty)
                Dim ldAdpt2 As New OleDbDataAdapter(com)
                Dim tb2 As New DataTable
                ldAdpt2.Fill(tb2)

                If tb2.Rows.Count > 0 Then          'if map 
                    ' When several mappings fit, the first returned row supplies the code.
                    Connect_Sync_CheckLedger = tb2.Rows(0).Item("mypartycode")

                    com = New OleDbCommand
                    com.Connection = cons
                    com.CommandText = "update ledgername set syncs=? where id=? "
                    com.Parameters.AddWithValue("@a", "N")
                    com.Parameters.AddWithValue("@b", Connect_Sync_CheckLedger)
                    com.ExecuteNonQuery()

                Else
                    com = New OleDbCommand
                    com.Connection = cons
                    ' This fallback matches the name alone, so an existing ledger with the same
                    ' lname is reused whatever its address or city.
                    com.CommandText = "select l.lname,l.[add],l.city,l.id from Ledgername as l where l.lname=? "
                    com.Parameters.AddWithValue("@a", dr.Item("lname"))
                    Dim ldAdpt3 As New OleDbDataAdapter(com)
                    Dim tb3 As New DataTable
                    ldAdpt3.Fill(tb3)

                    If tb3.Rows.Count > 0 Then

                        Connect_Sync_CheckLedger = tb3.Rows(0).Item("id")

                        com = New OleDbCommand
                        com.Connection = cons
                        com.CommandText = "update ledgername set syncs=? where id=? "
                        com.Parameters.AddWithValue("@a", "N")
                        com.Parameters.AddWithValue("@b", Connect_Sync_CheckLedger)
                        com.ExecuteNonQuery()

                    Else

                        Connect_Sync_CheckLedger = new_LedgerCode()

                        Dim strColumns As String = String.Empty
                        Dim strParameters As String = String.Empty

                        ' The insert names every templed column unchanged, so each column of the
                        ' imported row needs a same-named column in ledgername, or ExecuteNonQuery
                        ' fails.
                        For Each col As DataColumn In tb.Columns

                            strColumns = strColumns & "[" & col.ColumnName & "],"
                            strParameters &= "?,"
                        Next

                        If strColumns.Length > 0 Then
                            strColumns = Mid(strColumns, 1, Len(strColumns) - 1)
                            strParameters = Mid(strParameters, 1, Len(strParameters) - 1)
                        End If

                        com = New OleDbCommand
                        com.Connection = cons
                        com.CommandText = "insert into ledgername(" & strColumns & ") Values(" & strParameters & ")"
                        For Each col As DataColumn In tb.Columns
                            ' ID takes the new code, and OPENING is copied only when openingType
                            ' is exactly "YES", otherwise 0. Every other column is passed as read,
                            ' keeping DBNull.
                            If UCase(col.ColumnName) = "ID" Then
                                com.Parameters.AddWithValue("@" & col.ColumnName, Connect_Sync_CheckLedger)
                            ElseIf UCase(col.ColumnName) = "OPENING" Then
                                If openingType = "YES" Then
                                    com.Parameters.AddWithValue("@" & col.ColumnName, dr.Item(col.ColumnName))
                                Else
                                    com.Parameters.AddWithValue("@" & col.ColumnName, 0)
                                End If

                            Else

                                If IsDBNull(dr.Item(col.ColumnName)) = True Then
                                    com.Parameters.AddWithValue("@" & col.ColumnName, DBNull.Value)

                                Else
                                    If dr.Item(col.ColumnName).ToString.Length = 0 Then
                                        com.Parameters.AddWithValue("@" & col.ColumnName, dr.Item(col.ColumnName))
                                    Else
                                        com.Parameters.AddWithValue("@" & col.ColumnName, dr.Item(col.ColumnName))
                                    End If

                                End If

                            End If
                        Next
                        com.ExecuteNonQuery()

                    End If

                End If

            Next
        End If
        Finally
            ' Closes only the local connection, even when a query throws. cn stays open for the
            ' caller.
            cons.Close()
        End Try

    End Function
    ''' <summary>
    ''' Same three-step resolution as Connect_Sync_CheckLedger, keyed on tempItem.code and returning
    ''' the local item code, or 0 when no import row matches. Mapping and fallback compare billname
    ''' only. When Setting.Askbatch is "Y", CheckBatch is called after each outcome with the import
    ''' connection, the imported code and the resolved local code.
    ''' </summary>
    Public Function Connect_Sync_CheckItem(cn As OleDbConnection, code As Double, openingType As String) As Double

        Dim cons As New OleDbConnection
        cons.ConnectionString = connectionString
        cons.Open()
        Try
        Connect_Sync_CheckItem = 0
        Dim com As OleDbCommand = New OleDbCommand()

        '----check for item
        com = New OleDbCommand
        com.Connection = cn
        ' code is placed in the SQL text directly, so 15 produces "select * from tempItem where
        ' code=15".
        com.CommandText = "select * from tempItem where code=" & code
        Dim ldAdpt As New OleDbDataAdapter(com)
        Dim tb As New DataTable
        ldAdpt.Fill(tb)


        If tb.Rows.Count > 0 Then

            For Each dr As DataRow In tb.Rows

                com = New OleDbCommand
                com.Connection = cons
                com.CommandText = "select m.myitemcode,i.billname,i.name from mapItem as m,items as i where m.mapitemname=? and i.code=m.myitemcode "
                com.Parameters.AddWithValue("@b", dr.Item("billname"))
                Dim ldAdpt2 As New OleDbDataAdapter(com)
                Dim tb2 As New DataTable
                ldAdpt2.Fill(tb2)
                If tb2.Rows.Count > 0 Then
                    ' When several mapItem rows match the billname, the first returned row decides
                    ' the local code.
                    Connect_Sync_CheckItem = tb2.Rows(0).Item("myitemcode")

                    com = New OleDbCommand
                    com.Connection = cons
                    com.CommandText = "update items set syncs=? where code=? "
                    com.Parameters.AddWithValue("@a", "N")
                    com.Parameters.AddWithValue("@b", Connect_Sync_CheckItem)
                    com.ExecuteNonQuery()

                    If Setting.Askbatch = "Y" Then
                        CheckBatch(cn, code, Connect_Sync_CheckItem, openingType)
                    End If


                Else
                    com = New OleDbCommand
                    com.Connection = cons
                    com.CommandText = "select i.billname,i.name,I.code from items as i where i.billname=?"
                    com.Parameters.AddWithValue("@b", dr.Item("billname"))
                    Dim ldAdpt3 As New OleDbDataAdapter(com)
                    Dim tb3 As New DataTable
                    ldAdpt3.Fill(tb3)

                    If tb3.Rows.Count > 0 Then

                        ' Reuses the first local item with the same billname, whatever its other
                        ' fields.
                        Connect_Sync_CheckItem = tb3.Rows(0).Item("code")

                        com = New OleDbCommand
                        com.Connection = cons
                        com.CommandText = "update items set syncs=? where code=? "
                        com.Parameters.AddWithValue("@a", "N")
                        com.Parameters.AddWithValue("@b", Connect_Sync_CheckItem)
                        com.ExecuteNonQuery()

                        If Setting.Askbatch = "Y" Then
                            CheckBatch(cn, code, Connect_Sync_CheckItem, openingType)
                        End If

                    Else


                        Connect_Sync_CheckItem = new_ItemCode()
                        ' The value returned by CheckItemGroup for the imported gcode replaces the
                        ' imported GCODE in the insert. It is computed before the column lists are
                        ' built.
                        Dim GCode As String = CheckItemGroup(cn, dr("gcode") & String.Empty)

                        Dim strColumns As String = String.Empty
                        Dim strParameters As String = String.Empty

                        For Each col As DataColumn In tb.Columns
                            ' Columns whose names begin with STD or STC, in any case, are left out
                            ' of both lists, so those item columns are not written by this insert.
                            If Mid(UCase(col.ColumnName), 1, 3) <> "STD" And Mid(UCase(col.ColumnName), 1, 3) <> "STC" Then
                                strColumns = strColumns & "[" & col.ColumnName & "],"
                                strParameters &= "?,"
                            End If
                        Next
                        If strColumns.Length > 0 Then
                            strColumns = Mid(strColumns, 1, Len(strColumns) - 1)
                            strParameters = Mid(strParameters, 1, Len(strParameters) - 1)
                        End If

                        com = New OleDbCommand
                        com.Connection = cons
                        com.CommandText = "insert into items(" & strColumns & ") Values(" & strParameters & ")"
                        ' Parameters follow the same filter and order as the column list because
                        ' the ? placeholders bind by position.
                        For Each col As DataColumn In tb.Columns
                            If Mid(UCase(col.ColumnName), 1, 3) <> "STD" And Mid(UCase(col.ColumnName), 1, 3) <> "STC" Then
                                If UCase(col.ColumnName) = "CODE" Then
                                    com.Parameters.AddWithValue("@" & col.ColumnName, Connect_Sync_CheckItem)
                                ElseIf UCase(col.ColumnName) = "GCODE" Then
                                    com.Parameters.AddWithValue("@" & col.ColumnName, GCode)
                                ElseIf UCase(col.ColumnName) = "OPENING" Then
                                    ' OPENING is copied only when openingType is exactly "YES";
                                    ' any other value, including "yes", stores 0.
                                    If openingType = "YES" Then
                                        com.Parameters.AddWithValue("@" & col.ColumnName, dr.Item(col.ColumnName))
                                    Else
                                        com.Parameters.AddWithValue("@" & col.ColumnName, 0)
                                    End If
                                Else
                                    If IsDBNull(dr.Item(col.ColumnName)) = True Then
                                        com.Parameters.AddWithValue("@" & col.ColumnName, DBNull.Value)
                                    Else
                                        If dr.Item(col.ColumnName).ToString.Length = 0 Then
                                            com.Parameters.AddWithValue("@" & col.ColumnName, dr.Item(col.ColumnName))
                                        Else
                                            com.Parameters.AddWithValue("@" & col.ColumnName, dr.Item(col.ColumnName))
                                        End If
                                    End If

                                End If
                            End If
                        Next
                        com.ExecuteNonQuery()

                        ' Runs after the insert, so the new code already exists in items when
                        ' CheckBatch receives it.
                        If Setting.Askbatch = "Y" Then
                            CheckBatch(cn, code, Connect_Sync_CheckItem, openingType)
                        End If

                    End If

                End If

            Next
        End If
        Finally
            ' Closes only the local connection; the caller keeps cn.
            cons.Close()
        End Try

    End Function

    ''' <summary>
    ''' Blanks mdis.transfer and vouchers.ordno1 for records in the range, with both ends inclusive.
    ''' The two updates run one after the other on the same local connection, without a transaction,
    ''' so a failure in the second leaves the first applied.
    ''' </summary>
    Public Sub Mark_UnSync(dtfrom As Date, dtTo As Date)
        Dim cons As New OleDbConnection
        cons.ConnectionString = connectionString
        cons.Open()
        Try
        Dim SQLQuery As String = String.Empty


        Dim com1 As OleDbCommand = New OleDbCommand()
        Dim Com As New OleDbCommand
        Com.Connection = cons

        ' An mdis row qualifies when voucher is non-zero and either account is Y, or account is N
        ' with type L or D. It must also have date or chdate within the range.
        SQLQuery = "update mdis set transfer='' where voucher<>0 and (account='Y' or (account='N' and ([type]='L' or [type]='D'))) "
        SQLQuery += " and ((date>=? and date<=?) or (chdate>=? and chdate<=?)) "
        Com.CommandText = SQLQuery
        ' The four placeholders are bound by position as from, to, from, to, matching the date
        ' pair and then the chdate pair.
        Com.Parameters.AddWithValue("@a", dtfrom)
        Com.Parameters.AddWithValue("@b", dtTo)
        Com.Parameters.AddWithValue("@c", dtfrom)
        Com.Parameters.AddWithValue("@d", dtTo)
        Com.ExecuteNonQuery()

        com1 = New OleDbCommand()
        com1.Connection = cons
        com1.CommandText = "update vouchers set ordno1='' where voucher<>0  "
        ' vouchers rows are selected by e_date alone, with the same non-zero voucher condition.
        com1.CommandText &= " and (e_date>=? and e_date<=?) "
        com1.Parameters.AddWithValue("@a", dtfrom)
        com1.Parameters.AddWithValue("@b", dtTo)
        com1.ExecuteNonQuery()
        Finally
            cons.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Compares today with software.softLicDate plus twelve months. Only a date strictly later
    ''' disables this form and shows last over ShadowForm with meLoadFrom "about", so the day
    ''' exactly twelve months on still opens a web search in the default browser.
    ''' </summary>
    Private Sub btnVerUpdate_Click(sender As Object, e As EventArgs)



        If Date.Today.Date > DateAdd(DateInterval.Month, 12, software.softLicDate) Then
            Me.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()
            last.meLoadFrom = "about"
            ShadowForm.ShadoAlign(last)
        Else
            System.Diagnostics.Process.Start("http://www.GOOGLE.com/search?#q=download erp software from vendor")
        End If


    End Sub
#End Region


#End Region

End Class
