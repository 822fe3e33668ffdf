''' <summary>
''' Paints a translucent black layer over its whole client area, using Transparancy as the alpha,
''' and asks for a transparent window style so content underneath shows through.
''' </summary>
Public Class BackDropPanel
    Inherits Panel
    Public Property Transparancy As Integer = 150

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' &H20 is WS_EX_TRANSPARENT, so windows underneath are painted first and show through
            ' the fill.
            cp.ExStyle = cp.ExStyle Or &H20
            Return cp
        End Get
    End Property
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' Transparancy must be 0 to 255 or FromArgb throws; the default 150 gives about 59% opaque
        ' black (150/255).
        Using brush As New SolidBrush(Color.FromArgb(Transparancy, 0, 0, 0))
            e.Graphics.FillRectangle(brush, ClientRectangle)
        End Using

    End Sub

    Sub New()
        MinimumSize = New Size(50, 50)
    End Sub

End Class
