Imports System.Drawing.Drawing2D

''' <summary>
''' A round picture box: the image and BackColor are clipped to a circle, and a ring of
''' BorderSize is drawn with a gradient from BorderColor to BorderColor2 at GradientAngle degrees,
''' in BorderLineStyle dashes with BorderCapStyle caps. The box keeps its height equal to its width.
''' </summary>
Public Class WavesPicBox : Inherits PictureBox

    Private _borderSize As Integer = 2
    Private _borderColor As Color = Color.RoyalBlue
    Private _borderColor2 As Color = Color.HotPink
    Private _borderLineStyle As DashStyle = DashStyle.Solid
    Private _borderCapStyle As DashCap = DashCap.Flat
    Private _gradientAngle As Single = 50.0F

    Public Sub New()
        Size = New Size(100, 100)
        SizeMode = PictureBoxSizeMode.StretchImage
    End Sub

    Public Property BorderSize As Integer
        Get
            Return _borderSize
        End Get
        Set(value As Integer)
            _borderSize = If(value >= 0, value, 0)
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

    Public Property BorderColor2 As Color
        Get
            Return _borderColor2
        End Get
        Set(value As Color)
            _borderColor2 = value
            Invalidate()
        End Set
    End Property

    Public Property BorderLineStyle As DashStyle
        Get
            Return _borderLineStyle
        End Get
        Set(value As DashStyle)
            _borderLineStyle = value
            Invalidate()
        End Set
    End Property

    Public Property BorderCapStyle As DashCap
        Get
            Return _borderCapStyle
        End Get
        Set(value As DashCap)
            _borderCapStyle = value
            Invalidate()
        End Set
    End Property

    Public Property GradientAngle As Single
        Get
            Return _gradientAngle
        End Get
        Set(value As Single)
            _gradientAngle = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        If Height <> Width Then Size = New Size(Width, Width)
    End Sub

    Protected Overrides Sub OnPaint(pe As PaintEventArgs)
        MyBase.OnPaint(pe)
        If Width <= 0 Then Return
        Dim g = pe.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim rectContour = Rectangle.Inflate(ClientRectangle, -1, -1)
        Dim rectBorder = Rectangle.Inflate(rectContour, -_borderSize, -_borderSize)
        Using pathRegion As New GraphicsPath(),
              pathBorder As New GraphicsPath(),
              penSmooth As New Pen(If(Parent IsNot Nothing, Parent.BackColor, BackColor), Math.Max(_borderSize, 1) + 1),
              brushBorder As New LinearGradientBrush(ClientRectangle, _borderColor, _borderColor2, _gradientAngle),
              penBorder As New Pen(brushBorder, _borderSize)
            pathRegion.AddEllipse(rectContour)
            pathBorder.AddEllipse(rectBorder)
            penBorder.DashStyle = _borderLineStyle
            penBorder.DashCap = _borderCapStyle
            Region = New Region(pathRegion)
            ' Mono does not clip child windows to a Region, so the corners are painted over too.
            Using outside As New Region(ClientRectangle), brush As New SolidBrush(penSmooth.Color)
                outside.Exclude(pathRegion)
                g.FillRegion(brush, outside)
            End Using
            ' A ring in the parent's colour along the clipped edge smooths the circle's outline.
            g.DrawEllipse(penSmooth, rectContour)
            If _borderSize > 0 Then g.DrawEllipse(penBorder, rectBorder)
        End Using
    End Sub
End Class
