Imports System.ComponentModel

Partial Class itemform
    Inherits System.Windows.Forms.Form

    ''' <summary>Carries an item's local and server picture names to BgImage_DoWork.</summary>
    Private Class Images
        Public myImageLocal As String = String.Empty
        Public myImageServer As String = String.Empty
    End Class

    ''' <summary>
    ''' Shows the selected item's picture: the reduced local copy when it exists, else (when
    ''' pictures are kept on the server and the company is ONLINE) the server copy, saved under the
    ''' local name first; an item without a picture shows the placeholder.
    ''' </summary>
    Private Sub BgImage_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim img As Images = e.Argument
        If img.myImageLocal.Length = 0 Then
            Me.BeginInvoke(New MethodInvoker(Sub() Image1.Image = My.Resources.nophotoicon))
            Exit Sub
        End If
        If System.IO.File.Exists(MyPhotoReducedFolder & img.myImageLocal) Then
            Dim pic As System.Drawing.Image = System.Drawing.Image.FromFile(MyPhotoReducedFolder & img.myImageLocal)
            Me.BeginInvoke(New MethodInvoker(Sub() Image1.Image = pic))
            Exit Sub
        End If
        If Setting.ImageCategarytoServer = "Y" AndAlso img.myImageServer.Length > 0 Then
            Try
                Get_ServerDetails()
                If ServInfo.dType = "ONLINE" Then
                    My.Computer.Network.DownloadFile("https://" & ServInfo.ftpHost & "/" & ServInfo.imgUpload & "/" & img.myImageServer, MyPhotoReducedFolder & img.myImageLocal)
                    If System.IO.File.Exists(MyPhotoReducedFolder & img.myImageLocal) Then
                        Dim dlPic As System.Drawing.Image = System.Drawing.Image.FromFile(MyPhotoReducedFolder & img.myImageLocal)
                        Me.BeginInvoke(New MethodInvoker(Sub() Image1.Image = dlPic))
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

End Class
