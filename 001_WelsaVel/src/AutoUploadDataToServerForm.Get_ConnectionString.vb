Partial Public Class AutoUploadDataToServerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The company's cloud SQL Server, as the licence server names it (Get_ServerDetails; the
    ''' details come encrypted), in the SQLOLEDB form the download to Access uses. Empty when the
    ''' server gives no details, so the run uploads nothing.
    ''' </summary>
    Private Function Get_ConnectionString() As String
        Try
            If Not Get_ServerDetails() Then Return String.Empty
            Return "Provider=SQLOLEDB;Data Source=" & EncryptDecrypt.DecryptData(ServInfo.ip) & ";Initial Catalog=" & EncryptDecrypt.DecryptData(ServInfo.database) & ";uid=" & EncryptDecrypt.DecryptData(ServInfo.user) & ";password=" & EncryptDecrypt.DecryptData(ServInfo.pass)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

End Class
