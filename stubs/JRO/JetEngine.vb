' Stand-in for the COM class JRO.JetEngine (Jet and Replication Objects, msjro.dll): CompactDatabase
' writes a compacted copy of a database that stubs/OleDb serves (SQLite's VACUUM INTO), with the
' password that the destination connection string names.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Namespace Global.JRO

    <ProgId("JRO.JetEngine")>
    <ComVisible(True)>
    Public Class JetEngine

        ''' <summary>Compacts the database of sourceConnection into the new file of destConnection.</summary>
        Public Sub CompactDatabase(sourceConnection As String, destConnection As String)
            Dim dest As New Data.Common.DbConnectionStringBuilder() With {.ConnectionString = destConnection}
            Dim destSource As String = CStr(dest("data source")).Trim()
            Dim destPath = JetFiles.MapPath(destSource)
            If IO.File.Exists(destPath) Then Throw New OleDbException("Database already exists.", -1, Nothing)
            Dim folder = IO.Path.GetDirectoryName(destSource.Replace("\"c, "/"c))
            If Not String.IsNullOrEmpty(folder) Then destPath = IO.Path.Combine(JetFiles.MapPath(folder), IO.Path.GetFileName(destPath))
            Using src As New OleDbConnection(sourceConnection)
                src.Open()
                Using cmd = src.Sqlite.CreateCommand()
                    cmd.CommandText = "VACUUM INTO @dest"
                    cmd.Parameters.AddWithValue("@dest", destPath)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Dim pwd As Object = Nothing
            dest.TryGetValue("jet oledb:database password", pwd)
            Using con = JetFiles.OpenSqlite(destPath)
                Dim stored = JetFiles.StoredPassword(con)
                If stored <> JetFiles.Hash(CStr(If(pwd, ""))) Then
                    Using cmd = con.CreateCommand()
                        cmd.CommandText = "drop table if exists MSysPassword"
                        cmd.ExecuteNonQuery()
                    End Using
                    JetFiles.SetPassword(con, Nothing, CStr(If(pwd, "")), "")
                End If
            End Using
        End Sub

    End Class

End Namespace
