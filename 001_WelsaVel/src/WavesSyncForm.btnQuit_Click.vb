Partial Public Class WavesSyncForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Quit (and the end of a completed sync): closes this screen and its shadow and gives the
    ''' main window back, as menuSync_Click took it (mainform disabled, frame unloaded).
    ''' </summary>
    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
        ShadowForm.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
    End Sub

End Class
