Imports System.Drawing.Drawing2D
''' <summary>
''' Flat button whose corners are rounded by clipping its Region. A BorderRadius of 2 or less gives
''' a plain rectangle.
''' </summary>
Public Class WavesButton
    Inherits Button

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

    Private _borderRadius As Integer = 20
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
        FlatStyle = FlatStyle.Flat
        FlatAppearance.BorderSize = 0
        Size = New Size(150, 40)
        BackColor = Color.MediumSlateBlue
        ForeColor = Color.White
        Font = New Font("", 10, FontStyle.Bold)
    End Sub

    ''' <summary>
    ''' radius is the side of each arc's bounding square, so the visible corner radius is half of
    ''' it: BorderRadius 20 gives 10 px corners. The right and bottom arcs are placed from
    ''' rect.Width and rect.Height.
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
        ' For a 174x56 button this gives (1, 1, 173.2, 55), so the border path sits just inside
        ' the surface.
        Dim rectBorder As RectangleF = New RectangleF(1, 1, Width - 0.8F, Height - 1)

        ' Above 2 the shape is clipped to the rounded path; otherwise the Region is the full
        ' rectangle.
        If _borderRadius > 2 Then
            'Using to call dispose upon release
            'Control Border Of Control
            Using pathSurface = GetFigurePath(rectSurface, _borderRadius)
                Using pathBorder = GetFigurePath(rectBorder, _borderRadius - 1)
                    'Control Border of parent
                    Using penSurface As Pen = New Pen(Parent.BackColor, 2)
                        Using penBorder As Pen = New Pen(_borderColor, _borderSize)
                            ' Inset keeps the stroke inside the path, so the clipped Region does
                            ' not cut it off.
                            penBorder.Alignment = PenAlignment.Inset

                            'Set The button round shape
                            Region = New Region(pathSurface)
                            'Draw Surface border for Hight Quality Smothing
                            e.Graphics.DrawPath(penSurface, pathSurface)
                            'Draw Surface border for Hight Quality Smothing
                            If _borderSize >= 1 Then
                                ' A BorderSize of 0 draws no border, only the clipped shape.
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
                    ' The size is reduced by 1 because DrawRectangle covers one pixel past the
                    ' given width and height.
                    e.Graphics.DrawRectangle(_lp, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End If
    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)

    End Sub

    Private Sub Container_BackColorChanged(ByVal sender As Object, ByVal e As EventArgs)

        If DesignMode Then
            Invalidate()
        End If

    End Sub



End Class
