' Stand-in for the enumerations of System.Windows.Forms.DataVisualization.Charting (Microsoft Chart Controls,
' whose Mono build throws NotImplementedException), with the values the program names. Part of stubs/Charting.
Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartColorPalette
        None
        BrightPastel
    End Enum

    Public Enum ChartValueType
        Auto
        [String]
    End Enum

    Public Enum SeriesChartType
        Column
    End Enum

    Public Enum GradientStyle
        None
        TopBottom
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Dot
        Solid
    End Enum

    Public Enum LegendStyle
        Table
        Row
    End Enum

    Public Enum Docking
        Right
        Top
    End Enum

End Namespace
