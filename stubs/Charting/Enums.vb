' Stand-in for the chart control (System.Windows.Forms.DataVisualization.Charting), a renderer:
' the enumerations the program names. Members keep the library's relative order.
Namespace Global.System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Numbers here run from 0 without gaps, unlike the library, where more types sit between these
    ''' (Line is 3 there, not 1); code that stores or casts the numbers gets other types.
    ''' </summary>
    Public Enum SeriesChartType
        Point
        Line
        Spline
        FastLine
        Bar
        StackedBar
        StackedBar100
        Column
        StackedColumn
        StackedColumn100
        StackedArea
        StackedArea100
        Pie
        Doughnut
        Range
        Radar
        Funnel
        Pyramid
    End Enum

    Public Enum ChartColorPalette
        Bright = 1
        Grayscale
        Excel
        Light
        Pastel
        EarthTones
        SemiTransparent
        Berry
        Chocolate
        Fire
        SeaGreen
        BrightPastel
    End Enum

    Public Enum MarkerStyle
        None
        Square
        Circle
        Diamond
        Triangle
        Cross
        Star4
        Star5
        Star6
        Star10
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Dash
        DashDot
        DashDotDot
        Dot
        Solid
    End Enum

    Public Enum ChartImageFormat
        Jpeg
        Png
        Bmp
        Tiff
        Gif
        Emf
    End Enum

    Public Enum ChartElementType
        [Nothing] = 0
        DataPoint = 16
        LegendArea = 18
        LegendItem = 21
    End Enum

    <Flags>
    Public Enum LabelAutoFitStyles
        DecreaseFont = 2
        WordWrap = 64
    End Enum

    ''' <summary>0 (unnamed) is the automatic orientation.</summary>
    Public Enum TextOrientation
        Stacked = 4
    End Enum

    Public Enum Docking
        Top
        Right
        Bottom
        Left
    End Enum

    Public Enum LegendStyle
        Column
        Row
    End Enum

    Public Enum AxisType
        Primary
    End Enum

    Public Enum CalloutStyle
        SimpleLine
        Borderline
        Cloud
        Rectangle
        RoundedRectangle
        Ellipse
        Perspective
    End Enum

    <Flags>
    Public Enum ScrollBarButtonStyles
        None = 0
    End Enum

    Public Enum FinancialFormula
        MovingAverage
    End Enum

End Namespace
