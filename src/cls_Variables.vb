' Holds one set of chart settings in public fields and moves settings onto the chart settings form
' in two ways. prc_Initialize_frm_Settings writes fixed literal defaults to the form's controls.
' prc_Parameter_Restore copies the field values onto the same controls. The class only reads the
' fields; since they are public, callers fill them before calling restore. Both methods raise the
' form's do_Ignore_Event flag before touching controls and lower it at the end. The restore
' region's title puts initialization first, and restore depends on that order for several Enabled
' states.
Imports System.Windows.Forms.DataVisualization.Charting
''' <summary>
''' Although it inherits the settings form, neither method touches Me; both work on the My.Forms
''' default instance, so their changes show only if that default instance is the form on screen.
''' </summary>
Public Class cls_Variables
    Inherits frm_Chart_Settings


#Region "シート毎のチャート設定を戻す"
    ''' <summary>
    ''' Restore assigns this straight to SelectedIndex, so it must be -1 or less than
    ''' cmb_ChartType's item count, or the setter throws ArgumentOutOfRangeException.
    ''' </summary>
    Public sv_ChartTypeIdx As Integer = 0 'チャートの種類index
    Public sv_ChartTypeName As String = "Column" 'チャートの種類名
    Public sv_DrawingStyleIdx As Integer = 0 '描画スタイルindex
    Public sv_SeriesColorPalleteIdx As Integer = 0 '配色パターンindex
    Public sv_DataLabel_Display As Boolean = False
    Public sv_Marker_Display As Boolean = False
    Public sv_EmptyPoint_Display As Boolean = False
    Public sv_ChartTitle_Display As Boolean = True 'チャートのタイトル表示する。しないindex
    ''' <summary>
    ''' Restore tests only for "Top"; any other string, including Nothing, checks the bottom button.
    ''' </summary>
    Public sv_ChartTitle_Position As String = "Bottom" 'チャートのタイトルの位置index
    Public sv_ChartTitleTxt As String = "チャートのタイトル" 'チャートのタイトルテキスト
    ''' <summary>
    ''' Differs from the literal initialization writes ("Ｘ軸タイトル"), so a reset form and a restored
    ''' default form show different titles; the Y title differs the same way.
    ''' </summary>
    Public sv_AxisXTitle As String = "Ｘ軸のタイトル" 'Ｘ軸タイトル
    Public sv_AxisYTitle As String = "Ｙ軸のタイトル" 'Ｙ軸タイトル
    Public sv_AxisY_Position As String = "Left" 'Ｙ軸の位置
    Public sv_Legend_Display As Boolean = True '凡例の表示
    Public sv_LegendStyle As String = "Column"   '凡例スタイル
    Public sv_LegendPosition_TopBottom As String = "Bottom" '凡例位置上下
    Public sv_LegendPosition_LeftRight As String = "Right" '凡例位置左右
    ''' <summary>
    ''' -1 clears the annotation combo's selection; restore passes it through unchanged.
    ''' </summary>
    Public sv_AnnotationIdx As Integer = -1 '注釈index  -1=選択なし
    Public sv_AnnotationStyleIdx As Integer = 5 '注釈スタイルindex5'四角
    Public sv_3D_Display As Boolean = False '3D表示する index
    ''' <summary>
    ''' Written to a NumericUpDown's Value, so it must lie within that control's Minimum and Maximum
    ''' or the assignment throws; the inclination field has the same rule.
    ''' </summary>
    Public sv_3DStyle_Rotation As Integer = 10 '左右方向回転する　角度
    Public sv_3DStyle_Inclination As Integer = 10 '上下方向に傾ける　角度

    Public sv_Prediction_Method As String '予測方法
    Public sv_rbt_MovingAverage As Boolean '移動平均
    Public sv_rbt_MovingAverage_Yoko As Boolean
    ''' <summary>
    ''' Restore converts it with CStr and sets SelectedItem, so 3 selects the entry equal to the
    ''' string "3", not the fourth entry.
    ''' </summary>
    Public sv_cmb_MovingAverage_Period As Integer = 3 '移動平均期間index
    Public sv_chk_MovingAverage_Simple As Boolean '単純移動平均
    Public sv_chk_MovingAverage_Exponential As Boolean '指数移動平均
    Public sv_chk_MovingAverage_Triangular As Boolean '三角移動平均
    Public sv_chk_MovingAverage_Weighted As Boolean '加重移動平均
    Public sv_chk_MovingAverage_StartFirst As Boolean '期間調節数表示
    Public sv_chk_MovingAverage_HistoricalFilter As Boolean '歴史フィルタ
    Public sv_cmb_Regressive_Type As Integer = 0 '回帰型index
    ''' <summary>
    ''' Held as a string but assigned to SelectedIndex, so VB converts "3" to 3 and selects the
    ''' fourth entry; a non-numeric string makes that conversion throw InvalidCastException.
    ''' </summary>
    Public sv_cmb_Regressive_Period As String = "3" '回帰期間index
    Public sv_cmb_Regressive_Forecasting As Integer = 0 '予測値index
    Public sv_chk_Regressive_ShowApproximateError As Boolean  '近似誤差を表示する。しないチェック
    Public sv_chk_Regressive_ShowForecastingError As Boolean  '予測誤差を表示する。しないチェック

    Public sv_All_AxisMargin_YesNo As Boolean = False '軸にマージンを設定する、しないindex
    ''' <summary>
    ''' Starts at 0 while initialization writes index 1 to the same combo; the all-series marker
    ''' size combo differs the same way.
    ''' </summary>
    Public sv_All_BorderWidthIdx As Integer = 0 '全てシリーズの枠線を太くするindex
    Public sv_All_MarkerSizeIdx As Integer = 0
    ''' <summary>
    ''' Restore writes this one index to both cmb_SeriesName and cmb_Each_SeriesName, so it must be
    ''' valid for both combos.
    ''' </summary>
    Public sv_Each_SeriesNameIdx As Integer = 0 '各シリーズシリーズ名index
    Public sv_Each_ChartTypeIdx As Integer = 0 '各シリーズチャートの種類index
    Public sv_Each_Series_Display As Boolean = True '表示する、表示しないindex
    Public sv_Each_BorderWidthIdx As Integer = 0 '各シリーズ枠線の太さindex
    Public sv_Each_BorderStyleIdx As Integer = 0 '各シリーズ枠線スタイルindex
    Public sv_Each_MarkerStyleIdx As Integer = 0 '各シリーズマーカースタイルindex
    ''' <summary>
    ''' Starts at 5 while initialization writes 0 to the same combo.
    ''' </summary>
    Public sv_Each_MarkerSizeIdx As Integer = 5 '各シリーズマーカーサイズindex
    Public sv_Axis_Min_Auto As Boolean = True '軸の最小値index
    ''' <summary>
    ''' Long values reach text boxes by implicit conversion to string, e.g. 0 shows as "0".
    ''' </summary>
    Public sv_Axis_Min_Value As Long = 0 '軸の最小値テキスト
    Public sv_Axis_Max_Auto As Boolean = True '軸の最大値index
    Public sv_Axis_Max_Value As Long = 0  '軸の最大値テキスト
    Public sv_Axis_Interval_Auto As Boolean = True '軸の最大値と最小値の間隔
    Public sv_Axis_Interval_value As Long = 0
    Public sv_Axis_Logarithmic_YesNo As Boolean = False '軸の対数を表示する。しないindex
    ''' <summary>
    ''' Restore assigns it as an Integer to SelectedItem, so it selects an entry only if an item
    ''' equals that Integer value.
    ''' </summary>
    Public sv_Axis_Logarithmic_Value As Integer = 10 '軸の対数の基数
    Public sv_Zoom_YesNo As Boolean = False  'ズームする、しないindex
    ''' <summary>
    ''' Only "X" checks the X button; any other value checks Y. Initialization checks Y, while this
    ''' default is "X".
    ''' </summary>
    Public sv_Zoom_Axis As String = "X" 'ズームする軸index
    ''' <summary>
    ''' 1 and 2 here, while initialization writes 0 and 1 to the same boxes.
    ''' </summary>
    Public sv_Zoom_From As Integer = 1 'ズーム開始ポイント
    Public sv_Zoom_To As Integer = 2 'ズーム終了ポイント
    Public sv_ScrollBar_SizeIdx As Integer = 5 'スクロールバーサイズ(%)
    Public sv_Change_PointValue_YesNo As Boolean = False '値を変更する
    Public sv_DrillDown_YesNo As Boolean = False   'ドリルダウンする、しない


#End Region




#Region "すべてのチャート設定初期化メソッド"
    ''' <summary>
    ''' Sets every control that restore sets to fixed literals, independent of the fields, and also
    ''' sets the enabled state of the annotation, axis value and log base controls. Call it before
    ''' prc_Parameter_Restore: restore only ever enables those controls, so their disabled starting
    ''' state comes from here.
    ''' </summary>
    Public Sub prc_Initialize_frm_Settings()


        ' Raised before the first control change, so handlers that check this flag skip the
        ' changes made programmatically below.
        My.Forms.frm_Chart_Settings.do_Ignore_Event = True  'イベント発生を無視する


        ' Index 0 requires each of these combos to have at least one item, or the setter throws.
        My.Forms.frm_Chart_Settings.cmb_ChartType.SelectedIndex = 0 'チャートの種類index
        My.Forms.frm_Chart_Settings.cmb_Drawing_Style.SelectedIndex = 0 '描画スタイルindex


        My.Forms.frm_Chart_Settings.cmb_ColorPalette.SelectedIndex = 0 '配色パターンindex


        My.Forms.frm_Chart_Settings.cmb_SeriesName.SelectedIndex = 0
        My.Forms.frm_Chart_Settings.chk_DataLabel_Display.Checked = False
        My.Forms.frm_Chart_Settings.chk_Marker_Display.Checked = False
        My.Forms.frm_Chart_Settings.chk_EmptyPoint_Display.Checked = False
        My.Forms.frm_Chart_Settings.chk_ChartTitle_Display.Checked = True

        ' Checking a radio button unchecks its siblings in the same container, so only the chosen
        ' side is set.
        My.Forms.frm_Chart_Settings.rbt_ChartTitlePositionBottom.Checked = True
        My.Forms.frm_Chart_Settings.txt_ChartTitle.Text = "チャートのタイトル"
        My.Forms.frm_Chart_Settings.txt_AxisXTitle.Text = "Ｘ軸タイトル"
        My.Forms.frm_Chart_Settings.txt_AxisYTitle.Text = "Ｙ軸タイトル"

        My.Forms.frm_Chart_Settings.rbt_AxisY_Pos_Left.Checked = True

        My.Forms.frm_Chart_Settings.chk_Legend_Display.Checked = True
        My.Forms.frm_Chart_Settings.rbt_LegendStyleColumn.Checked = True
        ' Bottom and Right are both checked, which leaves both on only if the top/bottom and
        ' left/right buttons sit in different containers.
        My.Forms.frm_Chart_Settings.rbt_LegendPositionBottom.Checked = True
        My.Forms.frm_Chart_Settings.rbt_LegendPositionRight.Checked = True

        ' Style index 5 is set while the style combo is disabled, so the value is ready when the
        ' combo is enabled.
        My.Forms.frm_Chart_Settings.cmb_Annotation.SelectedIndex = -1
        My.Forms.frm_Chart_Settings.cmb_AnnotationStyle.Enabled = False
        My.Forms.frm_Chart_Settings.cmb_AnnotationStyle.SelectedIndex = 5

        My.Forms.frm_Chart_Settings.chk_3D_Display.Checked = False
        My.Forms.frm_Chart_Settings.nud_3DStyle_Rotation.Value = 10
        My.Forms.frm_Chart_Settings.nud_3DStyle_Inclination.Value = 10

        My.Forms.frm_Chart_Settings.rbt_Axis_Margin_No.Checked = True
        My.Forms.frm_Chart_Settings.cmb_All_BorderWidth.SelectedIndex = 1
        My.Forms.frm_Chart_Settings.cmb_All_MarkerSize.SelectedIndex = 1
        My.Forms.frm_Chart_Settings.cmb_Each_SeriesName.SelectedIndex = 0
        My.Forms.frm_Chart_Settings.rbt_Each_Series_Display.Checked = True
        My.Forms.frm_Chart_Settings.cmb_Each_ChartType.SelectedIndex = 0
        My.Forms.frm_Chart_Settings.cmb_Each_BorderWidth.SelectedIndex = 0
        My.Forms.frm_Chart_Settings.cmb_Each_BorderStyle.SelectedIndex = 0
        My.Forms.frm_Chart_Settings.cmb_Each_MarkerStyle.SelectedIndex = 0
        My.Forms.frm_Chart_Settings.cmb_Each_MarkerSize.SelectedIndex = 0

        My.Forms.frm_Chart_Settings.rbt_Axis_Min_Auto.Checked = True
        ' Disabling the value boxes here keeps them disabled when restore finds Auto, because
        ' restore only enables them.
        My.Forms.frm_Chart_Settings.txt_Axis_Min_Value.Enabled = False
        ' Integer literals assigned to Text are converted to strings, giving "0" here.
        My.Forms.frm_Chart_Settings.txt_Axis_Min_Value.Text = 0
        My.Forms.frm_Chart_Settings.rbt_Axis_Max_Auto.Checked = True
        My.Forms.frm_Chart_Settings.txt_Axis_Max_Value.Enabled = False
        My.Forms.frm_Chart_Settings.txt_Axis_Max_Value.Text = 1
        My.Forms.frm_Chart_Settings.rbt_Axis_Interval_Auto.Checked = True
        My.Forms.frm_Chart_Settings.txt_Axis_Interval_Value.Enabled = False
        My.Forms.frm_Chart_Settings.txt_Axis_Interval_Value.Text = 1
        My.Forms.frm_Chart_Settings.chk_Axis_Logarithmic.Checked = False
        My.Forms.frm_Chart_Settings.cmb_Axis_Logarithmic_Base.Enabled = False
        ' Sets Text rather than SelectedItem, so the 10 shown need not match a list entry.
        My.Forms.frm_Chart_Settings.cmb_Axis_Logarithmic_Base.Text = 10

        My.Forms.frm_Chart_Settings.rbt_Zoom_No.Checked = True
        My.Forms.frm_Chart_Settings.rbt_Zoom_Axis_Y.Checked = True
        My.Forms.frm_Chart_Settings.txt_Zoom_From.Text = 0
        My.Forms.frm_Chart_Settings.txt_Zoom_To.Text = 1
        My.Forms.frm_Chart_Settings.cmb_ScrollBar_Size.SelectedIndex = 5

        My.Forms.frm_Chart_Settings.chk_Change_PointValue_Yes.Checked = False
        My.Forms.frm_Chart_Settings.rbt_DrillDown_No.Checked = True

        ' All annotation controls start disabled here; restore never re-enables them.
        With My.Forms.frm_Chart_Settings
            .cmb_Annotation.Enabled = False '注釈
            .btn_Delete_Annotation.Enabled = False
            .cmb_AnnotationStyle.Enabled = False
            .btn_Annotation_Font.Enabled = False
            .btn_Annotation_BackColor.Enabled = False


        End With

        ' Cleared only after the last control is set, so handlers run again for user edits.
        My.Forms.frm_Chart_Settings.do_Ignore_Event = False  'イベント発生を無視する　解除


    End Sub
#End Region

#Region "ブックの設定を読み込んで、すべてのチャート設定初期化メソッドで初期化値を書き換え"
    ''' <summary>
    ''' Booleans go to checkboxes. For paired radio buttons, the field picks which button to check.
    ''' Strings are compared with exact literals, and anything else picks the alternative button.
    ''' Indexes go straight to SelectedIndex and must be in range for their combo.
    ''' </summary>
    Public Sub prc_Parameter_Restore()


        ' Raised before any control change for the same reason as in initialization.
        My.Forms.frm_Chart_Settings.do_Ignore_Event = True  'イベント発生を無視する

        My.Forms.frm_Chart_Settings.cmb_ChartType.SelectedIndex = sv_ChartTypeIdx 'チャートの種類index

        My.Forms.frm_Chart_Settings.cmb_Drawing_Style.SelectedIndex = sv_DrawingStyleIdx '描画スタイルindex
        My.Forms.frm_Chart_Settings.cmb_ColorPalette.SelectedIndex = sv_SeriesColorPalleteIdx '配色パターンindex

        My.Forms.frm_Chart_Settings.cmb_SeriesName.SelectedIndex = sv_Each_SeriesNameIdx

        ' Each checkbox If/Else here gives the same result as assigning the Boolean directly,
        ' which the legend checkbox below does.
        If sv_DataLabel_Display = True Then
            My.Forms.frm_Chart_Settings.chk_DataLabel_Display.Checked = True
        Else
            My.Forms.frm_Chart_Settings.chk_DataLabel_Display.Checked = False
        End If

        If sv_Marker_Display = True Then
            My.Forms.frm_Chart_Settings.chk_Marker_Display.Checked = True
        Else
            My.Forms.frm_Chart_Settings.chk_Marker_Display.Checked = False
        End If

        If sv_EmptyPoint_Display = True Then
            My.Forms.frm_Chart_Settings.chk_EmptyPoint_Display.Checked = True
        Else
            My.Forms.frm_Chart_Settings.chk_EmptyPoint_Display.Checked = False
        End If


        If sv_ChartTitle_Display = True Then 'チャートのタイトル表示する。しないindex
            My.Forms.frm_Chart_Settings.chk_ChartTitle_Display.Checked = True
        Else
            My.Forms.frm_Chart_Settings.chk_ChartTitle_Display.Checked = False
            ' Rewrites the field to the False it already holds.
            sv_ChartTitle_Display = False
        End If

        ' Under binary string comparison the test is case-sensitive, so "top" checks the bottom
        ' button.
        If sv_ChartTitle_Position = "Top" Then 'チャートのタイトルの位置index
            My.Forms.frm_Chart_Settings.rbt_ChartTitlePositionTop.Checked = True
        Else
            My.Forms.frm_Chart_Settings.rbt_ChartTitlePositionBottom.Checked = True
        End If

        My.Forms.frm_Chart_Settings.txt_ChartTitle.Text = sv_ChartTitleTxt 'チャートのタイトルテキスト
        My.Forms.frm_Chart_Settings.txt_AxisXTitle.Text = sv_AxisXTitle 'Ｘ軸タイトル
        My.Forms.frm_Chart_Settings.txt_AxisYTitle.Text = sv_AxisYTitle 'Ｙ軸タイトル

        ' Anything but "Left", including "left" or an empty string, checks the right-side button.
        If sv_AxisY_Position = "Left" Then 'Ｙ軸の位置
            My.Forms.frm_Chart_Settings.rbt_AxisY_Pos_Left.Checked = True
        Else
            My.Forms.frm_Chart_Settings.rbt_AxisY_Pos_Right.Checked = True
        End If

        My.Forms.frm_Chart_Settings.chk_Legend_Display.Checked = sv_Legend_Display '凡例の表示

        If sv_LegendStyle = "Column" Then  '凡例スタイル
            My.Forms.frm_Chart_Settings.rbt_LegendStyleColumn.Checked = True
        Else
            My.Forms.frm_Chart_Settings.rbt_LegendStyleRow.Checked = True
        End If

        If sv_LegendPosition_TopBottom = "Top" Then '凡例位置上下
            My.Forms.frm_Chart_Settings.rbt_LegendPositionTop.Checked = True
        Else
            My.Forms.frm_Chart_Settings.rbt_LegendPositionBottom.Checked = True
        End If

        If sv_LegendPosition_LeftRight = "Left" Then '凡例位置左右
            My.Forms.frm_Chart_Settings.rbt_LegendPositionLeft.Checked = True
        Else
            My.Forms.frm_Chart_Settings.rbt_LegendPositionRight.Checked = True
        End If

        ' Only the selection is restored; the annotation controls disabled by initialization stay
        ' disabled.
        My.Forms.frm_Chart_Settings.cmb_Annotation.SelectedIndex = sv_AnnotationIdx '注釈index  -1=選択なし
        My.Forms.frm_Chart_Settings.cmb_AnnotationStyle.SelectedIndex = sv_AnnotationStyleIdx '注釈スタイルindex5'四角


        If sv_3D_Display = True Then '3D表示する index
            My.Forms.frm_Chart_Settings.chk_3D_Display.Checked = True
        Else
            My.Forms.frm_Chart_Settings.chk_3D_Display.Checked = False
        End If
        ' NumericUpDown.Value throws ArgumentOutOfRangeException when the field lies outside the
        ' control's range.
        My.Forms.frm_Chart_Settings.nud_3DStyle_Rotation.Value = sv_3DStyle_Rotation
        My.Forms.frm_Chart_Settings.nud_3DStyle_Inclination.Value = sv_3DStyle_Inclination


        If sv_All_AxisMargin_YesNo = True Then '軸にマージンを設定する、しないindex
            My.Forms.frm_Chart_Settings.rbt_Axis_Margin_Yes.Checked = True
        Else
            My.Forms.frm_Chart_Settings.rbt_Axis_Margin_No.Checked = True
        End If

        My.Forms.frm_Chart_Settings.cmb_All_BorderWidth.SelectedIndex = sv_All_BorderWidthIdx '全てシリーズの枠線を太くするindex

        My.Forms.frm_Chart_Settings.cmb_All_MarkerSize.SelectedIndex = sv_All_MarkerSizeIdx

        ' The same field already fed cmb_SeriesName above, so both combos end on the same index.
        My.Forms.frm_Chart_Settings.cmb_Each_SeriesName.SelectedIndex = sv_Each_SeriesNameIdx 'シリーズ名index

        If sv_Each_Series_Display = True Then '表示する、表示しないindex
            My.Forms.frm_Chart_Settings.rbt_Each_Series_Display.Checked = True
        Else
            My.Forms.frm_Chart_Settings.rbt_Each_Series_Hidden.Checked = True
        End If

        ' Each per-series combo has one field, so only a single set of per-series values is held.
        My.Forms.frm_Chart_Settings.cmb_Each_ChartType.SelectedIndex = sv_Each_ChartTypeIdx 'チャートの種類index
        My.Forms.frm_Chart_Settings.cmb_Each_BorderWidth.SelectedIndex = sv_Each_BorderWidthIdx '枠線の太さindex
        My.Forms.frm_Chart_Settings.cmb_Each_BorderStyle.SelectedIndex = sv_Each_BorderStyleIdx '枠線スタイルindex
        My.Forms.frm_Chart_Settings.cmb_Each_MarkerStyle.SelectedIndex = sv_Each_MarkerStyleIdx 'マーカースタイルindex

        My.Forms.frm_Chart_Settings.cmb_Each_MarkerSize.SelectedIndex = sv_Each_MarkerSizeIdx

        ' The Auto branch leaves Enabled alone; the box is disabled only because initialization
        ' disabled it.
        If sv_Axis_Min_Auto = True Then '軸の最小値index
            My.Forms.frm_Chart_Settings.rbt_Axis_Min_Auto.Checked = True
        Else
            My.Forms.frm_Chart_Settings.rbt_Axis_Min_Manual.Checked = True
            My.Forms.frm_Chart_Settings.txt_Axis_Min_Value.Enabled = True   '指定の時は入力可（イベント無視中のため）
        End If

        ' Written in both branches, so a stored manual value stays in the box even when Auto is
        ' selected.
        My.Forms.frm_Chart_Settings.txt_Axis_Min_Value.Text = sv_Axis_Min_Value '軸の最小値テキスト

        If sv_Axis_Max_Auto = True Then '軸の最大値index
            My.Forms.frm_Chart_Settings.rbt_Axis_Max_Auto.Checked = True
        Else
            My.Forms.frm_Chart_Settings.rbt_Axis_Max_Manual.Checked = True
            My.Forms.frm_Chart_Settings.txt_Axis_Max_Value.Enabled = True   '指定の時は入力可（イベント無視中のため）
        End If
        My.Forms.frm_Chart_Settings.txt_Axis_Max_Value.Text = sv_Axis_Max_Value '軸の最大値テキスト

        If sv_Axis_Interval_Auto = True Then '軸の最大値と最小値の間隔
            My.Forms.frm_Chart_Settings.rbt_Axis_Interval_Auto.Checked = True
        Else
            My.Forms.frm_Chart_Settings.rbt_Axis_Interval_Manual.Checked = True
            My.Forms.frm_Chart_Settings.txt_Axis_Interval_Value.Enabled = True   '指定の時は入力可（イベント無視中のため）
        End If

        ' The Long interval becomes its decimal string, e.g. 0 gives "0".
        My.Forms.frm_Chart_Settings.txt_Axis_Interval_Value.Text = sv_Axis_Interval_value

        If sv_Axis_Logarithmic_YesNo = True Then '軸の対数を表示する。しないindex
            My.Forms.frm_Chart_Settings.chk_Axis_Logarithmic.Checked = True
            ' The Else branch leaves the base combo's Enabled as initialization set it, which is
            ' disabled.
            My.Forms.frm_Chart_Settings.cmb_Axis_Logarithmic_Base.Enabled = True   '対数表示の時は基数を選択可
        Else
            My.Forms.frm_Chart_Settings.chk_Axis_Logarithmic.Checked = False
        End If

        ' If no item equals the Integer value, the list selection does not land on that base.
        My.Forms.frm_Chart_Settings.cmb_Axis_Logarithmic_Base.SelectedItem = sv_Axis_Logarithmic_Value '軸の対数の基数

        If sv_Zoom_YesNo = True Then 'ズームする、しないindex
            My.Forms.frm_Chart_Settings.rbt_Zoom_Yes.Checked = True
        Else
            My.Forms.frm_Chart_Settings.rbt_Zoom_No.Checked = True
        End If

        ' Initialization checks Y, so restore must set the axis explicitly even when the field
        ' holds "X".
        If sv_Zoom_Axis = "X" Then  'ズームする軸index
            My.Forms.frm_Chart_Settings.rbt_Zoom_Axis_X.Checked = True
        Else
            My.Forms.frm_Chart_Settings.rbt_Zoom_Axis_Y.Checked = True
        End If

        ' Integer From/To values are converted to strings; nothing here checks that From is below
        ' To.
        My.Forms.frm_Chart_Settings.txt_Zoom_From.Text = sv_Zoom_From 'ズーム開始ポイント
        My.Forms.frm_Chart_Settings.txt_Zoom_To.Text = sv_Zoom_To 'ズーム終了ポイント

        My.Forms.frm_Chart_Settings.cmb_ScrollBar_Size.SelectedIndex = sv_ScrollBar_SizeIdx 'スクロールバーサイズ(%)

        If sv_Change_PointValue_YesNo = True Then '値を変更する
            My.Forms.frm_Chart_Settings.chk_Change_PointValue_Yes.Checked = True
        Else
            My.Forms.frm_Chart_Settings.chk_Change_PointValue_Yes.Checked = False
        End If

        If sv_DrillDown_YesNo = True Then 'ドリルダウンする、しない
            My.Forms.frm_Chart_Settings.rbt_DrillDown_Yes.Checked = True
        Else
            My.Forms.frm_Chart_Settings.rbt_DrillDown_No.Checked = True
        End If

        '予測方法
        If sv_rbt_MovingAverage = True Then
            ' The Else branch means the regression button is checked whenever the moving average
            ' field is False, so one of the two methods is always selected.
            My.Forms.frm_Chart_Settings.rbt_MovingAverage.Checked = True
        Else
            My.Forms.frm_Chart_Settings.rbt_RegressivePrediction.Checked = True
        End If

        ' With the default 3, CStr gives "3", and the combo selects the item equal to that string.
        My.Forms.frm_Chart_Settings.cmb_MovingAverage_Period.SelectedItem = CStr(sv_cmb_MovingAverage_Period) '移動平均期間index
        If sv_chk_MovingAverage_Simple = True Then
            My.Forms.frm_Chart_Settings.chk_MovingAverage_Simple.Checked = True
        Else
            My.Forms.frm_Chart_Settings.chk_MovingAverage_Simple.Checked = False
        End If

        If sv_chk_MovingAverage_Exponential = True Then
            My.Forms.frm_Chart_Settings.chk_MovingAverage_Exponential.Checked = True
        Else
            My.Forms.frm_Chart_Settings.chk_MovingAverage_Exponential.Checked = False
        End If

        If sv_chk_MovingAverage_Triangular = True Then
            My.Forms.frm_Chart_Settings.chk_MovingAverage_Triangular.Checked = True
        Else
            My.Forms.frm_Chart_Settings.chk_MovingAverage_Triangular.Checked = False

        End If


        If sv_chk_MovingAverage_Weighted = True Then
            My.Forms.frm_Chart_Settings.chk_MovingAverage_Weighted.Checked = True
        Else
            My.Forms.frm_Chart_Settings.chk_MovingAverage_Weighted.Checked = False
        End If

        '期間調節数表示StartFirst
        If sv_chk_MovingAverage_StartFirst = True Then
            ' Each moving-average checkbox is set from its own field, so several types can be
            ' checked at once.
            My.Forms.frm_Chart_Settings.chk_MovingAverage_StartFirst.Checked = True
        Else
            My.Forms.frm_Chart_Settings.chk_MovingAverage_StartFirst.Checked = False
        End If

        If sv_chk_MovingAverage_HistoricalFilter = True Then
            My.Forms.frm_Chart_Settings.chk_MovingAverage_HistoricalFilter.Checked = True
        Else
            My.Forms.frm_Chart_Settings.chk_MovingAverage_HistoricalFilter.Checked = False
        End If

        My.Forms.frm_Chart_Settings.cmb_Regressive_Type.SelectedIndex = sv_cmb_Regressive_Type '回帰型index
        ' With the default "3", VB converts it to index 3, the fourth entry.
        My.Forms.frm_Chart_Settings.cmb_Regressive_Period.SelectedIndex = sv_cmb_Regressive_Period '回帰期間index


        ' Both error checkboxes are restored whichever prediction method is selected above.
        If sv_chk_Regressive_ShowApproximateError = True Then '近似誤差を表示する。しないチェック
            My.Forms.frm_Chart_Settings.chk_Regressive_ShowApproximateError.Checked = True
        Else
            My.Forms.frm_Chart_Settings.chk_Regressive_ShowApproximateError.Checked = False
        End If

        If sv_chk_Regressive_ShowForecastingError = True Then
            My.Forms.frm_Chart_Settings.chk_Regressive_ShowForecastingError.Checked = True
        Else
            My.Forms.frm_Chart_Settings.chk_Regressive_ShowForecastingError.Checked = False
        End If


        ' Cleared last, after every control holds its restored value, so later user edits raise
        ' handlers normally.
        My.Forms.frm_Chart_Settings.do_Ignore_Event = False  'イベント発生を無視する　解除

    End Sub
#End Region




End Class
