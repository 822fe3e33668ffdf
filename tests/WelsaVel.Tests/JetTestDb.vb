Imports System.Data.Common
Imports System.IO

' A database for a test: an empty file under the temp folder with an .MDB name, opened the way the
' program opens it (a Jet connection string with backslashes), through the program's own
' System.Data.OleDb (its Jet stand-in, reached through its provider factory).
Friend Module JetTestDb

    Private ReadOnly Factory As DbProviderFactory = CType(GetType(WelsaVel.SharedFunctions).Assembly.GetType("System.Data.OleDb.OleDbFactory").GetField("Instance").GetValue(Nothing), DbProviderFactory)

    ''' <summary>A new empty database; returns its connection string.</summary>
    Public Function Create(name As String) As String
        Dim folder = Path.Combine(Path.GetTempPath(), "welsavel-tests", Guid.NewGuid().ToString("N"), "DATA")
        Directory.CreateDirectory(folder)
        File.WriteAllBytes(Path.Combine(folder, name & ".MDB"), New Byte() {})
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Path.Combine(folder, name & ".mdb").Replace("/", "\") & ";"
    End Function

    ''' <summary>Runs one statement, ? parameters taking values in order; returns the rows it touched.</summary>
    Public Function Run(connectionString As String, sql As String, ParamArray values() As Object) As Integer
        Using con = Factory.CreateConnection(), cmd = Command(con, connectionString, sql, values)
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>The first value of one query.</summary>
    Public Function Scalar(connectionString As String, sql As String, ParamArray values() As Object) As Object
        Using con = Factory.CreateConnection(), cmd = Command(con, connectionString, sql, values)
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>The rows of one query.</summary>
    Public Function Table(connectionString As String, sql As String, ParamArray values() As Object) As DataTable
        Using con = Factory.CreateConnection(), cmd = Command(con, connectionString, sql, values)
            Dim t As New DataTable
            t.Load(cmd.ExecuteReader())
            Return t
        End Using
    End Function

    Private Function Command(con As DbConnection, connectionString As String, sql As String, values() As Object) As DbCommand
        con.ConnectionString = connectionString
        con.Open()
        Dim cmd = con.CreateCommand()
        cmd.CommandText = sql
        For Each v In values
            Dim p = cmd.CreateParameter()
            p.Value = v
            cmd.Parameters.Add(p)
        Next
        Return cmd
    End Function

End Module
