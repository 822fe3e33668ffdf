''' <summary>
''' The wait window that long jobs show through WaitShadow.ShadoAlign(pleasewaitform). The caller
''' writes its step into lblMsg1/lblMsg2, drives pgBar (shown only when the caller makes it visible),
''' calls Refresh between steps and closes it (and WaitShadow) when done.
''' </summary>
Public Class pleasewaitform
    ''' <summary>
    ''' The save mode of the transaction that opened the window ("no" for a save typed by the user);
    ''' an auto-resave leaves the window open after its save.
    ''' </summary>
    Public meForAutoResave As String = "no"

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub pleasewaitform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centred in the main window, as StopForm is.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
    End Sub
End Class
