Imports System.Drawing.Drawing2D

Module GraphicsExtension

    ''' <summary>
    ''' Generates a <see cref="GraphicsPath"/> using the definition of a rounded rectangle.
    ''' </summary>
    ''' <param name="graphics">The <see cref="Graphics"/> object used for drawing.</param>
    ''' <param name="rectangle">The rectangle to draw.</param>
    ''' <param name="radius">The corner radius.</param>
    ''' <returns>The corresponding <see cref="GraphicsPath"/>.</returns>
    Private Function GenerateRoundedRectangle(graphics As Graphics, rectangle As RectangleF, radius As Single) As GraphicsPath
        Dim graphicsPath As New GraphicsPath()

        ' A radius of zero or less gives a plain rectangle, so callers can pass 0 to turn rounding
        ' off.
        If radius <= 0 Then
            graphicsPath.AddRectangle(rectangle)
            graphicsPath.CloseFigure()

            Return graphicsPath
        End If

        ' A radius of half the shorter side or more would make opposite corner arcs overlap, so
        ' the shape becomes a capsule with fully round ends. For example, a 100x40 rectangle with
        ' a radius of 20 or more becomes a capsule with 40-unit end caps.
        If radius >= (Math.Min(rectangle.Width, rectangle.Height) / 2) Then
            Return GenerateCapsule(graphics, rectangle)
        End If

        ' Each corner arc is drawn inside a square with sides of twice the radius. For example, a
        ' radius of 8 gives 16x16 squares in the four corners.
        Dim diameter As Single = radius * 2
        Dim sizeF As New SizeF(diameter, diameter)
        Dim arc As New RectangleF(rectangle.Location, sizeF)

        ' top left
        graphicsPath.AddArc(arc, 180, 90)

        ' top right
        arc.X = rectangle.Right - diameter
        ' The same arc square is moved one coordinate at a time. The corners are added clockwise,
        ' and the path joins each arc to the next with a straight edge, which forms the sides.
        graphicsPath.AddArc(arc, 270, 90)

        ' bottom right
        arc.Y = rectangle.Bottom - diameter
        graphicsPath.AddArc(arc, 0, 90)

        ' bottom left
        arc.X = rectangle.Left
        graphicsPath.AddArc(arc, 90, 90)

        ' Closing the figure adds the last straight edge, the left side, from the bottom-left arc
        ' back to the top-left arc.
        graphicsPath.CloseFigure()
        Return graphicsPath

    End Function

    ''' <summary>
    ''' Generates a <see cref="GraphicsPath"/> using the definition of a capsule.
    ''' </summary>
    ''' <param name="graphics">The <see cref="Graphics"/> object used for drawing.</param>
    ''' <param name="baseRect">The base rectangle used for drawing.</param>
    ''' <returns>The corresponding <see cref="GraphicsPath"/>.</returns>
    Private Function GenerateCapsule(graphics As Graphics, baseRect As RectangleF) As GraphicsPath
        Dim graphicsPath As New GraphicsPath()

        Try
            Dim diameter As Single
            Dim arc As RectangleF
            ' When width equals height, neither branch matches and a circle is drawn.
            If baseRect.Width > baseRect.Height Then
                ' Horizontal capsule
                diameter = baseRect.Height
                Dim sizeF As New SizeF(diameter, diameter)
                arc = New RectangleF(baseRect.Location, sizeF)

                ' The left cap sweeps 180 degrees through the left side, and the right cap sweeps
                ' 180 degrees through the right side. The top and bottom edges come from joining
                ' the two arcs.
                graphicsPath.AddArc(arc, 90, 180)
                arc.X = baseRect.Right - diameter
                graphicsPath.AddArc(arc, 270, 180)
            ElseIf baseRect.Width < baseRect.Height Then
                ' Vertical capsule
                diameter = baseRect.Width
                Dim sizeF As New SizeF(diameter, diameter)
                arc = New RectangleF(baseRect.Location, sizeF)

                ' The top cap sweeps from 180 to 360 degrees and the bottom cap from 0 to 180
                ' degrees. The joins between them form the left and right edges.
                graphicsPath.AddArc(arc, 180, 180)
                arc.Y = baseRect.Bottom - diameter
                graphicsPath.AddArc(arc, 0, 180)
            Else
                ' Circle
                graphicsPath.AddEllipse(baseRect)
            End If
        Catch
            ' Any exception while building the arcs falls back to the ellipse inscribed in the
            ' rectangle.
            graphicsPath.AddEllipse(baseRect)
        Finally
            ' This runs in every branch, including the fallback, so the returned figure is always
            ' closed.
            graphicsPath.CloseFigure()
        End Try

        Return graphicsPath

    End Function
    ''' <summary>
    ''' Draws a rounded rectangle specified by a pair of coordinates, a width and a height.
    ''' </summary>
    ''' <param name="graphics">The <see cref="Graphics"/> object used for drawing.</param>
    ''' <param name="pen">A <see cref="Pen"/> object that determines the color, width, and style of the rounded rectangle.</param>
    ''' <param name="x">The x-coordinate of the upper-left corner of the rounded rectangle to draw.</param>
    ''' <param name="y">The y-coordinate of the upper-left corner of the rounded rectangle to draw.</param>
    ''' <param name="width">The width of the rounded rectangle to draw.</param>
    ''' <param name="height">The height of the rounded rectangle to draw.</param>
    ''' <param name="radius">The corner radius.</param>
    Public Sub DrawRoundedRectangle(graphics As Graphics, pen As Pen, x As Single, y As Single, width As Single, height As Single, radius As Single)
        Dim rectangle As New RectangleF(x, y, width, height)
        Dim graphicsPath As GraphicsPath = GenerateRoundedRectangle(graphics, rectangle, radius)
        ' The caller's smoothing mode is saved and put back afterwards, so anti-aliasing applies
        ' only to this path.
        Dim previousSmoothingMode As SmoothingMode = graphics.SmoothingMode

        graphics.SmoothingMode = SmoothingMode.AntiAlias
        graphics.DrawPath(pen, graphicsPath)
        graphics.SmoothingMode = previousSmoothingMode
        graphicsPath.Dispose()

    End Sub

    ''' <summary>
    ''' Draws a rounded rectangle specified by a pair of coordinates, a width and a height.
    ''' </summary>
    ''' <param name="graphics">The <see cref="Graphics"/> object used for drawing.</param>
    ''' <param name="pen">A <see cref="Pen"/> object that determines the color, width, and style of the rounded rectangle.</param>
    ''' <param name="x">The x-coordinate of the upper-left corner of the rounded rectangle to draw.</param>
    ''' <param name="y">The y-coordinate of the upper-left corner of the rounded rectangle to draw.</param>
    ''' <param name="width">The width of the rounded rectangle to draw.</param>
    ''' <param name="height">The height of the rounded rectangle to draw.</param>
    ''' <param name="radius">The corner radius.</param>
    Public Sub DrawRoundedRectangle(graphics As Graphics, pen As Pen, x As Integer, y As Integer, width As Integer, height As Integer, radius As Integer)
        ' The integer overload converts its values and delegates, so the rounding logic exists in
        ' one place only.
        DrawRoundedRectangle(graphics, pen, Convert.ToSingle(x), Convert.ToSingle(y), Convert.ToSingle(width), Convert.ToSingle(height), Convert.ToSingle(radius))

    End Sub


    ''' <summary>
    ''' Fills the interior of a rounded rectangle specified by a pair of coordinates, a width and a height.
    ''' </summary>
    ''' <param name="graphics">The <see cref="Graphics"/> object used for drawing.</param>
    ''' <param name="brush">A <see cref="Brush"/> object that determines the characteristics of the fill.</param>
    ''' <param name="x">The x-coordinate of the upper-left corner of the rounded rectangle to fill.</param>
    ''' <param name="y">The y-coordinate of the upper-left corner of the rounded rectangle to fill.</param>
    ''' <param name="width">The width of the rounded rectangle to fill.</param>
    ''' <param name="height">The height of the rounded rectangle to fill.</param>
    ''' <param name="radius">The corner radius.</param>
    Public Sub FillRoundedRectangle(ByVal graphics As Graphics, ByVal brush As Brush, ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single, ByVal radius As Single)
        Dim rectangle As New RectangleF(x, y, width, height)
        Dim graphicsPath As GraphicsPath = GenerateRoundedRectangle(graphics, rectangle, radius)
        Dim previousSmoothingMode As SmoothingMode = graphics.SmoothingMode

        graphics.SmoothingMode = SmoothingMode.AntiAlias
        graphics.FillPath(brush, graphicsPath)
        graphics.SmoothingMode = previousSmoothingMode
        graphicsPath.Dispose()

    End Sub


    ''' <summary>
    ''' Fills the interior of a rounded rectangle specified by a pair of coordinates, a width and a height.
    ''' </summary>
    ''' <param name="graphics">The <see cref="Graphics"/> object used for drawing.</param>
    ''' <param name="brush">A <see cref="Brush"/> object that determines the characteristics of the fill.</param>
    ''' <param name="x">The x-coordinate of the upper-left corner of the rounded rectangle to fill.</param>
    ''' <param name="y">The y-coordinate of the upper-left corner of the rounded rectangle to fill.</param>
    ''' <param name="width">The width of the rounded rectangle to fill.</param>
    ''' <param name="height">The height of the rounded rectangle to fill.</param>
    ''' <param name="radius">The corner radius.</param>
    Public Sub FillRoundedRectangle(ByVal graphics As Graphics, ByVal brush As Brush, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal radius As Integer)
        FillRoundedRectangle(graphics, brush, Convert.ToSingle(x), Convert.ToSingle(y), Convert.ToSingle(width), Convert.ToSingle(height), Convert.ToSingle(radius))

    End Sub
End Module
