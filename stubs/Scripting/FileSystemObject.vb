' Stand-in for the COM class Scripting.FileSystemObject (scrrun.dll), which CreateObject made on
' Windows: the members the program calls on it, CopyFile and DeleteFile, on Windows-style paths
' (matched without regard to case, as stubs/OleDb matches database paths). Like the COM object it has
' no Dispose. CreateObject("Scripting.FileSystemObject") finds it by its ProgId.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.Scripting

    <ProgId("Scripting.FileSystemObject")>
    <ComVisible(True)>
    Public Class FileSystemObject

        ''' <summary>Copies a file; an existing destination is overwritten unless overWriteFiles is False.</summary>
        Public Sub CopyFile(source As String, destination As String, Optional overWriteFiles As Boolean = True)
            Dim src = System.Data.OleDb.JetFiles.MapPath(source)
            If Not File.Exists(src) Then Throw New FileNotFoundException("File not found", source)
            Dim dst = Target(destination)
            If Directory.Exists(dst) Then dst = Path.Combine(dst, Path.GetFileName(src))
            If File.Exists(dst) AndAlso Not overWriteFiles Then Throw New IOException("File already exists")
            File.Copy(src, dst, True)
        End Sub

        ''' <summary>Deletes a file; force also removes a read-only one.</summary>
        Public Sub DeleteFile(fileSpec As String, Optional force As Boolean = False)
            Dim p = System.Data.OleDb.JetFiles.MapPath(fileSpec)
            If Not File.Exists(p) Then Throw New FileNotFoundException("File not found", fileSpec)
            If (File.GetAttributes(p) And FileAttributes.ReadOnly) <> 0 Then
                If Not force Then Throw New UnauthorizedAccessException("Permission denied")
                File.SetAttributes(p, FileAttributes.Normal)
            End If
            File.Delete(p)
        End Sub

        ''' <summary>A destination: its folder matched as it exists, its file name kept.</summary>
        Private Shared Function Target(destination As String) As String
            Dim d = destination.Trim().Replace("\"c, "/"c)
            If d.EndsWith("/") Then Return System.Data.OleDb.JetFiles.MapPath(d)
            Dim folder = Path.GetDirectoryName(d)
            Dim mapped = System.Data.OleDb.JetFiles.MapPath(destination)
            If File.Exists(mapped) OrElse Directory.Exists(mapped) OrElse String.IsNullOrEmpty(folder) Then Return mapped
            Return Path.Combine(System.Data.OleDb.JetFiles.MapPath(folder), Path.GetFileName(d))
        End Function

    End Class

End Namespace
