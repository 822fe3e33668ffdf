''' <summary>
''' The server database the upload writes to: the one Get_ServerDetails returns for this licence and
''' company (fields through the program's own EncryptDecrypt, as DirectCommandForm opens it).
''' </summary>
Partial Public Class AutoUploadDataToServerForm

    ''' <summary>Empty when the server is unknown, unreachable or not ONLINE, so that run is skipped.</summary>
    Private Function Get_ConnectionString() As String
        Try
            If Get_ServerDetails() AndAlso ServInfo.dType = "ONLINE" Then
                Return "Provider=SQLOLEDB;" + "Data Source=" + EncryptDecrypt.DecryptData(ServInfo.ip) + ";Initial Catalog=" + EncryptDecrypt.DecryptData(ServInfo.database) + ";uid=" + EncryptDecrypt.DecryptData(ServInfo.user) + ";password=" + EncryptDecrypt.DecryptData(ServInfo.pass)
            End If
        Catch ex As Exception
        End Try
        Return String.Empty
    End Function

End Class
