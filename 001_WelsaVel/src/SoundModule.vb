''' <summary>
''' Plays short WAV cues: three files from the sound folder beside the executable and one from the
''' Windows media folder. Each routine creates its own SoundPlayer, starts an asynchronous load and
''' returns without waiting. The shared Player_LoadCompleted handler then plays whichever player
''' finished loading.
''' </summary>
Module SoundModule
    Sub Play_LastRecordSound()
        Try
            Dim sound As New System.Media.SoundPlayer
            sound.SoundLocation = My.Application.Info.DirectoryPath & "\sound\soundin.wav"
            AddHandler sound.LoadCompleted, AddressOf Player_LoadCompleted
            ' Errors while setting up the player are swallowed, so a sound cue cannot interrupt
            ' the caller's work.
            sound.LoadAsync()
        Catch ex As Exception

        End Try

    End Sub
    Sub Play_SwitchSound()
        Try
            Dim sound As New System.Media.SoundPlayer
            sound.SoundLocation = My.Application.Info.DirectoryPath & "\sound\switchover.wav"
            AddHandler sound.LoadCompleted, AddressOf Player_LoadCompleted
            sound.LoadAsync()
        Catch ex As Exception

        End Try
    End Sub
    Public Sub Play_ErrorSound()
        Try
            Dim sound As New System.Media.SoundPlayer
            sound.SoundLocation = "c:\windows\media\Windows Exclamation.wav"
            AddHandler sound.LoadCompleted, AddressOf Player_LoadCompleted
            sound.LoadAsync()
        Catch ex As Exception

        End Try
    End Sub
    Sub Play_TaskCompleteSound()

        Try
            Dim sound As New System.Media.SoundPlayer
            sound.SoundLocation = My.Application.Info.DirectoryPath & "\sound\authorised.wav"
            AddHandler sound.LoadCompleted, AddressOf Player_LoadCompleted
            sound.LoadAsync()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Player_LoadCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs)
        ' sender is the player that raised the event, so each call plays the file that this
        ' particular player loaded.
        DirectCast(sender, System.Media.SoundPlayer).Play()
    End Sub
End Module
