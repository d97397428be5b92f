' Stand-in for the chart control (System.Windows.Forms.DataVisualization.Charting), a renderer:
' the chart's elements and their named collections. They keep what the program sets; Chart.Render
' draws from them and writes back the layout it computed (auto positions, axis scales).
Imports System.Collections.ObjectModel

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    ''' <summary>
    ''' Chart element classes that keep whatever the program sets, with fixed defaults, plus named
    ''' collections that reject a duplicate name and give an unnamed item the first free name made
    ''' of the type prefix and a number (with two series already present, an unnamed third one
    ''' becomes Series3 unless that name is taken). ElementPosition, the axis Minimum and Maximum
    ''' and the axis pixel conversions read back the layout the last drawing stored through SetDrawn
    ''' and the Friend axis fields. Before any drawing, in this stub, an automatic position reads as
    ''' an empty rectangle, an automatic Minimum or Maximum reads as NaN, and both pixel conversions
    ''' return 0.
    ''' </summary>
    Public MustInherit Class ChartNamedElement
        Public Property Name As String = ""
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>Add by item or by name, look up by index or by name; names are unique.</summary>
    Public MustInherit Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)

        Private ReadOnly Prefix As String, Create As Func(Of T)

        Protected Sub New(prefix As String, create As Func(Of T))
            Me.Prefix = prefix
            Me.Create = create
        End Sub

        Public Overloads Function Add(name As String) As T
            Dim item As T = Create()
            item.Name = name
            Add(item)
            Return item
        End Function

        Default Public Overloads Property Item(name As String) As T
            Get
                Dim i As Integer = IndexOf(name)
                If i < 0 Then Throw New ArgumentException($"A chart element with the name '{name}' could not be found in the '{Me.GetType().Name}'.")
                Return Items(i)
            End Get
            Set(value As T)
                Items(IndexOf(name)) = value
            End Set
        End Property

        Public Overloads Function IndexOf(name As String) As Integer
            For i As Integer = 0 To Count - 1
                If Items(i).Name = name Then Return i
            Next
            Return -1
        End Function

        Public Function FindByName(name As String) As T
            Dim i As Integer = IndexOf(name)
            Return If(i < 0, Nothing, Items(i))
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            If String.IsNullOrEmpty(item.Name) Then
                Dim n As Integer = Count + 1
                While IndexOf(Prefix & n) >= 0 : n += 1 : End While
                item.Name = Prefix & n
            ElseIf IndexOf(item.Name) >= 0 Then
                Throw New ArgumentException($"A chart element with the name '{item.Name}' already exists in the '{Me.GetType().Name}'.")
            End If
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class ChartAreaCollection : Inherits ChartNamedElementCollection(Of ChartArea)
        Public Sub New()
            MyBase.New("ChartArea", Function() New ChartArea())
        End Sub
    End Class

    Public Class SeriesCollection : Inherits ChartNamedElementCollection(Of Series)
        Public Sub New()
            MyBase.New("Series", Function() New Series())
        End Sub
    End Class

    Public Class LegendCollection : Inherits ChartNamedElementCollection(Of Legend)
        Public Sub New()
            MyBase.New("Legend", Function() New Legend())
        End Sub
    End Class

    Public Class TitleCollection : Inherits ChartNamedElementCollection(Of Title)
        Public Sub New()
            MyBase.New("Title", Function() New Title())
        End Sub
    End Class

    Public Class AnnotationCollection : Inherits ChartNamedElementCollection(Of Annotation)
        Public Sub New()
            MyBase.New("Annotation", Function() New CalloutAnnotation())
        End Sub
    End Class

    ''' <summary>A rectangle in per cent of its container. While Auto, it reads as the last drawn layout.</summary>
    Public Class ElementPosition
        Private _auto As Boolean = True
        Private _set, _drawn As RectangleF

        Public Property Auto As Boolean
            Get
                Return _auto
            End Get
            Set(value As Boolean)
                If _auto AndAlso Not value Then _set = _drawn
                _auto = value
            End Set
        End Property
        Private ReadOnly Property Current As RectangleF
            Get
                Return If(_auto, _drawn, _set)
            End Get
        End Property
        Public Property X As Single
            Get
                Return Current.X
            End Get
            Set(value As Single)
                Auto = False : _set.X = value
            End Set
        End Property
        Public Property Y As Single
            Get
                Return Current.Y
            End Get
            Set(value As Single)
                Auto = False : _set.Y = value
            End Set
        End Property
        Public Property Width As Single
            Get
                Return Current.Width
            End Get
            Set(value As Single)
                Auto = False : _set.Width = value
            End Set
        End Property
        Public Property Height As Single
            Get
                Return Current.Height
            End Get
            Set(value As Single)
                Auto = False : _set.Height = value
            End Set
        End Property
        Public Sub FromRectangleF(rect As RectangleF)
            _auto = False : _set = rect
        End Sub
        Public Function ToRectangleF() As RectangleF
            Return Current
        End Function
        Friend Sub SetDrawn(rect As RectangleF)
            _drawn = rect
        End Sub
    End Class

    Public Class ChartArea : Inherits ChartNamedElement
        Public Property BackColor As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property BackImage As String = ""
        Public ReadOnly Property Position As New ElementPosition()
        Public ReadOnly Property InnerPlotPosition As New ElementPosition()
        Public ReadOnly Property Area3DStyle As New ChartArea3DStyle()
        Public ReadOnly Property CursorX As New Cursor()
        Public ReadOnly Property CursorY As New Cursor()
        Public ReadOnly Property AxisX As New Axis("X axis")
        Public ReadOnly Property AxisY As New Axis("Y (Value) axis")
        Public ReadOnly Property AxisX2 As New Axis("Secondary X axis")
        Public ReadOnly Property AxisY2 As New Axis("Secondary Y (Value) axis")
        Public ReadOnly Property Axes As Axis()
            Get
                Return {AxisX, AxisY, AxisX2, AxisY2}
            End Get
        End Property
        Public Sub New()
        End Sub
        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class ChartArea3DStyle
        Public Property Enable3D As Boolean
        Public Property Rotation As Integer = 30
        Public Property Inclination As Integer = 30
    End Class

    Public Class Cursor
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
    End Class

    Public Class Axis
        Public Property Name As String
        Public Property Title As String = ""
        Public Property TitleFont As New Font("Microsoft Sans Serif", 8)
        Public Property TitleAlignment As StringAlignment = StringAlignment.Center
        Public Property TextOrientation As TextOrientation
        Public ReadOnly Property LabelStyle As New LabelStyle()
        Public Property IsLabelAutoFit As Boolean = True
        Public Property LabelAutoFitStyle As LabelAutoFitStyles
        ''' <summary>0 is automatic.</summary>
        Public Property Interval As Double
        Public Property IsLogarithmic As Boolean
        Public Property LogarithmBase As Double = 10
        Public Property IsReversed As Boolean
        Public Property IsMarginVisible As Boolean = True
        Public Property IsStartedFromZero As Boolean = True
        Public Property LineWidth As Integer = 1
        Public ReadOnly Property MajorGrid As New Grid()
        Public ReadOnly Property MajorTickMark As New TickMark()
        Public ReadOnly Property ScaleView As New AxisScaleView()
        Public ReadOnly Property ScrollBar As New AxisScrollBar()

        Private _min As Double = Double.NaN, _max As Double = Double.NaN
        ' The last drawn scale: pixel positions p0/p1 of the (log-)values f0/f1.
        Friend DrawnMin As Double = Double.NaN, DrawnMax As Double = Double.NaN
        Friend P0, P1, F0, F1 As Double
        Friend Drawn As Boolean

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        ''' <summary>NaN is automatic; while automatic it reads as the last drawn minimum.</summary>
        Public Property Minimum As Double
            Get
                Return If(Double.IsNaN(_min), DrawnMin, _min)
            End Get
            Set(value As Double)
                _min = value
            End Set
        End Property
        Public Property Maximum As Double
            Get
                Return If(Double.IsNaN(_max), DrawnMax, _max)
            End Get
            Set(value As Double)
                _max = value
            End Set
        End Property
        Friend ReadOnly Property SetMinimum As Double
            Get
                Return _min
            End Get
        End Property
        Friend ReadOnly Property SetMaximum As Double
            Get
                Return _max
            End Get
        End Property

        Friend Function F(v As Double) As Double
            Return If(IsLogarithmic, Math.Log(v, LogarithmBase), v)
        End Function

        Public Function ValueToPixelPosition(axisValue As Double) As Double
            If Not Drawn OrElse F1 = F0 Then Return 0
            Return P0 + (F(axisValue) - F0) / (F1 - F0) * (P1 - P0)
        End Function

        Public Function PixelPositionToValue(position As Double) As Double
            If Not Drawn OrElse P1 = P0 Then Return 0
            Dim fv As Double = F0 + (position - P0) / (P1 - P0) * (F1 - F0)
            Return If(IsLogarithmic, Math.Pow(LogarithmBase, fv), fv)
        End Function
    End Class

    Public Class LabelStyle
        Public Property Enabled As Boolean = True
        Public Property Font As New Font("Microsoft Sans Serif", 8)
        Public Property Format As String = ""
    End Class

    Public Class Grid
        Public Property Enabled As Boolean = True
    End Class

    Public Class TickMark
        Public Property Enabled As Boolean = True
    End Class

    Public Class AxisScaleView
        Public Property Zoomable As Boolean = True
        Friend ViewStart As Double = Double.NaN, ViewEnd As Double = Double.NaN
        Public Sub Zoom(viewStart As Double, viewEnd As Double)
            Me.ViewStart = Math.Min(viewStart, viewEnd)
            Me.ViewEnd = Math.Max(viewStart, viewEnd)
        End Sub
        Public Sub ZoomReset()
            ViewStart = Double.NaN
            ViewEnd = Double.NaN
        End Sub
        Friend ReadOnly Property IsZoomed As Boolean
            Get
                Return Not Double.IsNaN(ViewStart)
            End Get
        End Property
    End Class

    Public Class AxisScrollBar
        Public Property BackColor As Color = Color.Empty
        Public Property ButtonColor As Color = Color.Empty
        Public Property LineColor As Color = Color.Empty
        Public Property ButtonStyle As ScrollBarButtonStyles
        Public Property Size As Double = 14
    End Class

    Public Class Legend : Inherits ChartNamedElement
        Public Property Enabled As Boolean = True
        Public Property BackColor As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property Font As New Font("Microsoft Sans Serif", 8)
        Public Property ShadowColor As Color = Color.FromArgb(128, 0, 0, 0)
        Public Property ShadowOffset As Integer
        Public Property LegendStyle As LegendStyle = LegendStyle.Column
        Public Property Docking As Docking = Docking.Right
        Public Property Alignment As StringAlignment = StringAlignment.Near
        Public Property IsDockedInsideChartArea As Boolean = True
        Public Property InsideChartArea As String = ""
        Public ReadOnly Property Position As New ElementPosition()
        Public Sub New()
        End Sub
        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class Title : Inherits ChartNamedElement
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property Font As New Font("Microsoft Sans Serif", 8)
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.Empty
        Public Property ShadowColor As Color = Color.FromArgb(128, 0, 0, 0)
        Public Property ShadowOffset As Integer
        Public Property Docking As Docking = Docking.Top
        Public Property DockingOffset As Integer
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            Me.Text = text
        End Sub
    End Class

    Public MustInherit Class Annotation : Inherits ChartNamedElement
        Public Property Text As String = ""
        Public Property Visible As Boolean = True
        Public Property Font As New Font("Microsoft Sans Serif", 8)
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.Empty
        Public Property ShadowColor As Color = Color.FromArgb(128, 0, 0, 0)
        Public Property ShadowOffset As Integer
        Public Property AnchorDataPoint As DataPoint
        Public Property AllowSelecting As Boolean
        Public Property AllowTextEditing As Boolean
        Public Property AllowMoving As Boolean
        Public Property AllowAnchorMoving As Boolean
        Public Property AllowResizing As Boolean
    End Class

    Public Class CalloutAnnotation : Inherits Annotation
        Public Property CalloutStyle As CalloutStyle = CalloutStyle.Rectangle
    End Class

    ''' <summary>What a series and each of its points carry; a point's own setting wins over its series'.</summary>
    Public Class DataPointCustomProperties : Inherits ChartNamedElement
        Private ReadOnly _custom As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public Property Color As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property MarkerStyle As MarkerStyle
        Public Property MarkerSize As Integer = 5
        Public Property MarkerColor As Color = Color.Empty
        Public Property MarkerBorderColor As Color = Color.Empty
        Public Property Font As New Font("Microsoft Sans Serif", 8)
        Public Property LabelForeColor As Color = Color.Black
        Public Property LabelFormat As String = ""
        Public Property IsValueShownAsLabel As Boolean
        Public Property IsVisibleInLegend As Boolean = True

        ''' <summary>Custom properties such as "StackedGroupName" or "PieStartAngle".</summary>
        Default Public Property Item(name As String) As String
            Get
                Dim v As String = Nothing
                Return If(_custom.TryGetValue(name, v), v, "")
            End Get
            Set(value As String)
                _custom(name) = value
            End Set
        End Property
    End Class

    Public Class DataPoint : Inherits DataPointCustomProperties
        Public Property XValue As Double
        Public Property YValues As Double() = {0.0}
        Public Property AxisLabel As String = ""
        Public Property IsEmpty As Boolean
        Public Sub New()
        End Sub
        Public Sub New(xValue As Double, yValue As Double)
            Me.XValue = xValue
            YValues = {yValue}
        End Sub
        Public Sub New(xValue As Double, yValues As Double())
            Me.XValue = xValue
            Me.YValues = yValues
        End Sub
    End Class

    Public Class DataPointCollection : Inherits Collection(Of DataPoint)
        Public Overloads Function Add(ParamArray y As Double()) As DataPoint
            Dim p As New DataPoint(0, If(y.Length = 0, {0.0}, y))
            Add(p)
            Return p
        End Function

        ''' <summary>A number for x is the X value; anything else is the axis label. A y that is not a number makes an empty point.</summary>
        Public Function AddXY(xValue As Object, ParamArray yValue As Object()) As Integer
            Dim p As DataPoint = MakePoint(yValue)
            Dim x As Double
            If xValue IsNot Nothing AndAlso Not TypeOf xValue Is String AndAlso Double.TryParse(Convert.ToString(xValue, Globalization.CultureInfo.InvariantCulture), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, x) Then
                p.XValue = x
            ElseIf xValue IsNot Nothing AndAlso Not IsDBNull(xValue) Then
                p.AxisLabel = xValue.ToString()
            End If
            Add(p)
            Return Count - 1
        End Function

        Public Function AddY(ParamArray yValue As Object()) As Integer
            Add(MakePoint(yValue))
            Return Count - 1
        End Function

        Friend Shared Function MakePoint(yValue As Object()) As DataPoint
            Dim p As New DataPoint()
            If yValue Is Nothing OrElse yValue.Length = 0 Then yValue = {Nothing}
            ReDim p.YValues(yValue.Length - 1)
            For i As Integer = 0 To yValue.Length - 1
                Dim d As Double
                If Not ToNumber(yValue(i), d) Then p.IsEmpty = True
                p.YValues(i) = d
            Next
            Return p
        End Function

        Friend Shared Function ToNumber(v As Object, ByRef d As Double) As Boolean
            d = 0
            If v Is Nothing OrElse IsDBNull(v) Then Return False
            If TypeOf v Is String Then Return Double.TryParse(CStr(v).Trim(), Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d)
            Try
                d = Convert.ToDouble(v, Globalization.CultureInfo.InvariantCulture)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

    Public Class Series : Inherits DataPointCustomProperties
        Private _x As String = "", _y As String = ""
        Friend Bound As Boolean
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property Enabled As Boolean = True
        Public Property XAxisType As AxisType
        Public Property YAxisType As AxisType
        Public ReadOnly Property Points As New DataPointCollection()
        Public ReadOnly Property EmptyPointStyle As New DataPointCustomProperties()
        Public Property XValueMember As String
            Get
                Return _x
            End Get
            Set(value As String)
                _x = value : Bound = False
            End Set
        End Property
        Public Property YValueMembers As String
            Get
                Return _y
            End Get
            Set(value As String)
                _y = value : Bound = False
            End Set
        End Property
        Public Sub New()
        End Sub
        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class HitTestResult
        Public Property ChartElementType As ChartElementType = ChartElementType.Nothing
        Public Property Series As Series
        Public Property PointIndex As Integer = -1
        Public Property [Object] As Object
    End Class

End Namespace
