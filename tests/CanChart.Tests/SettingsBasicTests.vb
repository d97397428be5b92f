Imports CanChart
Imports System.Windows.Forms.DataVisualization.Charting

' Chart settings, first part, through the settings window's own handlers on a chart made by
' チャート作成 from 3 series × 8 rows.
<Collection("App")>
Public Class SettingsBasicTests
    ''' <summary>
    ''' Shown once for each professional-only action tried under the Standard licence; one test
    ''' counts seven of them.
    ''' </summary>
    Private Const ProOnly As String = "情報: この機能は「プロフェッショナル版」専用です。" & vbCr & "「スタンダード版」ではご利用頂けません。"
    Private Const NoAnnotation As String = "エラー: 注釈が選択されていません。"

    ''' <summary>
    ''' S and C look the forms up again on every use, so after Reopen they reach whichever settings
    ''' window Forms holds at that moment.
    ''' </summary>
    Private Shared ReadOnly Property S As frm_Chart_Settings
        Get
            Return Forms.frm_Chart_Settings
        End Get
    End Property
    Private Shared ReadOnly Property C As Chart
        Get
            Return Forms.frm_Main.Chart1
        End Get
    End Property

    ' Reads a value on the program's UI thread.
    Private Shared Function UI(Of T)(read As Func(Of T)) As T
        ' value is set inside the delegate passed to App.Run. Returning it relies on App.Run
        ' finishing the delegate before it returns.
        Dim value As T
        App.Run(Sub() value = read())
        Return value
    End Function

    ' Back to the data tab, paste the table and press チャート作成.
    Private Shared Sub NewChart()
        ' The test first goes back to the data tab, then pastes the table and creates the chart.
        App.Run(Sub() Forms.frm_Main.Tab_Main.SelectedIndex = 0)
        ' Eight months in three series, so the chart has 3 series of 8 points each.
        App.PasteTable("月,東京,大阪,名古屋", "1月,5,7,3", "2月,6,8,4", "3月,9,6,5", "4月,12,10,8",
                       "5月,15,13,11", "6月,20,18,16", "7月,25,22,21", "8月,27,25,24")
        App.Run(Sub() Forms.frm_Main.btn_Create_Chart.PerformClick())
    End Sub

    ' Closes the settings window and opens it again with チャート設定 表示.
    Private Shared Sub Reopen()
        App.Run(Sub()
                    ' The old window is closed first. S then refers to the window that the button
                    ' opens.
                    S.Close()
                    Forms.frm_Main.btn_Show_ChartSettings.PerformClick()
                End Sub)
    End Sub

    ' Clicks a button that opens a colour, font or file dialog, and accepts the dialog as it
    ' comes up (the colour, font or file name the test put in it). It waits a few ticks first:
    ' Mono's file dialog deadlocks when closed while it still makes its thumbnails.
    Private Shared Function WithDialog(click As Action) As List(Of String)
        Return App.Run(Sub()
                           ' ticks counts how many ticks have passed with a dialog visible. Five
                           ' ticks at 50 ms give it about a quarter of a second before it is
                           ' accepted.
                           Dim t As New Timer With {.Interval = 50}, ticks = 0
                           AddHandler t.Tick, Sub()
                                                  ' Only a visible DialogForm counts, so a dialog that
                                                  ' has already closed is not picked up again.
                                                  Dim d = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "DialogForm")
                                                  If d Is Nothing Then Return
                                                  ticks += 1
                                                  If ticks < 5 Then Return
                                                  t.Stop()
                                                  ' Only the file dialog has an "Open" button. Colour
                                                  ' and font dialogs get DialogResult OK, which closes
                                                  ' them as accepted, so the caller uses the colour or
                                                  ' font that the test set before clicking.
                                                  Dim open = d.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Open")
                                                  If open IsNot Nothing Then open.PerformClick() Else d.DialogResult = DialogResult.OK
                                              End Sub
                           t.Start()
                           click()
                           t.Dispose()
                       End Sub)
    End Function

    Private Shared Function Series(read As Func(Of Series, Object)) As String
        ' One value per series in series order, joined with commas, e.g. "Line,Line,Line".
        Return UI(Function() String.Join(",", C.Series.Select(Function(x) read(x))))
    End Function

    <Fact>
    Public Sub Basic_tab_controls_change_the_chart()
        NewChart()
        App.Run(Sub()
                    S.Tab_Settings.SelectedIndex = 0
                    S.cmb_ChartType.SelectedIndex = 3 ' 折れ線
                    S.cmb_Drawing_Style.SelectedIndex = 2
                    S.chk_DataLabel_Display.Checked = True
                    S.chk_Marker_Display.Checked = True
                    S.chk_EmptyPoint_Display.Checked = True
                    S.txt_ChartTitle.Text = "月別気温"
                    S.rbt_ChartTitlePositionTop.Checked = True
                    S.txt_AxisXTitle.Text = "月"
                    S.txt_AxisYTitle.Text = "気温"
                    S.rbt_AxisY_Pos_Right.Checked = True
                    S.rbt_LegendStyleRow.Checked = True
                    S.rbt_LegendPositionTop.Checked = True
                    S.rbt_LegendPositionLeft.Checked = True
                End Sub)
        ' The chart-type combo changes every series, and the per-series combo follows it to the
        ' same index 3.
        Assert.Equal("Line,Line,Line", Series(Function(x) x.ChartType))
        Assert.Equal(3, UI(Function() S.cmb_Each_ChartType.SelectedIndex))
        ' Index 2 of the drawing style is written as the series' custom attribute DrawingStyle,
        ' read back as Cylinder.
        Assert.Equal("Cylinder,Cylinder,Cylinder", Series(Function(x) x("DrawingStyle")))
        Assert.Equal("True#,##0,True#,##0,True#,##0", Series(Function(x) x.IsValueShownAsLabel & x.LabelFormat))
        ' Each series gets its own marker shape, Circle, Cross and Diamond, all at size 10.
        Assert.Equal("Circle10,Cross10,Diamond10", Series(Function(x) x.MarkerStyle.ToString() & x.MarkerSize))
        Assert.Equal("Gray,Gray,Gray", Series(Function(x) x.EmptyPointStyle.Color.Name))
        Assert.Equal("月別気温 0", UI(Function() C.Titles(0).Text & " " & C.Titles(0).DockingOffset))
        ' The asserts expect the right-hand Y axis option to give AxisX.IsReversed True and a
        ' chart-area X position of 5.
        Assert.Equal("月 気温 True 5", UI(Function() C.ChartAreas(0).AxisX.Title & " " & C.ChartAreas(0).AxisY.Title & " " &
                                                      C.ChartAreas(0).AxisX.IsReversed & " " & C.ChartAreas(0).Position.X))
        ' Top is checked before Left, and the result is docking Top with Near alignment.
        Assert.Equal("Row Top Near", UI(Function() C.Legends(0).LegendStyle.ToString() & " " & C.Legends(0).Docking.ToString() & " " & C.Legends(0).Alignment.ToString()))

        ' Hiding the legend and the title, then showing the title again.
        Assert.Equal("False 0 1", UI(Function()
                                         S.chk_Legend_Display.Checked = False
                                         S.chk_ChartTitle_Display.Checked = False
                                         Dim hidden = C.Titles.Count
                                         S.chk_ChartTitle_Display.Checked = True
                                         Return C.Legends(0).Enabled & " " & hidden & " " & C.Titles.Count
                                     End Function))

        ' 3D with its angles: a rotation past 180 wraps to -180; 自動 sweeps 0 to 180 and goes back.
        Dim swept As New List(Of Integer), reading = False
        Dim record As InvalidateEventHandler = Sub()
                                                   If reading Then Return ' reading ChartAreas invalidates the chart again
                                                   reading = True
                                                   swept.Add(C.ChartAreas(0).Area3DStyle.Rotation)
                                                   reading = False
                                               End Sub
        App.Run(Sub()
                    S.chk_3D_Display.Checked = True
                    ' 190 is past 180 and is expected to wrap to -180.
                    S.nud_3DStyle_Rotation.Value = 190
                    S.nud_3DStyle_Inclination.Value = 40
                    AddHandler C.Invalidated, record
                    ' The whole automatic sweep runs inside PerformClick, so the handler can be
                    ' removed right after it returns.
                    S.btn_AutoRotate_X.PerformClick()
                    RemoveHandler C.Invalidated, record
                End Sub)
        Assert.Equal("True -180 40", UI(Function() C.ChartAreas(0).Area3DStyle.Enable3D & " " & C.ChartAreas(0).Area3DStyle.Rotation & " " &
                                                    C.ChartAreas(0).Area3DStyle.Inclination))
        ' The negative values (the -180 start) are filtered out, and the distinct rest must be 0,
        ' 1, …, 180 in that order, so no step is skipped and the angle does not go backwards
        ' before reaching 180.
        Assert.Equal(Enumerable.Range(0, 181), swept.Distinct().Where(Function(r) r >= 0))
    End Sub

    <Fact>
    Public Sub Colour_font_and_image_buttons_apply_what_their_dialog_returns()
        NewChart()
        App.Run(Sub()
                    S.Tab_Settings.SelectedIndex = 1
                    ' Index 9 is expected to be ChartColorPalette.Fire.
                    S.cmb_ColorPalette.SelectedIndex = 9 ' ファイア
                    S.cmb_SeriesName.SelectedIndex = 1
                    ' The colour is set before the dialog opens, and WithDialog accepts it
                    ' unchanged, so series index 1 should turn orange.
                    S.ColorDialog1.Color = Color.Orange
                End Sub)
        WithDialog(Sub() S.btn_SeriesColorDialog.PerformClick())
        Assert.Equal(ChartColorPalette.Fire, UI(Function() C.Palette))
        Assert.Equal(Color.Orange, UI(Function() C.Series(1).Color))

        ' The tab switch and the click run inside the same WithDialog call, so the timer is
        ' already running when the font dialog comes up.
        WithDialog(Sub()
                       S.Tab_Settings.SelectedIndex = 0
                       S.FontDialog1.Font = New Font("DejaVu Serif", 20, FontStyle.Bold)
                       S.FontDialog1.Color = Color.Green
                       S.btn_ChartTitle_Font.PerformClick()
                   End Sub)
        WithDialog(Sub()
                       S.ColorDialog1.Color = Color.Yellow
                       S.btn_ChartTitle_BackColor.PerformClick()
                   End Sub)
        ' Font, size, style and text colour come from the font dialog, and the back colour from
        ' the colour dialog.
        Assert.Equal("DejaVu Serif 20 Bold Green Yellow", UI(Function() C.Titles(0).Font.Name & " " & C.Titles(0).Font.Size & " " & C.Titles(0).Font.Style.ToString() & " " &
                                                                       C.Titles(0).ForeColor.Name & " " & C.Titles(0).BackColor.Name))

        WithDialog(Sub()
                       S.Tab_Settings.SelectedIndex = 2
                       S.FontDialog1.Font = New Font("DejaVu Sans", 14, FontStyle.Italic)
                       S.FontDialog1.Color = Color.Red
                       S.btn_All_DataLabelFont.PerformClick()
                   End Sub)
        ' The font and colour apply to the data labels of all three series.
        Assert.Equal("DejaVu Sans 14 Red,DejaVu Sans 14 Red,DejaVu Sans 14 Red", Series(Function(x) x.Font.Name & " " & x.Font.Size & " " & x.LabelForeColor.Name))

        ' The chart's back colour and image (professional); no image while 3D is shown.
        Dim folder = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "CanChart_back")).FullName
        Dim image = IO.Path.Combine(folder, "back.png")
        Try
            ' The chart's own picture is saved as a PNG, to serve as the background image file.
            App.Run(Sub() C.SaveImage(image, ChartImageFormat.Png))
            Dim shown As New List(Of String)
            ' pro makes the licence Professional only for the one click and adds that click's
            ' messages to shown.
            Dim pro = Sub(click As Action) shown.AddRange(WithDialog(Sub()
                                                                         Forms.frm_Main.is_License_Professional = True
                                                                         click()
                                                                         Forms.frm_Main.is_License_Professional = False
                                                                     End Sub))
            App.Run(Sub() S.ColorDialog1.Color = Color.LightCyan)
            pro(Sub() S.btn_Chart_BackColor.PerformClick())
            Assert.Equal(Color.LightCyan, UI(Function() C.ChartAreas(0).BackColor))
            pro(Sub() S.btn_Chart_BackColor_None.PerformClick())
            ' "None" puts the chart area back to White, not to an empty colour.
            Assert.Equal(Color.White, UI(Function() C.ChartAreas(0).BackColor))
            App.Run(Sub() S.OpenFileDialog1.FileName = image)
            pro(Sub() S.btn_Chart_BackImage.PerformClick())
            Assert.Equal(image, UI(Function() C.ChartAreas(0).BackImage))
            pro(Sub() S.btn_Chart_BackImage_None.PerformClick())
            Assert.Equal("", UI(Function() C.ChartAreas(0).BackImage))
            App.Run(Sub() S.chk_3D_Display.Checked = True)
            ' With 3D on, the image is refused and BackImage stays empty. Since shown holds only
            ' this message, none of the earlier professional clicks reported anything.
            pro(Sub() S.btn_Chart_BackImage.PerformClick())
            Assert.Equal("", UI(Function() C.ChartAreas(0).BackImage))
            Assert.Equal({"情報: ３Ｄ表示している場合、背景画像を指定することはできません。"}, shown)
        Finally
            IO.Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub Professional_settings_show_the_message_in_Standard_and_apply_in_Professional()
        NewChart()
        Dim before = Series(Function(x) x.BorderWidth & " " & x.MarkerSize)
        ' Under Standard, each of the seven actions (one radio button, two combos, four buttons)
        ' is refused with ProOnly.
        Dim shown = App.Run(Sub()
                                S.Tab_Settings.SelectedIndex = 2
                                S.rbt_Axis_Margin_Yes.Checked = True
                                S.cmb_All_BorderWidth.SelectedIndex = 4
                                S.cmb_All_MarkerSize.SelectedIndex = 6
                                S.btn_Chart_BackColor.PerformClick()
                                S.btn_Chart_BackColor_None.PerformClick()
                                S.btn_Chart_BackImage.PerformClick()
                                S.btn_Chart_BackImage_None.PerformClick()
                            End Sub)
        Assert.Equal(Enumerable.Repeat(ProOnly, 7), shown)
        Assert.False(UI(Function() C.ChartAreas(0).AxisX.IsMarginVisible))
        Assert.Equal(before, Series(Function(x) x.BorderWidth & " " & x.MarkerSize))

        App.Run(Sub()
                    Forms.frm_Main.is_License_Professional = True
                    ' Checking No first turns the later Yes into a change, since Yes may still be
                    ' checked from the refused attempt above.
                    S.rbt_Axis_Margin_No.Checked = True
                    S.rbt_Axis_Margin_Yes.Checked = True
                    S.cmb_All_BorderWidth.SelectedIndex = 5
                    S.chk_Marker_Display.Checked = True
                    S.cmb_All_MarkerSize.SelectedIndex = 7
                    Forms.frm_Main.is_License_Professional = False
                End Sub)
        Assert.True(UI(Function() C.ChartAreas(0).AxisX.IsMarginVisible))
        ' Border-width index 5 gives width 6, and marker-size index 7 gives size 12, for every
        ' series.
        Assert.Equal("6 12,6 12,6 12", Series(Function(x) x.BorderWidth & " " & x.MarkerSize))
    End Sub

    ' The program removes the 注釈・予測 tab from the window, so its buttons are clicked by raising
    ' their Click event.
    Private Shared Sub Click(b As Button)
        ' Calls the protected OnClick through reflection, which raises Click for a button that is
        ' not placed in any window.
        GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(b, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub Annotations_are_added_styled_coloured_and_deleted()
        NewChart()
        Dim names = Function() UI(Function() String.Join(",", C.Annotations.Select(Function(a) a.Name & " " & DirectCast(a, CalloutAnnotation).CalloutStyle.ToString())))
        Dim shown = App.Run(Sub()
                                ' No annotation exists yet, so the style change, font, back colour
                                ' and delete each give NoAnnotation: four messages.
                                S.cmb_AnnotationStyle.SelectedIndex = 1
                                Click(S.btn_Annotation_Font)
                                Click(S.btn_Annotation_BackColor)
                                Click(S.btn_Delete_Annotation)
                            End Sub)
        Assert.Equal(Enumerable.Repeat(NoAnnotation, 4), shown)

        App.Run(Sub()
                    ' Each add names its annotation 注釈-n and selects it, so after three adds index
                    ' 2 is selected. The third one is anchored to the first point of the first
                    ' series.
                    For i = 1 To 3
                        Click(S.btn_Add_Annotation)
                    Next
                End Sub)
        Assert.Equal("注釈-1 Rectangle,注釈-2 Rectangle,注釈-3 Rectangle", names())
        Assert.Equal("注釈-1,注釈-2,注釈-3 2", UI(Function() String.Join(",", S.cmb_Annotation.Items.Cast(Of String)) & " " & S.cmb_Annotation.SelectedIndex))
        Assert.Same(UI(Function() C.Series(0).Points(0)), UI(Function() C.Annotations(2).AnchorDataPoint))

        ' Deleting the second one (the window's own annotation array closes up too); the style then
        ' goes to the one now second in the list.
        Dim kept = ""
        shown = App.Run(Sub()
                            S.cmb_Annotation.SelectedIndex = 1
                            Click(S.btn_Delete_Annotation)
                            ' aryCA is the window's private annotation array. Its first three
                            ' entries are read: after the delete the third is Nothing, and a?.Name
                            ' turns it into the empty text after the last comma.
                            kept = String.Join(",", DirectCast(GetType(frm_Chart_Settings).GetField("aryCA", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(S),
                                                               CalloutAnnotation()).Take(3).Select(Function(a) a?.Name))
                            S.cmb_Annotation.SelectedIndex = 1
                            ' Index 1 is now 注釈-3, and style index 2 makes it an Ellipse.
                            S.cmb_AnnotationStyle.SelectedIndex = 2
                            S.ColorDialog1.Color = Color.Pink
                            S.FontDialog1.Font = New Font("DejaVu Sans", 12, FontStyle.Bold)
                            S.FontDialog1.Color = Color.Purple
                        End Sub)
        Assert.Equal({"確認: 「注釈-2」を削除しますか？"}, shown)
        Assert.Equal("注釈-1,注釈-3,", kept)
        Assert.Equal("注釈-1 Rectangle,注釈-3 Ellipse", names())
        WithDialog(Sub() Click(S.btn_Annotation_BackColor))
        WithDialog(Sub() Click(S.btn_Annotation_Font))
        ' Annotations(1) is 注釈-3, the one the back colour and font were aimed at.
        Assert.Equal("Pink DejaVu Sans 12 Purple", UI(Function() C.Annotations(1).BackColor.Name & " " & C.Annotations(1).Font.Name & " " &
                                                                C.Annotations(1).Font.Size & " " & C.Annotations(1).ForeColor.Name))

        ' In a reopened window (a new one, with no annotation array of its own yet) the style still goes to the chart.
        Reopen()
        App.Run(Sub()
                    ' Style index 1 on 注釈-1 gives Cloud, while 注釈-3 keeps its Ellipse.
                    S.cmb_Annotation.SelectedIndex = 0
                    S.cmb_AnnotationStyle.SelectedIndex = 1
                End Sub)
        Assert.Equal("注釈-1 Cloud,注釈-3 Ellipse", names())

        ' At most 100.
        shown = App.Run(Sub()
                            ' Two annotations are left, so 98 adds reach 100 and only the 99th is
                            ' refused, giving one error.
                            For i = 1 To 99
                                Click(S.btn_Add_Annotation)
                            Next
                        End Sub)
        Assert.Equal({"エラー: 追加できる注釈は 100個までです。" & vbCr & "これ以上、追加することはできません。"}, shown)
        Assert.Equal(100, UI(Function() C.Annotations.Count))

        ' A new chart has none, and the window opens again with none selected.
        NewChart()
        Reopen()
        Assert.Equal("-1 0", UI(Function() S.cmb_Annotation.SelectedIndex & " " & S.cmb_Annotation.Items.Count))
    End Sub

    <Fact>
    Public Sub Settings_are_shown_again_when_the_window_is_closed_and_reopened()
        NewChart()
        App.Run(Sub()
                    ' For the horizontal bar type the axis titles land on swapped axes: AxisX gets
                    ' 気温 and AxisY gets 月.
                    S.cmb_ChartType.SelectedIndex = 1 ' 横棒: the axis-title boxes go to the swapped axes
                    S.txt_AxisXTitle.Text = "月"
                    S.txt_AxisYTitle.Text = "気温"
                    S.cmb_Drawing_Style.SelectedIndex = 2
                    S.chk_DataLabel_Display.Checked = True
                    S.chk_Marker_Display.Checked = True
                    S.chk_EmptyPoint_Display.Checked = True
                    S.txt_ChartTitle.Text = "気温の推移"
                    S.rbt_ChartTitlePositionTop.Checked = True
                    S.rbt_AxisY_Pos_Right.Checked = True
                    S.rbt_LegendStyleRow.Checked = True
                    S.rbt_LegendPositionTop.Checked = True
                    S.rbt_LegendPositionLeft.Checked = True
                    ' The legend is unchecked and then checked again, so the kept setting that is
                    ' read back is the shown state.
                    S.chk_Legend_Display.Checked = False ' kept settings outlive a chart: this one shown
                    S.chk_Legend_Display.Checked = True
                    S.chk_3D_Display.Checked = True
                    S.nud_3DStyle_Rotation.Value = 40
                    S.nud_3DStyle_Inclination.Value = 20
                    S.cmb_ColorPalette.SelectedIndex = 9
                    ' Professional is on only for the margin, border-width and marker-size
                    ' settings, which Standard refuses.
                    Forms.frm_Main.is_License_Professional = True
                    S.rbt_Axis_Margin_Yes.Checked = True
                    S.cmb_All_BorderWidth.SelectedIndex = 4
                    S.cmb_All_MarkerSize.SelectedIndex = 6
                    Forms.frm_Main.is_License_Professional = False
                End Sub)
        Assert.Equal("気温 月", UI(Function() C.ChartAreas(0).AxisX.Title & " " & C.ChartAreas(0).AxisY.Title))
        Reopen()
        ' The values in order: chart type 1, drawing style 2, three check boxes, the title, its
        ' position, both axis titles, the right-hand Y axis, the legend and its three radio
        ' buttons, 3D with rotation 40 and inclination 20, palette 9, margin, border width 4 and
        ' marker size 6.
        Assert.Equal("1 2 True True True 気温の推移 True 月 気温 True True True True True True 40 20 9 True 4 6",
                     UI(Function() String.Join(" ", S.cmb_ChartType.SelectedIndex, S.cmb_Drawing_Style.SelectedIndex, S.chk_DataLabel_Display.Checked,
                                               S.chk_Marker_Display.Checked, S.chk_EmptyPoint_Display.Checked, S.txt_ChartTitle.Text,
                                               S.rbt_ChartTitlePositionTop.Checked, S.txt_AxisXTitle.Text, S.txt_AxisYTitle.Text,
                                               S.rbt_AxisY_Pos_Right.Checked, S.chk_Legend_Display.Checked, S.rbt_LegendStyleRow.Checked,
                                               S.rbt_LegendPositionTop.Checked, S.rbt_LegendPositionLeft.Checked, S.chk_3D_Display.Checked,
                                               S.nud_3DStyle_Rotation.Value, S.nud_3DStyle_Inclination.Value, S.cmb_ColorPalette.SelectedIndex,
                                               S.rbt_Axis_Margin_Yes.Checked, S.cmb_All_BorderWidth.SelectedIndex, S.cmb_All_MarkerSize.SelectedIndex)))

        ' The reopened window keeps the chosen palette through a change of chart type.
        App.Run(Sub() S.cmb_ChartType.SelectedIndex = 3)
        Assert.Equal(ChartColorPalette.Fire, UI(Function() C.Palette))
    End Sub

    <Fact>
    Public Sub Reopened_window_colours_the_first_series_and_keeps_the_axis_range_behind_the_licence_check()
        NewChart()
        Reopen()
        ' A reopened window starts on the first series, with the axis range boxes and the log base
        ' combo disabled.
        Assert.Equal("0 False False False False", UI(Function() String.Join(" ", S.cmb_SeriesName.SelectedIndex, S.txt_Axis_Min_Value.Enabled,
                                                                          S.txt_Axis_Max_Value.Enabled, S.txt_Axis_Interval_Value.Enabled,
                                                                          S.cmb_Axis_Logarithmic_Base.Enabled)))
        App.Run(Sub()
                    S.Tab_Settings.SelectedIndex = 1
                    S.ColorDialog1.Color = Color.Red
                End Sub)
        ' No series is picked on the colour tab, so the colour goes to series 0, the one the
        ' reopened window selects.
        WithDialog(Sub() S.btn_SeriesColorDialog.PerformClick())
        Assert.Equal(Color.Red, UI(Function() C.Series(0).Color))
    End Sub
End Class
