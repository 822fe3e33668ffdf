''' <summary>
''' The student's, father's and mother's photos: Browse or a click on the picture opens WavesPhotoForm
''' over this form with a new path under the Photo folder (as the doctor form does); the photo form
''' writes the picture and path back into the slot meLoadAs names.
''' </summary>
Partial Class newadmissionform
    Private Sub btnSImage_Click(sender As Object, e As EventArgs) Handles btnSImage.Click, pbSImage.Click
        mySimagePath = OpenPhoto("student")
    End Sub

    Private Sub btnFImage_Click(sender As Object, e As EventArgs) Handles btnFImage.Click, pbFimage.Click
        myFimagePath = OpenPhoto("father")
    End Sub

    Private Sub btnMImage_Click(sender As Object, e As EventArgs) Handles btnMImage.Click, pbMImage.Click
        myMimagePath = OpenPhoto("mother")
    End Sub

    Private Function OpenPhoto(slot As String) As String
        Dim R As New Random
        Dim path As String = My.Application.Info.DirectoryPath + "\Photo\" + R.Next.ToString + ".jpg"
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WavesPhotoForm.myImagePath = path
        WavesPhotoForm.meLoadAs = slot
        WavesPhotoForm.meLoadFrom = Me.Name
        WaitShadow.ShadoAlign(WavesPhotoForm)
        WavesPhotoForm.btnOpen.Focus()
        Return path
    End Function
End Class
