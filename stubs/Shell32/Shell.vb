' Stand-in for the Shell32 COM library (Shell32.Shell, Shell.Application by ProgId; Folder, FolderItems): a folder is
' a directory or a .zip file, and Folder.CopyHere unpacks a zip's items (System.IO.Compression) or copies files into it.
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.InteropServices

Namespace Global.Shell32

    <ProgId("Shell.Application")>
    Public Class Shell
        ''' <summary>The folder at a path (a directory or a .zip file), or Nothing where there is none, as the shell answers.</summary>
        Public Function [NameSpace](vDir As Object) As Folder
            Dim p = Folder.Normalize(CStr(vDir))
            If Directory.Exists(p) OrElse File.Exists(p) Then Return New Folder(p)
            Return Nothing
        End Function
    End Class

    Public Class Folder
        Friend ReadOnly Path As String

        Friend Sub New(path As String)
            Me.Path = path
        End Sub

        ''' <summary>Windows paths from the program: backslashes are folder separators here too.</summary>
        Friend Shared Function Normalize(p As String) As String
            If IO.Path.DirectorySeparatorChar <> "\"c Then p = p.Replace("\"c, IO.Path.DirectorySeparatorChar)
            Return IO.Path.GetFullPath(p)
        End Function

        Friend ReadOnly Property IsZip As Boolean
            Get
                Return File.Exists(Path)
            End Get
        End Property

        Public ReadOnly Property Title As String
            Get
                Return IO.Path.GetFileName(Path.TrimEnd(IO.Path.DirectorySeparatorChar))
            End Get
        End Property

        Public Function Items() As FolderItems
            Return New FolderItems(Me)
        End Function

        ''' <summary>Copies items into this folder: all of a zip folder's entries (unpacked), all of a directory's files and
        ''' subfolders, or one file or folder named by path. Files already there are replaced (no dialog can ask here).</summary>
        Public Sub CopyHere(vItem As Object, Optional vOptions As Object = Nothing)
            If IsZip Then Throw New COMException("Items can't be copied into a zip file by this stand-in.")
            Dim source As Folder
            If TypeOf vItem Is FolderItems Then
                source = DirectCast(vItem, FolderItems).Parent
            ElseIf TypeOf vItem Is Folder Then
                CopyPath(DirectCast(vItem, Folder).Path)
                Return
            Else
                CopyPath(Normalize(CStr(vItem)))
                Return
            End If
            If source.IsZip Then
                Using zip = ZipFile.OpenRead(source.Path)
                    For Each entry In zip.Entries
                        Dim name = entry.FullName.Replace("\"c, "/"c)
                        Dim target = IO.Path.GetFullPath(IO.Path.Combine(Path, name.Replace("/"c, IO.Path.DirectorySeparatorChar)))
                        If Not target.StartsWith(Path, StringComparison.Ordinal) Then Continue For
                        If name.EndsWith("/") Then
                            Directory.CreateDirectory(target)
                        Else
                            Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
                            entry.ExtractToFile(target, True)
                        End If
                    Next
                End Using
            Else
                For Each entry In Directory.EnumerateFileSystemEntries(source.Path)
                    CopyPath(entry)
                Next
            End If
        End Sub

        Private Sub CopyPath(src As String)
            Dim target = IO.Path.Combine(Path, IO.Path.GetFileName(src.TrimEnd(IO.Path.DirectorySeparatorChar)))
            If File.Exists(src) Then
                File.Copy(src, target, True)
            ElseIf Directory.Exists(src) Then
                Directory.CreateDirectory(target)
                Dim subfolder = New Folder(target)
                For Each entry In Directory.EnumerateFileSystemEntries(src)
                    subfolder.CopyPath(entry)
                Next
            Else
                Throw New FileNotFoundException("Nothing to copy at " & src, src)
            End If
        End Sub
    End Class

    Public Class FolderItems
        Friend ReadOnly Parent As Folder

        Friend Sub New(parent As Folder)
            Me.Parent = parent
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                If Parent.IsZip Then
                    Using zip = ZipFile.OpenRead(Parent.Path)
                        Return zip.Entries.Count
                    End Using
                End If
                Return Directory.EnumerateFileSystemEntries(Parent.Path).Count()
            End Get
        End Property
    End Class

End Namespace
