' Defines Windows Forms controls (a button, two labels, two panels and a picture box) that draw
' themselves with rounded corners and an optional border. Each one builds a GraphicsPath, assigns
' it as the control's Region so the window is clipped to that shape, and then draws an outline on
' top. WavesButton, GalsaNo, GalsaNoBotRound and WavesPanel share one pattern: three appearance
' properties whose setters call Invalidate, a GetFigurePath helper that places four 90-degree arcs
' at the corners, and an OnPaint that takes a rounded or a square branch depending on the radius.
' WavesPanelRadius and WavesPicBoxRC instead take a separate radius for each corner, turn negative
' values into zero in their setters, and build the outline with a GetRoundedRectPath that joins
' corner arcs with straight edges. Each class has its own copy of its helper, and OnPaint
' reassigns Region on every paint.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' The base class draws the button, and OnPaint then clips it and adds the outline. The three
''' appearance properties only store a value and request a repaint, so a change shows on the next
''' paint.
''' </summary>
Public Class WavesButton : Inherits Button

    ''' <summary>
    ''' Border pen width in pixels. At the default of 0, neither branch of OnPaint draws a border.
    ''' </summary>
    Private _borderSize As Integer = 0
    ''' <summary>
    ''' Passed to GetFigurePath as the size of each arc box. Values of 2 or less take the square
    ''' branch in OnPaint, so 0, 1 and 2 all give a plain rectangle.
    ''' </summary>
    Private _borderRadius As Integer = 20
    Private _borderColor As Color = Color.PaleVioletRed
    Public Property BorderSize() As Integer
        Get
            Return _borderSize
        End Get
        Set(ByVal value As Integer)
            _borderSize = value
            ' Invalidate only queues a repaint, so the new value takes effect when OnPaint next
            ' runs; the other two setters work the same way.
            Invalidate()
        End Set
    End Property
    Public Property BorderRadius() As Integer
        Get
            Return _borderRadius
        End Get
        Set(ByVal value As Integer)
            _borderRadius = value
            Invalidate()
        End Set
    End Property
    Public Property BorderColor() As Color
        Get
            Return _borderColor
        End Get
        Set(ByVal value As Color)
            _borderColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Flat style with a zero flat-appearance border removes the stock button frame, so the only
    ''' outline left is the one OnPaint draws.
    ''' </summary>
    Public Sub New()
        FlatStyle = Windows.Forms.FlatStyle.Flat
        FlatAppearance.BorderSize = 0
        Size = New Size(150, 40)
        BackColor = Color.MediumSlateBlue
        ForeColor = Color.White
        Font = New Font("", 10, FontStyle.Bold)
    End Sub
    ''' <summary>
    ''' Each AddArc gets a radius-by-radius box, so the radius argument is the full width of the
    ''' corner ellipse and the curve spans half of it. With a 150x40 rect and radius 20, the boxes
    ''' sit at (0,0), (130,0), (130,20) and (0,20). The start angles 180, 270, 0 and 90 trace the
    ''' corners clockwise from top-left, and the path joins each arc to the next with a straight
    ''' segment, which forms the edges.
    ''' </summary>
    Private Function GetFigurePath(ByVal rect As RectangleF, ByVal radius As Single) As GraphicsPath
        Dim path As GraphicsPath = New GraphicsPath()
        path.StartFigure()
        path.AddArc(rect.X, rect.Y, radius, radius, 180, 90)
        path.AddArc(rect.Width - radius, rect.Y, radius, radius, 270, 90)
        path.AddArc(rect.Width - radius, rect.Height - radius, radius, radius, 0, 90)
        path.AddArc(rect.X, rect.Height - radius, radius, radius, 90, 90)
        ' CloseFigure adds the left edge, running from the end of the bottom-left arc back to the
        ' start of the top-left arc.
        path.CloseFigure()
        Return path
    End Function
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' The base paints the stock face and text first; the code below only adds the outline and
        ' sets the window shape.
        MyBase.OnPaint(e)
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

        ' rectSurface covers the whole control and defines the clip shape. rectBorder starts one
        ' pixel in, so the border path lies slightly inside the clip edge.
        Dim rectSurface As RectangleF = New RectangleF(0, 0, Width, Height)
        Dim rectBorder As RectangleF = New RectangleF(1, 1, Width - 0.8F, Height - 1)

        ' Above 2 the corners are rounded. The nested Using blocks dispose both paths and both
        ' pens when the block ends, even if drawing throws.
        If BorderRadius > 2 Then ' Rounded Button
            Using pathSurface = GetFigurePath(rectSurface, BorderRadius)
                Using pathBorder = GetFigurePath(rectBorder, BorderRadius - 1)
                    ' This reads Parent.BackColor, so the rounded branch needs the control to sit
                    ' inside a parent. A 2-pixel stroke in the parent's color along the clip edge
                    ' blends the curved edge into the background.
                    Using penSurface = New Pen(Parent.BackColor, 2)
                        Using penBorder = New Pen(BorderColor, BorderSize)
                            ' Inset alignment keeps the border stroke on the inner side of the
                            ' path when the width is more than one pixel.
                            penBorder.Alignment = PenAlignment.Inset
                            ' Assigning Region clips the control's window to the rounded path. The
                            ' cut-off corners then show what lies behind the control and no longer
                            ' take mouse input.
                            Region = New Region(pathSurface)
                            e.Graphics.DrawPath(penSurface, pathSurface)    ' Button Surface

                            ' The pen above is created even at width 0, but nothing is drawn with
                            ' it unless BorderSize is at least 1.
                            If BorderSize >= 1 Then ' Button Border
                                e.Graphics.DrawPath(penBorder, pathBorder)
                            End If
                        End Using
                    End Using
                End Using
            End Using
        Else ' Normal Button
            ' Resetting Region to the full rectangle removes any rounded shape left by an earlier
            ' paint after BorderRadius drops to 2 or less.
            Region = New Region(rectSurface)
            If BorderSize >= 1 Then ' Button Border
                Using penBorder As Pen = New Pen(BorderColor, BorderSize)
                    penBorder.Alignment = PenAlignment.[Inset]
                    ' The sizes are Width - 1 and Height - 1 because DrawRectangle covers one
                    ' pixel more than the size it is given; this puts the right and bottom edges
                    ' on the last visible column and row.
                    e.Graphics.DrawRectangle(penBorder, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End If
    End Sub
    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
    End Sub
    Private Sub Container_BackColorChanged(ByVal sender As Object, ByVal e As EventArgs)
        If DesignMode = True Then Invalidate()
    End Sub
End Class

''' <summary>
''' Label with the same rounded-clip painting as WavesButton but a default radius of 40 and none of
''' the button's colour and font defaults. MyBase.OnPaint draws the label text before the outline is
''' added.
''' </summary>
Public Class GalsaNo : Inherits Label
    Private _borderSize As Integer = 0
    ''' <summary>
    ''' With the default of 40, each corner arc box is 40 pixels square, which takes up the full
    ''' height of a 40-pixel-high label.
    ''' </summary>
    Private _borderRadius As Integer = 40
    Private _borderColor As Color = Color.PaleVioletRed
    Public Property BorderSize() As Integer
        Get
            Return _borderSize
        End Get
        Set(ByVal value As Integer)
            _borderSize = value
            Invalidate()
        End Set
    End Property
    Public Property BorderRadius() As Integer
        Get
            Return _borderRadius
        End Get
        Set(ByVal value As Integer)
            _borderRadius = value
            Invalidate()
        End Set
    End Property
    Public Property BorderColor() As Color
        Get
            Return _borderColor
        End Get
        Set(ByVal value As Color)
            _borderColor = value
            Invalidate()
        End Set
    End Property
    Public Sub New()
        ' The 10x10 floor keeps Width and Height at 10 or more, which leaves room for the corner
        ' arcs at small radii.
        MinimumSize = New Size(10, 10)
    End Sub
    ''' <summary>
    ''' Built the same way as in WavesButton: radius is the width of each corner's arc box, and the
    ''' four arcs are joined into one closed figure.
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
        MyBase.OnPaint(e)
        ' Anti-aliasing smooths the curved strokes drawn below; the Region clip itself is not
        ' smoothed.
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

        Dim rectSurface As RectangleF = New RectangleF(0, 0, Width, Height)
        Dim rectBorder As RectangleF = New RectangleF(1, 1, Width - 0.8F, Height - 1)

        If BorderRadius > 2 Then ' Rounded Button
            Using pathSurface = GetFigurePath(rectSurface, BorderRadius)
                Using pathBorder = GetFigurePath(rectBorder, BorderRadius - 1)
                    ' As in WavesButton, this reads Parent.BackColor, so the label needs a parent
                    ' whenever BorderRadius is above 2.
                    Using penSurface = New Pen(Parent.BackColor, 2)
                        Using penBorder = New Pen(BorderColor, BorderSize)
                            penBorder.Alignment = PenAlignment.Inset
                            ' Clipping the label's window to the path also cuts off any text the
                            ' base drew outside the rounded shape.
                            Region = New Region(pathSurface)
                            e.Graphics.DrawPath(penSurface, pathSurface)    ' Button Surface

                            If BorderSize >= 1 Then ' Button Border
                                e.Graphics.DrawPath(penBorder, pathBorder)
                            End If
                        End Using
                    End Using
                End Using
            End Using
        Else ' Normal Button
            ' Resets the clip to the full rectangle when the radius is 2 or less, replacing any
            ' rounded Region from an earlier paint.
            Region = New Region(rectSurface)
            If BorderSize >= 1 Then ' Button Border
                Using penBorder As Pen = New Pen(BorderColor, BorderSize)
                    penBorder.Alignment = PenAlignment.[Inset]
                    e.Graphics.DrawRectangle(penBorder, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End If
    End Sub

End Class

''' <summary>
''' Paints exactly like GalsaNo and rounds all four corners the same way.
''' </summary>
Public Class GalsaNoBotRound : Inherits Label
    Private _borderSize As Integer = 0
    ''' <summary>
    ''' Default of 40, the same as GalsaNo; the setter below stores any value, including negatives,
    ''' which then fall into the square branch.
    ''' </summary>
    Private _borderRadius As Integer = 40
    Private _borderColor As Color = Color.PaleVioletRed
    Public Property BorderSize() As Integer
        Get
            Return _borderSize
        End Get
        Set(ByVal value As Integer)
            _borderSize = value
            Invalidate()
        End Set
    End Property
    Public Property BorderRadius() As Integer
        Get
            Return _borderRadius
        End Get
        Set(ByVal value As Integer)
            _borderRadius = value
            Invalidate()
        End Set
    End Property
    Public Property BorderColor() As Color
        Get
            Return _borderColor
        End Get
        Set(ByVal value As Color)
            _borderColor = value
            Invalidate()
        End Set
    End Property
    Public Sub New()
        ' Same 10x10 floor as GalsaNo.
        MinimumSize = New Size(10, 10)
    End Sub
    ''' <summary>
    ''' The same arc construction as GalsaNo, clockwise from top-left, with the arc box sized by the
    ''' radius value.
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
        MyBase.OnPaint(e)
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

        Dim rectSurface As RectangleF = New RectangleF(0, 0, Width, Height)
        Dim rectBorder As RectangleF = New RectangleF(1, 1, Width - 0.8F, Height - 1)

        If BorderRadius > 2 Then ' Rounded Button
            Using pathSurface = GetFigurePath(rectSurface, BorderRadius)
                Using pathBorder = GetFigurePath(rectBorder, BorderRadius - 1)
                    ' Needs a parent whenever the radius is above 2, because the surface pen takes
                    ' the parent's BackColor.
                    Using penSurface = New Pen(Parent.BackColor, 2)
                        Using penBorder = New Pen(BorderColor, BorderSize)
                            penBorder.Alignment = PenAlignment.Inset
                            Region = New Region(pathSurface)
                            e.Graphics.DrawPath(penSurface, pathSurface)    ' Button Surface

                            If BorderSize >= 1 Then ' Button Border
                                e.Graphics.DrawPath(penBorder, pathBorder)
                            End If
                        End Using
                    End Using
                End Using
            End Using
        Else ' Normal Button
            ' Square branch: the full-rectangle Region undoes any earlier rounded clip.
            Region = New Region(rectSurface)
            If BorderSize >= 1 Then ' Button Border
                Using penBorder As Pen = New Pen(BorderColor, BorderSize)
                    penBorder.Alignment = PenAlignment.[Inset]
                    e.Graphics.DrawRectangle(penBorder, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End If
    End Sub

End Class

''' <summary>
''' Panel using the same rounded-clip painting. MyBase.OnPaint raises the Paint event first, so
''' anything Paint handlers draw lies under the outline and is cut by the Region.
''' </summary>
Public Class WavesPanel : Inherits Panel
    Private _borderSize As Integer = 0
    Private _borderRadius As Integer = 40
    Private _borderColor As Color = Color.PaleVioletRed
    Public Property BorderSize() As Integer
        Get
            Return _borderSize
        End Get
        Set(ByVal value As Integer)
            _borderSize = value
            Invalidate()
        End Set
    End Property
    Public Property BorderRadius() As Integer
        Get
            Return _borderRadius
        End Get
        Set(ByVal value As Integer)
            _borderRadius = value
            Invalidate()
        End Set
    End Property
    Public Property BorderColor() As Color
        Get
            Return _borderColor
        End Get
        Set(ByVal value As Color)
            _borderColor = value
            Invalidate()
        End Set
    End Property
    Public Sub New()
        ' The 50x20 floor keeps the panel large enough for the default radius of 40 to fit along
        ' its width.
        MinimumSize = New Size(50, 20)
    End Sub
    ''' <summary>
    ''' The same helper as in the other three classes: four arcs in radius-sized boxes, closed into
    ''' one figure.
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
        MyBase.OnPaint(e)
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

        Dim rectSurface As RectangleF = New RectangleF(0, 0, Width, Height)
        Dim rectBorder As RectangleF = New RectangleF(1, 1, Width - 0.8F, Height - 1)

        If BorderRadius > 2 Then ' Rounded Button
            Using pathSurface = GetFigurePath(rectSurface, BorderRadius)
                Using pathBorder = GetFigurePath(rectBorder, BorderRadius - 1)
                    ' Reads the parent's BackColor, so a WavesPanel with a radius above 2 must be
                    ' placed in a container before it paints.
                    Using penSurface = New Pen(Parent.BackColor, 2)
                        Using penBorder = New Pen(BorderColor, BorderSize)
                            penBorder.Alignment = PenAlignment.Inset
                            Region = New Region(pathSurface)
                            e.Graphics.DrawPath(penSurface, pathSurface)    ' Button Surface

                            If BorderSize >= 1 Then ' Button Border
                                e.Graphics.DrawPath(penBorder, pathBorder)
                            End If
                        End Using
                    End Using
                End Using
            End Using
        Else ' Normal Button
            ' Square branch for a radius of 2 or less: the clip returns to the full rectangle, and
            ' a border is drawn only when BorderSize is at least 1.
            Region = New Region(rectSurface)
            If BorderSize >= 1 Then ' Button Border
                Using penBorder As Pen = New Pen(BorderColor, BorderSize)
                    penBorder.Alignment = PenAlignment.[Inset]
                    e.Graphics.DrawRectangle(penBorder, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End If
    End Sub

End Class

''' <summary>
''' Panel with a separate radius for each corner, an optional gradient fill and a border whose width
''' can be a fraction. It fills its own shape rather than relying on the base background, and clips
''' its window to that shape on every paint.
''' </summary>
Public Class WavesPanelRadius : Inherits Panel
    Private _cornerRadiusTopLeft As Integer = 10
    Private _cornerRadiusTopRight As Integer = 10
    Private _cornerRadiusBottomLeft As Integer = 10
    Private _cornerRadiusBottomRight As Integer = 10
    ''' <summary>
    ''' A Single, so fractional widths such as 1.5 are allowed. The setter turns negatives into 0,
    ''' and 0 turns the border off.
    ''' </summary>
    Private _borderWidth As Single = 1
    Private _borderColor As Color = Color.Black
    Private _enableGradient As Boolean = False
    Private _gradientColor1 As Color = Color.LightGray
    Private _gradientColor2 As Color = Color.White
    ''' <summary>
    ''' Degrees passed to LinearGradientBrush, measured clockwise from the x-axis. The default of 90
    ''' runs from GradientColor1 at the top to GradientColor2 at the bottom.
    ''' </summary>
    Private _gradientAngle As Single = 90.0F
    <Category("Appearance")>
    <Description("The radius for the top-left corner.")>
    Public Property CornerRadiusTopLeft As Integer
        Get
            Return _cornerRadiusTopLeft
        End Get
        Set(value As Integer)
            ' Negative radii are stored as 0, which GetRoundedRectPath draws as a square corner;
            ' the other three corner setters do the same.
            _cornerRadiusTopLeft = If(value >= 0, value, 0)
            Invalidate()
        End Set
    End Property
    <Category("Appearance")>
    <Description("The radius for the top-right corner.")>
    Public Property CornerRadiusTopRight As Integer
        Get
            Return _cornerRadiusTopRight
        End Get
        Set(value As Integer)
            _cornerRadiusTopRight = If(value >= 0, value, 0)
            Invalidate()
        End Set
    End Property
    <Category("Appearance")>
    <Description("The radius for the bottom-left corner.")>
    Public Property CornerRadiusBottomLeft As Integer
        Get
            Return _cornerRadiusBottomLeft
        End Get
        Set(value As Integer)
            _cornerRadiusBottomLeft = If(value >= 0, value, 0)
            Invalidate()
        End Set
    End Property
    <Category("Appearance")>
    <Description("The radius for the bottom-right corner.")>
    Public Property CornerRadiusBottomRight As Integer
        Get
            Return _cornerRadiusBottomRight
        End Get
        Set(value As Integer)
            _cornerRadiusBottomRight = If(value >= 0, value, 0)
            Invalidate()
        End Set
    End Property
    <Category("Appearance")>
    <Description("The width of the border.")>
    Public Property BorderWidth As Single
        Get
            Return _borderWidth
        End Get
        Set(value As Single)
            _borderWidth = If(value >= 0, value, 0)
            Invalidate()
        End Set
    End Property
    <Category("Appearance")>
    <Description("The color of the border.")>
    Public Property BorderColor As Color
        Get
            Return _borderColor
        End Get
        Set(value As Color)
            _borderColor = value
            Invalidate()
        End Set
    End Property
    <Category("Appearance")>
    <Description("Enables or disables the gradient background.")>
    Public Property EnableGradient As Boolean
        Get
            Return _enableGradient
        End Get
        Set(value As Boolean)
            _enableGradient = value
            Invalidate()
        End Set
    End Property
    <Category("Appearance")>
    <Description("The starting color of the gradient.")>
    Public Property GradientColor1 As Color
        Get
            Return _gradientColor1
        End Get
        Set(value As Color)
            _gradientColor1 = value
            Invalidate()
        End Set
    End Property
    <Category("Appearance")>
    <Description("The ending color of the gradient.")>
    Public Property GradientColor2 As Color
        Get
            Return _gradientColor2
        End Get
        Set(value As Color)
            _gradientColor2 = value
            Invalidate()
        End Set
    End Property
    <Category("Appearance")>
    <Description("The angle of the gradient.")>
    Public Property GradientAngle As Single
        Get
            Return _gradientAngle
        End Get
        Set(value As Single)
            _gradientAngle = value
            Invalidate()
        End Set
    End Property
    Public Sub New()
        ' Double buffering lets the whole surface be refilled on each paint without the flicker of
        ' separate erase and draw steps.
        DoubleBuffered = True
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' The base call raises the Paint event before the fill, so anything Paint handlers draw is
        ' covered by FillPath below.
        MyBase.OnPaint(e)

        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias

        ' Shrinking by one pixel puts Right and Bottom on the last pixel: a 200x100 client area
        ' gives a rect that ends at 199 and 99.
        Dim rect As RectangleF = ClientRectangle
        rect.Width -= 1
        rect.Height -= 1

        Using path As GraphicsPath = GetRoundedRectPath(rect, _cornerRadiusTopLeft, _cornerRadiusTopRight, _cornerRadiusBottomLeft, _cornerRadiusBottomRight)
            ' Clip, fill and border all use this one path, so they share the same shape.
            Region = New Region(path)

            If _enableGradient Then
                ' Create gradient brush
                Using brush As New LinearGradientBrush(ClientRectangle, _gradientColor1, _gradientColor2, _gradientAngle)
                    e.Graphics.FillPath(brush, path)
                End Using
            Else
                ' Fill with solid background color
                Using backgroundBrush As New SolidBrush(BackColor)
                    ' BackColor is painted by hand here so that the fill follows the rounded path.
                    e.Graphics.FillPath(backgroundBrush, path)
                End Using
            End If

            If _borderWidth > 0 Then
                Using pen As New Pen(_borderColor, _borderWidth)
                    ' Inset alignment keeps the stroke inside the filled shape, so the Region clip
                    ' does not cut off its outer half.
                    pen.Alignment = PenAlignment.Inset
                    e.Graphics.DrawPath(pen, path)
                End Using
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Builds the outline clockwise from the top-left. Each corner is either a quarter arc in a box
    ''' twice the radius or, at radius 0, straight segments through the corner point, and the
    ''' straight edges run between the ends of neighbouring corners. For a 199x99 rect with all
    ''' radii 10, the top-left arc box is (0,0,20,20), the top edge runs from x 10 to 189, and the
    ''' top-right arc box is (179,0,20,20).
    ''' </summary>
    Private Function GetRoundedRectPath(rect As RectangleF, rTL As Integer, rTR As Integer, rBL As Integer, rBR As Integer) As GraphicsPath
        Dim path As New GraphicsPath()

        ' Unlike GetFigurePath in the other classes, these parameters are true radii, so each arc
        ' box is twice the radius across.
        Dim diameterTL As Integer = rTL * 2
        Dim diameterTR As Integer = rTR * 2
        Dim diameterBL As Integer = rBL * 2
        Dim diameterBR As Integer = rBR * 2

        ' Top-left corner
        If rTL > 0 Then
            path.AddArc(rect.X, rect.Y, diameterTL, diameterTL, 180, 90)
        Else
            ' Zero-radius corner: the segments meet at the rectangle's corner point, and with rTL
            ' at 0 the second segment has no length.
            path.AddLine(rect.X, rect.Y + rTR, rect.X, rect.Y)
            path.AddLine(rect.X, rect.Y, rect.X + rTL, rect.Y)
        End If

        ' Top edge
        path.AddLine(rect.X + rTL, rect.Y, rect.Right - rTR, rect.Y)

        ' Top-right corner
        If rTR > 0 Then
            path.AddArc(rect.Right - diameterTR, rect.Y, diameterTR, diameterTR, 270, 90)
        Else
            path.AddLine(rect.Right - rTR, rect.Y, rect.Right, rect.Y)
            path.AddLine(rect.Right, rect.Y, rect.Right, rect.Y + rTR)
        End If

        ' Right edge
        path.AddLine(rect.Right, rect.Y + rTR, rect.Right, rect.Bottom - rBR)

        ' Bottom-right corner
        If rBR > 0 Then
            path.AddArc(rect.Right - diameterBR, rect.Bottom - diameterBR, diameterBR, diameterBR, 0, 90)
        Else
            path.AddLine(rect.Right, rect.Bottom - rBR, rect.Right, rect.Bottom)
            path.AddLine(rect.Right, rect.Bottom, rect.Right - rBR, rect.Bottom)
        End If

        ' Bottom edge
        path.AddLine(rect.Right - rBR, rect.Bottom, rect.X + rBL, rect.Bottom)

        ' Bottom-left corner
        If rBL > 0 Then
            path.AddArc(rect.X, rect.Bottom - diameterBL, diameterBL, diameterBL, 90, 90)
        Else
            path.AddLine(rect.X + rBL, rect.Bottom, rect.X, rect.Bottom)
            path.AddLine(rect.X, rect.Bottom, rect.X, rect.Bottom - rBL)
        End If

        ' Left edge
        path.AddLine(rect.X, rect.Bottom - rBL, rect.X, rect.Y + rTL)

        ' CloseFigure joins the end of the left edge back to the start of the top-left corner,
        ' which completes the outline.
        path.CloseFigure()
        Return path
    End Function
End Class

''' <summary>
''' Picture box whose window is clipped to a rounded shape with a separate radius for each corner,
''' with the border drawn over the image. Unlike WavesPanelRadius, its path helper limits each
''' radius to half the smaller side of the rectangle.
''' </summary>
Public Class WavesPicBoxRC : Inherits PictureBox
    Private _cornerRadiusTopLeft As Integer = 10
    Private _cornerRadiusTopRight As Integer = 10
    Private _cornerRadiusBottomLeft As Integer = 10
    Private _cornerRadiusBottomRight As Integer = 10
    ''' <summary>
    ''' Default of 2; the setter turns negatives into 0, and 0 skips the border.
    ''' </summary>
    Private _borderWidth As Single = 2
    Private _borderColor As Color = Color.RoyalBlue
    <Category("Appearance")>
    <Description("The radius for the top-left corner.")>
    Public Property CornerRadiusTopLeft As Integer
        Get
            Return _cornerRadiusTopLeft
        End Get
        Set(value As Integer)
            _cornerRadiusTopLeft = If(value >= 0, value, 0)
            Invalidate()
        End Set
    End Property
    <Category("Appearance")>
    <Description("The radius for the top-right corner.")>
    Public Property CornerRadiusTopRight As Integer
        Get
            Return _cornerRadiusTopRight
        End Get
        Set(value As Integer)
            _cornerRadiusTopRight = If(value >= 0, value, 0)
            Invalidate()
        End Set
    End Property
    <Category("Appearance")>
    <Description("The radius for the bottom-left corner.")>
    Public Property CornerRadiusBottomLeft As Integer
        Get
            Return _cornerRadiusBottomLeft
        End Get
        Set(value As Integer)
            _cornerRadiusBottomLeft = If(value >= 0, value, 0)
            Invalidate()
        End Set
    End Property
    <Category("Appearance")>
    <Description("The radius for the bottom-right corner.")>
    Public Property CornerRadiusBottomRight As Integer
        Get
            Return _cornerRadiusBottomRight
        End Get
        Set(value As Integer)
            _cornerRadiusBottomRight = If(value >= 0, value, 0)
            Invalidate()
        End Set
    End Property
    <Category("Appearance")>
    <Description("The width of the border.")>
    Public Property BorderWidth As Single
        Get
            Return _borderWidth
        End Get
        Set(value As Single)
            _borderWidth = If(value >= 0, value, 0)
            Invalidate()
        End Set
    End Property
    <Category("Appearance")>
    <Description("The color of the border.")>
    Public Property BorderColor As Color
        Get
            Return _borderColor
        End Get
        Set(value As Color)
            _borderColor = value
            Invalidate()
        End Set
    End Property
    Public Sub New()
        DoubleBuffered = True
    End Sub
    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        ' These are set on the shared Graphics before the base call, so they apply to the image
        ' drawn there as well as to the border.
        pe.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        pe.Graphics.CompositingQuality = CompositingQuality.HighQuality

        ' Unlike WavesPanelRadius, the clip rect is not shrunk and covers the full Width and
        ' Height.
        Dim rect As RectangleF = New RectangleF(0, 0, Width, Height)

        Using path As GraphicsPath = GetRoundedRectPath(rect, _cornerRadiusTopLeft, _cornerRadiusTopRight, _cornerRadiusBottomLeft, _cornerRadiusBottomRight)
            ' Region is set before MyBase.OnPaint, which draws the image and raises the Paint
            ' event.
            Region = New Region(path)
            MyBase.OnPaint(pe)

            ' Draw Border
            If _borderWidth > 0 Then
                Using pen As New Pen(_borderColor, _borderWidth)
                    ' The rect is inset by half the border width on each side because this pen
                    ' keeps the default center alignment and straddles the path. With Width 100
                    ' and a border of 2, the rect starts at 1 and is 98 wide, so the stroke spans
                    ' 0 to 2 on the left and 98 to 100 on the right, staying inside the control.
                    Dim borderRect As RectangleF = New RectangleF(_borderWidth / 2, _borderWidth / 2, Width - _borderWidth, Height - _borderWidth)
                    ' The border path uses the same radii, and GetRoundedRectPath limits them
                    ' against this smaller rect.
                    Using borderPath As GraphicsPath = GetRoundedRectPath(borderRect, _cornerRadiusTopLeft, _cornerRadiusTopRight, _cornerRadiusBottomLeft, _cornerRadiusBottomRight)
                        pe.Graphics.DrawPath(pen, borderPath)
                    End Using
                End Using
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Builds the outline clockwise from the top-left, with a quarter arc at each corner whose
    ''' limited radius is above 0.
    ''' </summary>
    Private Function GetRoundedRectPath(rect As RectangleF, rTL As Integer, rTR As Integer, rBL As Integer, rBR As Integer) As GraphicsPath
        Dim path As New GraphicsPath()

        ' Adjust radius
        rTL = CInt(Math.Min(rTL, Math.Min(rect.Width / 2, rect.Height / 2)))
        ' Together with rTL just above, each radius is limited to half the smaller side and then
        ' rounded to a whole number by CInt. For example, a 100x60 rect with a radius of 50 uses
        ' 30.
        rTR = CInt(Math.Min(rTR, Math.Min(rect.Width / 2, rect.Height / 2)))
        rBL = CInt(Math.Min(rBL, Math.Min(rect.Width / 2, rect.Height / 2)))
        rBR = CInt(Math.Min(rBR, Math.Min(rect.Width / 2, rect.Height / 2)))

        ' The diameters size the arc boxes. When a radius is 0 its arc is skipped, and the
        ' neighbouring straight edges meet at the corner point, because a figure joins each
        ' segment to the one before it.
        Dim diameterTL As Integer = rTL * 2
        Dim diameterTR As Integer = rTR * 2
        Dim diameterBL As Integer = rBL * 2
        Dim diameterBR As Integer = rBR * 2

        ' Top-left corner
        If rTL > 0 Then path.AddArc(rect.X, rect.Y, diameterTL, diameterTL, 180, 90)

        ' Top edge
        path.AddLine(rect.X + rTL, rect.Y, rect.Right - rTR, rect.Y)

        ' Top-right corner
        If rTR > 0 Then path.AddArc(rect.Right - diameterTR, rect.Y, diameterTR, diameterTR, 270, 90)

        ' Right edge
        path.AddLine(rect.Right, rect.Y + rTR, rect.Right, rect.Bottom - rBR)

        ' Bottom-right corner
        If rBR > 0 Then path.AddArc(rect.Right - diameterBR, rect.Bottom - diameterBR, diameterBR, diameterBR, 0, 90)

        ' Bottom edge
        path.AddLine(rect.Right - rBR, rect.Bottom, rect.X + rBL, rect.Bottom)

        ' Bottom-left corner
        If rBL > 0 Then path.AddArc(rect.X, rect.Bottom - diameterBL, diameterBL, diameterBL, 90, 90)

        ' Left edge
        path.AddLine(rect.X, rect.Bottom - rBL, rect.X, rect.Y + rTL)

        ' CloseFigure joins the end of the left edge back to the start of the top-left corner,
        ' which completes the outline.
        path.CloseFigure()
        Return path
    End Function
End Class
