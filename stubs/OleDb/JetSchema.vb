' Stand-in for the Jet 4.0 DDL that SQLite lacks: ALTER TABLE ... ALTER COLUMN (the table is rebuilt
' with the column's new type), ADD id COUNTER on an existing table, and SQL Server's CREATE DATABASE
' (a new SQLite file in the server folder). Part of stubs/OleDb.
Imports Microsoft.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSchema

        Private Shared Function Exec(con As SqliteConnection, tx As SqliteTransaction, sql As String, ParamArray args() As Object) As Object
            Using cmd = con.CreateCommand()
                cmd.Transaction = tx
                cmd.CommandText = sql
                For i = 0 To args.Length - 1
                    cmd.Parameters.AddWithValue("@a" & i, args(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Private Shared Function TableSql(con As SqliteConnection, tx As SqliteTransaction, table As String, ByRef realName As String) As String
            Using cmd = con.CreateCommand()
                cmd.Transaction = tx
                cmd.CommandText = "select name, sql from sqlite_master where type='table' and name=@t collate nocase"
                cmd.Parameters.AddWithValue("@t", table)
                Using r = cmd.ExecuteReader()
                    If Not r.Read() Then Throw JetFiles.Fail("Cannot find table or constraint.", -1)
                    realName = r.GetString(0)
                    Return r.GetString(1)
                End Using
            End Using
        End Function

        ''' <summary>ALTER TABLE t ALTER COLUMN c type: the table is made anew with the new declaration.</summary>
        Friend Shared Sub AlterColumn(con As SqliteConnection, tx As SqliteTransaction, table As String, column As String, newDef As String)
            Dim name As String = Nothing
            Dim sql = TableSql(con, tx, table, name)
            Dim toks = JetSql.Tokenize(sql, False)
            Dim open = toks.FindIndex(Function(t) t.IsP("("))
            Dim close = toks.FindLastIndex(Function(t) t.IsP(")"))
            Dim items = JetSql.SplitTop(toks.GetRange(open + 1, close - open - 1), ",")
            Dim found = False
            Dim defs As New List(Of String)
            For Each it In items
                If it.Count > 0 AndAlso String.Equals(JetSql.Unquote(it(0).Text), column, StringComparison.OrdinalIgnoreCase) Then
                    defs.Add(newDef) : found = True
                Else
                    defs.Add(JetSql.Join(it))
                End If
            Next
            If Not found Then Throw JetFiles.Fail("Field '" & column & "' does not exist in table '" & table & "'.", -1)
            Dim others As New List(Of String)
            Using cmd = con.CreateCommand()
                cmd.Transaction = tx
                cmd.CommandText = "select sql from sqlite_master where tbl_name=@t and type in ('index','trigger') and sql is not null"
                cmd.Parameters.AddWithValue("@t", name)
                Using r = cmd.ExecuteReader()
                    While r.Read() : others.Add(r.GetString(0)) : End While
                End Using
            End Using
            Dim q = "[" & name & "]"
            Exec(con, tx, "SAVEPOINT jetalter")
            Try
                Exec(con, tx, "CREATE TABLE [" & name & "__jetalter] (" & String.Join(", ", defs) & ")")
                Exec(con, tx, "INSERT INTO [" & name & "__jetalter] SELECT * FROM " & q)
                Exec(con, tx, "DROP TABLE " & q)
                Exec(con, tx, "ALTER TABLE [" & name & "__jetalter] RENAME TO " & q)
                For Each o In others
                    Exec(con, tx, o)
                Next
                Exec(con, tx, "RELEASE jetalter")
            Catch
                Exec(con, tx, "ROLLBACK TO jetalter")
                Exec(con, tx, "RELEASE jetalter")
                Throw
            End Try
        End Sub

        ''' <summary>ALTER TABLE t ADD c COUNTER: numbers the rows there are, and each new row after them.</summary>
        Friend Shared Sub AddCounter(con As SqliteConnection, tx As SqliteTransaction, table As String, column As String)
            Dim name As String = Nothing
            TableSql(con, tx, table, name)
            Dim q = "[" & name & "]", c = "[" & column & "]"
            Exec(con, tx, "ALTER TABLE " & q & " ADD COLUMN " & c & " counter")
            Exec(con, tx, "UPDATE " & q & " SET " & c & " = rowid")
            ' New rows get the highest stored value plus one, so numbers freed by deleting the
            ' last rows are handed out again, whereas a Jet counter keeps counting past deleted
            ' values.
            Exec(con, tx, "CREATE TRIGGER [" & name & "_" & column & "_counter] AFTER INSERT ON " & q & " WHEN new." & c & " IS NULL BEGIN " &
                          "UPDATE " & q & " SET " & c & " = (SELECT ifnull(max(" & c & "), 0) + 1 FROM " & q & ") WHERE rowid = new.rowid; END")
        End Sub

        ''' <summary>SQL Server's CREATE DATABASE: an empty SQLite file in the server folder.</summary>
        Friend Shared Sub CreateDatabase(catalog As String)
            Dim path = JetFiles.ServerFile(catalog)
            If IO.File.Exists(path) Then Throw JetFiles.Fail("Database '" & catalog & "' already exists. Choose a different database name.", 1801)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
            Using con As New SqliteConnection("Data Source=" & path & ";Mode=ReadWriteCreate;Pooling=False")
                con.Open()
                Exec(con, Nothing, "PRAGMA user_version=1")
            End Using
        End Sub

    End Class

End Namespace
