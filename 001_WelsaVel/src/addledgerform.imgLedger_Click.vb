Partial Class addledgerform

    ''' <summary>
    ''' A click on the picture opens WavesPhotoForm (as the doctor and admission forms do) once the
    ''' ledger has a name: the photo chosen there is copied under the reduced-photo folder by a new
    ''' name, which MyImagePath keeps for the save (ledgername.image) and the upload.
    ''' </summary>
    Private Sub imgLedger_Click(sender As Object, e As EventArgs) Handles imgLedger.Click
        If txtLName.Text.Trim = String.Empty Then
            txtLName.Focus()
            Exit Sub
        End If
        Dim R As New Random
        MyImagePath = R.Next.ToString & ".jpg"
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WavesPhotoForm.myImagePath = MyPhotoReducedFolder & MyImagePath
        WavesPhotoForm.meLoadAs = "new"
        WavesPhotoForm.meLoadFrom = Me.Name
        WaitShadow.ShadoAlign(WavesPhotoForm)
        WavesPhotoForm.btnOpen.Focus()
    End Sub

End Class
