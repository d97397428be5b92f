Imports System.Windows.Forms.DataVisualization.Charting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_Chart_Settings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btn_Annotation_Font As System.Windows.Forms.Button
    Friend WithEvents btn_Annotation_BackColor As System.Windows.Forms.Button
    Friend WithEvents btn_AutoInclination_Y As System.Windows.Forms.Button
    Friend WithEvents btn_AutoRotate_X As System.Windows.Forms.Button
    Friend WithEvents btn_Chart_Prediction As System.Windows.Forms.Button
    Friend WithEvents grp_Regressive_Prediction As System.Windows.Forms.GroupBox
    Friend WithEvents chk_Regressive_ShowForecastingError As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Regressive_ShowApproximateError As System.Windows.Forms.CheckBox
    Friend WithEvents cmb_Regressive_Period As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_Regressive_Type As System.Windows.Forms.ComboBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents grp_Moving_Average As System.Windows.Forms.GroupBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents rbt_Tate As System.Windows.Forms.RadioButton
    Friend WithEvents rbt_Yoko As System.Windows.Forms.RadioButton
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents pnl_MovingAverage_Method As System.Windows.Forms.Panel
    Friend WithEvents chk_MovingAverage_Weighted As System.Windows.Forms.CheckBox
    Friend WithEvents chk_MovingAverage_Triangular As System.Windows.Forms.CheckBox
    Friend WithEvents chk_MovingAverage_Exponential As System.Windows.Forms.CheckBox
    Friend WithEvents chk_MovingAverage_Simple As System.Windows.Forms.CheckBox
    Friend WithEvents chk_MovingAverage_HistoricalFilter As System.Windows.Forms.CheckBox
    Friend WithEvents chk_MovingAverage_StartFirst As System.Windows.Forms.CheckBox
    Friend WithEvents cmb_MovingAverage_Period As System.Windows.Forms.ComboBox
    Friend WithEvents grp_Select_Average_Forecast As System.Windows.Forms.GroupBox
    Friend WithEvents rbt_RegressivePrediction As System.Windows.Forms.RadioButton
    Friend WithEvents rbt_MovingAverage As System.Windows.Forms.RadioButton
    Friend WithEvents grp_Pro1_Y_Option2 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_Axis_Delete_Y As System.Windows.Forms.Button
    Friend WithEvents lbl_Axis_Y_Count As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents btn_Axis_Add_Y As System.Windows.Forms.Button
    ''' <summary>
    ''' Assigning a Value outside Minimum..Maximum throws ArgumentOutOfRangeException, so clamp a
    ''' stored value before putting it back into the bar.
    ''' </summary>
    Friend WithEvents TrackBar_InnerColor As System.Windows.Forms.TrackBar
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents btn_Each_InnerColor As System.Windows.Forms.Button
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents TabPage_Pro_3 As System.Windows.Forms.TabPage
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents cmb_Axis_Y_SeriesName As System.Windows.Forms.ComboBox
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents btn_Each_DataLabelFont As System.Windows.Forms.Button
    Friend WithEvents btn_All_DataLabelFont As System.Windows.Forms.Button

    ''' <summary>
    ''' Public, so code outside the form can set it. As a Boolean field it starts False.
    ''' </summary>
    Public do_Ignore_Event As Boolean

    ''' <summary>
    ''' Starts False, because a Boolean field defaults to False.
    ''' </summary>
    Private is_Form_Loading As Boolean

    ' Annotation

    ''' <summary>
    ''' Starts at 0 before any annotation is counted.
    ''' </summary>
    Private annotationCnt As Integer
    Private nameLlength As Integer
    Private nameNo As Integer

    ''' <summary>
    ''' Integer, so an interval such as 0.5 cannot be stored here. Any fraction is lost when a
    ''' Double is assigned, and an Integer conversion would round 2.5 to 2 (banker's rounding).
    ''' </summary>
    Public myAxisX_Interval As Integer
    ''' <summary>
    ''' Same Integer limit as the X interval. Starts at 0.
    ''' </summary>
    Public myAxisY_Interval As Integer

    ''' <summary>
    ''' Integer, so a fractional axis maximum such as 10.5 cannot be kept exactly.
    ''' </summary>
    Private maxValue As Integer
    ''' <summary>
    ''' Integer, like maxValue. Both start at 0, so min equals max until one is assigned.
    ''' </summary>
    Private minValue As Integer

    Private parseInt As Integer

End Class
