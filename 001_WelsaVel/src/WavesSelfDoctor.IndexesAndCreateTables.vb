' Keeps the application's OLE DB database schema up to date. It builds one list of CREATE INDEX
' statements and runs them in a form that suits the backend named by DataFrom. It compacts the
' company's Jet file into a second file. It also creates or extends several auxiliary tables. Each
' table routine opens its own connection from a module-level connection string and calls
' Structure_DataTypes before building DDL from the shared type fragments and columnSql. CREATE and
' ALTER failures are caught and ignored, so a table or column that already exists does not stop
' the routine.
Imports JRO
Imports System.Data.OleDb
Partial Module WavesSelfDoctor
    ''' <summary>
    ''' Add Various Database indexes for faster queries
    ''' </summary>
    Public Sub AddDatabaseIndexes()
        ' Statements are only collected here and run later on one connection; the mdis type/vcn
        ' index is appended inside the backend branch because its syntax differs between SQL
        ' Server and Access.
        Dim indexesToAdd As New List(Of String)

        ' Pend table indexes
        indexesToAdd.Add("CREATE INDEX idx_pend_ord ON pend (ord)")
        ' Square brackets quote column names such as type, date, name, book and group, which clash
        ' with SQL keywords; both Jet SQL and T-SQL accept this quoting.
        indexesToAdd.Add("CREATE INDEX idx_pend_type ON pend ([type])")
        indexesToAdd.Add("CREATE INDEX idx_pend_voucher ON pend (voucher)")

        ' Pendings table
        indexesToAdd.Add("CREATE INDEX idx_pendings_ord ON pendings (ord)")
        indexesToAdd.Add("CREATE INDEX idx_pendings_voucher ON pendings (voucher)")

        ' Vouchers table
        indexesToAdd.Add("CREATE INDEX idx_vouch_unid ON vouchers (unid)")
        indexesToAdd.Add("CREATE INDEX idx_vouch_voucher ON vouchers (voucher)")
        indexesToAdd.Add("CREATE INDEX idx_vouch_pcode ON vouchers (pcode)")
        indexesToAdd.Add("CREATE INDEX idx_vouch_edate ON vouchers (e_date)")
        indexesToAdd.Add("CREATE INDEX idx_vouch_book ON vouchers ([book])")
        indexesToAdd.Add("CREATE INDEX idx_vouch_type ON vouchers ([type])")
        indexesToAdd.Add("CREATE INDEX idx_vouch_eno ON vouchers (e_no)")

        ' Ledgers table
        indexesToAdd.Add("CREATE INDEX idx_led_id ON ledgername (id)")
        indexesToAdd.Add("CREATE INDEX idx_led_lname ON ledgername (lname)")
        indexesToAdd.Add("CREATE INDEX idx_led_city ON ledgername (city)")
        indexesToAdd.Add("CREATE INDEX idx_led_ordno ON ledgername (ordno)")
        indexesToAdd.Add("CREATE INDEX idx_led_gstno ON ledgername (gstno)")

        ' Mdis table
        indexesToAdd.Add("CREATE INDEX idx_mdis_type_date ON mdis ([type], [date])")
        indexesToAdd.Add("CREATE INDEX idx_mdis_codep ON mdis (codep)")
        indexesToAdd.Add("CREATE INDEX idx_mdis_mr ON mdis (mr)")
        indexesToAdd.Add("CREATE INDEX idx_mdis_vcn ON mdis (vcn)")
        indexesToAdd.Add("CREATE INDEX idx_mdis_voucher ON mdis (voucher)")
        indexesToAdd.Add("CREATE INDEX idx_mdis_unid ON mdis (unid)")

        ' DIS
        indexesToAdd.Add("CREATE INDEX idx_dis_vcn ON dis (vcn)")
        indexesToAdd.Add("CREATE INDEX idx_dis_date ON dis ([date])")
        indexesToAdd.Add("CREATE INDEX idx_dis_flg ON dis (flg)")
        indexesToAdd.Add("CREATE INDEX idx_dis_flag ON dis (flag)")
        indexesToAdd.Add("CREATE INDEX idx_dis_code ON dis (code)")
        indexesToAdd.Add("CREATE INDEX idx_dis_codep ON dis (codep)")
        indexesToAdd.Add("CREATE INDEX idx_dis_voucher ON dis (voucher)")
        indexesToAdd.Add("CREATE INDEX idx_dis_unid ON dis (unid)")

        ' Items Table
        indexesToAdd.Add("CREATE INDEX idx_items_code ON items (code)")
        indexesToAdd.Add("CREATE INDEX idx_items_name ON items ([name])")
        indexesToAdd.Add("CREATE INDEX idx_items_billname ON items (billname)")

        ' Support All
        indexesToAdd.Add("CREATE INDEX idx_supt_code ON supportall (code)")
        indexesToAdd.Add("CREATE INDEX idx_supt_sgcode ON supportall (sgcode)")
        indexesToAdd.Add("CREATE INDEX idx_supt_sname ON supportall (sname)")
        indexesToAdd.Add("CREATE INDEX idx_supt_parnam ON supportall (parnam)")

        ' Account Group
        indexesToAdd.Add("CREATE INDEX idx_acgrp_ordno ON AcGroup (ordno)")
        indexesToAdd.Add("CREATE INDEX idx_acgrp_parnam ON AcGroup (parnam)")
        indexesToAdd.Add("CREATE INDEX idx_acgrp_group ON AcGroup ([group])")
        ' The Using block disposes the connection whether the index work finishes or the outer
        ' Catch runs.
        Using conn As New OleDbConnection(connectionString)
            Try
                conn.Open()
                ' Execute the SQL command to create the index
                If DataFrom = "server" Then
                    ' The NONCLUSTERED ... INCLUDE form is SQL Server syntax, so it is added only
                    ' on the server branch; the Access branch adds a plain two-column version
                    ' under the same index name.
                    indexesToAdd.Add("CREATE NONCLUSTERED INDEX idx_Mdis_Type_VCN ON mdis ([type], [vcn]) INCLUDE ([date])") 'SQL Server Syntax
                    For Each sql As String In indexesToAdd
                        ' Index and table names are taken by word position. For example, "CREATE
                        ' INDEX idx_pend_ord ON pend (ord)" splits into CREATE, INDEX,
                        ' idx_pend_ord, ON, pend, so parts(2) is the index and parts(4) is the
                        ' table. The NONCLUSTERED form shifts both names one place to the right.
                        ' This works only while every statement keeps one-word names and a space
                        ' before the column list.
                        Dim parts = sql.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                        Dim indexName = ""
                        Dim tableName = ""

                        If parts(1).ToUpper = "NONCLUSTERED" Then
                            indexName = parts(3)
                            tableName = parts(5)
                        Else
                            indexName = parts(2)
                            tableName = parts(4)
                        End If

                        ' The IF NOT EXISTS guard skips an index already recorded in sys.indexes
                        ' for that table, so the call can be repeated. Any other error leaves the
                        ' loop at once, and the outer Catch reports it with the remaining
                        ' statements unrun.
                        ExecuteCommand($"IF NOT EXISTS (SELECT * FROM sys.indexes WHERE name = '{indexName}' AND object_id = OBJECT_ID('{tableName}')) BEGIN {sql} END", conn)
                    Next

                Else
                    ' Access has no existence check, so each statement runs in its own Try. An
                    ' index that already exists makes only that statement fail, and the loop goes
                    ' on.
                    indexesToAdd.Add("CREATE INDEX idx_Mdis_Type_VCN ON mdis ([type], [vcn])") 'Access Database Syntax
                    For Each sql As String In indexesToAdd
                        Try
                            ExecuteCommand(sql, conn)
                        Catch ex As Exception

                        End Try
                    Next
                End If

            Catch ex As Exception
                ' This reports a failed Open, and on the server branch the first failing
                ' statement.
                MsgBox("Critical Error Adding Indexes: " & ex.Message)
            End Try
        End Using

    End Sub

    ''' <summary>
    ''' Runs one non-query on the caller's already open connection. The caller owns that connection
    ''' and closes it; only the command is disposed here.
    ''' </summary>
    Private Sub ExecuteCommand(ByVal sql As String, conn As OleDbConnection)
        Using command As New OleDbCommand(sql, conn)
            command.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Shows the index form, then compacts data\hms-&lt;compid&gt;.MDB under the application folder
    ''' into data\Thms-&lt;compid&gt;.MDB through JRO. Engine Type=5 selects the Jet 4.x format for
    ''' the new file. Compdata runs only after the compaction returns without error.
    ''' </summary>
    Public Sub Compact_Repair_DataBase()
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        Dim srcConn, destConn As String
        srcConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\hms-" & compid & ".MDB;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
        destConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\Thms-" & compid & ".MDB;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Jet OLEDB:Engine Type=5"

        Dim objJetEngine As JetEngine
        objJetEngine = New JetEngine
        objJetEngine.CompactDatabase(srcConn, destConn)
        Compdata()

    End Sub
    ''' <summary>
    ''' Shows one message box per entry in the exception's Errors collection, with that entry's
    ''' message, native error code, source and SQLState.
    ''' </summary>
    Public Sub DisplayOleDbErrorCollection(ByVal exception As OleDbException)
        Dim i As Integer
        For i = 0 To exception.Errors.Count - 1
            MessageBox.Show("Index #" & i.ToString() & ControlChars.Cr & _
             "Message: " & exception.Errors(i).Message & ControlChars.Cr & _
             "Native: " & exception.Errors(i).NativeError.ToString() & ControlChars.Cr & _
             "Source: " & exception.Errors(i).Source & ControlChars.Cr & _
             "SQL: " & exception.Errors(i).SQLState & ControlChars.Cr)
        Next i
    End Sub
    ''' <summary>
    ''' Drops myFiles and then creates it again, so each call leaves an empty table with the columns
    ''' listed below.
    ''' </summary>
    Public Sub CreateTable_myFiles()
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()

        Structure_DataTypes()


        Dim sqlquery As New OleDbCommand()
        Try
            sqlquery = New OleDbCommand()
            sqlquery.Connection = conn
            ' The DROP fails when myFiles does not exist yet, as on a first run. That failure is
            ' ignored so the CREATE still runs.
            sqlquery.CommandText = "drop TABLE myFiles"
            sqlquery.ExecuteNonQuery()
        Catch ex As Exception

        End Try


        ' Unlike the other create routines, this CREATE has no Catch, so a failure here reaches the
        ' caller after the connection is closed.
        Try
        sqlquery = New OleDbCommand()
        sqlquery.Connection = conn
        sqlquery.CommandText = "CREATE TABLE myFiles(id " & autoDataType & "" &
            ",mytime " & textDataType & "" &
            ",filename " & textDataType & "" &
            ",msg " & textDataType & "" &
            ",pcname " & textDataType & ")"
        sqlquery.ExecuteNonQuery()
        Finally
        conn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Creates VehicleDetails when it is absent. If the table already exists, the CREATE error is
    ''' swallowed and the existing table and its rows are left as they are.
    ''' </summary>
    Public Sub CreateTable_VehicleDetails()
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Structure_DataTypes()
        Dim sqlquery As New OleDbCommand()
        Try
            sqlquery = New OleDbCommand()
            sqlquery.Connection = conn
            ' id uses the auto-number type fragment, so rows get their id from the database. The
            ' kilometre, fuel and voucher columns use the double type and the remaining columns
            ' use text.
            sqlquery.CommandText = "CREATE TABLE VehicleDetails(id " & autoDataType & "" &
                   ",edate " & dateDataType & "" &
                   ",vehicleNumber " & textDataType & "" &
                   ",vehicleId " & doubleDatatype & "" &
                   ",startKm " & doubleDatatype & "" &
                   ",closingKm " & doubleDatatype & "" &
                   ",TotalKm " & doubleDatatype & "" &
                   ",pumpName " & textDataType & "" &
                   ",pumpLedgerId " & textDataType & "" &
                   ",fuelAmount " & doubleDatatype & "" &
                   ",fuelQty " & doubleDatatype & "" &
                   ",averageKm " & doubleDatatype & "" &
                   ",driverName " & textDataType & "" &
                   ",driverId " & textDataType & "" &
                   ",voucher " & doubleDatatype & "" &
                   ",unid " & textDataType & ")"
            sqlquery.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        conn.Close()
    End Sub
    ''' <summary>
    ''' Uses connectionStringLogin rather than connectionString, so the table is created in the
    ''' login database. The table created is named UserCompany, not UserWiseCompany.
    ''' </summary>
    Public Sub CreateTable_UserWiseCompany()
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionStringLogin
        conn.Open()
        Structure_DataTypes()
        Dim sqlquery As New OleDbCommand()
        Try
            sqlquery = New OleDbCommand()
            sqlquery.Connection = conn
            sqlquery.CommandText = "CREATE TABLE UserCompany(id " & autoDataType & "" &
                   ",edate " & dateDataType & "" &
                   ",userid " & doubleDatatype & "" &
                   ",compid " & textDataType & "" &
                   ",ceby " & textDataType & "" &
                   ",cedt " & textDataType & "" &
                   ",cmby " & textDataType & "" &
                   ",cmdt " & textDataType & ")"
            sqlquery.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        conn.Close()
    End Sub
    ''' <summary>
    ''' Creates PosMachines and then adds the BankBy and PosBy columns.
    ''' </summary>
    Public Sub CreateTable_PosMachines()
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Structure_DataTypes()
        Dim sqlquery As New OleDbCommand()
        Try
            sqlquery = New OleDbCommand()
            sqlquery.Connection = conn
            sqlquery.CommandText = "CREATE TABLE PosMachines(id " & autoDataType & "" &
                   ",edate " & dateDataType & "" &
                   ",serialno " & textDataType & "" &
                   ",storeid " & textDataType & "" &
                   ",clientid " & textDataType & "" &
                   ",merchantPOS " & textDataType & "" &
                   ",token " & textDataType & "" &
                   ",merchantid " & textDataType & "" &
                   ",imei " & textDataType & "" &
                   ",ceby " & textDataType & "" &
                   ",cedt " & textDataType & "" &
                   ",cmby " & textDataType & "" &
                   ",cmdt " & textDataType & ")"
            sqlquery.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        ' The ALTER has its own Try, so it still runs after the CREATE fails on an existing table.
        ' If the columns are already present, its failure is ignored too. columnSql supplies the
        ' clause that goes between the table name and the new column definitions.
        Try
            sqlquery = New OleDbCommand()
            sqlquery.Connection = conn
            sqlquery.CommandText = "ALTER TABLE PosMachines " & columnSql & " BankBy " & textDataType & ",PosBy " & textDataType

            sqlquery.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        conn.Close()
    End Sub
    ''' <summary>
    ''' Creates PosMacnMapping once; a CREATE failure, such as when the table already exists, is
    ''' ignored.
    ''' </summary>
    Public Sub CreateTable_PosMachinesMappings()
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Structure_DataTypes()
        Dim sqlquery As New OleDbCommand()
        Try
            sqlquery = New OleDbCommand()
            sqlquery.Connection = conn
            sqlquery.CommandText = "CREATE TABLE PosMacnMapping(id " & autoDataType & "" &
                   ",edate " & dateDataType & "" &
                   ",ledid " & textDataType & "" &
                   ",serialno " & textDataType & "" &
                   ",postype " & textDataType & "" &
                   ",cmp " & textDataType & "" &
                   ",ceby " & textDataType & "" &
                   ",cedt " & textDataType & "" &
                   ",cmby " & textDataType & "" &
                   ",cmdt " & textDataType & ")"
            sqlquery.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        conn.Close()
    End Sub

    ''' <summary>
    ''' Holds four Boolean options, each False until set.
    ''' </summary>
    Public Class UpdationClass
        Public Property DoStructure As Boolean = False
        Public Property DoInventory As Boolean = False
        Public Property DoAccounts As Boolean = False
        Public Property DoWithoutServer As Boolean = False
    End Class


    ''' <summary>
    ''' Creates WABATemplate and WABASetups and adds two columns to WABATemplate, each step in its
    ''' own Try so one failure does not skip the others.
    ''' </summary>
    Public Sub CreateTable_WhatsAppTemplate()
        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()
        Structure_DataTypes()
        Dim sqlquery As New OleDbCommand()
        Try
            sqlquery = New OleDbCommand()
            sqlquery.Connection = conn
            ' Unlike the other tables here, id is a double rather than auto-number, so whoever
            ' inserts rows must supply the id.
            sqlquery.CommandText = "CREATE TABLE WABATemplate(id " & doubleDatatype & "" &
                   ",smsID " & textDataType & "" &
                   ",template " & textDataType & "" &
                   ",usedfor " & textDataType & ")"
            sqlquery.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            sqlquery = New OleDbCommand()
            sqlquery.Connection = conn
            ' Adds tHeader and misc1 to WABATemplate, whether it was just created or already
            ' existed; if the columns are already present, the error is ignored.
            sqlquery.CommandText = "ALTER TABLE WABATemplate " & columnSql & " tHeader " & textDataType & ",misc1 " & textDataType
            sqlquery.ExecuteNonQuery()
        Catch ex As Exception
        End Try

        Try
            sqlquery = New OleDbCommand()
            sqlquery.Connection = conn
            ' WABASetups has only two numeric columns, setupId and templateId.
            sqlquery.CommandText = "CREATE TABLE WABASetups(setupId " & doubleDatatype & "" &
                   ",templateId " & doubleDatatype & ")"
            sqlquery.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        conn.Close()
    End Sub
End Module
