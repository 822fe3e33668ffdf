''' <summary>
''' Key-dismissed error dialog that closes itself and WaitShadow on any key. It sizes to 625 by 255
''' and centres on the screen's working area, or within mainwidth by mainheight2 when that is set.
''' </summary>
Public Class ErrorInfoForm

    Public meLoadFrom As Form
    Public meFocusTo
    Private Sub ErrorInfoForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Me.Close()
        WaitShadow.Close()
    End Sub

    Private Sub ErrorInfoForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Width = 625
        Me.Height = 255
        If mainheight2 Is Nothing Then
            Me.Left = (My.Computer.Screen.WorkingArea.Width - Me.Width) / 2
            Me.Top = (My.Computer.Screen.WorkingArea.Height - Me.Height) / 2
        Else
            Me.Left = (mainwidth - Me.Width) / 2
            ' Centred vertically and then pushed 100 pixels lower; with mainheight2 = 855 this
            ' gives (855 − 255) / 2 + 100 = 400.
            Me.Top = ((mainheight2 - Me.Height) / 2) + 100
        End If
    End Sub
End Class
