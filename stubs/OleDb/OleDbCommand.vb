' Stand-in for System.Data.OleDb.OleDbCommand: runs the Jet (or, on a SQLOLEDB connection, T-SQL)
' command text on the connection's SQLite file after JetSql has rewritten it; ? and @name
' parameters are bound by position as OLE DB binds them. Part of stubs/OleDb.
Imports System.ComponentModel
Imports System.Data.Common
Imports Microsoft.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand

        Private _text As String = ""
        Private _connection As OleDbConnection
        Private _transaction As OleDbTransaction
        Private ReadOnly _parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            _connection = connection
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection, transaction As OleDbTransaction)
            CommandText = cmdText
            _connection = connection
            _transaction = transaction
        End Sub

        <DefaultValue("")>
        Public Overrides Property CommandText As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
            End Set
        End Property

        Public Overrides Property CommandTimeout As Integer = 30
        ''' <summary>
        ''' CommandType is stored but never read, so any CommandType runs as plain command text in
        ''' this stub. In .NET's OleDbCommand, TableDirect instead treats CommandText as a table
        ''' name.
        ''' </summary>
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean = True
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both

        Public Shadows Property Connection As OleDbConnection
            Get
                Return _connection
            End Get
            Set(value As OleDbConnection)
                _connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
            Set(value As DbConnection)
                _connection = CType(value, OleDbConnection)
            End Set
        End Property

        Public Shadows Property Transaction As OleDbTransaction
            Get
                Return _transaction
            End Get
            Set(value As OleDbTransaction)
                _transaction = value
            End Set
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return _transaction
            End Get
            Set(value As DbTransaction)
                _transaction = CType(value, OleDbTransaction)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Public Shadows Function CreateParameter() As OleDbParameter
            Return New OleDbParameter()
        End Function

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return CreateParameter()
        End Function

        ''' <summary>
        ''' Cancel does nothing in this stub, unlike .NET's OleDbCommand, which asks the provider to
        ''' stop the running command.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>
        ''' Prepare does nothing here and checks nothing. .NET's OleDbCommand.Prepare throws
        ''' InvalidOperationException when Connection is not set or not open.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Public Overrides Function ExecuteNonQuery() As Integer
            Dim affected As Integer = 0
            For Each st In Steps()
                affected += Run(st)
            Next
            Return affected
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using r = ExecuteReader()
                If r.Read() AndAlso r.FieldCount > 0 Then Return r.GetValue(0)
            End Using
            Return Nothing
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(behavior As CommandBehavior) As OleDbDataReader
            Dim all = Steps()
            For i = 0 To all.Count - 2
                Run(all(i))
            Next
            Dim last = all(all.Count - 1)
            If last.Kind <> JetStepKind.Sql Then
                Return New OleDbDataReader(Run(last), behavior, _connection)
            End If
            Try
                Using cmd = SqliteCommand(last.Sql, last)
                    Using r = cmd.ExecuteReader()
                        Return New OleDbDataReader(r, behavior, _connection)
                    End Using
                End Using
            Catch ex As SqliteException
                Throw Wrap(ex)
            End Try
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function

        Private Function Steps() As List(Of JetStep)
            If _connection Is Nothing Then Throw New InvalidOperationException("ExecuteReader: Connection property has not been initialized.")
            If _connection.State <> ConnectionState.Open Then Throw New InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is closed.")
            If _text.Trim().Length = 0 Then Throw New InvalidOperationException("ExecuteReader: CommandText property has not been initialized")
            Dim text = WithProcedure(_text)
            Dim r As List(Of JetStep)
            Try
                r = JetSql.Translate(text, _connection.IsServer)
            Catch ex As Exception When Not TypeOf ex Is OleDbException
                Throw JetFiles.Fail("Syntax error in SQL statement.", -524553244, ex)
            End Try
            If r.Count = 0 Then Throw JetFiles.Fail("Invalid SQL statement; expected 'DELETE', 'INSERT', 'PROCEDURE', 'SELECT', or 'UPDATE'.", -1002)
            Return r
        End Function

        ''' <summary>EXEC[UTE] name args: the statement CREATE PROCEDURE kept under that name (JetSql.CreateProcedure), each
        ''' parameter replaced by its argument, as Jet runs a stored query; any other text (or no such procedure) as it is.</summary>
        Private Function WithProcedure(sql As String) As String
            Dim m = Text.RegularExpressions.Regex.Match(sql, "^\s*exec(ute)?\s+\[?(\w+)\]?(.*)$", Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline)
            If Not m.Success Then Return sql
            Dim names() As String, body As String
            Try
                Using cmd = _connection.Sqlite.CreateCommand()
                    cmd.Transaction = Tx()
                    cmd.CommandText = "select params, body from MSysProcedures where name=@name"
                    cmd.Parameters.AddWithValue("@name", m.Groups(2).Value)
                    Using r = cmd.ExecuteReader()
                        If Not r.Read() Then Return sql
                        names = r.GetString(0).Split(","c) : body = r.GetString(1)
                    End Using
                End Using
            Catch ex As SqliteException
                Return sql
            End Try
            Dim args = JetSql.SplitTop(JetSql.Tokenize(m.Groups(3).Value, _connection.IsServer), ",")
            Dim toks = JetSql.Tokenize(body, _connection.IsServer)
            For Each t In toks
                Dim k = Array.FindIndex(names, Function(n) n.Length > 0 AndAlso String.Equals(n, JetSql.Unquote(t.Text), StringComparison.OrdinalIgnoreCase))
                If (t.Kind = JetTokKind.Word OrElse t.Kind = JetTokKind.Quoted) AndAlso k >= 0 AndAlso k < args.Count Then t.Text = JetSql.Join(args(k))
            Next
            Return JetSql.Join(toks)
        End Function

        Private Function SqliteCommand(sql As String, Optional st As JetStep = Nothing) As SqliteCommand
            Dim cmd = _connection.Sqlite.CreateCommand()
            cmd.CommandText = sql
            cmd.CommandTimeout = CommandTimeout
            ' The command's own Transaction property is never consulted, and the SQLite
            ' transaction always comes from the connection. A command whose Transaction was not
            ' set still runs inside the connection's pending transaction here, whereas .NET's
            ' OleDbCommand throws InvalidOperationException in that case.
            Dim tx = _connection.CurrentTransaction
            If tx IsNot Nothing Then cmd.Transaction = tx.Sqlite
            For i = 0 To _parameters.Count - 1
                Dim p = _parameters(i)
                Dim v As Object = JetValues.ToStorage(p.Value, p.OleDbType, p.TypeSet)
                Dim col As String = Nothing
                If TypeOf v Is String AndAlso Not p.TypeSet AndAlso st IsNot Nothing AndAlso st.ParamColumns IsNot Nothing AndAlso st.ParamColumns.TryGetValue("@p" & i, col) Then
                    ' Jet stores text given for a date column as a date
                    If _connection.ColumnType(st.Tables, col) Is GetType(DateTime) Then
                        Dim d = JetValues.ToDate(v)
                        If d.HasValue Then v = JetValues.DateText(d.Value)
                    End If
                End If
                cmd.Parameters.AddWithValue("@p" & i, v)
            Next
            Return cmd
        End Function

        Private Shared Function Wrap(ex As SqliteException) As OleDbException
            Dim message = Text.RegularExpressions.Regex.Replace(ex.Message, "^SQLite Error \d+: '(.*)'\.?$", "$1", Text.RegularExpressions.RegexOptions.Singleline)
            Return JetFiles.Fail(message, ex.SqliteErrorCode, ex)
        End Function

        Private Function Run(st As JetStep) As Integer
            Try
                Select Case st.Kind
                    Case JetStepKind.Sql
                        If Text.RegularExpressions.Regex.IsMatch(st.Sql, "^\s*(create|alter|drop)\b", Text.RegularExpressions.RegexOptions.IgnoreCase) Then _connection.Columns.Clear()
                        Using cmd = SqliteCommand(st.Sql, st)
                            Return cmd.ExecuteNonQuery()
                        End Using
                    Case JetStepKind.Password
                        JetFiles.SetPassword(_connection.Sqlite, Tx(), st.A, st.B)
                        Return 0
                    Case JetStepKind.AlterColumn
                        _connection.Columns.Clear()
                        JetSchema.AlterColumn(_connection.Sqlite, Tx(), st.A, st.B, st.C)
                        Return 0
                    Case JetStepKind.AddCounter
                        _connection.Columns.Clear()
                        JetSchema.AddCounter(_connection.Sqlite, Tx(), st.A, st.B)
                        Return 0
                    Case JetStepKind.CreateDatabase
                        JetSchema.CreateDatabase(st.A)
                        Return 0
                    Case JetStepKind.SelectInto
                        _connection.Columns.Clear()
                        Return SelectInto(st)
                End Select
            Catch ex As SqliteException
                Throw Wrap(ex)
            End Try
            Return 0
        End Function

        Private Function Tx() As SqliteTransaction
            Return If(_connection.CurrentTransaction Is Nothing, Nothing, _connection.CurrentTransaction.Sqlite)
        End Function

        ''' <summary>SELECT ... INTO t [IN 'file']: a new table with the declared types of the query's columns.</summary>
        Private Function SelectInto(st As JetStep) As Integer
            Dim target As String = "main.[" & st.A & "]"
            If st.B IsNot Nothing Then
                Dim path = JetFiles.MapPath(st.B)
                If Not IO.File.Exists(path) Then Throw JetFiles.Fail("Could not find file '" & st.B & "'.", -1811939326)
                Using attach = SqliteCommand("ATTACH DATABASE @file AS jetin")
                    attach.Parameters.AddWithValue("@file", path)
                    attach.ExecuteNonQuery()
                End Using
                target = "jetin.[" & st.A & "]"
            End If
            Try
                Dim cols As New List(Of String)
                Using cmd = SqliteCommand(st.Sql)
                    Using r = cmd.ExecuteReader()
                        For i = 0 To r.FieldCount - 1
                            Dim decl As String = ""
                            Try
                                decl = r.GetDataTypeName(i)
                            Catch ex As Exception
                            End Try
                            If JetValues.ClrType(decl) Is Nothing Then decl = ""
                            If JetValues.ClrType(decl) Is GetType(String) Then decl &= " collate nocase"
                            cols.Add("[" & r.GetName(i) & "] " & decl)
                        Next
                    End Using
                End Using
                Using cmd = SqliteCommand("CREATE TABLE " & target & " (" & String.Join(", ", cols) & ")")
                    cmd.ExecuteNonQuery()
                End Using
                Using cmd = SqliteCommand("INSERT INTO " & target & " " & st.Sql)
                    Return cmd.ExecuteNonQuery()
                End Using
            Finally
                If st.B IsNot Nothing Then
                    Using detach = SqliteCommand("DETACH DATABASE jetin")
                        detach.ExecuteNonQuery()
                    End Using
                End If
            End Try
        End Function


    End Class

End Namespace
