' Loads one company row of type 'ZZZZZ' chosen by the current compid prefix into text boxes for
' editing app settings, then saves the edits with an UPDATE and uploads the app image by FTP. Load
' must run before Save, because Save targets the myCompId and myImage values captured on load.
' Image1_Click can replace myImage with a newly named copy in MyPhotoReducedFolder. Quitting
' closes the form and re-enables either WavesSyncForm or mainform, depending on ServInfo.dType.
Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Public Class WavesAppSettingForm
    ''' <summary>
    ''' Image file name without its folder, resolved against MyPhotoReducedFolder; empty means no
    ''' image. It feeds both the UPDATE and the FTP upload.
    ''' </summary>
    Dim myImage As String = String.Empty
    ''' <summary>
    ''' Id of the loaded row. The UPDATE matches on it, so if no row was found it stays empty and
    ''' the update changes nothing.
    ''' </summary>
    Dim myCompId As String = String.Empty

    Private Sub WavesAppSettingForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionStringLogin
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        ' A five-character compid matches rows on its first two characters, for example "AB123"
        ' gives "AB". Any other length matches on the first character and only among
        ' three-character ids, for example "A12" gives "A".
        If compid.Length = 5 Then

            ' The server query uses substring and the local query uses Access mid. OLE DB binds ?
            ' by position, so the "@id" name plays no part in binding.
            If DataFrom = "server" Then
                cmd.CommandText = "select top 1 * from company where substring(id,1,2)=? and [type]='ZZZZZ' order by compname desc"
            Else
                cmd.CommandText = "select top 1 * from company where mid(id,1,2)=? and [type]='ZZZZZ' order by compname desc"
            End If
            cmd.Parameters.AddWithValue("@id", Mid(compid, 1, 2))
        Else
            If DataFrom = "server" Then
                cmd.CommandText = "select top 1 * from company where substring(id,1,1)=? AND LEN(ID)=3 and [type]='ZZZZZ' order by compname desc"
            Else
                cmd.CommandText = "select top 1 * from company where mid(id,1,1)=? AND LEN(ID)=3 and [type]='ZZZZZ' order by compname desc"
            End If
            cmd.Parameters.AddWithValue("@id", Mid(compid, 1, 1))

        End If
        Dim da As New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        da.Fill(dt)
        cn.Close()
        ' TOP 1 gives at most one row; with none, the boxes keep their current text.
        For Each dr As DataRow In dt.Rows
            txtUpi.Text = dr("upi") & String.Empty
            ' A blank COD is shown as "No", so the box always starts with one of the values "No"
            ' or "Yes".
            If Trim(dr("cod") & String.Empty).Length = 0 Then
                TxtCod.Text = "No"
            Else
                TxtCod.Text = dr("cod") & String.Empty
            End If

            TxtPin.Text = dr("appPin") & String.Empty
            TxtShort.Text = dr("shortDesc") & String.Empty
            TxtLong.Text = dr("longDesc") & String.Empty
            TxtMinOrder.Text = dr("minOrder") & String.Empty
            myImage = dr("appImage") & String.Empty
            myCompId = dr("id")

        Next
        ' Errors while loading the image are swallowed and the picture box is left as it is.
        If myImage.Length > 0 Then
            Try
                Image1.Image = Image.FromFile(MyPhotoReducedFolder & myImage)
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub txtPath_Enter(sender As Object, e As EventArgs) Handles txtUpi.Enter, btnSave.Enter, btnQuit.Enter, TxtShort.Enter, TxtPin.Enter, TxtLong.Enter, TxtCod.Enter, TxtMinOrder.Enter

        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White

    End Sub

    Private Sub txtPath_Leave(sender As Object, e As EventArgs) Handles txtUpi.Leave, btnSave.Leave, btnQuit.Leave, TxtShort.Leave, TxtPin.Leave, TxtLong.Leave, TxtCod.Leave, TxtMinOrder.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue

    End Sub

    Private Sub txtPath_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUpi.KeyDown, TxtShort.KeyDown, TxtPin.KeyDown, TxtLong.KeyDown, TxtCod.KeyDown, TxtMinOrder.KeyDown
        ' Enter and Down move focus forward, Up moves it back with Shift+Tab, and Escape takes the
        ' quit path.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then

            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Escape Then
            btnQuit_Click(btnQuit, New EventArgs)
        End If


    End Sub

    Private Sub TxtCod_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCod.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), TxtCod, "No,Yes")

    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
        If ServInfo.dType = "OFFLINE" Then
            WavesSyncForm.Enabled = True
            WavesSyncForm.txtInventory.Focus()
        Else
            mainform.Enabled = True
        End If

    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        pleasewaitform.lblMsg1.Text = "Saving Details"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionStringLogin
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        ' Parameters are positional, so the order of the AddWithValue calls below must match the
        ' order of the ? marks.
        cmd.CommandText = "update company set upi=?,cod=?,appPin=?,shortDesc=?,longDesc=?,minOrder=?,appImage=? where id=? and [type]='ZZZZZ' "
        cmd.Parameters.AddWithValue("@a", txtUpi.Text)
        cmd.Parameters.AddWithValue("@b", TxtCod.Text)
        cmd.Parameters.AddWithValue("@c", TxtPin.Text)
        cmd.Parameters.AddWithValue("@d", TxtShort.Text)
        cmd.Parameters.AddWithValue("@e", TxtLong.Text)
        cmd.Parameters.AddWithValue("@f", TxtMinOrder.Text)

        cmd.Parameters.AddWithValue("@g", myImage)
        cmd.Parameters.AddWithValue("@h", myCompId)

        ' On failure the wait forms close, the error is shown, and the upload and quit are
        ' skipped. Finally closes the connection in every case.
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            pleasewaitform.Close()
            WaitShadow.Close()
            MsgBox(ex.Message)
            Exit Sub
        Finally
            cn.Close()
        End Try
        pleasewaitform.lblMsg1.Text = "Uploading Image"
        pleasewaitform.lblMsg2.Text = "to Server"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()
        Try
            ' The upload runs only when Get_ServerDetails returns True. Any upload error, such as
            ' a missing local file when myImage is empty, is swallowed, so the form still closes.
            If Get_ServerDetails() = True Then

                Dim myRequest As FtpWebRequest = DirectCast(WebRequest.Create("ftp://" & ServInfo.ftpHost & "/" & ServInfo.imgUpload & "/" & myImage), FtpWebRequest)
                myRequest.Credentials = New NetworkCredential(ServInfo.ftpUser, ServInfo.ftpPass)
                myRequest.KeepAlive = True
                myRequest.UseBinary = True
                myRequest.Method = "STOR"
                Using fs As FileStream = File.OpenRead(MyPhotoReducedFolder & myImage)


                ' The whole file is read into a buffer of fs.Length bytes and sent in a single
                ' write.
                Dim buffer As Byte() = New Byte(fs.Length - 1) {}
                fs.Read(buffer, 0, buffer.Length)
                fs.Close()

                Using requestStream As Stream = myRequest.GetRequestStream()


                requestStream.Write(buffer, 0, buffer.Length)
                requestStream.Close()
                End Using
                End Using
            End If
        Catch ex As Exception

        End Try
        pleasewaitform.Close()
        WaitShadow.Close()
        btnQuit_Click(btnQuit, New EventArgs)


    End Sub

    Private Sub Image1_Click(sender As Object, e As EventArgs) Handles Image1.Click
        Dim o As New OpenFileDialog
        o.Title = "Select Waves Format File to import"
        o.InitialDirectory = My.Application.Info.DirectoryPath & "\photo"
        o.Filter = "Image File|*.jpg;*.png;*.jpeg"
        o.ShowDialog()
        Dim objstr As String = o.FileName
        ' FileName is empty when the dialog is cancelled.
        If objstr.Length > 0 Then

            Dim myRand As Random = New Random()
            Image1.Image = Image.FromFile(objstr)
            ' The new name joins "L", the licence number, "AppImage", Date.Today.Second, a random
            ' non-negative integer and the original file name. The random part keeps repeated
            ' picks of the same file apart.
            myImage = "L" & CuInfo.licNo & "AppImage" & Date.Today.Second & myRand.Next & o.SafeFileName
            ' The copy is written to MyPhotoReducedFolder & myImage, which is the path both Load
            ' and the FTP upload read from.
            CompressAndSaveImage(Image1.Image, MyPhotoReducedFolder & myImage, 30)


        Else
            ' Cancelling clears the name, so Save stores an empty appImage.
            Image1.Image = My.Resources.nophotoicon

            myImage = String.Empty
        End If


    End Sub
End Class
