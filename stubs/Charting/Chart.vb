' Stand-in for System.Windows.Forms.DataVisualization.Charting.Chart (Microsoft Chart Controls, whose Mono build
' throws NotImplementedException in BeginInit): a plain control that keeps the chart areas, series with their
' points, legends and titles the program sets, and paints its background, its titles and each series' points as
' simple columns. No rendering engine: 3D, gradients, legends and axis labels are kept, not drawn. Part of stubs/Charting.
Imports System.ComponentModel
Imports System.Drawing

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Every series is drawn into the first chart area's rectangle whatever its ChartArea or
    ''' ChartType, and Palette only matters through PaletteCustomColors, unlike the real Chart.
    ''' </summary>
    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private _initializing As Boolean

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            ChartAreas = New ChartAreaCollection(Me)
            Series = New SeriesCollection(Me)
            Legends = New LegendCollection(Me)
            Titles = New TitleCollection(Me)
        End Sub

        Public ReadOnly Property ChartAreas As ChartAreaCollection
        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property Legends As LegendCollection
        Public ReadOnly Property Titles As TitleCollection
        Public Property Palette As ChartColorPalette = ChartColorPalette.BrightPastel
        Public Property PaletteCustomColors As Color() = New Color() {}
        Public Property BorderlineWidth As Integer = 1
        Public Property BackSecondaryColor As Color = Color.Empty

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = False
            Invalidate()
        End Sub

        ''' <summary>The colour of a series that sets none: the custom palette in turn, else a plain one.</summary>
        Private Function SeriesColor(index As Integer) As Color
            Dim s = Series(index)
            If Not s.Color.IsEmpty Then Return s.Color
            Dim colors = If(PaletteCustomColors IsNot Nothing AndAlso PaletteCustomColors.Length > 0, PaletteCustomColors,
                            New Color() {Color.SteelBlue, Color.DarkOrange, Color.SeaGreen, Color.IndianRed, Color.SlateGray})
            Return colors(index Mod colors.Length)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _initializing Then Return
            Dim g = e.Graphics
            Dim area = ClientRectangle
            For Each t In Titles
                If t.Text = "" Then Continue For
                Dim f = If(t.Font, Font)
                Dim h = CInt(Math.Ceiling(g.MeasureString(t.Text, f).Height))
                Dim fmt As New StringFormat With {.Alignment = If(t.Alignment = ContentAlignment.MiddleLeft OrElse t.Alignment = ContentAlignment.TopLeft OrElse t.Alignment = ContentAlignment.BottomLeft, StringAlignment.Near, StringAlignment.Center)}
                Using b As New SolidBrush(t.ForeColor)
                    g.DrawString(t.Text, f, b, New RectangleF(area.X, area.Y, area.Width, h), fmt)
                End Using
                area = New Rectangle(area.X, area.Y + h, area.Width, Math.Max(0, area.Height - h))
            Next
            If ChartAreas.Count > 0 AndAlso Not ChartAreas(0).BackColor.IsEmpty AndAlso ChartAreas(0).BackColor.A > 0 Then
                Using b As New SolidBrush(ChartAreas(0).BackColor)
                    g.FillRectangle(b, area)
                End Using
            End If
            ' Columns: each point's first value, side by side per series, scaled to the axis maximum or the largest value.
            Dim slots = Series.Select(Function(s) s.Points.Count).DefaultIfEmpty(0).Max()
            If slots = 0 OrElse area.Width < 4 OrElse area.Height < 4 Then Return
            Dim top = If(ChartAreas.Count > 0 AndAlso Not Double.IsNaN(ChartAreas(0).AxisY.Maximum), ChartAreas(0).AxisY.Maximum, 0)
            For Each s In Series
                For Each p In s.Points
                    ' An AxisY Maximum only raises the scale, since larger values stretch it; the
                    ' real Chart clips columns at a fixed Maximum.
                    If p.YValues.Length > 0 Then top = Math.Max(top, p.YValues(0))
                Next
            Next
            If top <= 0 Then Return
            Dim slotWidth = area.Width / slots
            For si = 0 To Series.Count - 1
                Dim s = Series(si)
                Dim pointWidth As Double = 0.8
                Double.TryParse(s("PointWidth"), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, pointWidth)
                Dim barWidth = slotWidth * pointWidth / Series.Count
                For pi = 0 To s.Points.Count - 1
                    Dim p = s.Points(pi)
                    ' The base is always zero and values at or below it draw nothing, while the
                    ' real Chart draws negative columns below zero.
                    If p.YValues.Length = 0 OrElse p.YValues(0) <= 0 Then Continue For
                    Dim h = CSng(area.Height * Math.Min(p.YValues(0), top) / top)
                    Dim x = CSng(area.X + pi * slotWidth + slotWidth * (1 - pointWidth) / 2 + si * barWidth)
                    Using b As New SolidBrush(If(p.Color.IsEmpty, SeriesColor(si), p.Color))
                        g.FillRectangle(b, x, area.Bottom - h, CSng(Math.Max(1, barWidth)), h)
                    End Using
                Next
            Next
        End Sub

    End Class

End Namespace
