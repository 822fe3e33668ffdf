Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' Makes each template database the program copies from its schema file: an empty database of the
''' OleDb stand-in, on which every statement of the file runs as the program's own Jet SQL would.
''' Arguments are pairs: the schema file, then the database file to write.
''' </summary>
Module TemplateBuilder

    Function Main(args As String()) As Integer
        If args.Length = 0 OrElse args.Length Mod 2 <> 0 Then
            Console.Error.WriteLine("usage: TemplateBuilder <schema.sql> <database> [<schema.sql> <database> ...]")
            Return 2
        End If
        Try
            For i = 0 To args.Length - 1 Step 2
                Build(args(i), args(i + 1))
            Next
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
        Return 0
    End Function

    ''' <summary>The file is made under a temporary name and moved into place once complete.</summary>
    Sub Build(schemaFile As String, databaseFile As String)
        Dim work As String = databaseFile & ".new"
        File.Delete(work)
        File.Create(work).Dispose()
        Using con As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.GetFullPath(work))
            con.Open()
            For Each statement In Statements(File.ReadAllText(schemaFile))
                Using cmd As New OleDbCommand(statement, con)
                    Try
                        cmd.ExecuteNonQuery()
                    Catch ex As OleDbException
                        Throw New InvalidDataException(schemaFile & ": " & ex.Message & vbLf & statement, ex)
                    End Try
                End Using
            Next
        End Using
        File.Delete(databaseFile)
        File.Move(work, databaseFile)
    End Sub

    ''' <summary>The statements of a schema file: each ends with ';' at the end of a line; '--' lines are notes.</summary>
    Function Statements(text As String) As List(Of String)
        Dim result As New List(Of String)
        Dim current As New Text.StringBuilder
        For Each line In text.Replace(vbCr, "").Split(CChar(vbLf))
            If line.TrimStart().StartsWith("--") Then Continue For
            Dim trimmed = line.TrimEnd()
            If trimmed.EndsWith(";") Then
                current.AppendLine(trimmed.Substring(0, trimmed.Length - 1))
                result.Add(current.ToString().Trim())
                current.Clear()
            Else
                current.AppendLine(line)
            End If
        Next
        If current.ToString().Trim().Length > 0 Then result.Add(current.ToString().Trim())
        Return result
    End Function

End Module
