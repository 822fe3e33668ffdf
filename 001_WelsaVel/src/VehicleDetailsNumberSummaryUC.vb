Public Class VehicleDetailsNumberSummaryUC
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub VehicleDetailsUC_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Clips the sender to a shape with square top corners, from the 1-pixel arcs, and bottom
    ''' corners rounded by 25-pixel-diameter arcs.
    ''' </summary>
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs)
        Dim path As New System.Drawing.Drawing2D.GraphicsPath()
        path.StartFigure()
        path.AddArc(New Rectangle(0, 0, 1, 1), 180, 90)
        path.AddArc(New Rectangle(sender.Width - 1, 0, 1, 1), 0, 1)
        ' The arcs go clockwise, from bottom-right to bottom-left, and CloseFigure joins back to
        ' the top-left start.
        path.AddArc(New Rectangle(sender.Width - 25, sender.Height - 25, 25, 25), 0, 90)
        path.AddArc(New Rectangle(0, sender.Height - 25, 25, 25), 90, 90)
        path.CloseFigure()
        ' The sender is read late-bound, so it must expose Width, Height and Region.
        sender.Region = New Region(path)
    End Sub
End Class
