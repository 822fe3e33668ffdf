' Checks the update service for a newer release and, when one is allowed, downloads and stages it,
' reporting the result through a fresh DownloadClass. The service returns a version date, which
' counts as an update only if it is later than the running build's date and no more than twelve
' months after the licence date. A marker file in the Downloads folder records which version date
' has already been fetched, so a repeat check for the same date skips downloading and reports it
' ready to install.
Imports System.IO

Module DownloadFilesModule
    ''' <summary>
    ''' Shared module-level instance; the function below builds and returns its own object rather
    ''' than filling this one.
    ''' </summary>
    Public MyVersionDownLoad As New DownloadClass
    Function DownLoadFile_LatestVersion() As DownloadClass
        Dim DownloadClassOBj As New DownloadClass
        Dim APSerModel = New appLoginSer.appLoginSer1
        Dim LatestVersionDate_Str As String = APSerModel.getVersion(1, 1000)
        ' A "-" reply or text that does not parse as a date leaves both MyVerCheckforUpdate and
        ' Message empty, so neither branch below runs.
        If LatestVersionDate_Str <> "-" AndAlso IsDate(LatestVersionDate_Str) = True Then
            ' Example: a release dated one day past the licence date plus 12 months gives a
            ' DateDiff of -1 and is refused with the up-to-date message, even though it is newer
            ' than the running build.
            If Convert.ToDateTime(LatestVersionDate_Str) > software.softVerDate AndAlso DateDiff(DateInterval.Day, Convert.ToDateTime(LatestVersionDate_Str), DateAdd(DateInterval.Month, 12, software.softLicDate)) >= 0 Then
                DownloadClassOBj.MyVerCheckforUpdate = LatestVersionDate_Str
            Else
                DownloadClassOBj.Message = "Your version is up to date"
            End If
        End If

        If Not Directory.Exists(My.Application.Info.DirectoryPath & "\Downloads") Then
            Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\Downloads")
        End If

        Try
            Dim LatestVersionDownladedFilePath_Str = My.Application.Info.DirectoryPath & "\Downloads\" & "LatestVersionDownloaded.txt"

            ' Marker text equal to the offered version means an earlier call already downloaded
            ' it. A different marker is deleted, but nothing is downloaded in this call; the next
            ' call finds no marker and takes the download branch.
            If DownloadClassOBj.MyVerCheckforUpdate.Trim.Length > 0 AndAlso File.Exists(LatestVersionDownladedFilePath_Str) = True Then
                FileOpen(11, LatestVersionDownladedFilePath_Str, OpenMode.Input)
                If DownloadClassOBj.MyVerCheckforUpdate = LineInput(11) Then
                    DownloadClassOBj.InstallNewVersion = True
                    FileClose(11)
                Else
                    FileClose(11)
                    File.Delete(LatestVersionDownladedFilePath_Str)
                End If
            ElseIf DownloadClassOBj.MyVerCheckforUpdate.Trim.Length > 0 AndAlso File.Exists(LatestVersionDownladedFilePath_Str) = False Then
                Dim zipPath As String = My.Application.Info.DirectoryPath & "/Downloads/WelsaVel.zip"
                Dim VersionUpdaterPath As String = My.Application.Info.DirectoryPath & "/Downloads/VersionUpdater.zip"
                Dim extractPath As String = My.Application.Info.DirectoryPath
                If File.Exists(zipPath) = True Then
                    File.Delete(zipPath)
                End If

                Dim wcr = New System.Net.WebClient
                wcr.DownloadFile(New System.Uri("https://updates.example/WelsaVel/WelsaVel.zip"), zipPath)

                ' Removes the existing WelsaVeldownloader.exe before the updater archive is
                ' extracted into the application folder.
                If File.Exists(My.Application.Info.DirectoryPath & "\WelsaVeldownloader.exe") Then File.Delete(My.Application.Info.DirectoryPath & "\WelsaVeldownloader.exe")
                Dim wcr2 = New System.Net.WebClient
                wcr2.DownloadFile(New System.Uri("https://updates.example/WelsaVel/VersionUpdater.zip"), VersionUpdaterPath)

                ' Wait blocks until extraction finishes, so an extraction failure surfaces here as
                ' an exception before the marker is written.
                MainMdi.ExtractAllAsync(VersionUpdaterPath, extractPath).Wait()

                ' The marker is written only after both downloads and the extraction succeed, so a
                ' failure part way leaves no marker and a later call starts the download again.
                Dim dsstring As StreamWriter = File.CreateText(LatestVersionDownladedFilePath_Str)
                dsstring.WriteLine(DownloadClassOBj.MyVerCheckforUpdate)
                dsstring.Flush()
                dsstring.Close()
                DownloadClassOBj.InstallNewVersion = True
            End If

        Catch ex As Exception
            ' Any exception from the file, download or extraction steps ends up here and
            ' overwrites Message.
            DownloadClassOBj.Message = "Please check your internet connection"
            Return DownloadClassOBj
        End Try

        Return DownloadClassOBj
    End Function
End Module
