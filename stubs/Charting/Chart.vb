' Stand-in for the chart control (System.Windows.Forms.DataVisualization.Charting), a renderer:
' the Chart control itself. It keeps the chart's data and settings, binds its series to
' DataSource, draws them plainly with System.Drawing (Render, in Render.vb) on screen, into images
' and onto the printer, and answers hit tests from the layout of its last drawing.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Partial Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _areas As New ChartAreaCollection(), _series As New SeriesCollection(), _legends As New LegendCollection(),
                         _titles As New TitleCollection(), _annotations As New AnnotationCollection()
        Private _palette As ChartColorPalette = ChartColorPalette.BrightPastel

        ' An element reached through the chart may be changed: the chart repaints, as callers expect.
        ' The chart's own code uses the fields.
        Public ReadOnly Property ChartAreas As ChartAreaCollection
            Get
                Invalidate()
                Return _areas
            End Get
        End Property
        Public ReadOnly Property Series As SeriesCollection
            Get
                Invalidate()
                Return _series
            End Get
        End Property
        Public ReadOnly Property Legends As LegendCollection
            Get
                Invalidate()
                Return _legends
            End Get
        End Property
        Public ReadOnly Property Titles As TitleCollection
            Get
                Invalidate()
                Return _titles
            End Get
        End Property
        Public ReadOnly Property Annotations As AnnotationCollection
            Get
                Invalidate()
                Return _annotations
            End Get
        End Property
        Public Property Palette As ChartColorPalette
            Get
                Return _palette
            End Get
            Set(value As ChartColorPalette)
                _palette = value
                Invalidate()
            End Set
        End Property
        Public ReadOnly Property Printing As PrintingManager
        Public ReadOnly Property DataManipulator As DataManipulator

        Private _dataSource As Object

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or
                     ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
            Printing = New PrintingManager(Me)
            DataManipulator = New DataManipulator(Me)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>A DataTable or DataView; series take their points from it when the chart binds.</summary>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                Invalidate()
                For Each s As Series In _series
                    s.Bound = False
                Next
            End Set
        End Property

        ''' <summary>Fills every series that names columns (XValueMember, YValueMembers) from DataSource.</summary>
        Public Sub DataBind()
            For Each s As Series In _series
                s.Bound = False
            Next
            BindSeries()
        End Sub

        ' Each series with a Y member and not yet bound takes one point per row: the X cell's text as
        ' axis label, the Y cells as numbers; a blank or non-numeric Y cell makes an empty point.
        Private Sub BindSeries()
            Dim view As DataView = Nothing
            If TypeOf _dataSource Is DataTable Then view = DirectCast(_dataSource, DataTable).DefaultView
            If TypeOf _dataSource Is DataView Then view = DirectCast(_dataSource, DataView)
            If view Is Nothing Then Exit Sub
            For Each s As Series In _series
                If s.Bound OrElse s.YValueMembers = "" Then Continue For
                Dim cols As String() = If(view.Table.Columns.Contains(s.YValueMembers), {s.YValueMembers},
                                          s.YValueMembers.Split(","c).Select(Function(c) c.Trim()).ToArray())
                s.Points.Clear()
                For Each row As DataRowView In view
                    Dim ys(cols.Length - 1) As Object
                    For k As Integer = 0 To cols.Length - 1
                        ys(k) = row(cols(k))
                    Next
                    Dim p As DataPoint = DataPointCollection.MakePoint(ys)
                    If s.XValueMember <> "" AndAlso Not IsDBNull(row(s.XValueMember)) Then p.AxisLabel = row(s.XValueMember).ToString()
                    s.Points.Add(p)
                Next
                s.Bound = True
            Next
        End Sub

        ''' <summary>Gives each series without a colour of its own the palette's next colour.</summary>
        Public Sub ApplyPaletteColors()
            For i As Integer = 0 To _series.Count - 1
                If _series(i).Color.IsEmpty Then _series(i).Color = PaletteColor(i)
            Next
            Invalidate()
        End Sub

        Friend Function PaletteColor(index As Integer) As Color
            Dim colors As Color() = PaletteColors(_palette)
            Return colors(index Mod colors.Length)
        End Function

        Private Shared Function Rgb(ParamArray v As Integer()) As Color()
            Dim c(v.Length \ 3 - 1) As Color
            For i As Integer = 0 To c.Length - 1
                c(i) = Color.FromArgb(v(3 * i), v(3 * i + 1), v(3 * i + 2))
            Next
            Return c
        End Function

        Private Shared Function PaletteColors(p As ChartColorPalette) As Color()
            Select Case p
                Case ChartColorPalette.Bright
                    Return Rgb(0, 128, 0, 0, 0, 255, 128, 0, 128, 0, 200, 0, 255, 0, 255, 0, 128, 128, 230, 200, 0, 255, 64, 0)
                Case ChartColorPalette.Grayscale
                    Return Rgb(200, 200, 200, 150, 150, 150, 110, 110, 110, 80, 80, 80, 180, 180, 180, 50, 50, 50)
                Case ChartColorPalette.Excel
                    Return Rgb(153, 153, 255, 153, 51, 102, 240, 220, 130, 102, 204, 204, 102, 0, 102, 255, 128, 128, 0, 102, 204, 180, 180, 240)
                Case ChartColorPalette.Light
                    Return Rgb(230, 230, 250, 255, 240, 245, 255, 218, 185, 255, 250, 205, 255, 228, 225, 240, 255, 240, 240, 248, 255)
                Case ChartColorPalette.Pastel
                    Return Rgb(135, 206, 235, 50, 205, 50, 186, 85, 211, 240, 128, 128, 70, 130, 180, 154, 205, 50, 64, 224, 208, 255, 105, 180)
                Case ChartColorPalette.EarthTones
                    Return Rgb(255, 128, 0, 184, 134, 11, 192, 64, 0, 107, 142, 35, 205, 133, 63, 192, 192, 0, 34, 139, 34, 210, 105, 30)
                Case ChartColorPalette.SemiTransparent
                    Dim c As Color() = Rgb(255, 0, 0, 0, 128, 0, 0, 0, 255, 255, 215, 0, 128, 0, 128, 0, 160, 160)
                    Return c.Select(Function(x) Color.FromArgb(150, x)).ToArray()
                Case ChartColorPalette.Berry
                    Return Rgb(138, 43, 226, 186, 85, 211, 65, 105, 225, 199, 21, 133, 0, 0, 255, 128, 0, 128, 106, 90, 205)
                Case ChartColorPalette.Chocolate
                    Return Rgb(160, 82, 45, 210, 105, 30, 139, 0, 0, 205, 133, 63, 165, 42, 42, 244, 164, 96, 139, 69, 19)
                Case ChartColorPalette.Fire
                    Return Rgb(255, 215, 0, 255, 0, 0, 255, 20, 147, 220, 20, 60, 255, 140, 0, 255, 0, 255, 255, 255, 0, 255, 69, 0)
                Case ChartColorPalette.SeaGreen
                    Return Rgb(46, 139, 87, 102, 205, 170, 70, 130, 180, 0, 139, 139, 95, 158, 160, 60, 179, 113, 72, 209, 204)
                Case Else
                    Return Rgb(65, 140, 240, 252, 180, 65, 224, 64, 10, 5, 100, 146, 191, 191, 191, 26, 59, 105, 255, 227, 130, 18, 156, 221)
            End Select
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Try
                Render(e.Graphics, ClientSize.Width, ClientSize.Height)
            Catch ex As Exception
                e.Graphics.DrawString(ex.Message, Font, Brushes.Red, 4, 4)
            End Try
        End Sub

        Private Function DrawToBitmapAtSize() As Bitmap
            Dim bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
            Using g As Graphics = Graphics.FromImage(bmp)
                Render(g, bmp.Width, bmp.Height)
            End Using
            Return bmp
        End Function

        Public Sub SaveImage(imageStream As Stream, format As ImageFormat)
            Using bmp As Bitmap = DrawToBitmapAtSize()
                bmp.Save(imageStream, format)
            End Using
        End Sub

        Public Sub SaveImage(imageFileName As String, format As ChartImageFormat)
            Dim formats As ImageFormat() = {ImageFormat.Jpeg, ImageFormat.Png, ImageFormat.Bmp, ImageFormat.Tiff, ImageFormat.Gif, ImageFormat.Emf}
            Dim f As ImageFormat = formats(format)
            Using bmp As Bitmap = DrawToBitmapAtSize()
                If format = ChartImageFormat.Emf Then WriteEmf(bmp, imageFileName) Else bmp.Save(imageFileName, f)
            End Using
        End Sub

        ' libgdiplus records no metafiles (and Bitmap.Save has no EMF encoder): an EMF of three
        ' records, the header, the picture as one 32-bit DIB (EMR_STRETCHDIBITS) and EMR_EOF, at 96 dpi.
        Private Shared Sub WriteEmf(bmp As Bitmap, fileName As String)
            Dim w As Integer = bmp.Width, h As Integer = bmp.Height, bits As Integer = w * h * 4
            Using o As New BinaryWriter(File.Create(fileName))
                ' EMR_HEADER: bounds (pixels), frame (0.01 mm; both inclusive), " EMF", version, bytes, records, handles,
                ' no description or palette, reference device 1920×1080 px = 508×286 mm (micrometres at the end).
                Ints(o, 1, 108, 0, 0, w - 1, h - 1, 0, 0, (w - 1) * 2540 \ 96, (h - 1) * 2540 \ 96, &H464D4520, &H10000, 108 + 120 + bits + 20, 3, 1, 0, 0, 0,
                     1920, 1080, 508, 286, 0, 0, 0, 508000, 285750)
                ' EMR_STRETCHDIBITS: bounds, destination, source, the BITMAPINFOHEADER at 80, bits at 120, SRCCOPY.
                Ints(o, 81, 120 + bits, 0, 0, w - 1, h - 1, 0, 0, 0, 0, w, h, 80, 40, 120, bits, 0, &HCC0020, w, h,
                     40, w, h, &H200001, 0, bits, 0, 0, 0, 0)
                Dim data As BitmapData = bmp.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, PixelFormat.Format32bppRgb)
                Dim row(w * 4 - 1) As Byte
                For y As Integer = h - 1 To 0 Step -1 ' bottom-up rows
                    Runtime.InteropServices.Marshal.Copy(data.Scan0 + y * data.Stride, row, 0, row.Length)
                    o.Write(row)
                Next
                bmp.UnlockBits(data)
                Ints(o, 14, 20, 0, 16, 20) ' EMR_EOF
            End Using
        End Sub

        Private Shared Sub Ints(o As BinaryWriter, ParamArray v As Integer())
            Array.ForEach(v, Sub(x) o.Write(x))
        End Sub

        ''' <summary>What lies at (x, y) in the last drawing: a data point, a legend item or the legend.</summary>
        Public Function HitTest(x As Integer, y As Integer) As HitTestResult
            If Not _layoutValid Then DrawToBitmapAtSize().Dispose()
            Dim r As New HitTestResult()
            For i As Integer = _legendItemHits.Count - 1 To 0 Step -1
                If _legendItemHits(i).Item1.Contains(x, y) Then
                    r.ChartElementType = ChartElementType.LegendItem
                    r.Series = _legendItemHits(i).Item2
                    r.Object = r.Series
                    Return r
                End If
            Next
            For Each lr In _legendHits
                If lr.Item1.Contains(x, y) Then
                    r.ChartElementType = ChartElementType.LegendArea
                    r.Object = lr.Item2
                    Return r
                End If
            Next
            For i As Integer = _pointHits.Count - 1 To 0 Step -1
                If _pointHits(i).Item1.Contains(x, y) Then
                    r.ChartElementType = ChartElementType.DataPoint
                    r.Series = _pointHits(i).Item2
                    r.PointIndex = _pointHits(i).Item3
                    r.Object = r.Series.Points(r.PointIndex)
                    Return r
                End If
            Next
            Return r
        End Function
    End Class

    ''' <summary>Prints the chart through a PrintDocument, on the default printer or on one chosen in a PrintDialog.</summary>
    Public Class PrintingManager
        Private ReadOnly _chart As Chart
        Public Property PrintDocument As New PrintDocument()

        Friend Sub New(chart As Chart)
            _chart = chart
            AddHandler PrintDocument.PrintPage, AddressOf PrintPage
        End Sub

        Public Sub Print(showPrintDialog As Boolean)
            If showPrintDialog Then
                Using dlg As New PrintDialog()
                    dlg.Document = PrintDocument
                    dlg.UseEXDialog = True
                    If dlg.ShowDialog(_chart) <> DialogResult.OK Then Exit Sub
                End Using
            End If
            PrintDocument.Print()
        End Sub

        ' The chart keeps its screen proportions, scaled to fit the page's margins. It is drawn at
        ' three times its screen size into a bitmap first, as text measured on libgdiplus' printer
        ' surface does not match the text it draws there.
        Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            Dim w As Integer = Math.Max(1, _chart.Width), h As Integer = Math.Max(1, _chart.Height)
            Dim m As Rectangle = e.MarginBounds
            Dim scale As Single = Math.Min(m.Width / CSng(w), m.Height / CSng(h))
            Using bmp As New Bitmap(w * 3, h * 3)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.ScaleTransform(3, 3)
                    _chart.Render(g, w, h)
                End Using
                e.Graphics.DrawImage(bmp, New RectangleF(m.X, m.Y, w * scale, h * scale))
            End Using
            e.HasMorePages = False
        End Sub
    End Class

    Public Class DataManipulator
        Private ReadOnly _chart As Chart

        Friend Sub New(chart As Chart)
            _chart = chart
        End Sub

        ''' <summary>
        ''' MovingAverage: "period" in parameters; input "Name:Yn" (Y is the first value, Y2 the
        ''' second ...); output "Name[:Yn]", created as a line series when missing. The average of
        ''' each point and the period-1 points before it (empty points left out) goes to the output,
        ''' from point period-1 on.
        ''' </summary>
        Public Sub FinancialFormula(formulaName As FinancialFormula, parameters As String, inputSeries As String, outputSeries As String)
            Dim period As Integer = CInt(parameters.Split(","c)(0))
            If period < 1 Then Throw New ArgumentException("The period must be 1 or more.")
            Dim inName As String = Nothing, outName As String = Nothing
            Dim inY As Integer = ValueIndex(inputSeries, inName), outY As Integer = ValueIndex(outputSeries, outName)
            Dim src As Series = _chart.Series(inName)
            Dim dst As Series = _chart.Series.FindByName(outName)
            If dst Is Nothing Then
                dst = _chart.Series.Add(outName)
                dst.ChartType = SeriesChartType.Line
                dst.ChartArea = src.ChartArea
            End If
            For Each p As DataPoint In src.Points
                If inY >= p.YValues.Length Then Throw New ArgumentException($"Series '{inName}' has no Y{inY + 1} values.")
            Next
            ' Points placed by index (all X values 0) get empty points before the first average, so
            ' each average stays under its own category.
            Dim indexed As Boolean = src.Points.All(Function(p) p.XValue = 0)
            dst.Points.Clear()
            For i As Integer = If(indexed, 0, period - 1) To src.Points.Count - 1
                Dim p As New DataPoint With {.XValue = src.Points(i).XValue, .AxisLabel = src.Points(i).AxisLabel}
                ReDim p.YValues(outY)
                ' The average of the non-empty values among this point and the period-1 before it.
                Dim window = Enumerable.Range(Math.Max(0, i - period + 1), Math.Min(i + 1, period)).Select(Function(k) src.Points(k)).Where(Function(q) Not q.IsEmpty).ToList()
                If i < period - 1 OrElse window.Count = 0 Then
                    p.IsEmpty = True
                Else
                    p.YValues(outY) = window.Average(Function(q) q.YValues(inY))
                End If
                dst.Points.Add(p)
            Next
            _chart.Invalidate()
        End Sub

        ' "Name:Y" → 0, "Name:Y2" → 1, "Name" → 0.
        Private Shared Function ValueIndex(spec As String, ByRef name As String) As Integer
            Dim k As Integer = spec.LastIndexOf(":"c)
            If k < 0 Then name = spec.Trim() : Return 0
            name = spec.Substring(0, k).Trim()
            Dim n As Integer
            Integer.TryParse(spec.Substring(k + 1).Trim().TrimStart("Y"c, "y"c), n)
            Return Math.Max(0, n - 1)
        End Function
    End Class

End Namespace
