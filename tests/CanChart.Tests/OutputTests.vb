Imports System.Drawing.Imaging
Imports System.Reflection

' Chart output on a pasted table of 3 series × 8 rows: value on click, copy, save, print,
' through frm_Main's handlers.
<Collection("App")>
Public Class OutputTests

    ' 月,東京,大阪,名古屋 / 1月,10,20,30 ... 8月,17,27,37, pasted, then チャート作成.
    Private Shared Function MakeChart() As List(Of String)
        App.PasteTable({"月,東京,大阪,名古屋"}.Concat(Enumerable.Range(1, 8).Select(Function(m) $"{m}月,{m + 9},{m + 19},{m + 29}")).ToArray())
        Return App.Run(Sub() Forms.frm_Main.btn_Create_Chart.PerformClick())
    End Function

    ' The chart as it is on screen.
    Private Shared Function Picture() As Bitmap
        Dim bmp As Bitmap = Nothing
        App.Run(Sub()
                    Dim c = Forms.frm_Main.Chart1
                    bmp = New Bitmap(c.Width, c.Height)
                    c.DrawToBitmap(bmp, New Rectangle(0, 0, c.Width, c.Height))
                End Sub)
        Return bmp
    End Function

    ' Mean difference of two pictures of the same size, per colour channel (0 to 255), on a grid of points.
    Private Shared Function Difference(a As Func(Of Integer, Integer, Color), b As Func(Of Integer, Integer, Color), w As Integer, h As Integer) As Double
        Dim points = From x In Enumerable.Range(0, w \ 3) From y In Enumerable.Range(0, h \ 3) Select ca = a(3 * x, 3 * y), cb = b(3 * x, 3 * y)
        Return points.Average(Function(p) (Math.Abs(CInt(p.ca.R) - p.cb.R) + Math.Abs(CInt(p.ca.G) - p.cb.G) + Math.Abs(CInt(p.ca.B) - p.cb.B)) / 3.0)
    End Function

    ' Clicks a button that shows a dialog modally; once the dialog (a Mono DialogForm) is up, fills it and presses its accept button.
    Private Shared Function ClickWithDialog(button As Func(Of Button), fill As Action(Of Form)) As List(Of String)
        Return App.Run(Sub()
                           Dim t As New Timer With {.Interval = 50}
                           AddHandler t.Tick, Sub()
                                                  Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.GetType().Name = "DialogForm" AndAlso x.Visible)
                                                  If f Is Nothing Then Return
                                                  t.Stop()
                                                  fill(f)
                                                  CType(f.AcceptButton, Button).PerformClick()
                                              End Sub
                           t.Start()
                           button().PerformClick()
                           t.Dispose()
                       End Sub)
    End Function

    <Fact>
    Public Sub Create_chart_then_a_click_on_a_column_shows_its_value()
        Dim errors = MakeChart()
        Dim titles = "", points = "", legend = False
        Dim onColumn As Point, colour As Color
        App.Run(Sub()
                    Dim c = Forms.frm_Main.Chart1, area = c.ChartAreas(0)
                    titles = $"{c.Titles(0).Visible}|{c.Titles(0).Text}|{area.AxisX.Title}|{area.AxisY.Title}"
                    points = String.Join(",", c.Series.Cast(Of DataVisualization.Charting.Series).Select(Function(s) $"{s.Name}:{s.ChartType}:{s.Points.Count}"))
                    legend = c.Legends(0).Enabled
                    ' 6月（大阪） is the middle one of three columns at 6月, 25 high: halfway up it.
                    onColumn = New Point(CInt(area.AxisX.ValueToPixelPosition(6)), CInt(area.AxisY.ValueToPixelPosition(12.5)))
                    colour = c.Series("大阪").Color
                End Sub)
        Dim columnColour = Picture().GetPixel(onColumn.X, onColumn.Y)
        Dim click = Sub(p As Point) GetType(Control).GetMethod("OnMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).
            Invoke(Forms.frm_Main.Chart1, {New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)})
        Dim shown = App.Run(Sub() click(onColumn))
        Dim offColumn = App.Run(Sub() click(New Point(onColumn.X, onColumn.Y - 200))) ' above every column at 6月
        Assert.Empty(errors)
        Assert.Equal("True|チャートのタイトル|Ｘ軸のタイトル|Ｙ軸のタイトル", titles)
        Assert.Equal("東京:Column:8,大阪:Column:8,名古屋:Column:8", points)
        Assert.True(legend)
        Assert.Equal(colour.ToArgb(), columnColour.ToArgb())
        Assert.Equal({": 6月（大阪） : 25"}, shown)
        Assert.Empty(offColumn)
    End Sub

    <Fact>
    Public Sub Copy_puts_the_chart_picture_on_the_clipboard()
        MakeChart()
        Dim shown = App.Run(Sub() Forms.frm_Main.btn_CopyChart.PerformClick())
        ' Mono's clipboard keeps the picture for other programs in its X11 driver, where it reads back
        ' (Clipboard.GetImage gives no picture the program itself put there).
        Dim x11 = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11")
        Dim kept = x11.GetField("Clipboard", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim copied = CType(kept.GetType().GetField("image_source", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(kept), Bitmap)
        Dim screen = Picture()
        Assert.Contains("情報: クリップボードにコピーしました。" & vbCr & "任意のアプリケーションに貼り付けできます。", shown)
        Assert.Equal(screen.Size, copied.Size)
        Assert.InRange(Difference(AddressOf copied.GetPixel, AddressOf screen.GetPixel, screen.Width, screen.Height), 0, 1)
    End Sub

    <Fact>
    Public Sub Save_writes_each_format_of_its_filter_and_png_and_jpeg_show_the_same_chart()
        MakeChart()
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "canchart_save_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim types As New List(Of String)
        For k = 0 To 5 ' PNG, GIF, JPEG, TIFF, Bitmap, EMF: the file name typed without extension
            Dim kk = k
            ClickWithDialog(Function() Forms.frm_Main.btn_SaveChart,
                            Sub(f)
                                Dim boxes = f.Controls.OfType(Of ComboBox)().Where(Function(b) b.GetType() Is GetType(ComboBox))
                                types.Add(boxes.First(Function(b) b.DropDownStyle = ComboBoxStyle.DropDownList).Text)
                                boxes.First(Function(b) b.DropDownStyle = ComboBoxStyle.DropDownList).SelectedIndex = kk
                                boxes.First(Function(b) b.DropDownStyle <> ComboBoxStyle.DropDownList).Text = IO.Path.Combine(dir, "chart")
                            End Sub)
        Next
        Dim files = IO.Directory.GetFiles(dir).Select(Function(p) IO.Path.GetFileName(p)).OrderBy(Function(n) n).ToArray()
        Dim images = files.Select(Function(n) Image.FromFile(IO.Path.Combine(dir, n))).ToArray()
        Dim png = CType(images(4), Bitmap), jpeg = CType(images(3), Bitmap)
        Dim screen = Picture()
        Assert.Equal(Enumerable.Repeat("GIF (*.gif)", 6), types) ' the dialog opens on its second filter
        Assert.Equal({"chart.bmp", "chart.emf", "chart.gif", "chart.jpg", "chart.png", "chart.tif"}, files)
        Assert.Equal({ImageFormat.Bmp, ImageFormat.Emf, ImageFormat.Gif, ImageFormat.Jpeg, ImageFormat.Png, ImageFormat.Tiff}, images.Select(Function(i) i.RawFormat))
        Assert.All(images, Sub(i) Assert.Equal(screen.Size, i.Size))
        Assert.InRange(Difference(AddressOf png.GetPixel, AddressOf screen.GetPixel, png.Width, png.Height), 0, 1)
        Assert.InRange(Difference(AddressOf png.GetPixel, AddressOf jpeg.GetPixel, png.Width, png.Height), 0, 4)
        IO.Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub Print_writes_a_pdf_of_the_chart_on_the_default_printer()
        MakeChart()
        ' cups-pdf writes to ~/PDF of the printing user as /etc/passwd gives it (not $HOME).
        Dim home = IO.File.ReadAllLines("/etc/passwd").Select(Function(l) l.Split(":"c)).First(Function(f) f(0) = Environment.UserName)(5)
        Dim outDir = IO.Directory.CreateDirectory(IO.Path.Combine(home, "PDF")).FullName, start = Date.Now.AddSeconds(-1)
        Dim printer = ""
        ClickWithDialog(Function() Forms.frm_Main.btn_PrintChart, Sub(f) printer = f.Controls.OfType(Of GroupBox)().SelectMany(Function(g) g.Controls.OfType(Of ComboBox)()).First().Text)
        ' The newest PDF written since, once complete, waiting at most a minute.
        Dim content As String = Nothing
        For i = 1 To 60
            Dim pdf = New IO.DirectoryInfo(outDir).GetFiles("*.pdf").Where(Function(f) f.LastWriteTime >= start).OrderBy(Function(f) f.LastWriteTime).LastOrDefault()
            content = If(pdf Is Nothing, "", System.Text.Encoding.ASCII.GetString(IO.File.ReadAllBytes(pdf.FullName)))
            If content.TrimEnd().EndsWith("%%EOF") Then Exit For
            Threading.Thread.Sleep(1000)
        Next
        Assert.Equal("PDF", printer)
        Assert.StartsWith("%PDF", content)
        Assert.EndsWith("%%EOF", content.TrimEnd())
        Assert.Contains("/Image", content)
    End Sub
End Class
