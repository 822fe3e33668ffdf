Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Compression
Imports OfficeOpenXml

''' <summary>
''' Makes each template database the program copies from its schema file: an empty database of the
''' OleDb stand-in, on which every statement of the file runs as the program's own Jet SQL would.
''' A folder of template files (GST_NEW, VAT_NEW) becomes the zip the program unpacks.
''' Arguments are pairs: the schema file or folder, then the database or zip file to write.
''' </summary>
Module TemplateBuilder

    Function Main(args As String()) As Integer
        If args.Length = 0 OrElse args.Length Mod 2 <> 0 Then
            Console.Error.WriteLine("usage: TemplateBuilder <schema.sql> <database> [<schema.sql> <database> ...]")
            Return 2
        End If
        Try
            For i = 0 To args.Length - 1 Step 2
                If Directory.Exists(args(i)) Then
                    BuildZip(args(i), args(i + 1))
                Else
                    Build(args(i), args(i + 1))
                End If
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

    ''' <summary>
    ''' Each file of the folder is an entry of the zip, under its path in the folder: a .sheets file is the workbook
    ''' named without that ending, any other file goes in as it is.
    ''' </summary>
    Sub BuildZip(folder As String, zipPath As String)
        Dim work As String = zipPath & ".new"
        File.Delete(work)
        Using zip = ZipFile.Open(work, ZipArchiveMode.Create)
            For Each source In Directory.GetFiles(folder, "*", SearchOption.AllDirectories).OrderBy(Function(f) f, StringComparer.Ordinal)
                Dim name As String = source.Substring(folder.TrimEnd("/"c, "\"c).Length + 1).Replace("\"c, "/"c)
                If name.EndsWith(".sheets") Then
                    Dim book As Byte()
                    Using pkg = Workbook(source)
                        book = pkg.GetAsByteArray()
                    End Using
                    Using entry = zip.CreateEntry(name.Substring(0, name.Length - ".sheets".Length)).Open()
                        entry.Write(book, 0, book.Length)
                    End Using
                Else
                    zip.CreateEntryFromFile(source, name)
                End If
            Next
        End Using
        File.Delete(zipPath)
        File.Move(work, zipPath)
    End Sub

    ''' <summary>
    ''' A workbook from its text: "[name]" starts a sheet; "B4: a | b | c" writes the texts into B4, C4 and D4 (an
    ''' empty one leaves its cell empty); '--' lines are notes.
    ''' </summary>
    Function Workbook(sheetsFile As String) As ExcelPackage
        Dim pkg As New ExcelPackage()
        Dim sheet As ExcelWorksheet = Nothing
        For Each line In File.ReadAllLines(sheetsFile)
            Dim trimmed = line.Trim()
            If trimmed.Length = 0 OrElse trimmed.StartsWith("--") Then Continue For
            If trimmed.StartsWith("[") AndAlso trimmed.EndsWith("]") Then
                sheet = pkg.Workbook.Worksheets.Add(trimmed.Substring(1, trimmed.Length - 2))
                Continue For
            End If
            Dim colon = trimmed.IndexOf(":"c)
            If sheet Is Nothing OrElse colon < 0 Then Throw New InvalidDataException(sheetsFile & ": not a sheet or a cell: " & line)
            Dim first = sheet.Cells(trimmed.Substring(0, colon).Trim())
            Dim texts = trimmed.Substring(colon + 1).Split("|"c)
            For k = 0 To texts.Length - 1
                If texts(k).Trim().Length > 0 Then sheet.Cells(first.Start.Row, first.Start.Column + k).Value = texts(k).Trim()
            Next
        Next
        Return pkg
    End Function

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
