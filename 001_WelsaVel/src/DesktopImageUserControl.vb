''' <summary>
''' Shows REPORTS\COMPLOGO.JPG from the application folder when it exists, and moves focus to
''' mainform.Buttons.Button0 whenever the image or the control itself is clicked.
''' </summary>
Public Class DesktopImageUserControl
    Private Sub DesktopImageUserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The check keeps Image.FromFile from throwing when no logo file exists.
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\REPORTS\COMPLOGO.JPG") Then
            imgDesktop.Image = Image.FromFile(My.Application.Info.DirectoryPath & "\REPORTS\COMPLOGO.JPG")
        End If
    End Sub

    Private Sub imgDesktop_Click(sender As Object, e As EventArgs) Handles imgDesktop.Click
        mainform.Buttons.Button0.Focus()
    End Sub

    Private Sub DesktopImageUserControl_Click(sender As Object, e As EventArgs) Handles Me.Click
        mainform.Buttons.Button0.Focus()
    End Sub

End Class
