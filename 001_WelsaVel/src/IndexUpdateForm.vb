''' <summary>
''' The progress window of the long maintenance jobs (structure update, re-indexing, backup,
''' imports). The caller sets meLoadAs, shows it (usually through ShadowForm1.ShadoAlign), writes the
''' step into lblTop, makes panelIndex visible and moves ProgressBar1 with the counts in
''' lblLeft/lblCentre/lblRight, refreshing between steps, and closes it when done.
''' </summary>
Public Class IndexUpdateForm
    ''' <summary>"structure", "update", "backup" or "import": names the job in the title.</summary>
    Public meLoadAs As String = String.Empty

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub IndexUpdateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        Select Case meLoadAs
            Case "structure"
                Label2.Text = "Updating Structure..."
            Case "update"
                Label2.Text = "Updating..."
            Case "backup"
                Label2.Text = "Taking Backup..."
            Case "import"
                Label2.Text = "Importing..."
        End Select
    End Sub
End Class
