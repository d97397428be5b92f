' Stand-in for the chart control (System.Windows.Forms.DataVisualization.Charting), a renderer:
' the drawing, shared by the screen, SaveImage and printing. Plainly: back colour, titles, legends,
' each chart area with its axes, columns (column- and bar-like types, stacked ones stacked) or a
' line through the points (the other types), markers, value labels and annotations. 3D, drawing
' styles, shadows, background images and scroll bars are kept in the elements but not drawn.
' The layout of the last drawing stays for HitTest and Axis.PixelPositionToValue.
Imports System.Drawing.Drawing2D

Namespace Global.System.Windows.Forms.DataVisualization.Charting

    Partial Public Class Chart
        Private _layoutValid As Boolean
        Private ReadOnly _pointHits As New List(Of Tuple(Of RectangleF, Series, Integer))
        Private ReadOnly _legendItemHits As New List(Of Tuple(Of RectangleF, Series))
        Private ReadOnly _legendHits As New List(Of Tuple(Of RectangleF, Legend))
        Private ReadOnly _pointPos As New Dictionary(Of DataPoint, PointF)
        Private _firstPlot As RectangleF

        Private Shared ReadOnly Centered As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}

        Private Shared Function IsColumnLike(t As SeriesChartType) As Boolean
            Return t = SeriesChartType.Column OrElse t = SeriesChartType.StackedColumn OrElse t = SeriesChartType.StackedColumn100 OrElse
                   t = SeriesChartType.Bar OrElse t = SeriesChartType.StackedBar OrElse t = SeriesChartType.StackedBar100
        End Function

        Private Shared Function Is100(t As SeriesChartType) As Boolean
            Return t = SeriesChartType.StackedColumn100 OrElse t = SeriesChartType.StackedBar100 OrElse t = SeriesChartType.StackedArea100
        End Function

        Private Shared Function IsStacked(t As SeriesChartType) As Boolean
            Return Is100(t) OrElse t = SeriesChartType.StackedColumn OrElse t = SeriesChartType.StackedBar OrElse t = SeriesChartType.StackedArea
        End Function

        ' Stacked columns stack by StackedGroupName; stacked areas stack together.
        Private Shared Function StackKey(s As Series) As String
            Return If(IsColumnLike(s.ChartType), "C|" & s("StackedGroupName"), "A|")
        End Function

        Private Function SeriesColor(s As Series) As Color
            Return If(s.Color.IsEmpty, PaletteColor(_series.IndexOf(s)), s.Color)
        End Function

        Private Function LineColor(s As Series) As Color
            Dim c As Color = SeriesColor(s)
            Return If(c.A = 0 AndAlso Not s.BorderColor.IsEmpty, s.BorderColor, c)
        End Function

        Private Function AreaOf(s As Series) As ChartArea
            Dim a As ChartArea = _areas.FindByName(s.ChartArea)
            Return If(a, If(_areas.Count > 0, _areas(0), Nothing))
        End Function

        Private Shared Function MakePen(c As Color, width As Integer, dash As ChartDashStyle) As Pen
            Dim p As New Pen(c, Math.Max(1, width))
            Select Case dash
                Case ChartDashStyle.Dash : p.DashStyle = DashStyle.Dash
                Case ChartDashStyle.DashDot : p.DashStyle = DashStyle.DashDot
                Case ChartDashStyle.DashDotDot : p.DashStyle = DashStyle.DashDotDot
                Case ChartDashStyle.Dot : p.DashStyle = DashStyle.Dot
            End Select
            Return p
        End Function

        Private Shared Function FormatValue(v As Double, fmt As String) As String
            Try
                If String.IsNullOrEmpty(fmt) Then Return Math.Round(v, 10).ToString("G")
                If fmt.Contains("{") Then Return String.Format(fmt, v)
                Return v.ToString(fmt)
            Catch ex As FormatException
                Return v.ToString()
            End Try
        End Function

        ' A step of 1, 2 or 5 times a power of ten, near the given size.
        Private Shared Function NiceStep(rough As Double) As Double
            If rough <= 0 OrElse Double.IsNaN(rough) OrElse Double.IsInfinity(rough) Then Return 1
            Dim p As Double = Math.Pow(10, Math.Floor(Math.Log10(rough)))
            Dim m As Double = rough / p
            Return p * If(m <= 1, 1, If(m <= 2, 2, If(m <= 5, 5, 10)))
        End Function

        Private Shared Function ToPercent(r As RectangleF, w As Integer, h As Integer) As RectangleF
            Return New RectangleF(r.X * 100 / w, r.Y * 100 / h, r.Width * 100 / w, r.Height * 100 / h)
        End Function

        Private Shared Function FromPercent(r As RectangleF, outer As RectangleF) As RectangleF
            Return New RectangleF(outer.X + r.X * outer.Width / 100, outer.Y + r.Y * outer.Height / 100, r.Width * outer.Width / 100, r.Height * outer.Height / 100)
        End Function

        ' Places a box of the given size at a side of rect, by alignment; "take" cuts it from rect.
        Private Shared Function DockBox(ByRef rect As RectangleF, sz As SizeF, side As Docking, align As StringAlignment, take As Boolean) As RectangleF
            Dim along As Func(Of Single, Single, Single, Single) =
                Function(start, length, size) If(align = StringAlignment.Near, start, If(align = StringAlignment.Far, start + length - size, start + (length - size) / 2))
            Dim r As RectangleF
            Select Case side
                Case Docking.Left
                    r = New RectangleF(rect.X, along(rect.Y, rect.Height, sz.Height), sz.Width, sz.Height)
                    If take Then rect.X += sz.Width + 4 : rect.Width -= sz.Width + 4
                Case Docking.Right
                    r = New RectangleF(rect.Right - sz.Width, along(rect.Y, rect.Height, sz.Height), sz.Width, sz.Height)
                    If take Then rect.Width -= sz.Width + 4
                Case Docking.Top
                    r = New RectangleF(along(rect.X, rect.Width, sz.Width), rect.Y, sz.Width, sz.Height)
                    If take Then rect.Y += sz.Height + 4 : rect.Height -= sz.Height + 4
                Case Else
                    r = New RectangleF(along(rect.X, rect.Width, sz.Width), rect.Bottom - sz.Height, sz.Width, sz.Height)
                    If take Then rect.Height -= sz.Height + 4
            End Select
            Return r
        End Function

        Friend Sub Render(g As Graphics, w As Integer, h As Integer)
            BindSeries()
            _pointHits.Clear() : _legendItemHits.Clear() : _legendHits.Clear() : _pointPos.Clear()
            w = Math.Max(w, 1) : h = Math.Max(h, 1)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, 0, 0, w, h)
            End Using
            Dim rest As New RectangleF(4, 4, w - 8, h - 8)

            ' Titles take their room first and are drawn over the areas, as areas may be placed over them.
            Dim titleBoxes As New List(Of Tuple(Of Title, RectangleF))
            For Each t As Title In _titles
                If Not t.Visible OrElse String.IsNullOrEmpty(t.Text) Then Continue For
                Dim sz As SizeF = g.MeasureString(t.Text, t.Font, CInt(Math.Max(1, rest.Width)))
                Dim box As RectangleF = DockBox(rest, New SizeF(sz.Width + 6, sz.Height + 4), t.Docking, StringAlignment.Center, True)
                ' DockingOffset moves the title from its docked place by per cent of the chart (90 at the top: near the bottom).
                If t.Docking = Docking.Top OrElse t.Docking = Docking.Bottom Then
                    box.Y = Math.Max(0, Math.Min(h - box.Height, box.Y + t.DockingOffset * h / 100.0F))
                Else
                    box.X = Math.Max(0, Math.Min(w - box.Width, box.X + t.DockingOffset * w / 100.0F))
                End If
                titleBoxes.Add(Tuple.Create(t, box))
            Next

            ' Legends docked at the chart's sides take their room first; those inside an area wait for its plot.
            Dim placed As New List(Of Tuple(Of Legend, RectangleF, List(Of Series)))
            Dim inside As New List(Of Tuple(Of Legend, SizeF, List(Of Series)))
            For Each lg As Legend In _legends
                If Not lg.Enabled Then Continue For
                Dim items As List(Of Series) = _series.Where(Function(s) s.Enabled AndAlso s.IsVisibleInLegend AndAlso
                    (s.Legend = lg.Name OrElse (_legends.IndexOf(s.Legend) < 0 AndAlso lg Is _legends(0)))).ToList()
                If items.Count = 0 Then Continue For
                Dim sz As SizeF = LegendSize(g, lg, items, rest.Width * 0.9F)
                If Not lg.Position.Auto Then
                    Dim r As RectangleF = FromPercent(lg.Position.ToRectangleF(), New RectangleF(0, 0, w, h))
                    If r.Width <= 0 OrElse r.Height <= 0 Then r.Size = sz
                    placed.Add(Tuple.Create(lg, r, items))
                ElseIf lg.IsDockedInsideChartArea AndAlso _areas.IndexOf(lg.InsideChartArea) >= 0 Then
                    inside.Add(Tuple.Create(lg, sz, items))
                Else
                    placed.Add(Tuple.Create(lg, DockBox(rest, sz, lg.Docking, lg.Alignment, True), items))
                End If
            Next

            ' An area placed by hand with no size yet is placed like an automatic one.
            Dim isAuto As Func(Of ChartArea, Boolean) = Function(a) a.Position.Auto OrElse a.Position.Width <= 0 OrElse a.Position.Height <= 0
            Dim autoAreas As List(Of ChartArea) = _areas.Where(isAuto).ToList()
            For Each a As ChartArea In _areas
                Dim r As RectangleF
                If isAuto(a) Then
                    Dim k As Integer = autoAreas.IndexOf(a)
                    r = New RectangleF(rest.X, rest.Y + rest.Height * k / autoAreas.Count, rest.Width, rest.Height / autoAreas.Count)
                    a.Position.SetDrawn(ToPercent(r, w, h))
                Else
                    r = FromPercent(a.Position.ToRectangleF(), New RectangleF(0, 0, w, h))
                End If
                Dim plot As RectangleF = DrawArea(g, a, r)
                If a Is _areas(0) Then _firstPlot = plot
                For Each lg In inside.Where(Function(x) x.Item1.InsideChartArea = a.Name)
                    Dim pr As RectangleF = RectangleF.Inflate(plot, -4, -4)
                    placed.Add(Tuple.Create(lg.Item1, DockBox(pr, lg.Item2, lg.Item1.Docking, lg.Item1.Alignment, False), lg.Item3))
                Next
            Next

            For Each tb In titleBoxes
                If Not tb.Item1.BackColor.IsEmpty Then
                    Using b As New SolidBrush(tb.Item1.BackColor)
                        g.FillRectangle(b, tb.Item2)
                    End Using
                End If
                Using b As New SolidBrush(tb.Item1.ForeColor)
                    g.DrawString(tb.Item1.Text, tb.Item1.Font, b, tb.Item2, Centered)
                End Using
            Next
            For Each p In placed
                p.Item1.Position.SetDrawn(ToPercent(p.Item2, w, h))
                DrawLegend(g, p.Item1, p.Item2, p.Item3)
            Next
            DrawAnnotations(g, w, h)
            _layoutValid = True
        End Sub

        Private Shared Function LegendItemHeight(g As Graphics, lg As Legend) As Single
            Return lg.Font.GetHeight(g) + 4
        End Function

        Private Shared Function LegendItemWidth(g As Graphics, lg As Legend, s As Series) As Single
            Return 30 + g.MeasureString(s.Name, lg.Font).Width
        End Function

        ' Column: one item a line. Row: items side by side, wrapped at maxWidth.
        Private Shared Function LegendSize(g As Graphics, lg As Legend, items As List(Of Series), maxWidth As Single) As SizeF
            Dim ih As Single = LegendItemHeight(g, lg)
            If lg.LegendStyle = LegendStyle.Column Then
                Return New SizeF(items.Max(Function(s) LegendItemWidth(g, lg, s)) + 8, items.Count * ih + 8)
            End If
            Dim lines As Integer = 1, x As Single = 0, widest As Single = 0
            For Each s As Series In items
                Dim iw As Single = LegendItemWidth(g, lg, s)
                If x > 0 AndAlso x + iw > maxWidth Then lines += 1 : x = 0
                x += iw : widest = Math.Max(widest, x)
            Next
            Return New SizeF(widest + 8, lines * ih + 8)
        End Function

        Private Sub DrawLegend(g As Graphics, lg As Legend, r As RectangleF, items As List(Of Series))
            If Not lg.BackColor.IsEmpty Then
                Using b As New SolidBrush(lg.BackColor)
                    g.FillRectangle(b, r)
                End Using
            End If
            If Not lg.BorderColor.IsEmpty Then
                Using p As New Pen(lg.BorderColor)
                    g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                End Using
            End If
            _legendHits.Add(Tuple.Create(r, lg))
            Dim ih As Single = LegendItemHeight(g, lg)
            Dim x As Single = r.X + 4, y As Single = r.Y + 4
            For Each s As Series In items
                Dim iw As Single = LegendItemWidth(g, lg, s)
                If lg.LegendStyle = LegendStyle.Row AndAlso x > r.X + 4 AndAlso x + iw > r.Right - 4 Then x = r.X + 4 : y += ih
                Dim sw As New RectangleF(x + 2, y + 3, 20, ih - 6)
                If IsColumnLike(s.ChartType) Then
                    Using b As New SolidBrush(SeriesColor(s))
                        g.FillRectangle(b, sw)
                    End Using
                    If Not s.BorderColor.IsEmpty Then
                        Using p As New Pen(s.BorderColor)
                            g.DrawRectangle(p, sw.X, sw.Y, sw.Width, sw.Height)
                        End Using
                    End If
                Else
                    If s.ChartType <> SeriesChartType.Point Then
                        Using p As Pen = MakePen(LineColor(s), Math.Min(3, Math.Max(2, s.BorderWidth)), s.BorderDashStyle)
                            g.DrawLine(p, sw.X, sw.Y + sw.Height / 2, sw.Right, sw.Y + sw.Height / 2)
                        End Using
                    End If
                    DrawMarker(g, s, s, New PointF(sw.X + sw.Width / 2, sw.Y + sw.Height / 2), SeriesColor(s))
                End If
                ' Item text here is always black, unlike the library, which draws it in the
                ' legend's ForeColor.
                Using b As New SolidBrush(Color.Black)
                    g.DrawString(s.Name, lg.Font, b, x + 26, y + 2)
                End Using
                _legendItemHits.Add(Tuple.Create(New RectangleF(x, y, iw, ih), s))
                If lg.LegendStyle = LegendStyle.Row Then x += iw Else y += ih
            Next
        End Sub

        Private Shared Sub DrawMarker(g As Graphics, s As Series, p As DataPointCustomProperties, c As PointF, fill As Color)
            Dim src As DataPointCustomProperties = If(p.MarkerStyle <> MarkerStyle.None, p, s)
            Dim style As MarkerStyle = src.MarkerStyle
            If style = MarkerStyle.None AndAlso s.ChartType = SeriesChartType.Point Then style = MarkerStyle.Circle
            If style = MarkerStyle.None Then Exit Sub
            Dim r As Single = Math.Max(1, src.MarkerSize) / 2.0F
            Dim pts As PointF()
            Select Case style
                Case MarkerStyle.Square : pts = {New PointF(c.X - r, c.Y - r), New PointF(c.X + r, c.Y - r), New PointF(c.X + r, c.Y + r), New PointF(c.X - r, c.Y + r)}
                Case MarkerStyle.Diamond : pts = {New PointF(c.X, c.Y - r), New PointF(c.X + r, c.Y), New PointF(c.X, c.Y + r), New PointF(c.X - r, c.Y)}
                Case MarkerStyle.Triangle : pts = {New PointF(c.X, c.Y - r), New PointF(c.X + r, c.Y + r), New PointF(c.X - r, c.Y + r)}
                Case MarkerStyle.Cross
                    Dim q As Single = r / 3
                    pts = {New PointF(c.X - q, c.Y - r), New PointF(c.X + q, c.Y - r), New PointF(c.X + q, c.Y - q), New PointF(c.X + r, c.Y - q),
                           New PointF(c.X + r, c.Y + q), New PointF(c.X + q, c.Y + q), New PointF(c.X + q, c.Y + r), New PointF(c.X - q, c.Y + r),
                           New PointF(c.X - q, c.Y + q), New PointF(c.X - r, c.Y + q), New PointF(c.X - r, c.Y - q), New PointF(c.X - q, c.Y - q)}
                Case MarkerStyle.Star4, MarkerStyle.Star5, MarkerStyle.Star6, MarkerStyle.Star10
                    Dim n As Integer = If(style = MarkerStyle.Star4, 4, If(style = MarkerStyle.Star5, 5, If(style = MarkerStyle.Star6, 6, 10)))
                    pts = Enumerable.Range(0, 2 * n).Select(Function(k)
                                                                 Dim rr As Double = If(k Mod 2 = 0, r, r * 0.45)
                                                                 Dim ang As Double = -Math.PI / 2 + k * Math.PI / n
                                                                 Return New PointF(CSng(c.X + rr * Math.Cos(ang)), CSng(c.Y + rr * Math.Sin(ang)))
                                                             End Function).ToArray()
                Case Else : pts = Nothing
            End Select
            Using b As New SolidBrush(If(src.MarkerColor.IsEmpty, fill, src.MarkerColor))
                If pts Is Nothing Then g.FillEllipse(b, c.X - r, c.Y - r, 2 * r, 2 * r) Else g.FillPolygon(b, pts)
            End Using
            If Not src.MarkerBorderColor.IsEmpty Then
                Using pen As New Pen(src.MarkerBorderColor)
                    If pts Is Nothing Then g.DrawEllipse(pen, c.X - r, c.Y - r, 2 * r, 2 * r) Else g.DrawPolygon(pen, pts)
                End Using
            End If
        End Sub

        ' Draws one chart area in r and returns its plot rectangle.
        Private Function DrawArea(g As Graphics, a As ChartArea, r As RectangleF) As RectangleF
            Dim ser As List(Of Series) = _series.Where(Function(s) s.Enabled AndAlso AreaOf(s) Is a).ToList()
            Dim ax As Axis = a.AxisX, ay As Axis = a.AxisY
            Dim n As Integer = ser.Select(Function(s) s.Points.Count).DefaultIfEmpty(0).Max()
            Dim indexed As Boolean = ser.All(Function(s) s.Points.All(Function(p) p.XValue = 0))
            Dim xOf As Func(Of Series, Integer, Double) = Function(s, i) If(indexed, i + 1, s.Points(i).XValue)
            Dim hasCols As Boolean = ser.Any(Function(s) IsColumnLike(s.ChartType))

            ' X scale
            Dim xmin As Double = 1, xmax As Double = Math.Max(n, 1), spacing As Double = 1
            If Not indexed Then
                Dim xs As List(Of Double) = ser.SelectMany(Function(s) s.Points.Select(Function(p) p.XValue)).Distinct().OrderBy(Function(v) v).ToList()
                xmin = xs.First() : xmax = xs.Last()
                If xs.Count > 1 Then spacing = Enumerable.Range(1, xs.Count - 1).Min(Function(k) xs(k) - xs(k - 1))
            End If
            Dim margin As Double = If(hasCols OrElse ax.IsMarginVisible OrElse xmax = xmin, spacing / 2, 0)
            If ax.ScaleView.IsZoomed Then
                xmin = ax.ScaleView.ViewStart : xmax = ax.ScaleView.ViewEnd
            End If
            xmin -= margin : xmax += margin
            If Not Double.IsNaN(ax.SetMinimum) Then xmin = ax.SetMinimum
            If Not Double.IsNaN(ax.SetMaximum) Then xmax = ax.SetMaximum
            If xmax <= xmin Then xmax = xmin + 1
            ax.DrawnMin = xmin : ax.DrawnMax = xmax

            ' Y values: the bottom and top of each point, stacked where the type stacks.
            Dim bottoms As New Dictionary(Of Series, Double()), tops As New Dictionary(Of Series, Double())
            Dim totals As New Dictionary(Of String, Double()), posSums As New Dictionary(Of String, Double()), negSums As New Dictionary(Of String, Double())
            For Each s As Series In ser.Where(Function(x) IsStacked(x.ChartType))
                Dim key As String = StackKey(s)
                If Not totals.ContainsKey(key) Then totals(key) = New Double(n - 1) {} : posSums(key) = New Double(n - 1) {} : negSums(key) = New Double(n - 1) {}
                For i As Integer = 0 To s.Points.Count - 1
                    If Not s.Points(i).IsEmpty Then totals(key)(i) += Math.Abs(s.Points(i).YValues(0))
                Next
            Next
            Dim ymin As Double = Double.PositiveInfinity, ymax As Double = Double.NegativeInfinity
            For Each s As Series In ser
                Dim bt(s.Points.Count - 1) As Double, tp(s.Points.Count - 1) As Double
                For i As Integer = 0 To s.Points.Count - 1
                    Dim p As DataPoint = s.Points(i)
                    If p.IsEmpty OrElse p.YValues.Length = 0 Then bt(i) = Double.NaN : tp(i) = Double.NaN : Continue For
                    Dim v As Double = p.YValues(0)
                    If IsStacked(s.ChartType) Then
                        Dim key As String = StackKey(s)
                        If Is100(s.ChartType) Then v = If(totals(key)(i) = 0, 0, v / totals(key)(i) * 100)
                        Dim sums As Double() = If(v >= 0, posSums(key), negSums(key))
                        bt(i) = sums(i) : sums(i) += v : tp(i) = sums(i)
                    Else
                        bt(i) = 0 : tp(i) = v
                    End If
                    Dim x As Double = xOf(s, i)
                    If x < xmin OrElse x > xmax Then Continue For
                    For Each y As Double In If(IsStacked(s.ChartType), {bt(i), tp(i)}, {tp(i)})
                        If ay.IsLogarithmic AndAlso y <= 0 Then Continue For
                        ymin = Math.Min(ymin, y) : ymax = Math.Max(ymax, y)
                    Next
                Next
                bottoms(s) = bt : tops(s) = tp
            Next

            ' Y scale, in log space when logarithmic
            Dim fmin, fmax, yStep As Double
            If ay.IsLogarithmic Then
                If Double.IsInfinity(ymin) Then ymin = 1 : ymax = ay.LogarithmBase
                fmin = If(Double.IsNaN(ay.SetMinimum) OrElse ay.SetMinimum <= 0, Math.Floor(ay.F(ymin)), ay.F(ay.SetMinimum))
                fmax = If(Double.IsNaN(ay.SetMaximum) OrElse ay.SetMaximum <= 0, Math.Ceiling(ay.F(ymax)), ay.F(ay.SetMaximum))
                If fmax <= fmin Then fmax = fmin + 1
                yStep = If(ay.Interval > 0 AndAlso (fmax - fmin) / ay.Interval <= 200, ay.Interval, Math.Max(1, Math.Ceiling((fmax - fmin) / 10)))
            Else
                If Double.IsInfinity(ymin) Then ymin = 0 : ymax = 1
                If ay.IsStartedFromZero Then ymin = Math.Min(0, ymin) : ymax = Math.Max(0, ymax)
                If Not Double.IsNaN(ay.SetMinimum) Then ymin = ay.SetMinimum
                If Not Double.IsNaN(ay.SetMaximum) Then ymax = ay.SetMaximum
                Dim range As Double = If(ymax > ymin, ymax - ymin, If(ymax <> 0, Math.Abs(ymax), 1))
                yStep = If(ay.Interval > 0 AndAlso range / ay.Interval <= 200, ay.Interval, NiceStep(range / 5))
                fmin = If(Double.IsNaN(ay.SetMinimum), Math.Floor(ymin / yStep) * yStep, ymin)
                fmax = If(Double.IsNaN(ay.SetMaximum), Math.Ceiling(ymax / yStep) * yStep, ymax)
                If fmax <= fmin Then fmax = fmin + yStep
            End If
            If ay.ScaleView.IsZoomed AndAlso (Not ay.IsLogarithmic OrElse ay.ScaleView.ViewStart > 0) Then
                fmin = ay.F(ay.ScaleView.ViewStart) : fmax = ay.F(ay.ScaleView.ViewEnd)
                If fmax <= fmin Then fmax = fmin + yStep
            End If
            Dim unF As Func(Of Double, Double) = Function(f) If(ay.IsLogarithmic, Math.Pow(ay.LogarithmBase, f), f)
            ay.DrawnMin = unF(fmin) : ay.DrawnMax = unF(fmax)
            Dim yTicks As New List(Of Double)
            Dim t0 As Double = If(ay.IsLogarithmic OrElse Not Double.IsNaN(ay.SetMinimum), fmin, Math.Ceiling(fmin / yStep - 0.000001) * yStep)
            For k As Integer = 0 To 200
                Dim f As Double = t0 + k * yStep
                If f > fmax + yStep * 0.000001 Then Exit For
                yTicks.Add(f)
            Next
            Dim yLabels As List(Of String) = yTicks.Select(Function(f) FormatValue(unF(f), ay.LabelStyle.Format)).ToList()

            ' Room for labels and titles around the plot
            Dim yLabelW As Single = If(ay.LabelStyle.Enabled, yLabels.Select(Function(s) g.MeasureString(s, ay.LabelStyle.Font).Width).DefaultIfEmpty(0).Max(), 0)
            Dim yTitle As String = If(ay.TextOrientation = TextOrientation.Stacked, String.Join(vbLf, ay.Title.Select(Function(ch) ch.ToString())), ay.Title)
            Dim yTitleSz As SizeF = If(ay.Title = "", SizeF.Empty, g.MeasureString(yTitle, ay.TitleFont))
            Dim yTitleW As Single = If(ay.Title = "", 0, If(ay.TextOrientation = TextOrientation.Stacked, yTitleSz.Width, yTitleSz.Height) + 4)
            Dim left As Single = yTitleW + yLabelW + 8
            Dim unitGuess As Double = Math.Max(1, r.Width - left - 12) / (xmax - xmin)

            ' X labels: categories (every Interval-th) or numbers
            Dim xTicks As New List(Of Tuple(Of Double, String))
            Dim xStep As Double
            If indexed Then
                Dim labelOf As Func(Of Integer, String) = Function(k)
                                                               For Each s As Series In ser
                                                                   If k - 1 < s.Points.Count AndAlso s.Points(k - 1).AxisLabel <> "" Then Return s.Points(k - 1).AxisLabel
                                                               Next
                                                               Return k.ToString()
                                                           End Function
                If ax.Interval > 0 AndAlso n / ax.Interval <= 1000 Then
                    xStep = ax.Interval
                Else
                    Dim widest As Single = Enumerable.Range(1, Math.Max(n, 1)).Select(Function(k) g.MeasureString(labelOf(k), ax.LabelStyle.Font).Width).Max()
                    xStep = Math.Max(1, Math.Ceiling(Math.Min(widest, 120) / unitGuess))
                End If
                For k As Double = 1 To n Step xStep
                    If k >= xmin AndAlso k <= xmax Then xTicks.Add(Tuple.Create(k, labelOf(CInt(k))))
                Next
            Else
                xStep = If(ax.Interval > 0 AndAlso (xmax - xmin) / ax.Interval <= 200, ax.Interval, NiceStep((xmax - xmin) / 8))
                For k As Double = Math.Ceiling(xmin / xStep) * xStep To xmax Step xStep
                    xTicks.Add(Tuple.Create(k, FormatValue(k, ax.LabelStyle.Format)))
                Next
            End If
            Dim xLabelW As Single = CSng(Math.Max(20, xStep * unitGuess))
            Dim xLabelH As Single = If(ax.LabelStyle.Enabled, xTicks.Select(Function(t) g.MeasureString(t.Item2, ax.LabelStyle.Font, CInt(xLabelW)).Height).DefaultIfEmpty(0).Max(), 0)
            xLabelH = Math.Min(xLabelH, ax.LabelStyle.Font.GetHeight(g) * 3)
            Dim xTitleH As Single = If(ax.Title = "", 0, g.MeasureString(ax.Title, ax.TitleFont).Height + 2)

            Dim plot As New RectangleF(r.X + left, r.Y + 8, r.Width - left - 12, r.Height - 8 - xLabelH - xTitleH - 8)
            If Not a.InnerPlotPosition.Auto AndAlso a.InnerPlotPosition.Width > 0 AndAlso a.InnerPlotPosition.Height > 0 Then plot = FromPercent(a.InnerPlotPosition.ToRectangleF(), r)
            plot.Width = Math.Max(plot.Width, 1) : plot.Height = Math.Max(plot.Height, 1)
            a.InnerPlotPosition.SetDrawn(New RectangleF((plot.X - r.X) * 100 / Math.Max(r.Width, 1), (plot.Y - r.Y) * 100 / Math.Max(r.Height, 1),
                                                        plot.Width * 100 / Math.Max(r.Width, 1), plot.Height * 100 / Math.Max(r.Height, 1)))
            ax.P0 = If(ax.IsReversed, plot.Right, plot.Left) : ax.P1 = If(ax.IsReversed, plot.Left, plot.Right) : ax.F0 = xmin : ax.F1 = xmax : ax.Drawn = True
            ay.P0 = If(ay.IsReversed, plot.Top, plot.Bottom) : ay.P1 = If(ay.IsReversed, plot.Bottom, plot.Top) : ay.F0 = fmin : ay.F1 = fmax : ay.Drawn = True
            Dim xPix As Func(Of Double, Single) = Function(x) CSng(ax.ValueToPixelPosition(x))
            Dim yPixF As Func(Of Double, Single) = Function(f) CSng(ay.P0 + (f - fmin) / (fmax - fmin) * (ay.P1 - ay.P0))
            Dim yPix As Func(Of Double, Single) = Function(v) If(ay.IsLogarithmic AndAlso v <= 0, yPixF(fmin), yPixF(Math.Max(fmin - 1000 * (fmax - fmin), Math.Min(fmax + 1000 * (fmax - fmin), ay.F(v)))))

            ' Plot background, grid
            If Not a.BackColor.IsEmpty Then
                Using b As New SolidBrush(a.BackColor)
                    g.FillRectangle(b, plot)
                End Using
            End If
            ' Grid lines here are always light grey and one pixel wide, unlike the library, which
            ' draws them with the grid's LineColor, LineWidth and LineDashStyle.
            Using gp As New Pen(Color.LightGray)
                If ay.MajorGrid.Enabled Then
                    For Each f As Double In yTicks
                        g.DrawLine(gp, plot.Left, yPixF(f), plot.Right, yPixF(f))
                    Next
                End If
                If ax.MajorGrid.Enabled Then
                    For Each t In xTicks
                        g.DrawLine(gp, xPix(t.Item1), plot.Top, xPix(t.Item1), plot.Bottom)
                    Next
                End If
            End Using

            ' Series: columns side by side (a stack group takes one slot), lines through points
            Dim state As GraphicsState = g.Save()
            g.SetClip(RectangleF.Inflate(plot, 1, 1))
            Dim slots As List(Of String) = ser.Where(Function(s) IsColumnLike(s.ChartType)).
                Select(Function(s) If(IsStacked(s.ChartType), StackKey(s), "N|" & s.Name)).Distinct().ToList()
            Dim unit As Single = Math.Abs(xPix(xmin + spacing) - xPix(xmin))
            ' Columns here always take 0.8 of the spacing, shared among the slots; the library
            ' reads this from the PointWidth custom property, which only defaults to 0.8.
            Dim slotW As Single = unit * 0.8F / Math.Max(1, slots.Count)
            Dim labels As New List(Of Tuple(Of Series, DataPoint, PointF))
            For Each s As Series In ser
                Dim bt As Double() = bottoms(s), tp As Double() = tops(s)
                Dim slot As Integer = slots.IndexOf(If(IsStacked(s.ChartType), StackKey(s), "N|" & s.Name))
                Dim colX As Func(Of Integer, Single) = Function(i) xPix(xOf(s, i)) - unit * 0.4F + (slot + 0.5F) * slotW
                ' Empty points, where EmptyPointStyle has a visible colour: at the value between their neighbours.
                Dim ep As DataPointCustomProperties = s.EmptyPointStyle, prev As Integer = -1
                For i As Integer = 0 To If(IsStacked(s.ChartType) OrElse ep.Color.A = 0, -1, s.Points.Count - 1)
                    If Double.IsNaN(tp(i)) Then Continue For
                    If prev >= 0 AndAlso i - prev > 1 Then
                        Using pen As Pen = MakePen(ep.Color, ep.BorderWidth, ep.BorderDashStyle), b As New SolidBrush(ep.Color)
                            If Not IsColumnLike(s.ChartType) Then g.DrawLine(pen, xPix(xOf(s, prev)), yPix(tp(prev)), xPix(xOf(s, i)), yPix(tp(i)))
                            For k As Integer = prev + 1 To i - 1
                                Dim v As Double = tp(prev) + (tp(i) - tp(prev)) * (k - prev) / (i - prev)
                                Dim pk As New PointF(If(IsColumnLike(s.ChartType), colX(k), xPix(xOf(s, k))), yPix(v))
                                If IsColumnLike(s.ChartType) Then
                                    Dim y0 As Single = yPix(Math.Min(Math.Max(0, unF(fmin)), unF(fmax)))
                                    g.FillRectangle(b, pk.X - slotW / 2, Math.Min(y0, pk.Y), slotW, Math.Abs(y0 - pk.Y))
                                End If
                                If ep.MarkerStyle <> MarkerStyle.None Then DrawMarker(g, s, ep, pk, ep.Color)
                            Next
                        End Using
                    End If
                    prev = i
                Next
                If IsColumnLike(s.ChartType) Then
                    For i As Integer = 0 To s.Points.Count - 1
                        If Double.IsNaN(tp(i)) Then Continue For
                        Dim p As DataPoint = s.Points(i)
                        Dim cx As Single = colX(i)
                        Dim y0 As Single = yPix(Math.Max(bt(i), unF(fmin))), y1 As Single = yPix(tp(i))
                        If Not ay.IsLogarithmic Then y0 = yPix(Math.Min(Math.Max(bt(i), unF(fmin)), unF(fmax)))
                        Dim rc As New RectangleF(cx - slotW / 2, Math.Min(y0, y1), slotW, Math.Max(1, Math.Abs(y1 - y0)))
                        Using b As New SolidBrush(If(p.Color.IsEmpty, SeriesColor(s), p.Color))
                            g.FillRectangle(b, rc)
                        End Using
                        Dim bc As Color = If(p.BorderColor.IsEmpty, s.BorderColor, p.BorderColor)
                        If Not bc.IsEmpty AndAlso bc.A > 0 Then
                            Using pen As Pen = MakePen(bc, s.BorderWidth, s.BorderDashStyle)
                                g.DrawRectangle(pen, rc.X, rc.Y, rc.Width, rc.Height)
                            End Using
                        End If
                        _pointHits.Add(Tuple.Create(rc, s, i))
                        _pointPos(p) = New PointF(cx, y1)
                        DrawMarker(g, s, p, _pointPos(p), If(p.Color.IsEmpty, SeriesColor(s), p.Color))
                        labels.Add(Tuple.Create(s, p, New PointF(cx, If(IsStacked(s.ChartType), (y0 + y1) / 2 + s.Font.GetHeight(g) / 2, Math.Min(y0, y1)))))
                    Next
                Else
                    Dim runs As New List(Of List(Of PointF)) From {New List(Of PointF)}
                    For i As Integer = 0 To s.Points.Count - 1
                        If Double.IsNaN(tp(i)) OrElse (ay.IsLogarithmic AndAlso tp(i) <= 0) Then
                            If runs.Last().Count > 0 Then runs.Add(New List(Of PointF))
                            Continue For
                        End If
                        Dim pt As New PointF(xPix(xOf(s, i)), yPix(tp(i)))
                        runs.Last().Add(pt)
                        _pointPos(s.Points(i)) = pt
                        Dim hr As Single = Math.Max(s.MarkerSize, 6) / 2.0F + 3
                        _pointHits.Add(Tuple.Create(New RectangleF(pt.X - hr, pt.Y - hr, 2 * hr, 2 * hr), s, i))
                        labels.Add(Tuple.Create(s, s.Points(i), New PointF(pt.X, pt.Y - Math.Max(s.MarkerSize, 4) / 2.0F)))
                    Next
                    If s.ChartType <> SeriesChartType.Point Then
                        Using pen As Pen = MakePen(LineColor(s), s.BorderWidth, s.BorderDashStyle)
                            For Each run In runs.Where(Function(x) x.Count >= 2)
                                ' Spline tension is fixed at 0.5 here, and the LineTension custom
                                ' property is ignored; the library reads LineTension, which
                                ' defaults to 0.8.
                                If s.ChartType = SeriesChartType.Spline AndAlso run.Count >= 3 Then g.DrawCurve(pen, run.ToArray(), 0.5F) Else g.DrawLines(pen, run.ToArray())
                            Next
                        End Using
                    End If
                    For i As Integer = 0 To s.Points.Count - 1
                        If _pointPos.ContainsKey(s.Points(i)) Then DrawMarker(g, s, s.Points(i), _pointPos(s.Points(i)), If(s.Points(i).Color.IsEmpty, LineColor(s), s.Points(i).Color))
                    Next
                End If
            Next
            g.Restore(state)

            ' Axes, ticks, labels and titles
            Using axisPen As New Pen(Color.Black, Math.Max(1, ay.LineWidth)), axisPenX As New Pen(Color.Black, Math.Max(1, ax.LineWidth)),
                  lb As New SolidBrush(Color.Black)
                If ay.LineWidth > 0 Then g.DrawLine(axisPen, plot.Left, plot.Top, plot.Left, plot.Bottom)
                If ax.LineWidth > 0 Then g.DrawLine(axisPenX, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
                Dim rightAligned As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
                For k As Integer = 0 To yTicks.Count - 1
                    Dim y As Single = yPixF(yTicks(k))
                    If ay.MajorTickMark.Enabled Then g.DrawLine(axisPen, plot.Left - 4, y, plot.Left, y)
                    If ay.LabelStyle.Enabled Then g.DrawString(yLabels(k), ay.LabelStyle.Font, lb, New RectangleF(plot.Left - 6 - yLabelW - 2, y - 10, yLabelW + 2, 20), rightAligned)
                Next
                For Each t In xTicks
                    Dim x As Single = xPix(t.Item1)
                    If ax.MajorTickMark.Enabled Then g.DrawLine(axisPenX, x, plot.Bottom, x, plot.Bottom + 4)
                    If ax.LabelStyle.Enabled Then
                        g.DrawString(t.Item2, ax.LabelStyle.Font, lb, New RectangleF(x - xLabelW / 2, plot.Bottom + 5, xLabelW, xLabelH),
                                     New StringFormat With {.Alignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter})
                    End If
                Next
                Dim along As Func(Of StringAlignment, StringFormat) = Function(al) New StringFormat With {.Alignment = al, .LineAlignment = StringAlignment.Center}
                If ax.Title <> "" Then g.DrawString(ax.Title, ax.TitleFont, lb, New RectangleF(plot.Left, plot.Bottom + 5 + xLabelH + 2, plot.Width, xTitleH), along(ax.TitleAlignment))
                If ay.Title <> "" Then
                    If ay.TextOrientation = TextOrientation.Stacked Then
                        Dim ty As Single = If(ay.TitleAlignment = StringAlignment.Far, plot.Top, If(ay.TitleAlignment = StringAlignment.Near, plot.Bottom - yTitleSz.Height, plot.Top + (plot.Height - yTitleSz.Height) / 2))
                        g.DrawString(yTitle, ay.TitleFont, lb, New RectangleF(r.X + 2, ty, yTitleSz.Width, yTitleSz.Height), New StringFormat With {.Alignment = StringAlignment.Center})
                    Else
                        Dim st As GraphicsState = g.Save()
                        g.TranslateTransform(r.X + 2, plot.Bottom)
                        g.RotateTransform(-90)
                        g.DrawString(ay.Title, ay.TitleFont, lb, New RectangleF(0, 0, plot.Height, yTitleSz.Height), along(ay.TitleAlignment))
                        g.Restore(st)
                    End If
                End If
            End Using
            If Not a.BorderColor.IsEmpty AndAlso a.BorderColor.A > 0 Then
                Using bp As New Pen(a.BorderColor)
                    g.DrawRectangle(bp, plot.X, plot.Y, plot.Width, plot.Height)
                End Using
            End If

            ' Value labels, where the series or the point asks for them
            For Each l In labels
                Dim s As Series = l.Item1, p As DataPoint = l.Item2
                If Not (s.IsValueShownAsLabel OrElse p.IsValueShownAsLabel) OrElse Not RectangleF.Inflate(plot, 1, 1).Contains(l.Item3.X, Math.Min(Math.Max(l.Item3.Y, plot.Top), plot.Bottom)) Then Continue For
                Dim txt As String = FormatValue(p.YValues(0), If(p.LabelFormat <> "", p.LabelFormat, s.LabelFormat))
                Dim sz As SizeF = g.MeasureString(txt, s.Font)
                Using b As New SolidBrush(s.LabelForeColor)
                    g.DrawString(txt, s.Font, b, l.Item3.X - sz.Width / 2, l.Item3.Y - sz.Height - 1)
                End Using
            Next
            Return plot
        End Function

        ' Each annotation's text in a box beside its anchor point, with a line to the point.
        Private Sub DrawAnnotations(g As Graphics, w As Integer, h As Integer)
            Dim k As Integer = 0
            For Each an As Annotation In _annotations
                k += 1
                If Not an.Visible OrElse String.IsNullOrEmpty(an.Text) Then Continue For
                Dim anchor As PointF
                Dim hasAnchor As Boolean = an.AnchorDataPoint IsNot Nothing AndAlso _pointPos.TryGetValue(an.AnchorDataPoint, anchor)
                If Not hasAnchor Then anchor = New PointF(_firstPlot.X + 10, _firstPlot.Y + 10 + 20 * k)
                Dim sz As SizeF = g.MeasureString(an.Text, an.Font)
                Dim box As New RectangleF(anchor.X + If(hasAnchor, 15, 0), anchor.Y - If(hasAnchor, sz.Height + 20, 0), sz.Width + 8, sz.Height + 6)
                box.X = Math.Max(0, Math.Min(box.X, w - box.Width)) : box.Y = Math.Max(0, Math.Min(box.Y, h - box.Height))
                ' The box outline and the line to the anchor are always grey and one pixel wide
                ' here, unlike the library, which draws them with the annotation's LineColor,
                ' LineWidth and LineDashStyle.
                Using pen As New Pen(Color.Gray)
                    If hasAnchor Then g.DrawLine(pen, anchor, New PointF(box.X, box.Bottom))
                    If Not an.BackColor.IsEmpty Then
                        Using b As New SolidBrush(an.BackColor)
                            g.FillRectangle(b, box)
                        End Using
                    End If
                    g.DrawRectangle(pen, box.X, box.Y, box.Width, box.Height)
                End Using
                Using b As New SolidBrush(an.ForeColor)
                    g.DrawString(an.Text, an.Font, b, box.X + 4, box.Y + 3)
                End Using
            Next
        End Sub
    End Class

End Namespace
