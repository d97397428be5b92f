' Event handlers that push choices from the settings form straight onto frm_Main.Chart1:
' annotation callout style, font and back colour, 3D view angles, the chart-area background, and
' border, marker, colour and type settings for all series or for the one picked in
' cmb_Each_SeriesName. Most handlers first return if do_Ignore_Event is True, so code that fills
' the controls can set them without touching the chart. Most series and area handlers also stop
' when frm_Main.is_License_Professional is False. Many handlers then copy the selected index or
' value into a cls_Variables field, where the rest of the program can read the current settings.
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frm_Chart_Settings
    Inherits System.Windows.Forms.Form

    Private Sub cmb_AnnotationStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_AnnotationStyle.SelectedIndexChanged
        If do_Ignore_Event = True Then
            Exit Sub
        End If

        ' The index in cmb_Annotation is used as the position in both Chart1.Annotations and
        ' aryCA, so the combo's items must stay in the same order as the chart's annotations.
        If cmb_Annotation.SelectedIndex = -1 Then
            cls_MsgBox.disp_Err_Msg("注釈が選択されていません。")
            Exit Sub
        End If

        ' Only the non-empty check guards the lookup; the selected index itself is not compared
        ' with the Count.
        If frm_Main.Chart1.Annotations.Count > 0 Then
            ' The chart's annotation is put into aryCA at the same index and its CalloutStyle is
            ' set through that element; the chart's own annotation at that index is what gets
            ' restyled.
            aryCA(cmb_Annotation.SelectedIndex) = frm_Main.Chart1.Annotations(cmb_Annotation.SelectedIndex)
            ' Combo positions 0 to 6 map in order to Borderline, Cloud, Ellipse, Perspective,
            ' Rectangle, RoundedRectangle and SimpleLine; any other index, including -1, falls
            ' back to Borderline.
            Select Case cmb_AnnotationStyle.SelectedIndex
                Case 0
                    aryCA(cmb_Annotation.SelectedIndex).CalloutStyle = CalloutStyle.Borderline
                Case 1
                    aryCA(cmb_Annotation.SelectedIndex).CalloutStyle = CalloutStyle.Cloud
                Case 2
                    aryCA(cmb_Annotation.SelectedIndex).CalloutStyle = CalloutStyle.Ellipse
                Case 3
                    aryCA(cmb_Annotation.SelectedIndex).CalloutStyle = CalloutStyle.Perspective
                Case 4
                    aryCA(cmb_Annotation.SelectedIndex).CalloutStyle = CalloutStyle.Rectangle
                Case 5
                    aryCA(cmb_Annotation.SelectedIndex).CalloutStyle = CalloutStyle.RoundedRectangle
                Case 6
                    aryCA(cmb_Annotation.SelectedIndex).CalloutStyle = CalloutStyle.SimpleLine
                Case Else
                    aryCA(cmb_Annotation.SelectedIndex).CalloutStyle = CalloutStyle.Borderline
            End Select
            ' The raw combo index is stored, not the enum, so restoring the setting later depends
            ' on the combo items keeping this order.
            cls_Variables.sv_AnnotationStyleIdx = cmb_AnnotationStyle.SelectedIndex
        End If
    End Sub

    Private Sub btn_Annotation_Font_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Annotation_Font.Click
        If cmb_Annotation.SelectedIndex = -1 Then
            cls_MsgBox.disp_Err_Msg("注釈が選択されていません。")
            Exit Sub
        End If

        If cmb_Annotation.SelectedIndex = -1 Then
            cls_MsgBox.disp_Err_Msg("注釈が選択されていません。")
            Exit Sub
        Else
            ' ShowColor adds a colour picker to the font dialog, so one dialog sets both the
            ' annotation's Font and its ForeColor.
            With FontDialog1
                .ShowColor = True
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    frm_Main.Chart1.Annotations(cmb_Annotation.SelectedIndex).Font = .Font
                    frm_Main.Chart1.Annotations(cmb_Annotation.SelectedIndex).ForeColor = .Color
                End If
            End With
        End If
    End Sub

    Private Sub btn_Annotation_BackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Annotation_BackColor.Click
        If cmb_Annotation.SelectedIndex = -1 Then
            cls_MsgBox.disp_Err_Msg("注釈が選択されていません。")
            Exit Sub
        End If

        ' Only the annotation's BackColor changes, and only when the dialog returns OK; cancelling
        ' leaves the chart as it was.
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            frm_Main.Chart1.Annotations(cmb_Annotation.SelectedIndex).BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub chk_3D_Display_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_3D_Display.CheckedChanged
        If do_Ignore_Event = True Then
            Exit Sub
        End If

        ' Turning 3D on also pushes the current rotation and inclination from the two
        ' NumericUpDowns, so the chart and cls_Variables show the angles on screen. Turning it off
        ' keeps the stored angles, so they return when 3D is switched back on.
        If chk_3D_Display.Checked = True Then
            frm_Main.Chart1.ChartAreas(0).Area3DStyle.Enable3D = True
            cls_Variables.sv_3D_Display = True
            frm_Main.Chart1.ChartAreas(0).Area3DStyle.Rotation = nud_3DStyle_Rotation.Value
            cls_Variables.sv_3DStyle_Rotation = nud_3DStyle_Rotation.Value
            frm_Main.Chart1.ChartAreas(0).Area3DStyle.Inclination = nud_3DStyle_Inclination.Value
            cls_Variables.sv_3DStyle_Inclination = nud_3DStyle_Inclination.Value
            ' The two auto-animation buttons are enabled only while 3D is on.
            btn_AutoRotate_X.Enabled = True
            btn_AutoInclination_Y.Enabled = True
        Else
            frm_Main.Chart1.ChartAreas(0).Area3DStyle.Enable3D = False
            cls_Variables.sv_3D_Display = False
            btn_AutoRotate_X.Enabled = False
            btn_AutoInclination_Y.Enabled = False
        End If
    End Sub

    Private Sub nud_3DStyle_Rotation_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nud_3DStyle_Rotation.ValueChanged
        If do_Ignore_Event = True Then
            Exit Sub
        End If

        ' Rotation wraps around: a value below -180 jumps to 180 and one above 180 jumps to -180.
        ' Setting Value raises ValueChanged again, so the handler runs once more with the wrapped
        ' value. This call then carries on and applies the same wrapped value a second time.
        If nud_3DStyle_Rotation.Value < -180 Then nud_3DStyle_Rotation.Value = 180
        If nud_3DStyle_Rotation.Value > 180 Then nud_3DStyle_Rotation.Value = -180

        ' CInt converts the Decimal from the NumericUpDown for the Integer Rotation property; the
        ' same integer goes to cls_Variables.
        frm_Main.Chart1.ChartAreas(0).Area3DStyle.Rotation = CInt(nud_3DStyle_Rotation.Value)
        cls_Variables.sv_3DStyle_Rotation = CInt(nud_3DStyle_Rotation.Value)
    End Sub

    Private Sub nud_3DStyle_Inclination_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nud_3DStyle_Inclination.ValueChanged
        If do_Ignore_Event = True Then
            Exit Sub
        End If

        ' Inclination wraps between -90 and 90. Unlike rotation, this handler exits after the wrap
        ' and relies on the re-raised ValueChanged event to apply the new value. For example, -91
        ' becomes 90, the event fires again with 90, and that call applies 90.
        If nud_3DStyle_Inclination.Value < -90 Then
            nud_3DStyle_Inclination.Value = 90
            Exit Sub
        End If
        If nud_3DStyle_Inclination.Value > 90 Then
            nud_3DStyle_Inclination.Value = -90
            Exit Sub
        End If

        frm_Main.Chart1.ChartAreas(0).Area3DStyle.Inclination = CInt(nud_3DStyle_Inclination.Value)
        cls_Variables.sv_3DStyle_Inclination = CInt(nud_3DStyle_Inclination.Value)
    End Sub

    ''' <summary>
    ''' The animation runs on the UI thread: 181 steps from 0 to 180 degrees, 50 ms each, so the
    ''' form is blocked for about nine seconds.
    ''' </summary>
    Private Sub btn_AutoRotate_X_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AutoRotate_X.Click
        '3D回転　自動（X軸）
        For Rotation As Integer = 0 To 180
            frm_Main.Chart1.ChartAreas(0).Area3DStyle.Rotation = Rotation
            ' Refresh forces the main form to repaint at each step; without it the blocked thread
            ' would show only the final angle.
            frm_Main.Refresh()
            System.Threading.Thread.Sleep(50)
        Next
        ' After the sweep the rotation goes back to the NumericUpDown value. cls_Variables is not
        ' touched, because the stored setting never changed.
        frm_Main.Chart1.ChartAreas(0).Area3DStyle.Rotation = nud_3DStyle_Rotation.Value
    End Sub

    ''' <summary>
    ''' Same pattern as the X sweep, but over 91 inclination steps from 0 to 90 degrees, about four
    ''' and a half seconds.
    ''' </summary>
    Private Sub btn_AutoInclination_Y_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AutoInclination_Y.Click
        '3D回転　自動（Y軸）
        For Inclination As Integer = 0 To 90
            frm_Main.Chart1.ChartAreas(0).Area3DStyle.Inclination = Inclination
            frm_Main.Refresh()
            System.Threading.Thread.Sleep(50)
        Next
        frm_Main.Chart1.ChartAreas(0).Area3DStyle.Inclination = nud_3DStyle_Inclination.Value
    End Sub

    Private Sub rbt_Axis_Margin_Yes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbt_Axis_Margin_Yes.CheckedChanged
        If do_Ignore_Event = True Then
            Exit Sub
        End If

        ' The license check comes after the do_Ignore_Event check, so programmatic changes never
        ' show the message.
        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        ' Only the X axis of the first chart area gets IsMarginVisible; the flag is saved as the
        ' all-series margin setting.
        If rbt_Axis_Margin_Yes.Checked = True Then
            frm_Main.Chart1.ChartAreas(0).AxisX.IsMarginVisible = True
            cls_Variables.sv_All_AxisMargin_YesNo = True
        Else
            frm_Main.Chart1.ChartAreas(0).AxisX.IsMarginVisible = False
            cls_Variables.sv_All_AxisMargin_YesNo = False
        End If
    End Sub

    Private Sub btn_Chart_BackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Chart_BackColor.Click
        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        ' Only the first chart area's BackColor changes; SeriesIndex is read but not used here.
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim SeriesIndex As Integer = cmb_Each_SeriesName.SelectedIndex
            frm_Main.Chart1.ChartAreas(0).BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub btn_Chart_BackColor_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Chart_BackColor_None.Click
        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        ' The "none" button sets the area background to plain white rather than clearing the
        ' colour.
        frm_Main.Chart1.ChartAreas(0).BackColor = Color.White
    End Sub

    Private Sub btn_Chart_BackImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Chart_BackImage.Click
        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        ' Background images are refused while the 3D checkbox is ticked; the checkbox state is
        ' read, not the chart's Enable3D.
        If chk_3D_Display.Checked = True Then
            cls_MsgBox.disp_Info_Msg("３Ｄ表示している場合、背景画像を指定することはできません。")
            Exit Sub
        End If
        With OpenFileDialog1
            .Title = "背景画像の選択"
            .CheckFileExists = True
            ' The filter lists bmp, jpg, png and gif in one entry, and CheckFileExists makes the
            ' dialog accept only existing paths.
            .Filter = "イメージファイル|*.bmp;*.jpg;*.png;*.gif"
        End With
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' BackImage takes the file path as a string; the chart loads the image from that path
            ' itself.
            frm_Main.Chart1.ChartAreas(0).BackImage = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub btn_Chart_BackImage_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Chart_BackImage_None.Click
        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        ' An empty BackImage string removes the background image.
        frm_Main.Chart1.ChartAreas(0).BackImage = ""
    End Sub

    Private Sub cmb_All_BorderWidth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_All_BorderWidth.SelectedIndexChanged
        If do_Ignore_Event = True Then
            Exit Sub
        End If

        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        Dim SName As String

        ' Each series is looked up again by its own name, so every series in Chart1 gets the same
        ' border width.
        For idx As Integer = 0 To frm_Main.Chart1.Series.Count - 1
            'シリーズ名
            SName = frm_Main.Chart1.Series(idx).Name
            ' SelectedItem is an Object and is converted implicitly to the Integer BorderWidth, so
            ' the combo items must be numeric.
            frm_Main.Chart1.Series(SName).BorderWidth = cmb_All_BorderWidth.SelectedItem
        Next

        cls_Variables.sv_All_BorderWidthIdx = cmb_All_BorderWidth.SelectedIndex
    End Sub

    Private Sub cmb_All_MarkerSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_All_MarkerSize.SelectedIndexChanged
        If do_Ignore_Event = True Then
            Exit Sub
        End If

        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        Dim SName As String

        For idx As Integer = 0 To frm_Main.Chart1.Series.Count - 1
            'シリーズ名
            SName = frm_Main.Chart1.Series(idx).Name
            ' Marker sizes change only while chk_Marker_Display is ticked. The chosen index is
            ' still saved below even when no series changed.
            If chk_Marker_Display.Checked = True Then
                frm_Main.Chart1.Series(SName).MarkerSize = cmb_All_MarkerSize.SelectedItem
            End If
        Next

        cls_Variables.sv_All_MarkerSizeIdx = cmb_All_MarkerSize.SelectedIndex
    End Sub

    Private Sub btn_All_DataLabelFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_All_DataLabelFont.Click
        With FontDialog1
            .ShowColor = True
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Each series gets a new Font built from the dialog's name, size and style, so
                ' series do not share one Font instance with the dialog.
                For i As Integer = 0 To frm_Main.Chart1.Series.Count - 1
                    frm_Main.Chart1.Series(i).Font = New Font(.Font.Name, .Font.Size, .Font.Style)
                    frm_Main.Chart1.Series(i).LabelForeColor = .Color
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Picking a series only records its index and resets the show/hide radio buttons; no chart
    ''' property is changed here.
    ''' </summary>
    Private Sub cmb_Each_SeriesName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Each_SeriesName.SelectedIndexChanged
        If do_Ignore_Event = True Then
            Exit Sub
        End If

        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        cls_Variables.sv_Each_SeriesNameIdx = cmb_Each_SeriesName.SelectedIndex

        ' The radio buttons are set with do_Ignore_Event raised, so their CheckedChanged handler
        ' does not run and the new series keeps its current Enabled state. The flag must be
        ' cleared afterwards or every handler on the form would stay silent.
        do_Ignore_Event = True

        rbt_Each_Series_Display.Checked = True
        rbt_Each_Series_Hidden.Checked = False

        do_Ignore_Event = False
    End Sub

    Private Sub rbt_Each_Series_Display_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbt_Each_Series_Display.CheckedChanged
        If do_Ignore_Event = True Then
            Exit Sub
        End If

        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        ' Showing or hiding uses Series.Enabled on the series at the combo's index, so the combo's
        ' order must match Chart1.Series.
        If rbt_Each_Series_Display.Checked = True Then
            frm_Main.Chart1.Series(cmb_Each_SeriesName.SelectedIndex).Enabled = True
            cls_Variables.sv_Each_Series_Display = True
        Else
            frm_Main.Chart1.Series(cmb_Each_SeriesName.SelectedIndex).Enabled = False
            cls_Variables.sv_Each_Series_Display = False
        End If
    End Sub

    ''' <summary>
    ''' aryChartType is read as a table: column 0 holds the chart type name and column 1 its
    ''' direction. arySeriesChartType holds the matching SeriesChartType at the same index.
    ''' </summary>
    Public Sub cmb_Each_ChartType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Each_ChartType.SelectedIndexChanged
        '個別

        If do_Ignore_Event = True Then
            Exit Sub
        End If

        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        ' Radar, Pie and Doughnut are refused for a single series and nothing is saved.
        Select Case aryChartType(cmb_Each_ChartType.SelectedIndex, 0)
            Case "Radar", "Pie", "Doughnut"
                cls_MsgBox.disp_Info_Msg("指定された種類は「個別」では使用できません。")
                Exit Sub
        End Select

        ' The type is applied only while the selected series is set to be shown; otherwise the
        ' choice is dropped.
        If rbt_Each_Series_Display.Checked = True Then
            ' prc_Check_Chart_Direction reports problems through frm_Main.is_Error_Exist. When it
            ' is set, neither the chart nor the stored indices change.
            cls_Main_Supplement.prc_Check_Chart_Direction()
            If frm_Main.is_Error_Exist = True Then Exit Sub

            '種類を反映
            cls_Chart.Each_ChartTypeIdx = cmb_Each_ChartType.SelectedIndex
            cls_Variables.sv_Each_ChartTypeIdx = cmb_Each_ChartType.SelectedIndex
            ' The direction of the chosen type is stored as the overall chart direction.
            cls_Chart.All_ChartType_Direction = aryChartType(cls_Chart.Each_ChartTypeIdx, 1)

            frm_Main.Chart1.Series(cmb_Each_SeriesName.SelectedIndex).ChartType = arySeriesChartType(cls_Chart.Each_ChartTypeIdx)
        End If
    End Sub

    Private Sub btn_Each_BorderColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Each_BorderColor.Click
        If do_Ignore_Event = True Then
            Exit Sub
        End If

        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim SeriesIndex As Integer = cmb_Each_SeriesName.SelectedIndex
            frm_Main.Chart1.Series(SeriesIndex).BorderColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub cmb_Each_BorderWidth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Each_BorderWidth.SelectedIndexChanged
        If do_Ignore_Event = True Then
            Exit Sub
        End If

        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        Dim SeriesIndex As Integer = cmb_Each_SeriesName.SelectedIndex
        ' As with the all-series width, SelectedItem is converted implicitly to Integer.
        frm_Main.Chart1.Series(SeriesIndex).BorderWidth = cmb_Each_BorderWidth.SelectedItem

        cls_Variables.sv_Each_BorderWidthIdx = cmb_Each_BorderWidth.SelectedIndex
    End Sub

    Private Sub cmb_Each_BorderStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Each_BorderStyle.SelectedIndexChanged
        If do_Ignore_Event = True Then
            Exit Sub
        End If

        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        Dim i As Integer = cmb_Each_SeriesName.SelectedIndex
        ' Positions 0 to 4 map to Solid, Dot, Dash, DashDot and DashDotDot. Any other index leaves
        ' the dash style unchanged, but it is still saved below.
        Select Case cmb_Each_BorderStyle.SelectedIndex
            Case 0
                frm_Main.Chart1.Series(i).BorderDashStyle = ChartDashStyle.Solid
            Case 1
                frm_Main.Chart1.Series(i).BorderDashStyle = ChartDashStyle.Dot
            Case 2
                frm_Main.Chart1.Series(i).BorderDashStyle = ChartDashStyle.Dash
            Case 3
                frm_Main.Chart1.Series(i).BorderDashStyle = ChartDashStyle.DashDot
            Case 4
                frm_Main.Chart1.Series(i).BorderDashStyle = ChartDashStyle.DashDotDot
        End Select

        cls_Variables.sv_Each_BorderStyleIdx = cmb_Each_BorderStyle.SelectedIndex
    End Sub

    Private Sub btn_Each_InnerColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Each_InnerColor.Click
        If do_Ignore_Event = True Then
            Exit Sub
        End If

        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim SeriesIndex As Integer = cmb_Each_SeriesName.SelectedIndex
            ' Setting Color on one series replaces any palette colour it had.
            frm_Main.Chart1.Series(SeriesIndex).Color = ColorDialog1.Color
        End If

        ' The save runs even when the dialog is cancelled, so the saved colours always match the
        ' chart's current series colours.
        cls_Chart.prc_Save_SeriesColor()
    End Sub

    Private Sub TrackBar_InnerColor_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar_InnerColor.Scroll
        If do_Ignore_Event = True Then
            Exit Sub
        End If

        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        ' The saved colours are restored before the alpha is applied, so each scroll starts from
        ' the stored colour rather than one already faded by earlier scrolls.
        cls_Chart.prc_Restore_SeriesColor()

        ' The track bar value is treated as a transparency percentage and turned into an alpha
        ' value. For example, a value of 25 gives (100 - 25) * 2.56 = 192, and 50 gives 128. CType
        ' rounds the Double to the nearest integer.
        Dim Col As Integer = CType((100 - TrackBar_InnerColor.Value) * 2.56, Integer)

        ' ApplyPaletteColors writes the palette colours into each series' Color property; without
        ' it, a series coloured only by the palette would have no colour to combine with the
        ' alpha.
        frm_Main.Chart1.ApplyPaletteColors()
        ' The series is found by the combo's text here, not by its index as in the other handlers,
        ' so the item text must equal the series name.
        frm_Main.Chart1.Series(cmb_Each_SeriesName.Text).Color = Color.FromArgb(Col, frm_Main.Chart1.Series(cmb_Each_SeriesName.Text).Color)
        ' The faded colour is saved so later restores and other colour changes start from it.
        cls_Chart.prc_Save_SeriesColor()
    End Sub

    Private Sub cmb_Each_MarkerStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Each_MarkerStyle.SelectedIndexChanged
        If do_Ignore_Event = True Then
            Exit Sub
        End If

        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        Dim i As Integer = cmb_Each_SeriesName.SelectedIndex
        ' aryMarkerStyle maps combo positions to marker styles, so it must stay in the same order
        ' as the items in cmb_Each_MarkerStyle.
        frm_Main.Chart1.Series(i).MarkerStyle = aryMarkerStyle(cmb_Each_MarkerStyle.SelectedIndex)
        cls_Variables.sv_Each_MarkerStyleIdx = cmb_Each_MarkerStyle.SelectedIndex
    End Sub

    Private Sub cmb_Each_MarkerSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Each_MarkerSize.SelectedIndexChanged
        If do_Ignore_Event = True Then
            Exit Sub
        End If

        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        Dim i As Integer = cmb_Each_SeriesName.SelectedIndex
        ' SelectedItem is converted implicitly to the Integer MarkerSize for the selected series
        ' only.
        frm_Main.Chart1.Series(i).MarkerSize = cmb_Each_MarkerSize.SelectedItem

        cls_Variables.sv_Each_MarkerSizeIdx = cmb_Each_MarkerSize.SelectedIndex
    End Sub

    ''' <summary>
    ''' Like the marker colour button below, this handler has no do_Ignore_Event check and saves
    ''' nothing to cls_Variables.
    ''' </summary>
    Private Sub btn_Each_MarkerBorderColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Each_MarkerBorderColor.Click
        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim SeriesIndex As Integer = cmb_Each_SeriesName.SelectedIndex
            frm_Main.Chart1.Series(SeriesIndex).MarkerBorderColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub btn_Each_MarkerColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Each_MarkerColor.Click
        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & _
                                     "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim SeriesIndex As Integer = cmb_Each_SeriesName.SelectedIndex
            ' MarkerColor sets the marker fill; the outline is set separately through
            ' MarkerBorderColor above.
            frm_Main.Chart1.Series(SeriesIndex).MarkerColor = ColorDialog1.Color
        End If
    End Sub
End Class
