' Stand-in for System.Data.OleDb.OleDbConnection with the Microsoft Jet 4.0 / ACE 12.0 providers
' (Access .mdb files, Excel workbooks) and SQLOLEDB (SQL Server), which Mono cannot construct.
' A .mdb path names an SQLite file of that same name; the database password is kept in the file
' (table MSysPassword) and checked on open as Jet does. A SQL Server catalog is an SQLite file in
' the folder that appSettings "OleDbServerFolder" names (default: SqlServer beside the program).
' An Excel workbook is read into memory through EPPlus. Part of stubs/OleDb.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports Microsoft.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection

        Private _connectionString As String = ""
        Private _state As ConnectionState = ConnectionState.Closed
        Private _dataSource As String = ""
        Private _database As String = ""
        Friend Sqlite As SqliteConnection
        Friend IsServer As Boolean
        Friend CurrentTransaction As OleDbTransaction

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        <DefaultValue("")>
        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(value As String)
                If _state <> ConnectionState.Closed Then Throw New InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.")
                ' The string is only stored. Its format is checked later by Parse, in Open or
                ' Provider, whereas .NET's OleDbConnection rejects a malformed connection string
                ' with ArgumentException as soon as it is set.
                _connectionString = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return _database
            End Get
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return _dataSource
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' While closed this gives an empty string, where .NET's OleDbConnection throws
                ' InvalidOperationException. Once open, it reports the SQLite library's version
                ' rather than an OLE DB provider's.
                Return If(Sqlite IsNot Nothing, Sqlite.ServerVersion, "")
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return _state
            End Get
        End Property

        Public ReadOnly Property Provider As String
            Get
                Return Setting(Parse(), "provider")
            End Get
        End Property

        Private Function Parse() As DbConnectionStringBuilder
            Dim b As New DbConnectionStringBuilder()
            Try
                b.ConnectionString = _connectionString
            Catch ex As ArgumentException
                Throw New ArgumentException("Format of the initialization string does not conform to specification starting at index 0.", ex)
            End Try
            Return b
        End Function

        Private Shared Function Setting(b As DbConnectionStringBuilder, ParamArray keys() As String) As String
            For Each k In keys
                Dim v As Object = Nothing
                If b.TryGetValue(k, v) AndAlso v IsNot Nothing Then Return CStr(v).Trim()
            Next
            Return ""
        End Function

        Public Overrides Sub Open()
            If _state = ConnectionState.Open Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            Dim b = Parse()
            Dim provider As String = Setting(b, "provider").ToUpperInvariant()
            If provider.Length = 0 Then Throw New ArgumentException("An OLE DB Provider was not specified in the ConnectionString.  An example would be, 'Provider=SQLOLEDB;'.")
            If provider.StartsWith("SQLOLEDB") OrElse provider.StartsWith("SQLNCLI") OrElse provider.StartsWith("MSOLEDBSQL") Then
                OpenServer(Setting(b, "initial catalog", "database"))
                _dataSource = Setting(b, "data source", "server")
            ElseIf provider.StartsWith("MICROSOFT.JET.OLEDB") OrElse provider.StartsWith("MICROSOFT.ACE.OLEDB") Then
                _dataSource = Setting(b, "data source")
                Dim ext As String = Setting(b, "extended properties")
                If ext.IndexOf("excel", StringComparison.OrdinalIgnoreCase) >= 0 Then
                    Sqlite = JetFiles.OpenWorkbook(_dataSource, ext)
                ElseIf ext.Length > 0 Then
                    Throw JetFiles.Fail("Could not find installable ISAM.", -2147467259)
                Else
                    OpenJet(_dataSource, Setting(b, "jet oledb:database password"))
                End If
            Else
                Throw JetFiles.Fail("The '" & Setting(b, "provider") & "' provider is not registered on the local machine.", -2147467259)
            End If
            _state = ConnectionState.Open
            OnStateChange(New StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open))
        End Sub

        Private Sub OpenJet(source As String, password As String)
            Dim path As String = JetFiles.MapPath(source)
            If Not File.Exists(path) Then Throw JetFiles.Fail("Could not find file '" & source & "'.", -1811939326)
            Dim con = JetFiles.OpenSqlite(path)
            Try
                Dim stored As String = JetFiles.StoredPassword(con)
                If stored IsNot Nothing AndAlso stored <> JetFiles.Hash(password) Then
                    Throw JetFiles.Fail("Not a valid password.", -534971980)
                End If
            Catch ex As SqliteException
                con.Dispose()
                Throw JetFiles.Fail("Unrecognized database format '" & source & "'.", -1605563391)
            Catch
                con.Dispose()
                Throw
            End Try
            Sqlite = con
            _database = ""
        End Sub

        Private Sub OpenServer(catalog As String)
            Dim path As String = JetFiles.ServerFile(catalog)
            If String.Equals(catalog, "master", StringComparison.OrdinalIgnoreCase) AndAlso Not File.Exists(path) Then path = ":memory:"
            If catalog.Length = 0 OrElse (path <> ":memory:" AndAlso Not File.Exists(path)) Then
                Throw JetFiles.Fail("Cannot open database """ & catalog & """ requested by the login. The login failed.", 4060)
            End If
            Sqlite = JetFiles.OpenSqlite(path)
            IsServer = True
            _database = catalog
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            ' ChangeDatabase always throws NotSupportedException in this stub, unlike .NET's
            ' OleDbConnection, which switches the current database of the open connection.
            Throw New NotSupportedException("ChangeDatabase: the program opens each catalog through its own connection string.")
        End Sub

        Public Overrides Sub Close()
            If CurrentTransaction IsNot Nothing Then CurrentTransaction.Rollback()
            If Sqlite IsNot Nothing Then
                Sqlite.Dispose()
                Sqlite = Nothing
            End If
            IsServer = False
            If _state <> ConnectionState.Closed Then
                _state = ConnectionState.Closed
                OnStateChange(New StateChangeEventArgs(ConnectionState.Open, ConnectionState.Closed))
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Shadows Function BeginTransaction() As OleDbTransaction
            Return BeginTransaction(IsolationLevel.ReadCommitted)
        End Function

        Public Shadows Function BeginTransaction(isolationLevel As IsolationLevel) As OleDbTransaction
            Return CType(BeginDbTransaction(isolationLevel), OleDbTransaction)
        End Function

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            If _state <> ConnectionState.Open Then Throw New InvalidOperationException("BeginTransaction requires an open and available Connection. The connection's current state is closed.")
            If CurrentTransaction IsNot Nothing Then Throw New InvalidOperationException("OleDbConnection does not support parallel transactions.")
            CurrentTransaction = New OleDbTransaction(Me, Sqlite.BeginTransaction(), isolationLevel)
            Return CurrentTransaction
        End Function

        Public Shadows Function CreateCommand() As OleDbCommand
            Return New OleDbCommand() With {.Connection = Me}
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return CreateCommand()
        End Function

        Protected Overrides ReadOnly Property DbProviderFactory As DbProviderFactory
            Get
                Return OleDbFactory.Instance
            End Get
        End Property

        ''' <summary>Lists tables (OleDbSchemaGuid.Tables): TABLE_CATALOG, TABLE_SCHEMA, TABLE_NAME, TABLE_TYPE.</summary>
        Public Function GetOleDbSchemaTable(schema As Guid, restrictions As Object()) As DataTable
            If _state <> ConnectionState.Open Then Throw New InvalidOperationException("GetOleDbSchemaTable requires an open and available Connection. The connection's current state is closed.")
            ' Only OleDbSchemaGuid.Tables is answered, and any other schema throws
            ' ArgumentException. .NET's OleDbConnection returns every schema rowset the provider
            ' supports, such as Columns or Indexes.
            If schema <> OleDbSchemaGuid.Tables Then Throw New ArgumentException("The " & schema.ToString() & " OleDbSchemaGuid is not a supported schema by this stand-in.")
            Dim dt As New DataTable("Tables")
            For Each c In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE", "TABLE_GUID", "DESCRIPTION", "TABLE_PROPID"}
                dt.Columns.Add(c, GetType(String))
            Next
            dt.Columns.Add("DATE_CREATED", GetType(DateTime))
            dt.Columns.Add("DATE_MODIFIED", GetType(DateTime))
            Using cmd = Sqlite.CreateCommand()
                cmd.CommandText = "select name, type from sqlite_master where type in ('table','view') order by name"
                Using r = cmd.ExecuteReader()
                    While r.Read()
                        Dim name As String = r.GetString(0)
                        If name.StartsWith("sqlite_", StringComparison.OrdinalIgnoreCase) Then Continue While
                        Dim type As String = If(r.GetString(1) = "view", "VIEW", If(name.StartsWith("MSys", StringComparison.OrdinalIgnoreCase), "SYSTEM TABLE", "TABLE"))
                        If restrictions IsNot Nothing Then
                            If restrictions.Length > 2 AndAlso restrictions(2) IsNot Nothing AndAlso Not String.Equals(CStr(restrictions(2)), name, StringComparison.OrdinalIgnoreCase) Then Continue While
                            If restrictions.Length > 3 AndAlso restrictions(3) IsNot Nothing AndAlso Not String.Equals(CStr(restrictions(3)), type, StringComparison.OrdinalIgnoreCase) Then Continue While
                        End If
                        ' Only TABLE_NAME and TABLE_TYPE are filled. TABLE_GUID, DESCRIPTION,
                        ' TABLE_PROPID, DATE_CREATED and DATE_MODIFIED stay null in every row,
                        ' whereas the Jet provider fills the creation and modification dates.
                        dt.Rows.Add(Nothing, Nothing, name, type)
                    End While
                End Using
            End Using
            Return dt
        End Function

        ''' <summary>Declared column types by table (lower case), read as needed and dropped after DDL.</summary>
        Friend ReadOnly Columns As New Dictionary(Of String, Dictionary(Of String, String))

        ''' <summary>Jet's type of a column of one of the tables, or Nothing.</summary>
        Friend Function ColumnType(tables As List(Of String), column As String) As Type
            For Each t In tables
                Dim key = t.ToLowerInvariant()
                Dim cols As Dictionary(Of String, String) = Nothing
                If Not Columns.TryGetValue(key, cols) Then
                    cols = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                    Using cmd = Sqlite.CreateCommand()
                        cmd.CommandText = "select name, type from pragma_table_info(@t)"
                        cmd.Parameters.AddWithValue("@t", t)
                        Using r = cmd.ExecuteReader()
                            While r.Read()
                                cols(r.GetString(0)) = If(r.IsDBNull(1), "", r.GetString(1))
                            End While
                        End Using
                    End Using
                    Columns(key) = cols
                End If
                Dim decl As String = Nothing
                If cols.TryGetValue(column, decl) Then Return JetValues.ClrType(decl)
            Next
            Return Nothing
        End Function

        ''' <summary>GetSchema("Tables"): the tables (or sheets) as GetOleDbSchemaTable lists them.</summary>
        Public Overrides Function GetSchema(collectionName As String) As DataTable
            ' Only "Tables" is answered here. Any other collection name goes to DbConnection's
            ' base GetSchema, which throws NotSupportedException, whereas .NET's OleDbConnection
            ' also serves collections such as MetaDataCollections, Columns and Indexes.
            If String.Equals(collectionName, "Tables", StringComparison.OrdinalIgnoreCase) Then Return GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
            Return MyBase.GetSchema(collectionName)
        End Function


    End Class

    ''' <summary>Files, passwords and workbooks behind the connection.</summary>
    Friend NotInheritable Class JetFiles

        Friend Shared Function Fail(message As String, nativeError As Integer, Optional inner As Exception = Nothing) As OleDbException
            Return New OleDbException(message, nativeError, inner)
        End Function

        Friend Shared Function OpenSqlite(path As String) As SqliteConnection
            Dim b As New SqliteConnectionStringBuilder() With {.DataSource = path, .Mode = SqliteOpenMode.ReadWrite, .Pooling = False}
            Dim con As New SqliteConnection(b.ToString())
            con.Open()
            Using cmd = con.CreateCommand()
                cmd.CommandText = "PRAGMA busy_timeout=10000"
                cmd.ExecuteNonQuery()
            End Using
            JetFunctions.Register(con)
            Return con
        End Function

        ''' <summary>
        ''' The real file for a path the program writes Windows-style: quotes and blanks trimmed,
        ''' backslashes turned, a drive letter dropped, and each part matched without regard to case.
        ''' </summary>
        Friend Shared Function MapPath(source As String) As String
            Dim p As String = source.Trim().Trim(""""c).Trim().Replace("\"c, "/"c)
            If p.Length >= 2 AndAlso p(1) = ":"c AndAlso Char.IsLetter(p(0)) Then p = p.Substring(2)
            If File.Exists(p) OrElse Directory.Exists(p) Then Return p
            Dim parts = p.Split("/"c)
            Dim cur As String = If(p.StartsWith("/"), "/", Directory.GetCurrentDirectory())
            For i = 0 To parts.Length - 1
                Dim part = parts(i)
                If part.Length = 0 OrElse part = "." Then Continue For
                Dim exact = Path.Combine(cur, part)
                If part = ".." OrElse File.Exists(exact) OrElse Directory.Exists(exact) Then
                    cur = exact : Continue For
                End If
                Dim found As String = Nothing
                If Directory.Exists(cur) Then
                    found = Directory.EnumerateFileSystemEntries(cur).FirstOrDefault(Function(e) String.Equals(Path.GetFileName(e), part, StringComparison.OrdinalIgnoreCase))
                End If
                cur = If(found, exact)
            Next
            Return cur
        End Function

        Friend Shared Function ServerFolder() As String
            Dim folder As String = Configuration.ConfigurationManager.AppSettings("OleDbServerFolder")
            If String.IsNullOrEmpty(folder) Then folder = "SqlServer"
            If Not Path.IsPathRooted(folder) Then folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, folder)
            Return folder
        End Function

        Friend Shared Function ServerFile(catalog As String) As String
            Return MapPath(Path.Combine(ServerFolder(), catalog & ".db"))
        End Function

        Friend Shared Function Hash(password As String) As String
            Using sha = SHA256.Create()
                Return BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(If(password, "")))).Replace("-", "")
            End Using
        End Function

        ''' <summary>The stored password's hash, or Nothing when the database has none.</summary>
        Friend Shared Function StoredPassword(con As SqliteConnection) As String
            Using cmd = con.CreateCommand()
                cmd.CommandText = "select count(*) from sqlite_master where type='table' and name='MSysPassword'"
                If CLng(cmd.ExecuteScalar()) = 0 Then Return Nothing
                cmd.CommandText = "select pwd from MSysPassword"
                Dim v = cmd.ExecuteScalar()
                Return If(v Is Nothing OrElse TypeOf v Is DBNull, Nothing, CStr(v))
            End Using
        End Function

        ''' <summary>ALTER DATABASE PASSWORD [new] [old]: the old one must match, as in Jet.</summary>
        Friend Shared Sub SetPassword(con As SqliteConnection, tx As SqliteTransaction, newPassword As String, oldPassword As String)
            Dim stored = StoredPassword(con)
            If stored IsNot Nothing AndAlso stored <> Hash(oldPassword) Then Throw Fail("Not a valid password.", -534971980)
            Using cmd = con.CreateCommand()
                cmd.Transaction = tx
                cmd.CommandText = "create table if not exists MSysPassword (pwd text); delete from MSysPassword"
                cmd.ExecuteNonQuery()
                If newPassword.Length > 0 Then
                    cmd.CommandText = "insert into MSysPassword (pwd) values (@h)"
                    cmd.Parameters.AddWithValue("@h", Hash(newPassword))
                    cmd.ExecuteNonQuery()
                End If
            End Using
        End Sub

        ''' <summary>Each sheet of a workbook as a table named "Sheet$", first row as names unless HDR=No.</summary>
        Friend Shared Function OpenWorkbook(source As String, extended As String) As SqliteConnection
            Dim path As String = MapPath(source)
            If Not File.Exists(path) Then Throw Fail("Could not find file '" & source & "'.", -1811939326)
            Dim header As Boolean = extended.Replace(" ", "").IndexOf("HDR=NO", StringComparison.OrdinalIgnoreCase) < 0
            Dim con As New SqliteConnection("Data Source=:memory:")
            con.Open()
            JetFunctions.Register(con)
            Try
                Using pkg As New OfficeOpenXml.ExcelPackage(New FileInfo(path))
                    For Each ws In pkg.Workbook.Worksheets
                        If ws.Dimension Is Nothing Then Continue For
                        LoadSheet(con, ws, header)
                    Next
                End Using
            Catch ex As Exception When Not TypeOf ex Is OleDbException
                con.Dispose()
                Throw Fail("External table is not in the expected format.", -1605563391, ex)
            End Try
            Return con
        End Function

        Private Shared Sub LoadSheet(con As SqliteConnection, ws As OfficeOpenXml.ExcelWorksheet, header As Boolean)
            Dim first = ws.Dimension.Start, last = ws.Dimension.End
            Dim names As New List(Of String)
            Dim kinds As New List(Of String)
            Dim top = If(header, first.Row + 1, first.Row)
            For c = first.Column To last.Column
                Dim n As String = If(header, Convert.ToString(ws.Cells(first.Row, c).Value), "")
                If String.IsNullOrWhiteSpace(n) OrElse names.Contains(n, StringComparer.OrdinalIgnoreCase) Then n = "F" & (c - first.Column + 1)
                names.Add(n.Replace("]", ")").Replace(".", "#"))
                Dim kind As String = Nothing
                For r = top To last.Row
                    Dim v = CellValue(ws.Cells(r, c))
                    If v Is Nothing Then Continue For
                    Dim k = If(TypeOf v Is DateTime, "date", If(TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is Integer, "double", "text"))
                    If kind Is Nothing Then
                        kind = k
                    ElseIf kind <> k Then
                        kind = "text"
                    End If
                Next
                kinds.Add(If(kind, "text"))
            Next
            Dim table As String = "[" & ws.Name & "$]"
            Using tx = con.BeginTransaction(), cmd = con.CreateCommand()
                cmd.Transaction = tx
                cmd.CommandText = "create table " & table & " (" & String.Join(", ", names.Select(Function(n, i) "[" & n & "] " & kinds(i) & If(kinds(i) = "text", " collate nocase", ""))) & ")"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "insert into " & table & " values (" & String.Join(", ", names.Select(Function(n, i) "@c" & i)) & ")"
                For r = top To last.Row
                    cmd.Parameters.Clear()
                    For c = first.Column To last.Column
                        Dim i = c - first.Column
                        Dim cell = ws.Cells(r, c)
                        Dim v As Object = If(kinds(i) = "text" AndAlso cell.Value IsNot Nothing, cell.Text, CellValue(cell))
                        cmd.Parameters.AddWithValue("@c" & i, JetValues.ToStorage(v, OleDbType.Empty, False))
                    Next
                    cmd.ExecuteNonQuery()
                Next
                tx.Commit()
            End Using
        End Sub

        ''' <summary>A cell's value; a number shown in a date format is a date, as Excel shows it.</summary>
        Private Shared Function CellValue(cell As OfficeOpenXml.ExcelRange) As Object
            Dim v = cell.Value
            If TypeOf v Is Double Then
                Dim f As String = Text.RegularExpressions.Regex.Replace(If(cell.Style.Numberformat.Format, ""), "\[[^\]]*\]|""[^""]*""", "")
                If Not f.Equals("General", StringComparison.OrdinalIgnoreCase) AndAlso Text.RegularExpressions.Regex.IsMatch(f, "[dy]|m(?![^hs]*s)", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                    Return DateTime.FromOADate(CDbl(v))
                End If
            End If
            Return v
        End Function

    End Class

End Namespace
