' Starts a new financial year by registering a new company row, cloning the previous year's data
' store, and then carrying closing balances forward as openings. GetNewFinancialYear finds the
' highest existing id that shares compid's prefix and derives the next id into NewCompid and
' NewName. It then inserts the company row and hands off to a file copy for the desktop store or a
' backup and restore for the server. These routines and UpdateFYearBal share state only through
' the module fields. So NewFromYear and NewToYear must be set before GetNewFinancialYear, and
' UpdateFYearBal must run after it, once hms-NewName.mdb exists.
Imports System.Data.OleDb
Module NewFinancialYearModule
    ''' <summary>
    ''' After GetNewFinancialYear, NewCompid and NewName hold the same derived id, and the later
    ''' routines build file and database names from NewName.
    ''' </summary>
    Public NewCompid As String = String.Empty

    Public NewName As String = String.Empty
    Public NewFromYear As Date
    Public NewToYear As Date

    ''' <summary>
    ''' Highest existing id found by the lookup, meaning the year being copied from; it is set
    ''' before CreateNewDatabase or its server variant reads it.
    ''' </summary>
    Public oldYearId As String

    Sub GetNewFinancialYear()

        Dim SQL As String = String.Empty

        Dim da As New OleDbDataAdapter
        Dim ds As New DataSet
        Dim cnNew As New OleDbConnection

        cnNew.ConnectionString = connectionStringLogin
        cnNew.Open()
        Dim comandNewyear As New OleDbCommand

        Dim idPrefix As String
        ' Five-character ids are grouped by their first two characters and all others by the first
        ' one; for example, compid "AB003" gives prefix "AB" and "A03" gives "A".
        If Len(compid) = 5 Then
            idPrefix = Mid(compid, 1, 2)
        Else
            idPrefix = Mid(compid, 1, 1)
        End If

        ' The server store uses substring and the desktop store uses MID. The shorter-id queries
        ' also require LEN(ID)=3, so five-character ids sharing the first letter are never picked.
        ' TOP 1 with ORDER BY ID DESC returns the greatest id compared as text.
        If DataFrom = "server" Then
            If Len(compid) = 5 Then
                SQL = "SELECT TOP 1 ID as NewID,COMPFROM,COMPTO FROM company WHERE substring(id,1,2)=? GROUP BY ID,COMPFROM,COMPTO ORDER BY ID DESC"
            Else
                SQL = "SELECT TOP 1 ID as NewID,COMPFROM,COMPTO FROM company WHERE substring(id,1,1)=? AND LEN(ID)=3 GROUP BY ID,COMPFROM,COMPTO ORDER BY ID DESC"
            End If
        Else
            If Len(compid) = 5 Then
                SQL = "SELECT TOP 1 ID as NewID,COMPFROM,COMPTO FROM company WHERE MID(id,1,2)=? GROUP BY ID,COMPFROM,COMPTO ORDER BY ID DESC"
            Else
                SQL = "SELECT TOP 1 ID as NewID,COMPFROM,COMPTO FROM company WHERE MID(id,1,1)=? AND LEN(ID)=3 GROUP BY ID,COMPFROM,COMPTO ORDER BY ID DESC"
            End If
        End If
        da = New OleDbDataAdapter(SQL, cnNew)
        da.SelectCommand.Parameters.AddWithValue("?", idPrefix)
        ds = New DataSet
        da.Fill(ds, "NewID_Table")
        ' If no row matches the prefix, Rows(0) throws before anything is inserted. The next id is
        ' computed from the same highest id that is stored in oldYearId.
        NewCompid = Get_NextAlfaNumericValue(ds.Tables("NewID_Table").Rows(0)("NewID").ToString)
        NewName = NewCompid
        oldYearId = ds.Tables("NewID_Table").Rows(0)("NewID").ToString

        ' Dates are written into the statement text as dd-MM-yyyy, while the id goes through the
        ' parameter. The type ZZZZZYYYY marks year rows, and DelFinancialYear counts these rows.
        SQL = "INSERT INTO company(COMPFROM,COMPTO,id,type)" + "VALUES('" & Format(NewFromYear, "dd-MM-yyyy") & "','" & Format(NewToYear, "dd-MM-yyyy") & "',?,'ZZZZZYYYY')"
        Dim cmd As New OleDbCommand(SQL, cnNew)
        cmd.Parameters.AddWithValue("?", NewName)
        cmd.ExecuteNonQuery()
        cnNew.Close()

        ' The desktop store's file is copied; the server's database is copied through a backup.
        If DataFrom <> "server" Then
            CreateNewDatabase()
        Else
            CreateNewDatabase_sqlServer()
        End If

    End Sub

    ''' <summary>
    ''' Copies hms-oldYearId.mdb to hms-NewName.mdb in the DATA folder, so the new year starts with
    ''' every table and row of the previous one until UpdateFYearBal rewrites its balances. It also
    ''' leaves the shared filename pointing at the new file.
    ''' </summary>
    Public Sub CreateNewDatabase()
        filename = My.Application.Info.DirectoryPath & "\DATA\hms-" & NewName & ".mdb"
        FileSystemObject = CreateObject("Scripting.FileSystemObject")
        FileSystemObject.copyfile(My.Application.Info.DirectoryPath & "\DATA\hms-" & oldYearId & ".mdb", filename)
    End Sub

    Public Sub CreateNewDatabase_sqlServer()
        Dim con As New SqlClient.SqlConnection
        Try
            filename = My.Application.Info.DirectoryPath & "\reports\backupfornewyear_" & oldYearId & ".bak"
            Dim comm As New SqlClient.SqlCommand
            ' Connects to master because the backup, create and restore all act on databases other
            ' than the connection's own.
            con.ConnectionString = "Data Source=" & ServerPath & ";Initial Catalog=master;uid=" & ServerUserId & ";password=" & ServerUserPass
            con.Open()
            ' The backup of the old year's database goes to a file in the reports folder named
            ' after oldYearId, and the restore below reads it back from there.
            comm.CommandText = "BACKUP DATABASE @dbName TO DISK=@disk"
            comm.Parameters.AddWithValue("@dbName", ServerDataBase & "_hms_" & oldYearId)
            comm.Parameters.AddWithValue("@disk", filename)
            comm.Connection = con
            comm.ExecuteNonQuery()

            Dim sfd As New FolderBrowserDialog
            Dim randomGen As New Random
            Dim PATH As String = filename

            If filename.ToString.Length > 0 Then
                Dim databaseName As String = ServerDataBase & "_hms_" & oldYearId
                Dim databaseName_new As String = ServerDataBase & "_hms_" & NewName

                Dim sqlCreateDBQuery As String
                ' A database name cannot be a parameter in CREATE DATABASE, so it is
                ' bracket-quoted with any ] doubled; for example, a]b becomes [a]]b]. Creating the
                ' database first gives the restore real physical paths to read for the new name.
                sqlCreateDBQuery = "CREATE DATABASE [" & databaseName_new.Replace("]", "]]") & "] "

                comm = New SqlClient.SqlCommand
                comm.Connection = con
                comm.CommandText = sqlCreateDBQuery
                comm.ExecuteNonQuery()

                ' The backup holds the old year's database, whose files that database still uses:
                ' the restore replaces the new one just made and moves each file onto the new
                ' database's own (its data file, type 0, and its log, type 1).
                comm = New SqlClient.SqlCommand
                ' The four lookups run in the same batch before the restore, so @dp and @lp still
                ' hold the empty new database's paths. If the new database were missing, DB_ID
                ' would return null and so would those paths.
                comm.CommandText = "DECLARE @d sysname, @l sysname, @dp nvarchar(260), @lp nvarchar(260) " &
                    "SELECT @d = name FROM sys.master_files WHERE database_id = DB_ID(@oldName) AND type = 0 " &
                    "SELECT @l = name FROM sys.master_files WHERE database_id = DB_ID(@oldName) AND type = 1 " &
                    "SELECT @dp = physical_name FROM sys.master_files WHERE database_id = DB_ID(@dbName) AND type = 0 " &
                    "SELECT @lp = physical_name FROM sys.master_files WHERE database_id = DB_ID(@dbName) AND type = 1 " &
                    "RESTORE DATABASE @dbName FROM DISK = @disk WITH REPLACE, MOVE @d TO @dp, MOVE @l TO @lp"
                comm.Parameters.AddWithValue("@oldName", databaseName)
                comm.Parameters.AddWithValue("@dbName", databaseName_new)
                comm.Parameters.AddWithValue("@disk", filename)
                comm.Connection = con
                comm.ExecuteNonQuery()
            End If
            con.Close()
        Catch ex As Exception
            Throw
        Finally
            ' Runs on both success and failure. Closing an already closed SqlConnection is
            ' allowed, so the Close inside the Try does not conflict with this one.
            con.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Builds hms-NewName.mdb from gnxd.dll in the application folder instead of from the previous
    ''' year's file, so no rows are carried over from the old year.
    ''' </summary>
    Sub Newcopyhmstonewdata()

        filename = My.Application.Info.DirectoryPath & "\DATA\hms-" & NewName & ".mdb"
        FileSystemObject = CreateObject("Scripting.FileSystemObject")
        FileSystemObject.copyfile(My.Application.Info.DirectoryPath & "\gnxd.dll", filename)

    End Sub
    Sub DelFinancialYear()

        Dim dac As New OleDbDataAdapter
        Dim dsc As DataSet
        Dim cn As New OleDbConnection

        cn.ConnectionString = CompanyModule.connectionStringLogin
        cn.Open()
        Dim SQL As String = "select * from company where type='" & "ZZZZZYYYY" & "'"
        dac = New OleDbDataAdapter(SQL, cn)
        dsc = New DataSet
        dac.Fill(dsc, "comp")
        ' Deletes only when more than one year row exists, so the last remaining year row is kept;
        ' with a single row it just shows a message.
        If dsc.Tables("comp").Rows.Count > 1 Then
            ' From here on, failures do not stop the routine, and Err is read right after the
            ' delete to choose which message to show.
            On Error Resume Next
            SQL = "delete * from COMPANY WHERE TRIM(id) = TRIM(?) AND type='ZZZZZYYYY'"
            Dim cmd As New OleDbCommand(SQL, cn)
            cmd.Parameters.AddWithValue("?", compid)
            cmd.ExecuteNonQuery()
            If Err.Number = 0 Then
                MsgBox("Company Deleted Succesfuly")
            Else
                MsgBox(Err.Description)
            End If

            ' The store file named after compid is removed whichever message appeared, and the
            ' True argument to deletefile also removes a read-only file.
            filename = My.Application.Info.DirectoryPath & "\DATA\hms-" & compid & ".mdb"

            FileSystemObject = CreateObject("Scripting.FileSystemObject")
            FileSystemObject.deletefile(filename, True)

        Else
            MsgBox("Single company not deleted")
        End If
        cn.Close()
    End Sub


    Sub UpdateFYearBal()

        Dim cn As New OleDbConnection
        Dim co As New OleDbConnection

        ' cn opens the new year's file and co opens the previous one. The previous file is named
        ' by Get_PreviousAlfaNumericValue(NewName), not by oldYearId.
        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\hms-" & NewName & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"
        Dim oldid As String = Get_PreviousAlfaNumericValue(NewName)
        co.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\hms-" & oldid & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"

        Dim SQL As String = String.Empty
        Dim cmd As New OleDbCommand

        cn.Open()
        co.Open()

        'update groups
        SQL = "SELECT * FROM acGroup"
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(SQL, co)
        Dim ds As DataSet = New DataSet
        da.Fill(ds, "acGroup_Table")
        ' Each old group's closing BALANCE and baltype become the new group's opening and type,
        ' matched by trimmed ordno. A group missing from the new file is not added.
        For i As Integer = 0 To ds.Tables("acGroup_Table").Rows.Count - 1
            SQL = "UPDATE acGroup" +
                                " SET OPNING=?" &
                                ",optype=?" +
                                " where trim(ordno)=?"

            cmd = New OleDbCommand(SQL, cn)
            cmd.Parameters.AddWithValue("?", ds.Tables("acGroup_Table").Rows(i)("BALANCE"))
            cmd.Parameters.AddWithValue("?", ds.Tables("acGroup_Table").Rows(i)("baltype"))
            cmd.Parameters.AddWithValue("?", ds.Tables("acGroup_Table").Rows(i)("ordno").ToString)
            cmd.ExecuteNonQuery()
        Next
        ' Balances, debits and credits are zeroed only after the openings are written, so every
        ' group starts the year at zero movement.
        SQL = "UPDATE acGroup" +
                " SET BALANCE=0,DEBIT=0,CREDIT=0"
        cmd = New OleDbCommand(SQL, cn)
        cmd.ExecuteNonQuery()

        ''update ledgers
        SQL = "SELECT * FROM LedgerName ORDER BY ID"

        Dim da1 As OleDbDataAdapter = New OleDbDataAdapter(SQL, co)
        Dim ds1 As DataSet = New DataSet
        da1.Fill(ds1, "LedgerName_Table")

        SQL = "SELECT * FROM LedgerName ORDER BY ID"
        Dim da4 As OleDbDataAdapter = New OleDbDataAdapter(SQL, cn)
        Dim ds4 As DataSet = New DataSet
        da4.Fill(ds4, "LedgerName4_Table")
        ' New ledgers are rebuilt from scratch. Each old id is inserted and then given its name,
        ' opening and type, so an old ledger with balance 300 becomes a new row with opening 300
        ' and, after the zeroing below, balance 0. Every other column keeps its default.
        SQL = "delete * from ledgername"
        cmd = New OleDbCommand(SQL, cn)
        cmd.ExecuteNonQuery()

        For i As Integer = 0 To ds1.Tables("LedgerName_Table").Rows.Count - 1
            SQL = "INSERT INTO LedgerName(ID)" +
                                "VALUES(?)"
            cmd = New OleDbCommand(SQL, cn)
            cmd.Parameters.AddWithValue("?", ds1.Tables("LedgerName_Table").Rows(i)("id").ToString)
            cmd.ExecuteNonQuery()

            SQL = "UPDATE LedgerName" +
                               " SET LNAME=?," +
                                               "opening=?," +
                                               "optype=?" +
                               " WHERE TRIM(ID)=?"
            cmd = New OleDbCommand(SQL, cn)
            cmd.Parameters.AddWithValue("?", ds1.Tables("LedgerName_Table").Rows(i)("lname").ToString)
            cmd.Parameters.AddWithValue("?", ds1.Tables("LedgerName_Table").Rows(i)("balance"))
            cmd.Parameters.AddWithValue("?", ds1.Tables("LedgerName_Table").Rows(i)("baltype").ToString)
            cmd.Parameters.AddWithValue("?", ds1.Tables("LedgerName_Table").Rows(i)("id").ToString)
            cmd.ExecuteNonQuery()
        Next

        SQL = "UPDATE LedgerName" +
                 " SET BALANCE=0,DEBIT=0,CREDIT=0"
        cmd = New OleDbCommand(SQL, cn)
        cmd.ExecuteNonQuery()

        ''update items

        SQL = "SELECT * FROM Items"

        Dim da2 As OleDbDataAdapter = New OleDbDataAdapter(SQL, co)
        Dim ds2 As DataSet = New DataSet
        da2.Fill(ds2, "Items_Table")
        ' Items are rebuilt the same way, but only code and OPENING are taken from the old file;
        ' BALANCE, O_y and B_y are zeroed afterwards.
        SQL = "delete * from Items"
        cmd = New OleDbCommand(SQL, cn)
        cmd.ExecuteNonQuery()

        For i As Integer = 0 To ds2.Tables("Items_Table").Rows.Count - 1
            SQL = "INSERT INTO Items(code)" +
                                "VALUES(?)"

            cmd = New OleDbCommand(SQL, cn)
            cmd.Parameters.AddWithValue("?", ds2.Tables("Items_Table").Rows(i)("code"))
            cmd.ExecuteNonQuery()

            SQL = "UPDATE Items" +
                              " SET OPENING=? " +
                              " WHERE code=?"

            cmd = New OleDbCommand(SQL, cn)
            cmd.Parameters.AddWithValue("?", ds2.Tables("Items_Table").Rows(i)("balance").ToString)
            cmd.Parameters.AddWithValue("?", ds2.Tables("Items_Table").Rows(i)("code"))
            cmd.ExecuteNonQuery()
        Next

        SQL = "UPDATE Items" +
                " SET BALANCE=0,O_y=0,B_y=0"

        cmd = New OleDbCommand(SQL, cn)
        cmd.ExecuteNonQuery()

        ' This runs after the ledger zeroing so the carried balance is not wiped. When the old
        ' group J balance is zero or negative, the ledger's balance stays 0.
        SQL = "select * from acgroup where ordno='J' and balance>0 "
        cmd = New OleDbCommand(SQL, co)
        Dim da3 As OleDbDataAdapter = New OleDbDataAdapter(cmd)
        Dim tb3 As New DataTable
        da3.Fill(tb3)
        If tb3.Rows.Count > 0 Then
            ' The trading, profit and loss group's balance goes to the PROFIT AND LOSS A/C ledger
            ' (id 167) only.
            SQL = "UPDATE ledgername" +
                           " SET BALANCE=?" &
                                  ", baltype=? " &
                           " WHERE TRIM(ID)=?"
            cmd = New OleDbCommand(SQL, cn)
            cmd.Parameters.AddWithValue("?", tb3.Rows(0)("balance"))
            cmd.Parameters.AddWithValue("?", tb3.Rows(0)("baltype"))
            cmd.Parameters.AddWithValue("?", "167")
            cmd.ExecuteNonQuery()

        End If

        cn.Close()
        co.Close()

    End Sub

End Module
