Imports System.Drawing.Drawing2D

''' <summary>
''' A panel with rounded corners: Edge is the corner diameter, capped to the panel's smaller side
''' (so an Edge at least that large on a square panel makes a circle). The panel is clipped to the
''' rounded shape and outlined in BorderColor. The corners outside the shape are also painted in
''' the parent's colour, since Mono does not clip child windows to a Region.
''' </summary>
Public Class RoundedPanelClass : Inherits Panel

    Private _edge As Integer = 50
    Private _borderColor As Color = Color.White

    Public Sub New()
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
    End Sub

    Public Property Edge As Integer
        Get
            Return _edge
        End Get
        Set(value As Integer)
            _edge = If(value >= 0, value, 0)
            Invalidate()
        End Set
    End Property

    Public Property BorderColor As Color
        Get
            Return _borderColor
        End Get
        Set(value As Color)
            _borderColor = value
            Invalidate()
        End Set
    End Property

    Private Function GetFigurePath(rect As Rectangle, diameter As Integer) As GraphicsPath
        Dim path As New GraphicsPath()
        If diameter < 2 Then
            path.AddRectangle(rect)
            Return path
        End If
        path.StartFigure()
        path.AddArc(rect.X, rect.Y, diameter, diameter, 180, 90)
        path.AddArc(rect.Right - diameter, rect.Y, diameter, diameter, 270, 90)
        path.AddArc(rect.Right - diameter, rect.Bottom - diameter, diameter, diameter, 0, 90)
        path.AddArc(rect.X, rect.Bottom - diameter, diameter, diameter, 90, 90)
        path.CloseFigure()
        Return path
    End Function

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        If Width < 2 OrElse Height < 2 Then Return
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        Dim rect As New Rectangle(0, 0, Width - 1, Height - 1)
        Dim diameter = Math.Min(_edge, Math.Min(rect.Width, rect.Height))
        Using regionPath = GetFigurePath(New Rectangle(0, 0, Width, Height), diameter),
              borderPath = GetFigurePath(rect, diameter),
              pen As New Pen(_borderColor, 1)
            Region = New Region(regionPath)
            If Parent IsNot Nothing Then
                Using outside As New Region(ClientRectangle), brush As New SolidBrush(Parent.BackColor)
                    outside.Exclude(borderPath)
                    e.Graphics.FillRegion(brush, outside)
                End Using
            End If
            e.Graphics.DrawPath(pen, borderPath)
        End Using
    End Sub
End Class
