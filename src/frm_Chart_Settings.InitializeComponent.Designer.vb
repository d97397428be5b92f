''' <summary>
''' Creates the controls that the other frm_Chart_Settings designer files declare, in a plain layout:
''' a tab page per group of settings, each setting a row of a label and the control that sets it.
''' </summary>
Partial Public Class frm_Chart_Settings
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.ColorDialog1 = New ColorDialog()
        Me.FontDialog1 = New FontDialog()
        Me.OpenFileDialog1 = New OpenFileDialog()
        Me.Tab_Settings = New TabControl()
        Me.TabPage_Std_1 = New TabPage()
        Me.Panel_Main_Basic = New Panel()
        Me.pnl_Std_1_1 = New Panel()
        Me.Label42 = New Label()
        Me.cmb_ChartType = New ComboBox()
        Me.Label18 = New Label()
        Me.cmb_Drawing_Style = New ComboBox()
        Me.Label5 = New Label()
        Me.chk_3D_Display = New CheckBox()
        Me.Label51 = New Label()
        Me.nud_3DStyle_Rotation = New NumericUpDown()
        Me.btn_AutoRotate_X = New Button()
        Me.Label52 = New Label()
        Me.nud_3DStyle_Inclination = New NumericUpDown()
        Me.btn_AutoInclination_Y = New Button()
        Me.pnl_Std_1_2 = New Panel()
        Me.Label19 = New Label()
        Me.chk_DataLabel_Display = New CheckBox()
        Me.Label4 = New Label()
        Me.chk_Marker_Display = New CheckBox()
        Me.Label50 = New Label()
        Me.chk_EmptyPoint_Display = New CheckBox()
        Me.pnl_Std_1_3 = New Panel()
        Me.Label9 = New Label()
        Me.chk_ChartTitle_Display = New CheckBox()
        Me.Label14 = New Label()
        Me.txt_ChartTitle = New TextBox()
        Me.Label1 = New Label()
        Me.Panel_ChartTitle_Position = New Panel()
        Me.rbt_ChartTitlePositionTop = New RadioButton()
        Me.rbt_ChartTitlePositionBottom = New RadioButton()
        Me.Label30 = New Label()
        Me.btn_ChartTitle_Font = New Button()
        Me.Label31 = New Label()
        Me.btn_ChartTitle_BackColor = New Button()
        Me.pnl_Std_1_4 = New Panel()
        Me.Label6 = New Label()
        Me.txt_AxisXTitle = New TextBox()
        Me.Label7 = New Label()
        Me.txt_AxisYTitle = New TextBox()
        Me.lbl_Axis_Position = New Label()
        Me.Panel5 = New Panel()
        Me.rbt_AxisY_Pos_Left = New RadioButton()
        Me.rbt_AxisY_Pos_Right = New RadioButton()
        Me.pnl_Std_1_5 = New Panel()
        Me.Label47 = New Label()
        Me.chk_Legend_Display = New CheckBox()
        Me.Label48 = New Label()
        Me.pnl_Ledend_Style = New Panel()
        Me.rbt_LegendStyleColumn = New RadioButton()
        Me.rbt_LegendStyleRow = New RadioButton()
        Me.Label49 = New Label()
        Me.pnl_Legend_Position_TopBottom = New Panel()
        Me.rbt_LegendPositionTop = New RadioButton()
        Me.rbt_LegendPositionBottom = New RadioButton()
        Me.Label3 = New Label()
        Me.pnl_Legend_Position_LeftRight = New Panel()
        Me.rbt_LegendPositionLeft = New RadioButton()
        Me.rbt_LegendPositionRight = New RadioButton()
        Me.TabPage_Std_2 = New TabPage()
        Me.pnl_Std_2_1 = New Panel()
        Me.Label15 = New Label()
        Me.cmb_ColorPalette = New ComboBox()
        Me.pnl_Std_2_2 = New Panel()
        Me.Label13 = New Label()
        Me.cmb_SeriesName = New ComboBox()
        Me.Label16 = New Label()
        Me.btn_SeriesColorDialog = New Button()
        Me.TabPage_Pro_1 = New TabPage()
        Me.GroupBox_All_Series = New GroupBox()
        Me.Label8 = New Label()
        Me.cmb_All_BorderWidth = New ComboBox()
        Me.Label20 = New Label()
        Me.cmb_All_MarkerSize = New ComboBox()
        Me.Label61 = New Label()
        Me.btn_All_DataLabelFont = New Button()
        Me.Label32 = New Label()
        Me.Panel15 = New Panel()
        Me.rbt_Axis_Margin_Yes = New RadioButton()
        Me.rbt_Axis_Margin_No = New RadioButton()
        Me.GroupBox1 = New GroupBox()
        Me.Label11 = New Label()
        Me.cmb_Each_SeriesName = New ComboBox()
        Me.Label43 = New Label()
        Me.Panel13 = New Panel()
        Me.rbt_Each_Series_Display = New RadioButton()
        Me.rbt_Each_Series_Hidden = New RadioButton()
        Me.Label40 = New Label()
        Me.cmb_Each_ChartType = New ComboBox()
        Me.Label12 = New Label()
        Me.cmb_Each_BorderWidth = New ComboBox()
        Me.Label22 = New Label()
        Me.cmb_Each_BorderStyle = New ComboBox()
        Me.Label25 = New Label()
        Me.btn_Each_BorderColor = New Button()
        Me.Label58 = New Label()
        Me.btn_Each_InnerColor = New Button()
        Me.Label57 = New Label()
        Me.TrackBar_InnerColor = New TrackBar()
        Me.Label59 = New Label()
        Me.Label21 = New Label()
        Me.cmb_Each_MarkerStyle = New ComboBox()
        Me.Label17 = New Label()
        Me.cmb_Each_MarkerSize = New ComboBox()
        Me.Label26 = New Label()
        Me.btn_Each_MarkerColor = New Button()
        Me.Label23 = New Label()
        Me.btn_Each_MarkerBorderColor = New Button()
        Me.Label62 = New Label()
        Me.btn_Each_DataLabelFont = New Button()
        Me.GroupBox_Chart = New GroupBox()
        Me.Label27 = New Label()
        Me.btn_Chart_BackColor = New Button()
        Me.btn_Chart_BackColor_None = New Button()
        Me.Label28 = New Label()
        Me.btn_Chart_BackImage = New Button()
        Me.btn_Chart_BackImage_None = New Button()
        Me.TabPage_Pro_2 = New TabPage()
        Me.grp_Pro1_Y_Option1 = New GroupBox()
        Me.Label46 = New Label()
        Me.Panel7 = New Panel()
        Me.rbt_Axis_Min_Auto = New RadioButton()
        Me.rbt_Axis_Min_Manual = New RadioButton()
        Me.txt_Axis_Min_Value = New TextBox()
        Me.Label24 = New Label()
        Me.Panel11 = New Panel()
        Me.rbt_Axis_Max_Auto = New RadioButton()
        Me.rbt_Axis_Max_Manual = New RadioButton()
        Me.txt_Axis_Max_Value = New TextBox()
        Me.Label45 = New Label()
        Me.Panel12 = New Panel()
        Me.rbt_Axis_Interval_Auto = New RadioButton()
        Me.rbt_Axis_Interval_Manual = New RadioButton()
        Me.txt_Axis_Interval_Value = New TextBox()
        Me.Label36 = New Label()
        Me.chk_Axis_Logarithmic = New CheckBox()
        Me.Label39 = New Label()
        Me.cmb_Axis_Logarithmic_Base = New ComboBox()
        Me.grp_Pro1_Y_Option2 = New GroupBox()
        Me.Label60 = New Label()
        Me.cmb_Axis_Y_SeriesName = New ComboBox()
        Me.btn_Axis_Add_Y = New Button()
        Me.btn_Axis_Delete_Y = New Button()
        Me.Label29 = New Label()
        Me.lbl_Axis_Y_Count = New Label()
        Me.grp_Pro1_Zoom = New GroupBox()
        Me.Label35 = New Label()
        Me.Panel8 = New Panel()
        Me.rbt_Zoom_Yes = New RadioButton()
        Me.rbt_Zoom_No = New RadioButton()
        Me.Label38 = New Label()
        Me.Panel14 = New Panel()
        Me.rbt_Zoom_Axis_X = New RadioButton()
        Me.rbt_Zoom_Axis_Y = New RadioButton()
        Me.Label33 = New Label()
        Me.txt_Zoom_From = New TextBox()
        Me.Label34 = New Label()
        Me.txt_Zoom_To = New TextBox()
        Me.Label37 = New Label()
        Me.cmb_ScrollBar_Size = New ComboBox()
        Me.grp_Pro1_ChangeValue = New GroupBox()
        Me.Label41 = New Label()
        Me.chk_Change_PointValue_Yes = New CheckBox()
        Me.Label2 = New Label()
        Me.Panel10 = New Panel()
        Me.rbt_DrillDown_Yes = New RadioButton()
        Me.rbt_DrillDown_No = New RadioButton()
        Me.TabPage_Pro_3 = New TabPage()
        Me.GroupBox3 = New GroupBox()
        Me.Label53 = New Label()
        Me.cmb_Annotation = New ComboBox()
        Me.btn_Add_Annotation = New Button()
        Me.btn_Delete_Annotation = New Button()
        Me.Label10 = New Label()
        Me.cmb_AnnotationStyle = New ComboBox()
        Me.btn_Annotation_Font = New Button()
        Me.btn_Annotation_BackColor = New Button()
        Me.grp_Select_Average_Forecast = New GroupBox()
        Me.rbt_MovingAverage = New RadioButton()
        Me.rbt_RegressivePrediction = New RadioButton()
        Me.grp_Moving_Average = New GroupBox()
        Me.GroupBox5 = New GroupBox()
        Me.rbt_Yoko = New RadioButton()
        Me.rbt_Tate = New RadioButton()
        Me.Label55 = New Label()
        Me.cmb_MovingAverage_Period = New ComboBox()
        Me.Label44 = New Label()
        Me.pnl_MovingAverage_Method = New Panel()
        Me.chk_MovingAverage_Simple = New CheckBox()
        Me.chk_MovingAverage_Exponential = New CheckBox()
        Me.chk_MovingAverage_Triangular = New CheckBox()
        Me.chk_MovingAverage_Weighted = New CheckBox()
        Me.chk_MovingAverage_StartFirst = New CheckBox()
        Me.chk_MovingAverage_HistoricalFilter = New CheckBox()
        Me.grp_Regressive_Prediction = New GroupBox()
        Me.Label54 = New Label()
        Me.cmb_Regressive_Type = New ComboBox()
        Me.Label56 = New Label()
        Me.cmb_Regressive_Period = New ComboBox()
        Me.chk_Regressive_ShowApproximateError = New CheckBox()
        Me.chk_Regressive_ShowForecastingError = New CheckBox()
        Me.btn_Chart_Prediction = New Button()
        Me.TabPage_Pro_4x = New TabPage()
        Me.Panel1 = New Panel()
        Me.pct_Arrow_Left = New PictureBox()
        Me.pct_Arrow_Right = New PictureBox()
        CType(Me.nud_3DStyle_Rotation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nud_3DStyle_Inclination, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar_InnerColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_Arrow_Left, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct_Arrow_Right, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_Settings.SuspendLayout()
        Me.TabPage_Std_1.SuspendLayout()
        Me.Panel_Main_Basic.SuspendLayout()
        Me.pnl_Std_1_1.SuspendLayout()
        Me.pnl_Std_1_2.SuspendLayout()
        Me.pnl_Std_1_3.SuspendLayout()
        Me.Panel_ChartTitle_Position.SuspendLayout()
        Me.pnl_Std_1_4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.pnl_Std_1_5.SuspendLayout()
        Me.pnl_Ledend_Style.SuspendLayout()
        Me.pnl_Legend_Position_TopBottom.SuspendLayout()
        Me.pnl_Legend_Position_LeftRight.SuspendLayout()
        Me.TabPage_Std_2.SuspendLayout()
        Me.pnl_Std_2_1.SuspendLayout()
        Me.pnl_Std_2_2.SuspendLayout()
        Me.TabPage_Pro_1.SuspendLayout()
        Me.GroupBox_All_Series.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.GroupBox_Chart.SuspendLayout()
        Me.TabPage_Pro_2.SuspendLayout()
        Me.grp_Pro1_Y_Option1.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.grp_Pro1_Y_Option2.SuspendLayout()
        Me.grp_Pro1_Zoom.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.grp_Pro1_ChangeValue.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.TabPage_Pro_3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grp_Select_Average_Forecast.SuspendLayout()
        Me.grp_Moving_Average.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.pnl_MovingAverage_Method.SuspendLayout()
        Me.grp_Regressive_Prediction.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        'TabPage_Std_1
        Me.TabPage_Std_1.AutoScroll = True
        Me.TabPage_Std_1.Text = "基本"
        Me.TabPage_Std_1.UseVisualStyleBackColor = True
        Me.TabPage_Std_1.Controls.AddRange(New Control() {Me.Panel_Main_Basic})
        'Panel_Main_Basic
        Me.Panel_Main_Basic.AutoScroll = True
        Me.Panel_Main_Basic.Dock = DockStyle.Fill
        'pnl_Std_1_1
        Me.pnl_Std_1_1.Location = New Point(4, 4)
        Me.pnl_Std_1_1.Size = New Size(258, 136)
        Me.pnl_Std_1_1.BorderStyle = BorderStyle.FixedSingle
        Me.Label42.AutoSize = True
        Me.Label42.Location = New Point(6, 8)
        Me.Label42.Text = "チャートの種類"
        Me.cmb_ChartType.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_ChartType.Location = New Point(118, 4)
        Me.cmb_ChartType.Size = New Size(130, 24)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New Point(6, 34)
        Me.Label18.Text = "描画スタイル"
        Me.cmb_Drawing_Style.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_Drawing_Style.Location = New Point(118, 30)
        Me.cmb_Drawing_Style.Size = New Size(130, 24)
        Me.cmb_Drawing_Style.Items.AddRange(New Object() {"標準", "エンボス", "円柱", "くさび形", "明から暗"})
        Me.Label5.AutoSize = True
        Me.Label5.Location = New Point(6, 60)
        Me.Label5.Text = "３Ｄ表示"
        Me.chk_3D_Display.Location = New Point(118, 57)
        Me.chk_3D_Display.Size = New Size(74, 22)
        Me.chk_3D_Display.Text = "表示する"
        Me.Label51.AutoSize = True
        Me.Label51.Location = New Point(6, 86)
        Me.Label51.Text = "左右に回転"
        Me.nud_3DStyle_Rotation.Location = New Point(118, 82)
        Me.nud_3DStyle_Rotation.Size = New Size(60, 24)
        Me.nud_3DStyle_Rotation.Minimum = New Decimal(-190)
        Me.nud_3DStyle_Rotation.Maximum = New Decimal(190)
        Me.nud_3DStyle_Rotation.Increment = New Decimal(10)
        Me.btn_AutoRotate_X.Location = New Point(182, 81)
        Me.btn_AutoRotate_X.Size = New Size(56, 25)
        Me.btn_AutoRotate_X.Text = "自動"
        Me.btn_AutoRotate_X.BackColor = Color.Gainsboro
        Me.btn_AutoRotate_X.Enabled = False
        Me.Label52.AutoSize = True
        Me.Label52.Location = New Point(6, 112)
        Me.Label52.Text = "上下に傾ける"
        Me.nud_3DStyle_Inclination.Location = New Point(118, 108)
        Me.nud_3DStyle_Inclination.Size = New Size(60, 24)
        Me.nud_3DStyle_Inclination.Minimum = New Decimal(-100)
        Me.nud_3DStyle_Inclination.Maximum = New Decimal(100)
        Me.nud_3DStyle_Inclination.Increment = New Decimal(10)
        Me.btn_AutoInclination_Y.Location = New Point(182, 107)
        Me.btn_AutoInclination_Y.Size = New Size(56, 25)
        Me.btn_AutoInclination_Y.Text = "自動"
        Me.btn_AutoInclination_Y.BackColor = Color.Gainsboro
        Me.btn_AutoInclination_Y.Enabled = False
        Me.pnl_Std_1_1.Controls.AddRange(New Control() {Me.Label42, Me.cmb_ChartType, Me.Label18, Me.cmb_Drawing_Style, Me.Label5, Me.chk_3D_Display, Me.Label51, Me.nud_3DStyle_Rotation, Me.btn_AutoRotate_X, Me.Label52, Me.nud_3DStyle_Inclination, Me.btn_AutoInclination_Y})
        'pnl_Std_1_2
        Me.pnl_Std_1_2.Location = New Point(4, 144)
        Me.pnl_Std_1_2.Size = New Size(258, 84)
        Me.pnl_Std_1_2.BorderStyle = BorderStyle.FixedSingle
        Me.Label19.AutoSize = True
        Me.Label19.Location = New Point(6, 8)
        Me.Label19.Text = "データラベル"
        Me.chk_DataLabel_Display.Location = New Point(118, 5)
        Me.chk_DataLabel_Display.Size = New Size(74, 22)
        Me.chk_DataLabel_Display.Text = "表示する"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New Point(6, 34)
        Me.Label4.Text = "マーカー"
        Me.chk_Marker_Display.Location = New Point(118, 31)
        Me.chk_Marker_Display.Size = New Size(74, 22)
        Me.chk_Marker_Display.Text = "表示する"
        Me.Label50.AutoSize = True
        Me.Label50.Location = New Point(6, 60)
        Me.Label50.Text = "空白のデータ"
        Me.chk_EmptyPoint_Display.Location = New Point(118, 57)
        Me.chk_EmptyPoint_Display.Size = New Size(74, 22)
        Me.chk_EmptyPoint_Display.Text = "表示する"
        Me.pnl_Std_1_2.Controls.AddRange(New Control() {Me.Label19, Me.chk_DataLabel_Display, Me.Label4, Me.chk_Marker_Display, Me.Label50, Me.chk_EmptyPoint_Display})
        'pnl_Std_1_3
        Me.pnl_Std_1_3.Location = New Point(4, 232)
        Me.pnl_Std_1_3.Size = New Size(258, 136)
        Me.pnl_Std_1_3.BorderStyle = BorderStyle.FixedSingle
        Me.Label9.AutoSize = True
        Me.Label9.Location = New Point(6, 8)
        Me.Label9.Text = "チャートのタイトル"
        Me.chk_ChartTitle_Display.Location = New Point(124, 5)
        Me.chk_ChartTitle_Display.Size = New Size(74, 22)
        Me.chk_ChartTitle_Display.Text = "表示する"
        Me.Label14.AutoSize = True
        Me.Label14.Location = New Point(6, 34)
        Me.Label14.Text = "タイトル"
        Me.txt_ChartTitle.Location = New Point(118, 30)
        Me.txt_ChartTitle.Size = New Size(130, 24)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(6, 60)
        Me.Label1.Text = "タイトルの位置"
        Me.Panel_ChartTitle_Position.Location = New Point(118, 55)
        Me.Panel_ChartTitle_Position.Size = New Size(130, 24)
        Me.rbt_ChartTitlePositionTop.Location = New Point(0, 2)
        Me.rbt_ChartTitlePositionTop.Size = New Size(35, 22)
        Me.rbt_ChartTitlePositionTop.Text = "上"
        Me.rbt_ChartTitlePositionBottom.Location = New Point(60, 2)
        Me.rbt_ChartTitlePositionBottom.Size = New Size(35, 22)
        Me.rbt_ChartTitlePositionBottom.Text = "下"
        Me.Panel_ChartTitle_Position.Controls.AddRange(New Control() {Me.rbt_ChartTitlePositionTop, Me.rbt_ChartTitlePositionBottom})
        Me.Label30.AutoSize = True
        Me.Label30.Location = New Point(6, 86)
        Me.Label30.Text = "タイトルの文字"
        Me.btn_ChartTitle_Font.Location = New Point(118, 81)
        Me.btn_ChartTitle_Font.Size = New Size(80, 25)
        Me.btn_ChartTitle_Font.Text = "フォント"
        Me.btn_ChartTitle_Font.BackColor = Color.Gainsboro
        Me.Label31.AutoSize = True
        Me.Label31.Location = New Point(6, 112)
        Me.Label31.Text = "タイトルの背景"
        Me.btn_ChartTitle_BackColor.Location = New Point(118, 107)
        Me.btn_ChartTitle_BackColor.Size = New Size(80, 25)
        Me.btn_ChartTitle_BackColor.Text = "背景色"
        Me.btn_ChartTitle_BackColor.BackColor = Color.Gainsboro
        Me.pnl_Std_1_3.Controls.AddRange(New Control() {Me.Label9, Me.chk_ChartTitle_Display, Me.Label14, Me.txt_ChartTitle, Me.Label1, Me.Panel_ChartTitle_Position, Me.Label30, Me.btn_ChartTitle_Font, Me.Label31, Me.btn_ChartTitle_BackColor})
        'pnl_Std_1_4
        Me.pnl_Std_1_4.Location = New Point(4, 372)
        Me.pnl_Std_1_4.Size = New Size(258, 84)
        Me.pnl_Std_1_4.BorderStyle = BorderStyle.FixedSingle
        Me.Label6.AutoSize = True
        Me.Label6.Location = New Point(6, 8)
        Me.Label6.Text = "Ｘ軸のタイトル"
        Me.txt_AxisXTitle.Location = New Point(118, 4)
        Me.txt_AxisXTitle.Size = New Size(130, 24)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New Point(6, 34)
        Me.Label7.Text = "Ｙ軸のタイトル"
        Me.txt_AxisYTitle.Location = New Point(118, 30)
        Me.txt_AxisYTitle.Size = New Size(130, 24)
        Me.lbl_Axis_Position.AutoSize = True
        Me.lbl_Axis_Position.Location = New Point(6, 60)
        Me.lbl_Axis_Position.Text = "Ｙ軸の位置"
        Me.Panel5.Location = New Point(118, 55)
        Me.Panel5.Size = New Size(130, 24)
        Me.rbt_AxisY_Pos_Left.Location = New Point(0, 2)
        Me.rbt_AxisY_Pos_Left.Size = New Size(35, 22)
        Me.rbt_AxisY_Pos_Left.Text = "左"
        Me.rbt_AxisY_Pos_Right.Location = New Point(60, 2)
        Me.rbt_AxisY_Pos_Right.Size = New Size(35, 22)
        Me.rbt_AxisY_Pos_Right.Text = "右"
        Me.Panel5.Controls.AddRange(New Control() {Me.rbt_AxisY_Pos_Left, Me.rbt_AxisY_Pos_Right})
        Me.pnl_Std_1_4.Controls.AddRange(New Control() {Me.Label6, Me.txt_AxisXTitle, Me.Label7, Me.txt_AxisYTitle, Me.lbl_Axis_Position, Me.Panel5})
        'pnl_Std_1_5
        Me.pnl_Std_1_5.Location = New Point(4, 460)
        Me.pnl_Std_1_5.Size = New Size(258, 110)
        Me.pnl_Std_1_5.BorderStyle = BorderStyle.FixedSingle
        Me.Label47.AutoSize = True
        Me.Label47.Location = New Point(6, 8)
        Me.Label47.Text = "凡例"
        Me.chk_Legend_Display.Location = New Point(118, 5)
        Me.chk_Legend_Display.Size = New Size(74, 22)
        Me.chk_Legend_Display.Text = "表示する"
        Me.Label48.AutoSize = True
        Me.Label48.Location = New Point(6, 34)
        Me.Label48.Text = "凡例のスタイル"
        Me.pnl_Ledend_Style.Location = New Point(118, 29)
        Me.pnl_Ledend_Style.Size = New Size(130, 24)
        Me.rbt_LegendStyleColumn.Location = New Point(0, 2)
        Me.rbt_LegendStyleColumn.Size = New Size(35, 22)
        Me.rbt_LegendStyleColumn.Text = "縦"
        Me.rbt_LegendStyleRow.Location = New Point(60, 2)
        Me.rbt_LegendStyleRow.Size = New Size(35, 22)
        Me.rbt_LegendStyleRow.Text = "横"
        Me.pnl_Ledend_Style.Controls.AddRange(New Control() {Me.rbt_LegendStyleColumn, Me.rbt_LegendStyleRow})
        Me.Label49.AutoSize = True
        Me.Label49.Location = New Point(6, 60)
        Me.Label49.Text = "凡例の位置 上下"
        Me.pnl_Legend_Position_TopBottom.Location = New Point(118, 55)
        Me.pnl_Legend_Position_TopBottom.Size = New Size(130, 24)
        Me.rbt_LegendPositionTop.Location = New Point(0, 2)
        Me.rbt_LegendPositionTop.Size = New Size(35, 22)
        Me.rbt_LegendPositionTop.Text = "上"
        Me.rbt_LegendPositionBottom.Location = New Point(60, 2)
        Me.rbt_LegendPositionBottom.Size = New Size(35, 22)
        Me.rbt_LegendPositionBottom.Text = "下"
        Me.pnl_Legend_Position_TopBottom.Controls.AddRange(New Control() {Me.rbt_LegendPositionTop, Me.rbt_LegendPositionBottom})
        Me.Label3.AutoSize = True
        Me.Label3.Location = New Point(6, 86)
        Me.Label3.Text = "凡例の位置 左右"
        Me.pnl_Legend_Position_LeftRight.Location = New Point(118, 81)
        Me.pnl_Legend_Position_LeftRight.Size = New Size(130, 24)
        Me.rbt_LegendPositionLeft.Location = New Point(0, 2)
        Me.rbt_LegendPositionLeft.Size = New Size(35, 22)
        Me.rbt_LegendPositionLeft.Text = "左"
        Me.rbt_LegendPositionRight.Location = New Point(60, 2)
        Me.rbt_LegendPositionRight.Size = New Size(35, 22)
        Me.rbt_LegendPositionRight.Text = "右"
        Me.pnl_Legend_Position_LeftRight.Controls.AddRange(New Control() {Me.rbt_LegendPositionLeft, Me.rbt_LegendPositionRight})
        Me.pnl_Std_1_5.Controls.AddRange(New Control() {Me.Label47, Me.chk_Legend_Display, Me.Label48, Me.pnl_Ledend_Style, Me.Label49, Me.pnl_Legend_Position_TopBottom, Me.Label3, Me.pnl_Legend_Position_LeftRight})
        Me.Panel_Main_Basic.Controls.AddRange(New Control() {Me.pnl_Std_1_1, Me.pnl_Std_1_2, Me.pnl_Std_1_3, Me.pnl_Std_1_4, Me.pnl_Std_1_5})
        'TabPage_Std_2
        Me.TabPage_Std_2.AutoScroll = True
        Me.TabPage_Std_2.Text = "系列色"
        Me.TabPage_Std_2.UseVisualStyleBackColor = True
        'pnl_Std_2_1
        Me.pnl_Std_2_1.Location = New Point(4, 4)
        Me.pnl_Std_2_1.Size = New Size(258, 32)
        Me.pnl_Std_2_1.BorderStyle = BorderStyle.FixedSingle
        Me.Label15.AutoSize = True
        Me.Label15.Location = New Point(6, 8)
        Me.Label15.Text = "配色パターン"
        Me.cmb_ColorPalette.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_ColorPalette.Location = New Point(118, 4)
        Me.cmb_ColorPalette.Size = New Size(130, 24)
        Me.cmb_ColorPalette.Items.AddRange(New Object() {"ブライト", "グレースケール", "エクセル", "ライト", "パステル", "アーストーン", "半透明", "ベリー", "チョコレート", "ファイア", "シーグリーン", "ブライトパステル"})
        Me.pnl_Std_2_1.Controls.AddRange(New Control() {Me.Label15, Me.cmb_ColorPalette})
        'pnl_Std_2_2
        Me.pnl_Std_2_2.Location = New Point(4, 40)
        Me.pnl_Std_2_2.Size = New Size(258, 58)
        Me.pnl_Std_2_2.BorderStyle = BorderStyle.FixedSingle
        Me.Label13.AutoSize = True
        Me.Label13.Location = New Point(6, 8)
        Me.Label13.Text = "系列名"
        Me.cmb_SeriesName.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_SeriesName.Location = New Point(118, 4)
        Me.cmb_SeriesName.Size = New Size(130, 24)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New Point(6, 34)
        Me.Label16.Text = "系列の色"
        Me.btn_SeriesColorDialog.Location = New Point(118, 29)
        Me.btn_SeriesColorDialog.Size = New Size(80, 25)
        Me.btn_SeriesColorDialog.Text = "色の選択"
        Me.btn_SeriesColorDialog.BackColor = Color.Gainsboro
        Me.pnl_Std_2_2.Controls.AddRange(New Control() {Me.Label13, Me.cmb_SeriesName, Me.Label16, Me.btn_SeriesColorDialog})
        Me.TabPage_Std_2.Controls.AddRange(New Control() {Me.pnl_Std_2_1, Me.pnl_Std_2_2})
        'TabPage_Pro_1
        Me.TabPage_Pro_1.AutoScroll = True
        Me.TabPage_Pro_1.Text = "系列別"
        Me.TabPage_Pro_1.UseVisualStyleBackColor = True
        'GroupBox_All_Series
        Me.GroupBox_All_Series.Location = New Point(4, 4)
        Me.GroupBox_All_Series.Size = New Size(258, 128)
        Me.GroupBox_All_Series.Text = "全ての系列"
        Me.Label8.AutoSize = True
        Me.Label8.Location = New Point(6, 23)
        Me.Label8.Text = "枠線の太さ"
        Me.cmb_All_BorderWidth.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_All_BorderWidth.Location = New Point(118, 19)
        Me.cmb_All_BorderWidth.Size = New Size(80, 24)
        Me.cmb_All_BorderWidth.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.Label20.AutoSize = True
        Me.Label20.Location = New Point(6, 49)
        Me.Label20.Text = "マーカーサイズ"
        Me.cmb_All_MarkerSize.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_All_MarkerSize.Location = New Point(118, 45)
        Me.cmb_All_MarkerSize.Size = New Size(80, 24)
        Me.cmb_All_MarkerSize.Items.AddRange(New Object() {"5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.Label61.AutoSize = True
        Me.Label61.Location = New Point(6, 75)
        Me.Label61.Text = "ラベルの文字"
        Me.btn_All_DataLabelFont.Location = New Point(118, 70)
        Me.btn_All_DataLabelFont.Size = New Size(80, 25)
        Me.btn_All_DataLabelFont.Text = "フォント"
        Me.btn_All_DataLabelFont.BackColor = Color.Gainsboro
        Me.Label32.AutoSize = True
        Me.Label32.Location = New Point(6, 101)
        Me.Label32.Text = "軸のマージン"
        Me.Panel15.Location = New Point(118, 96)
        Me.Panel15.Size = New Size(130, 24)
        Me.rbt_Axis_Margin_Yes.Location = New Point(0, 2)
        Me.rbt_Axis_Margin_Yes.Size = New Size(48, 22)
        Me.rbt_Axis_Margin_Yes.Text = "する"
        Me.rbt_Axis_Margin_No.Location = New Point(60, 2)
        Me.rbt_Axis_Margin_No.Size = New Size(61, 22)
        Me.rbt_Axis_Margin_No.Text = "しない"
        Me.Panel15.Controls.AddRange(New Control() {Me.rbt_Axis_Margin_Yes, Me.rbt_Axis_Margin_No})
        Me.GroupBox_All_Series.Controls.AddRange(New Control() {Me.Label8, Me.cmb_All_BorderWidth, Me.Label20, Me.cmb_All_MarkerSize, Me.Label61, Me.btn_All_DataLabelFont, Me.Label32, Me.Panel15})
        'GroupBox1
        Me.GroupBox1.Location = New Point(4, 136)
        Me.GroupBox1.Size = New Size(258, 388)
        Me.GroupBox1.Text = "系列別"
        Me.Label11.AutoSize = True
        Me.Label11.Location = New Point(6, 23)
        Me.Label11.Text = "系列名"
        Me.cmb_Each_SeriesName.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_Each_SeriesName.Location = New Point(118, 19)
        Me.cmb_Each_SeriesName.Size = New Size(130, 24)
        Me.Label43.AutoSize = True
        Me.Label43.Location = New Point(6, 49)
        Me.Label43.Text = "表示"
        Me.Panel13.Location = New Point(118, 44)
        Me.Panel13.Size = New Size(130, 24)
        Me.rbt_Each_Series_Display.Location = New Point(0, 2)
        Me.rbt_Each_Series_Display.Size = New Size(48, 22)
        Me.rbt_Each_Series_Display.Text = "表示"
        Me.rbt_Each_Series_Hidden.Location = New Point(60, 2)
        Me.rbt_Each_Series_Hidden.Size = New Size(61, 22)
        Me.rbt_Each_Series_Hidden.Text = "非表示"
        Me.Panel13.Controls.AddRange(New Control() {Me.rbt_Each_Series_Display, Me.rbt_Each_Series_Hidden})
        Me.Label40.AutoSize = True
        Me.Label40.Location = New Point(6, 75)
        Me.Label40.Text = "チャートの種類"
        Me.cmb_Each_ChartType.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_Each_ChartType.Location = New Point(118, 71)
        Me.cmb_Each_ChartType.Size = New Size(130, 24)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New Point(6, 101)
        Me.Label12.Text = "枠線の太さ"
        Me.cmb_Each_BorderWidth.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_Each_BorderWidth.Location = New Point(118, 97)
        Me.cmb_Each_BorderWidth.Size = New Size(80, 24)
        Me.cmb_Each_BorderWidth.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.Label22.AutoSize = True
        Me.Label22.Location = New Point(6, 127)
        Me.Label22.Text = "枠線スタイル"
        Me.cmb_Each_BorderStyle.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_Each_BorderStyle.Location = New Point(118, 123)
        Me.cmb_Each_BorderStyle.Size = New Size(130, 24)
        Me.cmb_Each_BorderStyle.Items.AddRange(New Object() {"実線", "点線", "破線", "一点鎖線", "二点鎖線"})
        Me.Label25.AutoSize = True
        Me.Label25.Location = New Point(6, 153)
        Me.Label25.Text = "枠線の色"
        Me.btn_Each_BorderColor.Location = New Point(118, 148)
        Me.btn_Each_BorderColor.Size = New Size(80, 25)
        Me.btn_Each_BorderColor.Text = "色の選択"
        Me.btn_Each_BorderColor.BackColor = Color.Gainsboro
        Me.Label58.AutoSize = True
        Me.Label58.Location = New Point(6, 179)
        Me.Label58.Text = "内部の色"
        Me.btn_Each_InnerColor.Location = New Point(118, 174)
        Me.btn_Each_InnerColor.Size = New Size(80, 25)
        Me.btn_Each_InnerColor.Text = "色の選択"
        Me.btn_Each_InnerColor.BackColor = Color.Gainsboro
        Me.Label57.AutoSize = True
        Me.Label57.Location = New Point(6, 205)
        Me.Label57.Text = "内部の色の透明度"
        Me.TrackBar_InnerColor.AutoSize = False
        Me.TrackBar_InnerColor.Location = New Point(112, 200)
        Me.TrackBar_InnerColor.Size = New Size(130, 26)
        Me.TrackBar_InnerColor.Minimum = 1
        Me.TrackBar_InnerColor.Maximum = 100
        Me.TrackBar_InnerColor.Value = 1
        Me.TrackBar_InnerColor.TickStyle = TickStyle.None
        Me.Label59.AutoSize = True
        Me.Label59.Location = New Point(112, 231)
        Me.Label59.Text = "← 不透明　透明 →"
        Me.Label21.AutoSize = True
        Me.Label21.Location = New Point(6, 257)
        Me.Label21.Text = "マーカースタイル"
        Me.cmb_Each_MarkerStyle.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_Each_MarkerStyle.Location = New Point(118, 253)
        Me.cmb_Each_MarkerStyle.Size = New Size(130, 24)
        Me.cmb_Each_MarkerStyle.Items.AddRange(New Object() {"なし", "円", "十字", "ひし形", "四角", "三角", "星（4）", "星（5）", "星（6）", "星（10）"})
        Me.Label17.AutoSize = True
        Me.Label17.Location = New Point(6, 283)
        Me.Label17.Text = "マーカーサイズ"
        Me.cmb_Each_MarkerSize.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_Each_MarkerSize.Location = New Point(118, 279)
        Me.cmb_Each_MarkerSize.Size = New Size(80, 24)
        Me.cmb_Each_MarkerSize.Items.AddRange(New Object() {"5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.Label26.AutoSize = True
        Me.Label26.Location = New Point(6, 309)
        Me.Label26.Text = "マーカーの色"
        Me.btn_Each_MarkerColor.Location = New Point(118, 304)
        Me.btn_Each_MarkerColor.Size = New Size(80, 25)
        Me.btn_Each_MarkerColor.Text = "色の選択"
        Me.btn_Each_MarkerColor.BackColor = Color.Gainsboro
        Me.Label23.AutoSize = True
        Me.Label23.Location = New Point(6, 335)
        Me.Label23.Text = "マーカー枠線色"
        Me.btn_Each_MarkerBorderColor.Location = New Point(118, 330)
        Me.btn_Each_MarkerBorderColor.Size = New Size(80, 25)
        Me.btn_Each_MarkerBorderColor.Text = "色の選択"
        Me.btn_Each_MarkerBorderColor.BackColor = Color.Gainsboro
        Me.Label62.AutoSize = True
        Me.Label62.Location = New Point(6, 361)
        Me.Label62.Text = "ラベルの文字"
        Me.btn_Each_DataLabelFont.Location = New Point(118, 356)
        Me.btn_Each_DataLabelFont.Size = New Size(80, 25)
        Me.btn_Each_DataLabelFont.Text = "フォント"
        Me.btn_Each_DataLabelFont.BackColor = Color.Gainsboro
        Me.GroupBox1.Controls.AddRange(New Control() {Me.Label11, Me.cmb_Each_SeriesName, Me.Label43, Me.Panel13, Me.Label40, Me.cmb_Each_ChartType, Me.Label12, Me.cmb_Each_BorderWidth, Me.Label22, Me.cmb_Each_BorderStyle, Me.Label25, Me.btn_Each_BorderColor, Me.Label58, Me.btn_Each_InnerColor, Me.Label57, Me.TrackBar_InnerColor, Me.Label59, Me.Label21, Me.cmb_Each_MarkerStyle, Me.Label17, Me.cmb_Each_MarkerSize, Me.Label26, Me.btn_Each_MarkerColor, Me.Label23, Me.btn_Each_MarkerBorderColor, Me.Label62, Me.btn_Each_DataLabelFont})
        'GroupBox_Chart
        Me.GroupBox_Chart.Location = New Point(4, 528)
        Me.GroupBox_Chart.Size = New Size(258, 76)
        Me.GroupBox_Chart.Text = "チャートの背景"
        Me.Label27.AutoSize = True
        Me.Label27.Location = New Point(6, 23)
        Me.Label27.Text = "背景色"
        Me.btn_Chart_BackColor.Location = New Point(80, 18)
        Me.btn_Chart_BackColor.Size = New Size(84, 25)
        Me.btn_Chart_BackColor.Text = "色の選択"
        Me.btn_Chart_BackColor.BackColor = Color.Gainsboro
        Me.btn_Chart_BackColor_None.Location = New Point(168, 18)
        Me.btn_Chart_BackColor_None.Size = New Size(56, 25)
        Me.btn_Chart_BackColor_None.Text = "なし"
        Me.btn_Chart_BackColor_None.BackColor = Color.Gainsboro
        Me.Label28.AutoSize = True
        Me.Label28.Location = New Point(6, 49)
        Me.Label28.Text = "背景画像"
        Me.btn_Chart_BackImage.Location = New Point(80, 44)
        Me.btn_Chart_BackImage.Size = New Size(84, 25)
        Me.btn_Chart_BackImage.Text = "画像の選択"
        Me.btn_Chart_BackImage.BackColor = Color.Gainsboro
        Me.btn_Chart_BackImage_None.Location = New Point(168, 44)
        Me.btn_Chart_BackImage_None.Size = New Size(56, 25)
        Me.btn_Chart_BackImage_None.Text = "なし"
        Me.btn_Chart_BackImage_None.BackColor = Color.Gainsboro
        Me.GroupBox_Chart.Controls.AddRange(New Control() {Me.Label27, Me.btn_Chart_BackColor, Me.btn_Chart_BackColor_None, Me.Label28, Me.btn_Chart_BackImage, Me.btn_Chart_BackImage_None})
        Me.TabPage_Pro_1.Controls.AddRange(New Control() {Me.GroupBox_All_Series, Me.GroupBox1, Me.GroupBox_Chart})
        'TabPage_Pro_2
        Me.TabPage_Pro_2.AutoScroll = True
        Me.TabPage_Pro_2.Text = "軸"
        Me.TabPage_Pro_2.UseVisualStyleBackColor = True
        'grp_Pro1_Y_Option1
        Me.grp_Pro1_Y_Option1.Location = New Point(4, 4)
        Me.grp_Pro1_Y_Option1.Size = New Size(258, 154)
        Me.grp_Pro1_Y_Option1.Text = "Ｙ軸目盛の表示範囲"
        Me.Label46.AutoSize = True
        Me.Label46.Location = New Point(6, 23)
        Me.Label46.Text = "最小値"
        Me.Panel7.Location = New Point(64, 18)
        Me.Panel7.Size = New Size(186, 24)
        Me.rbt_Axis_Min_Auto.Location = New Point(0, 2)
        Me.rbt_Axis_Min_Auto.Size = New Size(48, 22)
        Me.rbt_Axis_Min_Auto.Text = "自動"
        Me.rbt_Axis_Min_Manual.Location = New Point(54, 2)
        Me.rbt_Axis_Min_Manual.Size = New Size(48, 22)
        Me.rbt_Axis_Min_Manual.Text = "指定"
        Me.txt_Axis_Min_Value.Location = New Point(108, 1)
        Me.txt_Axis_Min_Value.Size = New Size(76, 24)
        Me.txt_Axis_Min_Value.Enabled = False
        Me.Panel7.Controls.AddRange(New Control() {Me.rbt_Axis_Min_Auto, Me.rbt_Axis_Min_Manual, Me.txt_Axis_Min_Value})
        Me.Label24.AutoSize = True
        Me.Label24.Location = New Point(6, 49)
        Me.Label24.Text = "最大値"
        Me.Panel11.Location = New Point(64, 44)
        Me.Panel11.Size = New Size(186, 24)
        Me.rbt_Axis_Max_Auto.Location = New Point(0, 2)
        Me.rbt_Axis_Max_Auto.Size = New Size(48, 22)
        Me.rbt_Axis_Max_Auto.Text = "自動"
        Me.rbt_Axis_Max_Manual.Location = New Point(54, 2)
        Me.rbt_Axis_Max_Manual.Size = New Size(48, 22)
        Me.rbt_Axis_Max_Manual.Text = "指定"
        Me.txt_Axis_Max_Value.Location = New Point(108, 1)
        Me.txt_Axis_Max_Value.Size = New Size(76, 24)
        Me.txt_Axis_Max_Value.Enabled = False
        Me.Panel11.Controls.AddRange(New Control() {Me.rbt_Axis_Max_Auto, Me.rbt_Axis_Max_Manual, Me.txt_Axis_Max_Value})
        Me.Label45.AutoSize = True
        Me.Label45.Location = New Point(6, 75)
        Me.Label45.Text = "目盛幅"
        Me.Panel12.Location = New Point(64, 70)
        Me.Panel12.Size = New Size(186, 24)
        Me.rbt_Axis_Interval_Auto.Location = New Point(0, 2)
        Me.rbt_Axis_Interval_Auto.Size = New Size(48, 22)
        Me.rbt_Axis_Interval_Auto.Text = "自動"
        Me.rbt_Axis_Interval_Manual.Location = New Point(54, 2)
        Me.rbt_Axis_Interval_Manual.Size = New Size(48, 22)
        Me.rbt_Axis_Interval_Manual.Text = "指定"
        Me.txt_Axis_Interval_Value.Location = New Point(108, 1)
        Me.txt_Axis_Interval_Value.Size = New Size(76, 24)
        Me.txt_Axis_Interval_Value.Enabled = False
        Me.Panel12.Controls.AddRange(New Control() {Me.rbt_Axis_Interval_Auto, Me.rbt_Axis_Interval_Manual, Me.txt_Axis_Interval_Value})
        Me.Label36.AutoSize = True
        Me.Label36.Location = New Point(6, 101)
        Me.Label36.Text = "対数表示"
        Me.chk_Axis_Logarithmic.Location = New Point(118, 98)
        Me.chk_Axis_Logarithmic.Size = New Size(113, 22)
        Me.chk_Axis_Logarithmic.Text = "対数で表示する"
        Me.Label39.AutoSize = True
        Me.Label39.Location = New Point(6, 127)
        Me.Label39.Text = "対数の基数"
        Me.cmb_Axis_Logarithmic_Base.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_Axis_Logarithmic_Base.Location = New Point(118, 123)
        Me.cmb_Axis_Logarithmic_Base.Size = New Size(80, 24)
        Me.cmb_Axis_Logarithmic_Base.Enabled = False
        Me.cmb_Axis_Logarithmic_Base.Items.AddRange(New Object() {10, 5, 3, 2})
        Me.grp_Pro1_Y_Option1.Controls.AddRange(New Control() {Me.Label46, Me.Panel7, Me.Label24, Me.Panel11, Me.Label45, Me.Panel12, Me.Label36, Me.chk_Axis_Logarithmic, Me.Label39, Me.cmb_Axis_Logarithmic_Base})
        'grp_Pro1_Y_Option2
        Me.grp_Pro1_Y_Option2.Location = New Point(4, 162)
        Me.grp_Pro1_Y_Option2.Size = New Size(258, 102)
        Me.grp_Pro1_Y_Option2.Text = "複数のＹ軸"
        Me.Label60.AutoSize = True
        Me.Label60.Location = New Point(6, 23)
        Me.Label60.Text = "系列名"
        Me.cmb_Axis_Y_SeriesName.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_Axis_Y_SeriesName.Location = New Point(118, 19)
        Me.cmb_Axis_Y_SeriesName.Size = New Size(130, 24)
        Me.btn_Axis_Add_Y.Location = New Point(6, 44)
        Me.btn_Axis_Add_Y.Size = New Size(110, 25)
        Me.btn_Axis_Add_Y.Text = "Ｙ軸を追加"
        Me.btn_Axis_Add_Y.BackColor = Color.Gainsboro
        Me.btn_Axis_Delete_Y.Location = New Point(118, 44)
        Me.btn_Axis_Delete_Y.Size = New Size(110, 25)
        Me.btn_Axis_Delete_Y.Text = "Ｙ軸を削除"
        Me.btn_Axis_Delete_Y.BackColor = Color.Gainsboro
        Me.Label29.AutoSize = True
        Me.Label29.Location = New Point(6, 75)
        Me.Label29.Text = "Ｙ軸の数"
        Me.lbl_Axis_Y_Count.AutoSize = True
        Me.lbl_Axis_Y_Count.Location = New Point(118, 75)
        Me.lbl_Axis_Y_Count.Text = "0"
        Me.grp_Pro1_Y_Option2.Controls.AddRange(New Control() {Me.Label60, Me.cmb_Axis_Y_SeriesName, Me.btn_Axis_Add_Y, Me.btn_Axis_Delete_Y, Me.Label29, Me.lbl_Axis_Y_Count})
        'grp_Pro1_Zoom
        Me.grp_Pro1_Zoom.Location = New Point(4, 268)
        Me.grp_Pro1_Zoom.Size = New Size(258, 154)
        Me.grp_Pro1_Zoom.Text = "ズーム"
        Me.Label35.AutoSize = True
        Me.Label35.Location = New Point(6, 23)
        Me.Label35.Text = "ズーム"
        Me.Panel8.Location = New Point(118, 18)
        Me.Panel8.Size = New Size(130, 24)
        Me.rbt_Zoom_Yes.Location = New Point(0, 2)
        Me.rbt_Zoom_Yes.Size = New Size(48, 22)
        Me.rbt_Zoom_Yes.Text = "する"
        Me.rbt_Zoom_No.Location = New Point(60, 2)
        Me.rbt_Zoom_No.Size = New Size(61, 22)
        Me.rbt_Zoom_No.Text = "しない"
        Me.Panel8.Controls.AddRange(New Control() {Me.rbt_Zoom_Yes, Me.rbt_Zoom_No})
        Me.Label38.AutoSize = True
        Me.Label38.Location = New Point(6, 49)
        Me.Label38.Text = "ズームする軸"
        Me.Panel14.Location = New Point(118, 44)
        Me.Panel14.Size = New Size(130, 24)
        Me.rbt_Zoom_Axis_X.Location = New Point(0, 2)
        Me.rbt_Zoom_Axis_X.Size = New Size(48, 22)
        Me.rbt_Zoom_Axis_X.Text = "Ｘ軸"
        Me.rbt_Zoom_Axis_X.Enabled = False
        Me.rbt_Zoom_Axis_Y.Location = New Point(60, 2)
        Me.rbt_Zoom_Axis_Y.Size = New Size(48, 22)
        Me.rbt_Zoom_Axis_Y.Text = "Ｙ軸"
        Me.rbt_Zoom_Axis_Y.Enabled = False
        Me.Panel14.Controls.AddRange(New Control() {Me.rbt_Zoom_Axis_X, Me.rbt_Zoom_Axis_Y})
        Me.Label33.AutoSize = True
        Me.Label33.Location = New Point(6, 75)
        Me.Label33.Text = "開始値"
        Me.txt_Zoom_From.Location = New Point(118, 71)
        Me.txt_Zoom_From.Size = New Size(80, 24)
        Me.txt_Zoom_From.Enabled = False
        Me.Label34.AutoSize = True
        Me.Label34.Location = New Point(6, 101)
        Me.Label34.Text = "終了値"
        Me.txt_Zoom_To.Location = New Point(118, 97)
        Me.txt_Zoom_To.Size = New Size(80, 24)
        Me.txt_Zoom_To.Enabled = False
        Me.Label37.AutoSize = True
        Me.Label37.Location = New Point(6, 127)
        Me.Label37.Text = "スクロールバー"
        Me.cmb_ScrollBar_Size.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_ScrollBar_Size.Location = New Point(118, 123)
        Me.cmb_ScrollBar_Size.Size = New Size(80, 24)
        Me.cmb_ScrollBar_Size.Items.AddRange(New Object() {"6", "8", "10", "12", "14", "16", "18", "20", "22", "24"})
        Me.grp_Pro1_Zoom.Controls.AddRange(New Control() {Me.Label35, Me.Panel8, Me.Label38, Me.Panel14, Me.Label33, Me.txt_Zoom_From, Me.Label34, Me.txt_Zoom_To, Me.Label37, Me.cmb_ScrollBar_Size})
        'grp_Pro1_ChangeValue
        Me.grp_Pro1_ChangeValue.Location = New Point(4, 426)
        Me.grp_Pro1_ChangeValue.Size = New Size(258, 76)
        Me.grp_Pro1_ChangeValue.Text = "値の変更"
        Me.Label41.AutoSize = True
        Me.Label41.Location = New Point(6, 23)
        Me.Label41.Text = "マウスで変更"
        Me.chk_Change_PointValue_Yes.Location = New Point(118, 20)
        Me.chk_Change_PointValue_Yes.Size = New Size(100, 22)
        Me.chk_Change_PointValue_Yes.Text = "値を変更する"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Point(6, 49)
        Me.Label2.Text = "ドリルダウン"
        Me.Panel10.Location = New Point(118, 44)
        Me.Panel10.Size = New Size(130, 24)
        Me.rbt_DrillDown_Yes.Location = New Point(0, 2)
        Me.rbt_DrillDown_Yes.Size = New Size(48, 22)
        Me.rbt_DrillDown_Yes.Text = "する"
        Me.rbt_DrillDown_No.Location = New Point(60, 2)
        Me.rbt_DrillDown_No.Size = New Size(61, 22)
        Me.rbt_DrillDown_No.Text = "しない"
        Me.Panel10.Controls.AddRange(New Control() {Me.rbt_DrillDown_Yes, Me.rbt_DrillDown_No})
        Me.grp_Pro1_ChangeValue.Controls.AddRange(New Control() {Me.Label41, Me.chk_Change_PointValue_Yes, Me.Label2, Me.Panel10})
        Me.TabPage_Pro_2.Controls.AddRange(New Control() {Me.grp_Pro1_Y_Option1, Me.grp_Pro1_Y_Option2, Me.grp_Pro1_Zoom, Me.grp_Pro1_ChangeValue})
        'TabPage_Pro_3
        Me.TabPage_Pro_3.AutoScroll = True
        Me.TabPage_Pro_3.Text = "注釈・予測"
        Me.TabPage_Pro_3.UseVisualStyleBackColor = True
        'GroupBox3
        Me.GroupBox3.Location = New Point(4, 4)
        Me.GroupBox3.Size = New Size(258, 128)
        Me.GroupBox3.Text = "注釈"
        Me.Label53.AutoSize = True
        Me.Label53.Location = New Point(6, 23)
        Me.Label53.Text = "注釈"
        Me.cmb_Annotation.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_Annotation.Location = New Point(118, 19)
        Me.cmb_Annotation.Size = New Size(130, 24)
        Me.cmb_Annotation.Enabled = False
        Me.btn_Add_Annotation.Location = New Point(6, 44)
        Me.btn_Add_Annotation.Size = New Size(110, 25)
        Me.btn_Add_Annotation.Text = "注釈を追加"
        Me.btn_Add_Annotation.BackColor = Color.Gainsboro
        Me.btn_Delete_Annotation.Location = New Point(118, 44)
        Me.btn_Delete_Annotation.Size = New Size(110, 25)
        Me.btn_Delete_Annotation.Enabled = False
        Me.btn_Delete_Annotation.Text = "注釈を削除"
        Me.btn_Delete_Annotation.BackColor = Color.Gainsboro
        Me.Label10.AutoSize = True
        Me.Label10.Location = New Point(6, 75)
        Me.Label10.Text = "注釈スタイル"
        Me.cmb_AnnotationStyle.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_AnnotationStyle.Location = New Point(118, 71)
        Me.cmb_AnnotationStyle.Size = New Size(130, 24)
        Me.cmb_AnnotationStyle.Enabled = False
        Me.cmb_AnnotationStyle.Items.AddRange(New Object() {"線", "雲", "楕円", "遠近", "四角", "角丸四角", "単純な線"})
        Me.btn_Annotation_Font.Location = New Point(6, 96)
        Me.btn_Annotation_Font.Size = New Size(110, 25)
        Me.btn_Annotation_Font.Enabled = False
        Me.btn_Annotation_Font.Text = "注釈のフォント"
        Me.btn_Annotation_Font.BackColor = Color.Gainsboro
        Me.btn_Annotation_BackColor.Location = New Point(118, 96)
        Me.btn_Annotation_BackColor.Size = New Size(110, 25)
        Me.btn_Annotation_BackColor.Enabled = False
        Me.btn_Annotation_BackColor.Text = "注釈の背景色"
        Me.btn_Annotation_BackColor.BackColor = Color.Gainsboro
        Me.GroupBox3.Controls.AddRange(New Control() {Me.Label53, Me.cmb_Annotation, Me.btn_Add_Annotation, Me.btn_Delete_Annotation, Me.Label10, Me.cmb_AnnotationStyle, Me.btn_Annotation_Font, Me.btn_Annotation_BackColor})
        'grp_Select_Average_Forecast
        Me.grp_Select_Average_Forecast.Location = New Point(4, 136)
        Me.grp_Select_Average_Forecast.Size = New Size(258, 50)
        Me.grp_Select_Average_Forecast.Text = "予測方法"
        Me.rbt_MovingAverage.Location = New Point(6, 20)
        Me.rbt_MovingAverage.Size = New Size(74, 22)
        Me.rbt_MovingAverage.Text = "移動平均"
        Me.rbt_RegressivePrediction.Location = New Point(118, 20)
        Me.rbt_RegressivePrediction.Size = New Size(87, 22)
        Me.rbt_RegressivePrediction.Text = "回帰予測法"
        Me.grp_Select_Average_Forecast.Controls.AddRange(New Control() {Me.rbt_MovingAverage, Me.rbt_RegressivePrediction})
        'grp_Moving_Average
        Me.grp_Moving_Average.Location = New Point(4, 190)
        Me.grp_Moving_Average.Size = New Size(258, 188)
        Me.grp_Moving_Average.Text = "移動平均"
        'GroupBox5
        Me.GroupBox5.Location = New Point(6, 18)
        Me.GroupBox5.Size = New Size(130, 50)
        Me.GroupBox5.Text = "方向"
        Me.rbt_Yoko.Location = New Point(6, 20)
        Me.rbt_Yoko.Size = New Size(35, 22)
        Me.rbt_Yoko.Text = "横"
        Me.rbt_Tate.Location = New Point(70, 20)
        Me.rbt_Tate.Size = New Size(35, 22)
        Me.rbt_Tate.Text = "縦"
        Me.GroupBox5.Controls.AddRange(New Control() {Me.rbt_Yoko, Me.rbt_Tate})
        Me.Label55.AutoSize = True
        Me.Label55.Location = New Point(140, 23)
        Me.Label55.Text = "期間"
        Me.cmb_MovingAverage_Period.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_MovingAverage_Period.Location = New Point(180, 19)
        Me.cmb_MovingAverage_Period.Size = New Size(60, 24)
        Me.cmb_MovingAverage_Period.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.Label44.AutoSize = True
        Me.Label44.Location = New Point(6, 75)
        Me.Label44.Text = "計算方法"
        'pnl_MovingAverage_Method
        Me.pnl_MovingAverage_Method.Location = New Point(70, 70)
        Me.pnl_MovingAverage_Method.Size = New Size(170, 58)
        Me.chk_MovingAverage_Simple.Location = New Point(6, 5)
        Me.chk_MovingAverage_Simple.Size = New Size(48, 22)
        Me.chk_MovingAverage_Simple.Text = "単純"
        Me.chk_MovingAverage_Exponential.Location = New Point(80, 5)
        Me.chk_MovingAverage_Exponential.Size = New Size(48, 22)
        Me.chk_MovingAverage_Exponential.Text = "指数"
        Me.chk_MovingAverage_Triangular.Location = New Point(6, 31)
        Me.chk_MovingAverage_Triangular.Size = New Size(48, 22)
        Me.chk_MovingAverage_Triangular.Text = "三角"
        Me.chk_MovingAverage_Weighted.Location = New Point(80, 31)
        Me.chk_MovingAverage_Weighted.Size = New Size(48, 22)
        Me.chk_MovingAverage_Weighted.Text = "加重"
        Me.pnl_MovingAverage_Method.Controls.AddRange(New Control() {Me.chk_MovingAverage_Simple, Me.chk_MovingAverage_Exponential, Me.chk_MovingAverage_Triangular, Me.chk_MovingAverage_Weighted})
        Me.chk_MovingAverage_StartFirst.Location = New Point(6, 132)
        Me.chk_MovingAverage_StartFirst.Size = New Size(152, 22)
        Me.chk_MovingAverage_StartFirst.Text = "期間調節数を表示する"
        Me.chk_MovingAverage_HistoricalFilter.Location = New Point(6, 158)
        Me.chk_MovingAverage_HistoricalFilter.Size = New Size(100, 22)
        Me.chk_MovingAverage_HistoricalFilter.Text = "歴史フィルタ"
        Me.grp_Moving_Average.Controls.AddRange(New Control() {Me.GroupBox5, Me.Label55, Me.cmb_MovingAverage_Period, Me.Label44, Me.pnl_MovingAverage_Method, Me.chk_MovingAverage_StartFirst, Me.chk_MovingAverage_HistoricalFilter})
        'grp_Regressive_Prediction
        Me.grp_Regressive_Prediction.Location = New Point(4, 382)
        Me.grp_Regressive_Prediction.Size = New Size(258, 128)
        Me.grp_Regressive_Prediction.Text = "回帰予測法"
        Me.grp_Regressive_Prediction.Enabled = False
        Me.Label54.AutoSize = True
        Me.Label54.Location = New Point(6, 23)
        Me.Label54.Text = "回帰型"
        Me.cmb_Regressive_Type.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_Regressive_Type.Location = New Point(118, 19)
        Me.cmb_Regressive_Type.Size = New Size(130, 24)
        Me.cmb_Regressive_Type.Items.AddRange(New Object() {"線形", "指数", "対数"})
        Me.Label56.AutoSize = True
        Me.Label56.Location = New Point(6, 49)
        Me.Label56.Text = "回帰期間"
        Me.cmb_Regressive_Period.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmb_Regressive_Period.Location = New Point(118, 45)
        Me.cmb_Regressive_Period.Size = New Size(80, 24)
        Me.cmb_Regressive_Period.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.chk_Regressive_ShowApproximateError.Location = New Point(6, 72)
        Me.chk_Regressive_ShowApproximateError.Size = New Size(139, 22)
        Me.chk_Regressive_ShowApproximateError.Text = "近似誤差を表示する"
        Me.chk_Regressive_ShowForecastingError.Location = New Point(6, 98)
        Me.chk_Regressive_ShowForecastingError.Size = New Size(139, 22)
        Me.chk_Regressive_ShowForecastingError.Text = "予測誤差を表示する"
        Me.grp_Regressive_Prediction.Controls.AddRange(New Control() {Me.Label54, Me.cmb_Regressive_Type, Me.Label56, Me.cmb_Regressive_Period, Me.chk_Regressive_ShowApproximateError, Me.chk_Regressive_ShowForecastingError})
        Me.btn_Chart_Prediction.Location = New Point(122, 514)
        Me.btn_Chart_Prediction.Size = New Size(130, 25)
        Me.btn_Chart_Prediction.Text = "トレンド表示"
        Me.btn_Chart_Prediction.BackColor = Color.GreenYellow
        Me.TabPage_Pro_3.Controls.AddRange(New Control() {Me.GroupBox3, Me.grp_Select_Average_Forecast, Me.grp_Moving_Average, Me.grp_Regressive_Prediction, Me.btn_Chart_Prediction})
        'TabPage_Pro_4x
        Me.TabPage_Pro_4x.AutoScroll = True
        Me.TabPage_Pro_4x.Text = "予備"
        Me.TabPage_Pro_4x.UseVisualStyleBackColor = True
        'Tab_Settings
        Me.Tab_Settings.Dock = DockStyle.Fill
        Me.Tab_Settings.Controls.AddRange(New Control() {Me.TabPage_Std_1, Me.TabPage_Std_2, Me.TabPage_Pro_1, Me.TabPage_Pro_2, Me.TabPage_Pro_3, Me.TabPage_Pro_4x})
        'Panel1: the arrows move the window to the left or right of the main window
        Me.Panel1.Dock = DockStyle.Bottom
        Me.Panel1.Size = New Size(314, 32)
        Me.pct_Arrow_Left.Image = My.Resources.Arrow_Gray_Left
        Me.pct_Arrow_Left.SizeMode = PictureBoxSizeMode.Zoom
        Me.pct_Arrow_Left.Location = New Point(4, 4)
        Me.pct_Arrow_Left.Size = New Size(24, 24)
        Me.pct_Arrow_Left.Cursor = Cursors.Hand
        Me.ToolTip1.SetToolTip(Me.pct_Arrow_Left, "「チャート設定」画面をメイン画面の左側へ移動します。")
        Me.pct_Arrow_Right.Image = My.Resources.Arrow_Gray_Right
        Me.pct_Arrow_Right.SizeMode = PictureBoxSizeMode.Zoom
        Me.pct_Arrow_Right.Location = New Point(286, 4)
        Me.pct_Arrow_Right.Size = New Size(24, 24)
        Me.pct_Arrow_Right.Cursor = Cursors.Hand
        Me.pct_Arrow_Right.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Me.ToolTip1.SetToolTip(Me.pct_Arrow_Right, "「チャート設定」画面をメイン画面の右側へ移動します。")
        Me.Panel1.Controls.AddRange(New Control() {Me.pct_Arrow_Left, Me.pct_Arrow_Right})
        'frm_Chart_Settings
        Me.AutoScaleDimensions = New SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = AutoScaleMode.Dpi
        Me.ClientSize = New Size(314, 561)
        Me.Controls.Add(Me.Tab_Settings)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New Font("Meiryo UI", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.Text = "チャート設定"
        CType(Me.nud_3DStyle_Rotation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nud_3DStyle_Inclination, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar_InnerColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_Arrow_Left, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct_Arrow_Right, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.grp_Regressive_Prediction.ResumeLayout(False)
        Me.pnl_MovingAverage_Method.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.grp_Moving_Average.ResumeLayout(False)
        Me.grp_Select_Average_Forecast.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage_Pro_3.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.grp_Pro1_ChangeValue.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.grp_Pro1_Zoom.ResumeLayout(False)
        Me.grp_Pro1_Y_Option2.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.grp_Pro1_Y_Option1.ResumeLayout(False)
        Me.TabPage_Pro_2.ResumeLayout(False)
        Me.GroupBox_Chart.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.GroupBox_All_Series.ResumeLayout(False)
        Me.TabPage_Pro_1.ResumeLayout(False)
        Me.pnl_Std_2_2.ResumeLayout(False)
        Me.pnl_Std_2_1.ResumeLayout(False)
        Me.TabPage_Std_2.ResumeLayout(False)
        Me.pnl_Legend_Position_LeftRight.ResumeLayout(False)
        Me.pnl_Legend_Position_TopBottom.ResumeLayout(False)
        Me.pnl_Ledend_Style.ResumeLayout(False)
        Me.pnl_Std_1_5.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.pnl_Std_1_4.ResumeLayout(False)
        Me.Panel_ChartTitle_Position.ResumeLayout(False)
        Me.pnl_Std_1_3.ResumeLayout(False)
        Me.pnl_Std_1_2.ResumeLayout(False)
        Me.pnl_Std_1_1.ResumeLayout(False)
        Me.Panel_Main_Basic.ResumeLayout(False)
        Me.TabPage_Std_1.ResumeLayout(False)
        Me.Tab_Settings.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
