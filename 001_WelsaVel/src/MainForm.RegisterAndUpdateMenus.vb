' These are two menu handlers on the main form. The first copies a chosen .wvs file over
' LicenseInfo.wvs in the application folder, then rereads and revalidates the registration. The
' second runs a latest-version check off the UI thread, then either starts the updater executable
' with Base64-encoded JSON arguments or shows a message. Both disable the form while they work and
' re-enable and refocus it at the end.
Imports System.Web.Script.Serialization
Imports System.Security.Cryptography
Imports System.Text
Imports Google.Apis.Gmail.v1.Data
Partial Friend Class mainform
    Inherits System.Windows.Forms.Form

    Private Async Sub menuRegisterFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuRegisterFromFile.Click
        unloadframe()
        Me.Enabled = False
        Dim dlg As OpenFileDialog = New OpenFileDialog
        dlg.Title = "Select file to import"
        dlg.InitialDirectory = (My.Application.Info.DirectoryPath & "\Exports")
        dlg.Filter = "WVS File|*.wvs"
        dlg.ShowDialog()
        Dim srcfilepath As String = dlg.FileName : Dim rand As New Random

        Dim LicenseInfo1 As String = My.Application.Info.DirectoryPath & "\LicenseInfo.wvs"
        ' A cancelled dialog leaves FileName empty, so this check skips the import.
        If srcfilepath.ToString.Length > 0 Then
            ' Any exception from the copy or the registration steps is swallowed, so the frame is
            ' still reloaded and the form re-enabled.
            Try
                FileSystemObject = CreateObject("Scripting.FileSystemObject")
                FileSystemObject.copyfile(srcfilepath, LicenseInfo1)
                ' Released, not disposed: the object has no Dispose, and the late-bound call threw into
                ' the Catch below before the licence was read.
                FileSystemObject = Nothing

                ' These calls run only after the copy succeeds, so they see the imported file.
                GetLicenseInfo()
                Await ValidateRegistration()
                getcompYear()


            Catch ex As Exception

            End Try


        End If

        loadframe()
        Me.Enabled = True
        Me.Activate()
        Me.Focus()
    End Sub

    Private Async Sub MenuCheckUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCheckUpdates.Click
        Me.Enabled = False
        pleasewaitform.lblMsg1.Text = "Checking for Updates"
        WaitShadow.ShadoAlign(pleasewaitform)

        Try
            ' Start runs the download on the thread pool, and an exception it throws surfaces at
            ' the Await.
            Dim downloadTask As New Task(Of DownloadClass)(Function() DownLoadFile_LatestVersion())
            downloadTask.Start()
            MyVersionDownLoad = Await downloadTask
        Catch ex As Exception
            MyVersionDownLoad = New DownloadClass With {.Message = "Please check your internet connection"}
        End Try

        Try
            ' If the check threw, MyVersionDownLoad holds only that message, shown below.
            If MyVersionDownLoad.InstallNewVersion Then
                Dim json As String = String.Empty
                ' userid is "0" unless a user is logged in with a positive ID and
                ' LoginCheckForUpdate is set; for example, currentuserID 0 sends "0".
                Dim data = New With {.elephant = New With {.userid = IIf(currentuserID > 0 AndAlso LoginCheckForUpdate, currentuserID, "0"), .isdownloaded = "yes"}}
                Dim serializer As New JavaScriptSerializer
                json = serializer.Serialize(data)
                ' Base64 keeps the JSON quotes and braces intact as one command-line argument.
                Dim args As String = Convert.ToBase64String(Encoding.UTF8.GetBytes(json))
                Process.Start(My.Application.Info.DirectoryPath & "\WelsaVelVersionUpdate.exe", args)
            ElseIf MyVersionDownLoad.Message.Length > 0 Then
                MsgBox(MyVersionDownLoad.Message, MsgBoxStyle.OkOnly)
            End If
        Catch ex As Exception
            MsgBox("Could not check for updates: " & ex.Message, MsgBoxStyle.OkOnly)
        End Try

        ' Both Try blocks catch everything, so the wait forms always close here.
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        Me.Activate()
        Me.Focus()
    End Sub
End Class
