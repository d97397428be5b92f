Imports System.Reflection
Imports System.Windows.Forms.DataVisualization.Charting

' Chart settings, second part: each series, the Y axis, zoom, keeping the settings, and the
' professional-only point drag and moving average; on a chart of 3 series × 8 rows made by チャート作成.
<Collection("App")>
Public Class SettingsSeriesAxisTests
    ''' <summary>
    ''' Every refused professional-only step shows this same text; the standard-edition test expects
    ''' it eight times in a row.
    ''' </summary>
    Private Const ProOnly As String = "情報: この機能は「プロフェッショナル版」専用です。" & vbCr & "「スタンダード版」ではご利用頂けません。"

    ''' <summary>
    ''' Read anew on each use, so after the settings window is closed and shown again it yields the
    ''' new window.
    ''' </summary>
    Private Shared ReadOnly Property F As CanChart.frm_Chart_Settings
        Get
            Return Forms.frm_Chart_Settings
        End Get
    End Property
    Private Shared ReadOnly Property Chart As Chart
        Get
            Return Forms.frm_Main.Chart1
        End Get
    End Property

    ''' <summary>
    ''' Tab 0 is selected before pasting and creating, so the table goes to the data sheet. 東京 runs
    ''' 5, 8, 12, 18, 22, 25, 30, 31. Across all three series the values range from 5 to 31, which
    ''' is the Y zoom range the zoom test expects.
    ''' </summary>
    Private Shared Sub MakeChart()
        App.Run(Sub() Forms.frm_Main.Tab_Main.SelectedIndex = 0)
        App.PasteTable("月,東京,大阪,名古屋", "1月,5,12,7", "2月,8,10,9", "3月,12,15,11", "4月,18,17,14",
                       "5月,22,20,19", "6月,25,24,23", "7月,30,28,27", "8月,31,30,29")
        App.Run(Sub() Forms.frm_Main.btn_Create_Chart.PerformClick())
    End Sub

    ' Runs the step as the professional edition (set by this call only); then puts back the edition,
    ' the kept settings and the main tab.
    Private Shared Function Pro(stepOnUI As Action) As List(Of String)
        ' The Finally part runs even when the step throws. A failed test therefore never leaves
        ' the professional flag set for the next test in the serial App collection.
        Try
            Return App.Run(Sub()
                               Forms.frm_Main.is_License_Professional = True
                               stepOnUI()
                           End Sub)
        Finally
            App.Run(Sub()
                        Forms.frm_Main.is_License_Professional = False
                        ' Clearing this object drops the settings kept from earlier steps, so each
                        ' test starts from the settings a fresh chart gets.
                        Forms.cls_Variables = Nothing
                        Forms.frm_Main.Tab_Main.SelectedIndex = 0
                    End Sub)
        End Try
    End Function

    ' Raises a control's event as Windows Forms does (OnPreviewKeyDown, OnScroll, OnMouseDown ...).
    Private Shared Sub Raise(c As Control, onEvent As String, e As EventArgs)
        ' The protected On... method is looked up on the control's runtime type and invoked. This
        ' reaches handlers that PerformClick or a real key press would need focus or a visible
        ' control for.
        c.GetType().GetMethod(onEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {e})
    End Sub

    Private Shared Sub Enter(box As TextBox)
        ' The settings form checks a typed value when Enter arrives through PreviewKeyDown, so
        ' this is how a value is committed.
        Raise(box, "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Enter))
    End Sub

    ' Answers the next colour or font dialog: runs choose while it is up, then presses its OK.
    Private Shared Sub Answer(choose As Action)
        ' The dialog's ShowDialog blocks the button's PerformClick until it closes. Answer must
        ' therefore be called before the button is pressed, and the timer's Tick then runs inside
        ' the dialog's own message loop.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' Until a modal, visible form is up, each tick returns without
                               ' doing anything and the timer keeps polling.
                               Dim dlg = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Modal AndAlso x.Visible)
                               If dlg Is Nothing Then Return
                               ' The timer is disposed on the first hit, so one call answers
                               ' exactly one dialog.
                               t.Dispose()
                               choose()
                               Dim all As Func(Of Control, IEnumerable(Of Control)) = Nothing
                               ' The name is declared as Nothing first so the lambda can call
                               ' itself. It yields every control depth-first, because the OK
                               ' button may sit inside nested containers.
                               all = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(x) (New Control() {x}).Concat(all(x)))
                               ' First throws if no button with the text OK is found, which makes
                               ' the test fail instead of hanging.
                               all(dlg).OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                           End Sub
        t.Start()
    End Sub

    ' Presses the mouse on a point, moves it to the height of toValue and lets go.
    Private Shared Sub Drag(seriesName As String, index As Integer, toValue As Double)
        ' Refresh lays the chart out now, because HitTest and ValueToPixelPosition use the last
        ' drawn layout.
        Chart.Refresh()
        ' Every second pixel is probed, which quarters the work. The first pixel that hits the
        ' wanted point of the named series is used, and First throws if none is found.
        Dim at = (From x In Enumerable.Range(0, Chart.Width \ 2) From y In Enumerable.Range(0, Chart.Height \ 2)
                  Let h = Chart.HitTest(2 * x, 2 * y)
                  Where h.ChartElementType = ChartElementType.DataPoint AndAlso h.Series.Name = seriesName AndAlso h.PointIndex = index
                  Select New Point(2 * x, 2 * y)).First()
        ' The target value is turned into a pixel row on the first area's Y axis. The X position
        ' stays the same, so the drag is purely vertical.
        Dim toY = CInt(Chart.ChartAreas(0).AxisY.ValueToPixelPosition(toValue))
        Raise(Chart, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, at.X, at.Y, 0))
        Raise(Chart, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, at.X, toY, 0))
        Raise(Chart, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, at.X, toY, 0))
    End Sub

    <Fact>
    Public Sub Each_series_settings_change_the_chosen_series_and_refuse_a_contradicting_type()
        MakeChart()
        Dim s As Series = Nothing, first As Series = Nothing
        Dim shown = Pro(Sub()
            ' Tab 2 holds the per-series controls, and series index 1 is 大阪, so the asserts below
            ' check Series(1).
            F.Tab_Settings.SelectedIndex = 2
            F.cmb_Each_SeriesName.SelectedIndex = 1
            ' Three types are chosen in turn. The line type is accepted, the horizontal bar is
            ' refused with the error below, and the pie is refused with the information message.
            ' This leaves Line in place.
            F.cmb_Each_ChartType.SelectedIndex = 3 ' 折れ線
            F.cmb_Each_ChartType.SelectedIndex = 1 ' 横棒: the basic 縦棒 is vertical
            F.cmb_Each_ChartType.SelectedIndex = 7 ' 円
            F.cmb_Each_BorderWidth.SelectedIndex = 2
            F.cmb_Each_BorderStyle.SelectedIndex = 2
            F.cmb_Each_MarkerStyle.SelectedIndex = 3
            F.cmb_Each_MarkerSize.SelectedIndex = 5
            ' Each Answer is armed on the same line just before its button is pressed, so the
            ' right dialog receives the colour.
            Answer(Sub() F.ColorDialog1.Color = Color.Red) : F.btn_Each_BorderColor.PerformClick()
            Answer(Sub() F.ColorDialog1.Color = Color.Navy) : F.btn_Each_InnerColor.PerformClick()
            Answer(Sub() F.ColorDialog1.Color = Color.Orange) : F.btn_Each_MarkerColor.PerformClick()
            Answer(Sub() F.ColorDialog1.Color = Color.Black) : F.btn_Each_MarkerBorderColor.PerformClick()
            Answer(Sub()
                       F.FontDialog1.Font = New Font(FontFamily.GenericSansSerif, 14)
                       F.FontDialog1.Color = Color.Green
                   End Sub)
            F.btn_Each_DataLabelFont.PerformClick()
            F.TrackBar_InnerColor.Value = 50
            ' Setting Value does not raise Scroll, so the event is raised by hand. The asserted
            ' result is an alpha of 128 over Navy.
            Raise(F.TrackBar_InnerColor, "OnScroll", EventArgs.Empty)
            F.rbt_Each_Series_Hidden.Checked = True
            ' The series are captured inside the step, on the UI thread. They are compared only
            ' after Pro has reset the edition.
            s = Chart.Series(1) : first = Chart.Series(0)
        End Sub)
        Assert.Equal({"エラー: ［基本］で選択されているチャートの種類と矛盾するため、" & vbCr & "個別指定で選択されたチャートの種類は使えません。",
                      "情報: 指定された種類は「個別」では使用できません。"}, shown)
        Assert.Equal(SeriesChartType.Line, s.ChartType)
        Assert.Equal(3, s.BorderWidth)
        Assert.Equal(ChartDashStyle.Dash, s.BorderDashStyle)
        Assert.Equal(Color.Red.ToArgb(), s.BorderColor.ToArgb())
        Assert.Equal(Color.FromArgb(128, Color.Navy).ToArgb(), s.Color.ToArgb()) ' the chosen colour, half transparent
        Assert.Equal(MarkerStyle.Diamond, s.MarkerStyle)
        Assert.Equal(10, s.MarkerSize)
        Assert.Equal(Color.Orange.ToArgb(), s.MarkerColor.ToArgb())
        Assert.Equal(Color.Black.ToArgb(), s.MarkerBorderColor.ToArgb())
        Assert.Equal(14, s.Font.Size)
        Assert.Equal(Color.Green.ToArgb(), s.LabelForeColor.ToArgb())
        Assert.False(s.Enabled)
        ' Series(0) keeps the base column type, width 1, and stays shown, which proves that only
        ' the chosen series changed.
        Assert.Equal({SeriesChartType.Column, 1, True}, {first.ChartType, first.BorderWidth, first.Enabled})
    End Sub

    <Fact>
    Public Sub Axis_range_interval_and_logarithm_apply_and_check_their_input_and_a_Y_axis_is_added()
        MakeChart()
        Dim y As Axis = Nothing, baseFirst As Double, logAfterZero As Boolean, areas As String() = Nothing, s3 As Series = Nothing, copy As Series = Nothing
        Dim s3Area = "", afterDelete = "", fallback = ""
        Dim shown = Pro(Sub()
            F.Tab_Settings.SelectedIndex = 3
            F.rbt_Axis_Min_Manual.Checked = True
            F.rbt_Axis_Max_Manual.Checked = True
            ' Each value is committed with Enter. Min 50 against max 40 yields the first error,
            ' and the later dash and empty inputs yield the missing-or-invalid messages. All
            ' messages are expected in the order the steps run.
            F.txt_Axis_Min_Value.Text = "10" : Enter(F.txt_Axis_Min_Value)
            F.txt_Axis_Max_Value.Text = "40" : Enter(F.txt_Axis_Max_Value)
            F.txt_Axis_Min_Value.Text = "50" : Enter(F.txt_Axis_Min_Value)
            F.txt_Axis_Max_Value.Text = "-" : Enter(F.txt_Axis_Min_Value) : Enter(F.txt_Axis_Max_Value)
            F.txt_Axis_Max_Value.Text = "40" : F.txt_Axis_Min_Value.Text = "-" : Enter(F.txt_Axis_Min_Value)
            F.txt_Axis_Min_Value.Text = "1-2" ' the key filter lets a minus sign in anywhere
            ' With zero as the minimum, turning on the logarithmic axis is refused with the
            ' information message, and IsLogarithmic stays False.
            F.txt_Axis_Max_Value.Text = "40" : F.txt_Axis_Min_Value.Text = "0"
            F.chk_Axis_Logarithmic.Checked = True
            logAfterZero = Chart.ChartAreas(0).AxisY.IsLogarithmic
            F.txt_Axis_Min_Value.Text = "10"
            F.rbt_Axis_Interval_Manual.Checked = True
            F.txt_Axis_Interval_Value.Text = "5"
            F.chk_Axis_Logarithmic.Checked = True
            ' The base read right after the log axis is switched on is 2. Choosing index 0 then
            ' makes it 10.
            baseFirst = Chart.ChartAreas(0).AxisY.LogarithmBase
            F.cmb_Axis_Logarithmic_Base.SelectedIndex = 0
            ' Both of these inputs are refused: an empty maximum and a lone dash as minimum. The
            ' axis therefore keeps 10 to 40, as asserted below.
            F.txt_Axis_Max_Value.Text = "" : F.txt_Axis_Min_Value.Text = "20" ' the other box is empty while the log axis is on
            F.txt_Axis_Min_Value.Text = "-" : F.txt_Axis_Max_Value.Text = "40"
            y = Chart.ChartAreas(0).AxisY
            ' Adding a Y axis with no series chosen gives the message that starts with a colon.
            F.cmb_Axis_Y_SeriesName.SelectedIndex = -1 : F.btn_Axis_Add_Y.PerformClick()
            ' The second click adds nothing. The three area names asserted below come from the
            ' first click alone.
            F.cmb_Axis_Y_SeriesName.SelectedIndex = 2 : F.btn_Axis_Add_Y.PerformClick() : F.btn_Axis_Add_Y.PerformClick()
            areas = Chart.ChartAreas.Select(Function(a) a.Name).ToArray()
            s3 = Chart.Series("名古屋") : copy = Chart.Series("名古屋_Copy") : s3Area = s3.ChartArea
            F.btn_Axis_Delete_Y.PerformClick()
            ' After the delete, only ChartArea1 is left, the copy series is gone, and 名古屋 is back
            ' in ChartArea1.
            afterDelete = String.Join(" ", Chart.ChartAreas.Count, Chart.Series.Count, s3.ChartArea)
            F.btn_Axis_Add_Y.PerformClick()
            ' The final count of 3 shows that the delete allows the axis to be added again.
            afterDelete &= " " & Chart.ChartAreas.Count
        End Sub)
        Assert.Equal({"エラー: 最小値が最大値より大きくなりました。" & vbCr & "訂正して下さい。",
                      "エラー: 最大値が未入力です。",
                      "エラー: 最大値が未入力、または不正です。" & vbCr & "訂正して下さい。",
                      "エラー: 最大値が未入力、または不正です。" & vbCr & "訂正して下さい。",
                      "エラー: 最小値が未入力です。", "エラー: 最小値が未入力、または不正です。" & vbCr & "訂正して下さい。",
                      "エラー: 最小値が未入力、または不正です。" & vbCr & "訂正して下さい。",
                      "情報: 対数で表示する場合、Ｙ軸のオプション（最小値）にゼロまたは負の値は使えません。" & vbCr & "訂正して下さい。",
                      "エラー: 最大値が未入力です。", "エラー: 最小値が未入力です。",
                      ": 対象にする系列を選択してください。"}, shown)
        Assert.False(logAfterZero)
        Assert.Equal({10.0, 40, 5, 2, 10}, {y.Minimum, y.Maximum, y.Interval, baseFirst, y.LogarithmBase})
        Assert.True(y.IsLogarithmic)
        ' 名古屋 is drawn in an area of its own, over the first, beside a transparent copy that shows its Y axis.
        Assert.Equal({"ChartArea1", "ChartArea_名古屋", "AxisY_ChartArea_名古屋"}, areas)
        Assert.Equal({"ChartArea_名古屋", "AxisY_ChartArea_名古屋"}, {s3Area, copy.ChartArea})
        ' The copy holds all eight points of 名古屋 but is transparent, so only its Y axis is seen.
        Assert.Equal(8, copy.Points.Count)
        Assert.Equal(Color.Transparent, copy.Color)
        Assert.Equal(AxisType.Primary, s3.YAxisType)
        Assert.Equal("1 3 ChartArea1 3", afterDelete) ' deleted, then added again
        ' Toggling 自動 with the log axis on and a zero in the data falls back to 1 to 2, as the message says.
        App.PasteTable("月,東京", "1月,0", "2月,8") : App.Run(Sub() Forms.frm_Main.btn_Create_Chart.PerformClick())
        Pro(Sub()
                F.Tab_Settings.SelectedIndex = 3
                F.rbt_Axis_Min_Manual.Checked = True : F.txt_Axis_Min_Value.Text = "1"
                F.chk_Axis_Logarithmic.Checked = True
                F.rbt_Axis_Min_Auto.Checked = True
                fallback = String.Join(" ", Chart.ChartAreas(0).AxisY.Minimum, Chart.ChartAreas(0).AxisY.Maximum, Chart.ChartAreas(0).AxisY.IsLogarithmic)
            End Sub)
        Assert.Equal("1 2 False", fallback)
    End Sub

    <Fact>
    Public Sub Zoom_follows_the_chosen_axis_and_range_and_sets_the_scroll_bar_size()
        MakeChart()
        Dim yRange = "", xRange = "", boxes = "", cursors = "", off = ""
        Dim shown = Pro(Sub()
            F.Tab_Settings.SelectedIndex = 3
            F.rbt_Zoom_Yes.Checked = True ' on the Y axis, over the table's range
            Chart.Refresh()
            ' Turning zoom on sets the Y axis to the table's smallest and largest values, 5 and
            ' 31.
            yRange = Chart.ChartAreas(0).AxisY.Minimum & ".." & Chart.ChartAreas(0).AxisY.Maximum
            F.rbt_Zoom_Axis_X.Checked = True ' from 1 to the number of points
            Chart.Refresh()
            ' With 8 points, the boxes show 1 and 8, and the axis spans 0.5 to 8.5.
            boxes = F.txt_Zoom_From.Text & ".." & F.txt_Zoom_To.Text & " " & Chart.ChartAreas(0).AxisX.Minimum & ".." & Chart.ChartAreas(0).AxisX.Maximum
            ' From 8 equals To 8, which gives the 'start not below end' error. The next line gives
            ' the matching 'end not above start' error. An empty To and a lone dash in From then
            ' give the two 'not entered' errors.
            F.txt_Zoom_From.Text = "8" : Enter(F.txt_Zoom_From)
            F.txt_Zoom_From.Text = "3" : F.txt_Zoom_To.Text = "2" : Enter(F.txt_Zoom_To)
            F.txt_Zoom_To.Text = "" : Enter(F.txt_Zoom_From)
            F.txt_Zoom_To.Text = "4" : Enter(F.txt_Zoom_To)
            F.txt_Zoom_From.Text = "-" : Enter(F.txt_Zoom_To) ' a lone minus sign is no value either
            F.txt_Zoom_From.Text = "2" : Enter(F.txt_Zoom_From)
            Chart.Refresh()
            ' From 2 to 4 with half a point on each side gives 1.5 to 4.5.
            xRange = Chart.ChartAreas(0).AxisX.Minimum & ".." & Chart.ChartAreas(0).AxisX.Maximum
            F.cmb_ScrollBar_Size.SelectedIndex = 9
            ' Zoom on the X axis turns on only the X cursor, and the chosen size index 9 gives a
            ' scroll bar size of 24.
            cursors = Chart.ChartAreas(0).CursorX.IsUserEnabled & " " & Chart.ChartAreas(0).CursorY.IsUserEnabled & " " & Chart.ChartAreas(0).AxisX.ScrollBar.Size
            F.rbt_Zoom_No.Checked = True
            Chart.Refresh()
            ' Zoom off makes the X axis not zoomable and brings back the full 8.5 maximum.
            off = Chart.ChartAreas(0).AxisX.ScaleView.Zoomable & " " & Chart.ChartAreas(0).AxisX.Maximum
        End Sub)
        Assert.Equal({"エラー: 開始値が終了値よりも大きいか等しくなっています。" & vbCr & "訂正して下さい。",
                      "エラー: 終了値が開始値よりも小さいか等しくなっています。" & vbCr & "訂正して下さい。",
                      "エラー: 終了値が未入力です。" & vbCr & "入力して下さい。", "エラー: 開始値が未入力です。" & vbCr & "入力して下さい。"}, shown)
        Assert.Equal("5..31", yRange)
        Assert.Equal("1..8 0.5..8.5", boxes) ' points 1 to 8, with half a point's margin
        Assert.Equal("1.5..4.5", xRange)
        Assert.Equal("True False 24", cursors)
        Assert.Equal("False 8.5", off)
    End Sub

    <Fact>
    Public Sub Closing_and_reopening_the_settings_window_shows_the_settings_kept()
        MakeChart()
        Dim buttonAfterClose As Boolean, sameWindow As Boolean, kept = ""
        Pro(Sub()
                F.Tab_Settings.SelectedIndex = 2
                F.cmb_Each_SeriesName.SelectedIndex = 1
                F.cmb_Each_ChartType.SelectedIndex = 3
                F.cmb_Each_BorderWidth.SelectedIndex = 2
                F.cmb_Each_BorderStyle.SelectedIndex = 2
                F.cmb_Each_MarkerStyle.SelectedIndex = 3
                F.cmb_Each_MarkerSize.SelectedIndex = 5
                F.rbt_Each_Series_Hidden.Checked = True
                F.rbt_Axis_Min_Manual.Checked = True
                F.txt_Axis_Min_Value.Text = "10"
                F.rbt_Axis_Interval_Manual.Checked = True
                F.txt_Axis_Interval_Value.Text = "5"
                F.chk_Axis_Logarithmic.Checked = True
                F.cmb_Axis_Logarithmic_Base.SelectedIndex = 0
                F.rbt_Zoom_Yes.Checked = True
                F.rbt_Zoom_Axis_X.Checked = True
                F.cmb_ScrollBar_Size.SelectedIndex = 9
                ' The settings on every tab are changed, so the reopened window can be checked for
                ' each group it keeps.
                F.chk_Change_PointValue_Yes.Checked = True
                F.cmb_MovingAverage_Period.SelectedIndex = 4
                F.cmb_Regressive_Type.SelectedIndex = 2
                F.cmb_Regressive_Period.SelectedIndex = 6
                Dim closed = F
                ' The instance is held before Close so it can be compared with the window the
                ' button opens next.
                closed.Close()
                buttonAfterClose = Forms.frm_Main.btn_Show_ChartSettings.Enabled
                Forms.frm_Main.btn_Show_ChartSettings.PerformClick()
                sameWindow = F Is closed
                With F
                    kept = String.Join(" ", .Visible, .cmb_Each_ChartType.SelectedIndex, .cmb_Each_BorderWidth.SelectedIndex, .cmb_Each_BorderStyle.SelectedIndex,
                                       .cmb_Each_MarkerStyle.SelectedIndex, .cmb_Each_MarkerSize.SelectedIndex, .rbt_Each_Series_Hidden.Checked,
                                       .rbt_Axis_Min_Manual.Checked, .txt_Axis_Min_Value.Text, .rbt_Axis_Interval_Manual.Checked, .txt_Axis_Interval_Value.Text,
                                       .chk_Axis_Logarithmic.Checked, .cmb_Axis_Logarithmic_Base.Text,
                                       .txt_Axis_Min_Value.Enabled, .txt_Axis_Max_Value.Enabled, .txt_Axis_Interval_Value.Enabled, .cmb_Axis_Logarithmic_Base.Enabled, .rbt_Zoom_Yes.Checked, .rbt_Zoom_Axis_X.Checked,
                                       .cmb_ScrollBar_Size.Text, .chk_Change_PointValue_Yes.Checked, .cmb_MovingAverage_Period.Text, .cmb_Regressive_Type.Text, .cmb_Regressive_Period.Text)
                End With
            End Sub)
        Assert.True(buttonAfterClose)
        Assert.False(sameWindow)
        ' Among the enabled flags, only the maximum box is off, because only the minimum was set
        ' to manual.
        Assert.Equal("True 3 2 2 3 5 True True 10 True 5 True 10 True False True True True True 24 True 5 対数 7", kept)
    End Sub

    <Fact>
    Public Sub Moving_average_and_point_drag_work_behind_the_licence_check()
        MakeChart()
        Dim average = "", dragged As Double, labelAfter As Boolean
        Dim shown = Pro(Sub()
            F.rbt_MovingAverage.Checked = True ' as its tab (removed at start) sets it
            F.chk_MovingAverage_Simple.Checked = True
            F.cmb_MovingAverage_Period.SelectedIndex = 2 ' 3
            ' The button sits on a tab that is not shown, so its OnClick is raised directly. The
            ' averages go to Series2.
            Raise(F.btn_Chart_Prediction, "OnClick", EventArgs.Empty)
            ' Points with no average are shown as a dash. With a period of 3, the first two months
            ' have none.
            average = String.Join(" ", Chart.Series("Series2").Points.Select(Function(p) If(p.IsEmpty, "-", p.YValues(0).ToString("0.00"))))
            F.chk_Change_PointValue_Yes.Checked = True
            ' Point 3 of 東京 is April, at 18. It is dragged to the pixel row for 35.
            Drag("東京", 3, 35)
            dragged = Chart.Series("東京").Points(3).YValues(0)
            labelAfter = Chart.Series("東京").Points(3).IsValueShownAsLabel
            ' Drill-down is still in development, so its message is the only one this test
            ' expects.
            F.rbt_DrillDown_Yes.Checked = True
        End Sub)
        ' For example, (5+8+12)/3 = 8.33 and (25+30+31)/3 = 28.67.
        Assert.Equal("- - 8.33 12.67 17.33 21.67 25.67 28.67", average) ' 東京 over 3 months
        ' The drop lands on a whole pixel row, so the value is checked within a range of one
        ' either side.
        Assert.InRange(dragged, 34.0, 36.0)
        Assert.False(labelAfter)
        Assert.Equal({"情報: 開発中です。今は機能しません。" & vbCr & "しばらくお待ち下さい。"}, shown)
    End Sub

    <Fact>
    Public Sub Standard_edition_gets_the_professional_message_and_the_chart_stays()
        MakeChart()
        Dim state = ""
        ' Plain App.Run leaves the standard edition in force, so every professional-only step
        ' below is refused.
        Dim shown = App.Run(Sub()
            F.Tab_Settings.SelectedIndex = 2
            F.cmb_Each_SeriesName.SelectedIndex = 1
            F.cmb_Each_ChartType.SelectedIndex = 3
            F.cmb_Each_MarkerSize.SelectedIndex = 5
            F.Tab_Settings.SelectedIndex = 3
            F.rbt_Axis_Min_Manual.Checked = True
            F.chk_Axis_Logarithmic.Checked = True
            F.rbt_Zoom_Yes.Checked = True
            F.chk_Change_PointValue_Yes.Checked = True
            F.rbt_DrillDown_Yes.Checked = True
            ' In the standard edition the drag must not move the point. April of 東京 stays at 18.
            Drag("東京", 3, 35)
            Dim a = Chart.ChartAreas(0), s = Chart.Series(1)
            state = String.Join(" ", s.ChartType, s.MarkerSize, a.AxisY.IsLogarithmic, a.CursorY.IsUserEnabled, Chart.Series(0).Points(3).YValues(0))
        End Sub)
        Assert.Equal(Enumerable.Repeat(ProOnly, 8), shown)
        ' Series(1) keeps the column type and marker size 5. The axis stays linear, the Y cursor
        ' stays off, and the dragged point stays unmoved.
        Assert.Equal("Column 5 False False 18", state)
    End Sub
End Class
