' Stand-in for the chart elements of System.Windows.Forms.DataVisualization.Charting (Microsoft Chart Controls,
' whose Mono build throws NotImplementedException): chart areas and their axes, series and their data points,
' legends, titles and the named collections that hold them, with the members the program calls. They keep what
' the program sets; the Chart (Chart.vb) paints from them. Part of stubs/Charting.
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Globalization

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Apart from Series custom properties, element property setters and added points do not
    ''' invalidate the Chart; only collection inserts, clears, custom properties and
    ''' RecalculateAxesScale repaint it, unlike the real elements, which repaint on change.
    ''' </summary>
    Public MustInherit Class ChartNamedElement
        Public Property Name As String = ""
        Friend Owner As Chart
    End Class

    ''' <summary>Elements found by index or by name; a name that is missing or taken twice is an error.</summary>
    Public Class ChartNamedElementCollection(Of T As {ChartNamedElement, New})
        Inherits Collection(Of T)

        Private ReadOnly _owner As Chart

        Friend Sub New(owner As Chart)
            _owner = owner
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                Dim i = IndexOf(name)
                If i < 0 Then Throw New ArgumentException(String.Format("A chart element with the name '{0}' could not be found in the '{1}'.", name, [GetType]().Name))
                Return Me(i)
            End Get
        End Property

        Public Overloads Function IndexOf(name As String) As Integer
            For i = 0 To Count - 1
                If String.Equals(Me(i).Name, name, StringComparison.Ordinal) Then Return i
            Next
            Return -1
        End Function

        Public Overloads Function Add(name As String) As T
            Dim e As New T()
            e.Name = name
            Add(e)
            Return e
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            If item.Name <> "" AndAlso IndexOf(item.Name) >= 0 Then Throw New ArgumentException(String.Format("A chart element with the name '{0}' already exists in the '{1}'.", item.Name, [GetType]().Name))
            item.Owner = _owner
            MyBase.InsertItem(index, item)
            _owner?.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            _owner?.Invalidate()
        End Sub
    End Class

    Public Class ChartAreaCollection
        Inherits ChartNamedElementCollection(Of ChartArea)
        Friend Sub New(owner As Chart)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits ChartNamedElementCollection(Of Series)
        Friend Sub New(owner As Chart)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class LegendCollection
        Inherits ChartNamedElementCollection(Of Legend)
        Friend Sub New(owner As Chart)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class TitleCollection
        Inherits ChartNamedElementCollection(Of Title)
        Friend Sub New(owner As Chart)
            MyBase.New(owner)
        End Sub
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Public Property BackColor As Color = Color.Empty
        Public Property BorderColor As Color = Color.Black
        Public Property BorderWidth As Integer = 1
        Public ReadOnly Property AxisX As New Axis()
        Public ReadOnly Property AxisY As New Axis()
        Public ReadOnly Property Area3DStyle As New ChartArea3DStyle()

        ''' <summary>Scales the axes again from the points: the chart is painted anew.</summary>
        Public Sub RecalculateAxesScale()
            ' Only repaints: the axes' Maximum stays as set, NaN if unset, whereas the real call
            ' computes the scale that the axis then reports.
            Owner?.Invalidate()
        End Sub
    End Class

    Public Class ChartArea3DStyle
        Public Property Enable3D As Boolean
        Public Property Inclination As Integer = 30
        Public Property Rotation As Integer = 30
        Public Property WallWidth As Integer = 7
    End Class

    Public Class Axis
        Public Property Title As String = ""
        Public Property TitleForeColor As Color = Color.Black
        Public Property TitleAlignment As StringAlignment = StringAlignment.Center
        ''' <summary>NaN while the axis scales itself from the points.</summary>
        Public Property Maximum As Double = Double.NaN
        Public Property Interval As Double
        Public Property LineColor As Color = Color.Black
        Public ReadOnly Property LabelStyle As New LabelStyle()
        Public ReadOnly Property MajorGrid As New Grid() With {.Enabled = True}
        Public ReadOnly Property MinorGrid As New Grid()
        Public ReadOnly Property MajorTickMark As New TickMark() With {.Enabled = True}
        Public ReadOnly Property MinorTickMark As New TickMark()
    End Class

    Public Class LabelStyle
        Public Property Interval As Double
        Public Property Angle As Integer
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class Grid
        Public Property Enabled As Boolean
        Public Property LineColor As Color = Color.Black
        Public Property LineWidth As Integer = 1
    End Class

    Public Class TickMark
        Inherits Grid
        Public Property Size As Single = 1.0F
    End Class

    Public Class Series
        Inherits ChartNamedElement

        Private ReadOnly _custom As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property XValueType As ChartValueType = ChartValueType.Auto
        Public Property YValuesPerPoint As Integer = 1
        Public Property IsVisibleInLegend As Boolean = True
        Public Property Color As Color = Color.Empty
        Public Property BackSecondaryColor As Color = Color.Empty
        Public Property BackGradientStyle As GradientStyle = GradientStyle.None
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property LabelBackColor As Color = Color.Empty
        Public ReadOnly Property Points As New DataPointCollection()

        ''' <summary>A custom property such as PointWidth, by name.</summary>
        Default Public Property Item(name As String) As String
            Get
                Dim v As String = Nothing
                Return If(_custom.TryGetValue(name, v), v, "")
            End Get
            Set(value As String)
                _custom(name) = value
                Owner?.Invalidate()
            End Set
        End Property

        ''' <summary>The custom properties as "Name=Value, Name=Value".</summary>
        Public Property CustomProperties As String
            Get
                Return String.Join(", ", _custom.Select(Function(p) p.Key & "=" & p.Value))
            End Get
            Set(value As String)
                _custom.Clear()
                For Each part In If(value, "").Split(","c)
                    Dim kv = part.Split("="c)
                    If kv.Length = 2 AndAlso kv(0).Trim() <> "" Then _custom(kv(0).Trim()) = kv(1).Trim()
                Next
            End Set
        End Property
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
        Public Property AxisLabel As String = ""
        Public Property Label As String = ""
        Public Property Color As Color = Color.Empty
        Public Property LabelForeColor As Color = Color.Black
        Public Property LabelBackColor As Color = Color.Empty
        Public Property MarkerColor As Color = Color.Empty
    End Class

    ''' <summary>
    ''' This collection has no link to its Chart, so AddXY or Add alone does not repaint it, unlike
    ''' the real collection.
    ''' </summary>
    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        ''' <summary>Adds a point and gives its index. A text x is the point's axis label; a value that is no number (a null) counts as 0.</summary>
        Public Function AddXY(xValue As Object, ParamArray yValue() As Object) As Integer
            Dim p As New DataPoint With {.YValues = yValue.Select(AddressOf ToDouble).ToArray()}
            If TypeOf xValue Is String Then p.AxisLabel = CStr(xValue) Else p.XValue = ToDouble(xValue)
            Add(p)
            Return Count - 1
        End Function

        Private Shared Function ToDouble(v As Object) As Double
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return 0
            If TypeOf v Is String Then
                Dim d As Double
                Return If(Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.CurrentCulture, d), d, 0)
            End If
            If TypeOf v Is DateTime Then Return CDate(v).ToOADate()
            Return Convert.ToDouble(v, CultureInfo.CurrentCulture)
        End Function
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        Public Property Enabled As Boolean = True
        Public Property Alignment As StringAlignment = StringAlignment.Near
        Public Property BorderColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Black
        Public Property TitleFont As Font
        Public Property LegendStyle As LegendStyle = LegendStyle.Table
        Public Property Docking As Docking = Docking.Right
        Public ReadOnly Property CustomItems As New LegendItemsCollection()
    End Class

    Public Class LegendItem
        Public Property Name As String = ""
        Public Property Color As Color = Color.Empty
    End Class

    Public Class LegendItemsCollection
        Inherits Collection(Of LegendItem)

        Public Overloads Function Add(color As Color, text As String) As Integer
            Add(New LegendItem With {.Color = color, .Name = text})
            Return Count - 1
        End Function
    End Class

    Public Class Title
        Inherits ChartNamedElement
        Public Property Text As String = ""
        Public Property Font As Font
        Public Property ForeColor As Color = Color.Black
        Public Property ShadowColor As Color = Color.Empty
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleCenter
    End Class

End Namespace
