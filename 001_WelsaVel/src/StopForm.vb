Public Class StopForm
    Public MyTask As String = String.Empty
    Public meLoadFrom As Form
    Public meFocusTo As Object
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub StopForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Home is ignored, so it never dismisses the alert.
        If e.KeyCode = Keys.Home Then
            Exit Sub
        End If
        ' meLoadFrom must be set before any other key arrives, because it is read without a check.
        If meLoadFrom.Name = mainform.Name Then loadframe()
        meLoadFrom.Enabled = True

        If meLoadFrom.Name = LoginForm.Name AndAlso MyTask = "GoToLast" Then
            last.meLoadFrom = "about"
            last.meLoadAs = "verCheck"
            last.Show()
        ElseIf meLoadFrom.Name = LoginForm.Name Then
            LoginForm.FormBorderStyle = 0
            LoginForm.Show()
            LoginForm.Enabled = True
            LoginForm.TxtInput.Text = ""
            LoginForm.TxtInput.Focus()
        Else
            ' meFocusTo is late-bound and must have a focus method.
            meFocusTo.focus()
        End If
        Me.Close()
        WaitShadow.Close()
    End Sub


    Private Sub StopForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Height = 154
        Me.Width = 410
        ' With mainwidth 1024, Left = (1024 - 410) / 2 = 307.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2

        Dim wavPlayer As New System.Media.SoundPlayer
        wavPlayer.SoundLocation = My.Application.Info.DirectoryPath & "\sound\error.wav"

        AddHandler wavPlayer.LoadCompleted, AddressOf wavPlayer_LoadCompleted
        ' The alert shows without waiting for the file to load, and the sound plays once loading
        ' completes. A missing sound file is left unplayed (Mono's LoadAsync would fail on a worker
        ' thread and end the program).
        If IO.File.Exists(wavPlayer.SoundLocation) Then wavPlayer.LoadAsync()
    End Sub
    Private Sub btnOK_Click(sender As Object, e As EventArgs)
        Me.Close()
        WaitShadow.Close()
        meLoadFrom.Enabled = True
        meFocusTo.focus()
    End Sub
    Private Sub wavPlayer_LoadCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs)
        DirectCast(sender, System.Media.SoundPlayer).Play()

    End Sub

End Class
