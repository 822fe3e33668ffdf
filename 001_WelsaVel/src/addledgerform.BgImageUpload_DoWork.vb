Imports System.IO
Imports System.Net

Partial Class addledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the worker the save starts: sends the ledger's photo (MyImagePath, a file in the
    ''' reduced-photo folder) to the image folder of the company's server over FTP, under the same
    ''' name, as the category list uploads its pictures. A failure leaves the local photo as it is.
    ''' </summary>
    Private Sub BgImageUpload_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            If Get_ServerDetails() Then
                Dim request As FtpWebRequest = WebRequest.Create("ftp://" & ServInfo.ftpHost & "/" & ServInfo.imgUpload & "/" & MyImagePath)
                request.Credentials = New NetworkCredential(ServInfo.ftpUser, ServInfo.ftpPass)
                request.UseBinary = True
                request.Method = WebRequestMethods.Ftp.UploadFile
                Dim buffer() As Byte = File.ReadAllBytes(MyPhotoReducedFolder & MyImagePath)
                Using requestStream As Stream = request.GetRequestStream()
                    requestStream.Write(buffer, 0, buffer.Length)
                End Using
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
