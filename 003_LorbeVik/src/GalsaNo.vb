Imports System.Drawing.Drawing2D
''' <summary>
''' Label drawn with rounded corners by clipping its Region, in the same way as WavesButton. The
''' default radius is 40.
''' </summary>
Public Class GalsaNo
    Inherits Label

    Private _borderSize As Integer = 0
    Public Property BorderSize() As Integer
        Get
            Return _borderSize
        End Get
        Set(ByVal value As Integer)
            _borderSize = value
            invalidate()
        End Set
    End Property

    Private _borderRadius As Integer = 40
    Public Property BorderRadius() As Integer
        Get
            Return _borderRadius
        End Get
        Set(ByVal value As Integer)
            _borderRadius = value
            invalidate()
        End Set
    End Property

    Private _borderColor As Color = Color.PaleVioletRed
    Public Property BorderColor() As Color
        Get
            Return _borderColor
        End Get
        Set(ByVal value As Color)
            _borderColor = value
            invalidate()
        End Set
    End Property
    Public Sub New()
        ' The 10x10 floor keeps the control from shrinking below its corner arcs when it is
        ' resized.
        MinimumSize = New Size(10, 10)
    End Sub

    ''' <summary>
    ''' radius is the arc's bounding square, so BorderRadius 40 gives 20 px corners. The right and
    ''' bottom arcs are placed from rect.Width and rect.Height.
    ''' </summary>
    Private Function GetFigurePath(ByVal rect As RectangleF, ByVal radius As Single) As GraphicsPath
        Dim path As GraphicsPath = New GraphicsPath()
        path.StartFigure()
        path.AddArc(rect.X, rect.Y, radius, radius, 180, 90)
        path.AddArc(rect.Width - radius, rect.Y, radius, radius, 270, 90)
        path.AddArc(rect.Width - radius, rect.Height - radius, radius, radius, 0, 90)
        path.AddArc(rect.X, rect.Height - radius, radius, radius, 90, 90)
        path.CloseFigure()
        Return path
    End Function


    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e) 'Cause if we need to be able to touch any events, we will get those events set off by inheritance. e.g Selection Change event

        'e Is made up of two things... graphics & cliprectangle...We need to use the graphics of e
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias ' We want to keep the corners nice and smooth
        Dim rectSurface As RectangleF = New RectangleF(0, 0, Width, Height)
        Dim rectBorder As RectangleF = New RectangleF(1, 1, Width - 0.8F, Height - 1)

        ' Radii of 2 or less fall back to a rectangular Region.
        If _borderRadius > 2 Then
            'Using to call dispose upon release
            'Control Border Of Control
            Using pathSurface = GetFigurePath(rectSurface, _borderRadius)
                ' The border path uses a radius 1 smaller so it follows the inset rectangle.
                Using pathBorder = GetFigurePath(rectBorder, _borderRadius - 1)
                    'Control Border of parent
                    Using penSurface As Pen = New Pen(Parent.BackColor, 2)
                        Using penBorder As Pen = New Pen(_borderColor, _borderSize)
                            ' Inset keeps the border stroke inside the clipped Region.
                            penBorder.Alignment = PenAlignment.Inset

                            'Set The button round shape
                            Region = New Region(pathSurface)
                            'Draw Surface border for Hight Quality Smothing
                            e.Graphics.DrawPath(penSurface, pathSurface)
                            'Draw Surface border for Hight Quality Smothing
                            If _borderSize >= 1 Then
                                e.Graphics.DrawPath(penBorder, pathBorder)
                            End If
                        End Using
                    End Using
                End Using
            End Using
        Else
            'Normal Case
            'Check Surface border 1 o higher
            Region = New Region(rectSurface)
            If _borderSize >= 1 Then
                'Draw Surface border for Hight Quality Smothing
                Using _lp As Pen = New Pen(_borderColor, _borderSize)
                    _lp.Alignment = PenAlignment.Inset
                    ' The size is reduced by 1 so the rectangle outline stays within the control's
                    ' pixels.
                    e.Graphics.DrawRectangle(_lp, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End If
    End Sub
End Class
