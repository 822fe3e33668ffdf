Imports System.Diagnostics
Imports System.ComponentModel

Module FileNamesModule
    Public Function GetUniqeNumber_FromDateTime() As String

        ' The result holds only digits, so it can go straight into a file name.
        Return Format(Now, "ddMMyyhhmmss") & Now.Millisecond

    End Function
    Public Sub TryOpenFile(filePath As String)
        ' A missing path shows a message and returns without throwing, so callers need no check of
        ' their own.
        If Not IO.File.Exists(filePath) Then
            MessageBox.Show("Error: The file does not exist at the specified path.",
                            "File Not Found", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Try
            ' Attempt to open the file with the default application
            Dim fileInfo As New ProcessStartInfo(filePath)
            ' With shell execute, the file opens in the program registered for its extension
            ' instead of being run as an executable.
            fileInfo.UseShellExecute = True
            Process.Start(fileInfo)
        Catch ex As Win32Exception
            ' Handle the case where the application that can open the file isn't found
            MessageBox.Show("Could not open the file. Please ensure you have a program installed to open .xlsx files, such as Microsoft Excel.",
                            "Application Not Found", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' Catch-all for any other errors
            MessageBox.Show($"An unexpected error occurred: {ex.Message}",
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Module
