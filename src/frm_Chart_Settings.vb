' Holds the option tables and annotation storage behind a chart settings form, along with the
' standard form disposal. The chart-type table and the SeriesChartType array are parallel, so an
' index chosen in one picks the matching entry in the other. Callout annotations and their paired
' strings sit in fixed 100-slot arrays, each with a temp copy of the same shape. The saved palette
' is shared by every instance of the form.
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting    ' Microsoft Chart object
Imports System.Runtime.InteropServices.Marshal
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.ComponentModel
Imports System.Math

Partial Public Class frm_Chart_Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bounds of 99 give 100 slots, indexed 0 to 99, so a 101st annotation would raise an index
    ''' error instead of growing the array.
    ''' </summary>
    Dim aryCA(99) As DataVisualization.Charting.CalloutAnnotation
    ''' <summary>
    ''' 100 rows of two strings each; a row index here lines up with the same index in aryCA only if
    ''' callers keep them in step.
    ''' </summary>
    Dim aryAnnotation_NoText(99, 1) As String

    ''' <summary>
    ''' Same shape as aryCA and aryAnnotation_NoText, so a whole set can be copied slot for slot
    ''' into these arrays.
    ''' </summary>
    Dim tempAryCA(99) As DataVisualization.Charting.CalloutAnnotation
    Dim tempAryAnnotation_NoText(99, 1) As String

    Public is_Pie_Doughnut_Chart As Boolean = False  '円グラフ関係か?

    ''' <summary>
    ''' Shared, so a value stored here from one form instance is seen by every later instance; it
    ''' starts as Bright.
    ''' </summary>
    Shared ColorPalette_Saved As DataVisualization.Charting.ChartColorPalette = ChartColorPalette.Bright

    ''' <summary>
    ''' Each row holds the type name, a "V" or "H" flag and a Japanese display label; its 16 rows
    ''' match arySeriesChartType one for one, so row 7 ("Pie") pairs with SeriesChartType.Pie.
    ''' </summary>
    Public aryChartType(,) As String = {{"Column", "V", "縦棒"},
                                         {"Bar", "H", "横棒"},
                                         {"Spline", "V", "曲線"},
                                         {"Line", "V", "折れ線"},
                                         {"Range", "V", "範囲"},
                                         {"Radar", "V", "レーダー"},
                                         {"Point", "V", "ポイント"},
                                         {"Pie", "H", "円"},
                                         {"Doughnut", "H", "ドーナツ"},
                                         {"FastLine", "V", "FastLine"},
                                         {"StackedColumn", "V", "積み上げ縦棒"},
                                         {"StackedBar", "H", "積み上げ横棒"},
                                         {"StackedArea", "V", "積み上げ面"},
                                         {"StackedColumn100", "V", "100% 積み上げ縦棒"},
                                         {"StackedBar100", "H", "100% 積み上げ横棒"},
                                         {"StackedArea100", "V", "100% 積み上げ面"}
                                        }

    ''' <summary>
    ''' Must keep the same order and count as aryChartType; adding a type to one array without the
    ''' other shifts every later pairing.
    ''' </summary>
    Public arySeriesChartType() As DataVisualization.Charting.SeriesChartType = {
                        DataVisualization.Charting.SeriesChartType.Column,
                        DataVisualization.Charting.SeriesChartType.Bar,
                        DataVisualization.Charting.SeriesChartType.Spline,
                        DataVisualization.Charting.SeriesChartType.Line,
                        DataVisualization.Charting.SeriesChartType.Range,
                        DataVisualization.Charting.SeriesChartType.Radar,
                        DataVisualization.Charting.SeriesChartType.Point,
                        DataVisualization.Charting.SeriesChartType.Pie,
                        DataVisualization.Charting.SeriesChartType.Doughnut,
                        DataVisualization.Charting.SeriesChartType.FastLine,
                        DataVisualization.Charting.SeriesChartType.StackedColumn,
                        DataVisualization.Charting.SeriesChartType.StackedBar,
                        DataVisualization.Charting.SeriesChartType.StackedArea,
                        DataVisualization.Charting.SeriesChartType.StackedColumn100,
                        DataVisualization.Charting.SeriesChartType.StackedBar100,
                        DataVisualization.Charting.SeriesChartType.StackedArea100
                        }

    ''' <summary>
    ''' Plain strings, so a consumer must parse or match them; an entry with no matching style name
    ''' would not resolve.
    ''' </summary>
    Public aryDrawingStyle() As String = {"Default", "Emboss", "Cylinder", "Wedge", "LightToDark"}
    Public aryBorderStyle() As String = {"Solid", "Dash", "Dot", "DashDot", "DashDotDot", "VtPenStyleDitted", "VtPenStyleDashDit", "VtPenStyleDashDitDit"}

    ''' <summary>
    ''' Index 0 is None, so a default or zero selection shows no marker.
    ''' </summary>
    Public aryMarkerStyle() As DataVisualization.Charting.MarkerStyle = {
                        DataVisualization.Charting.MarkerStyle.None,
                        DataVisualization.Charting.MarkerStyle.Circle,
                        DataVisualization.Charting.MarkerStyle.Cross,
                        DataVisualization.Charting.MarkerStyle.Diamond,
                        DataVisualization.Charting.MarkerStyle.Square,
                        DataVisualization.Charting.MarkerStyle.Triangle,
                        DataVisualization.Charting.MarkerStyle.Star4,
                        DataVisualization.Charting.MarkerStyle.Star5,
                        DataVisualization.Charting.MarkerStyle.Star6,
                        DataVisualization.Charting.MarkerStyle.Star10
        }

    ''' <summary>
    ''' Twelve fixed colours; callers indexing past 11 must wrap the index or it goes out of range.
    ''' </summary>
    Public aryColor() As Color = {Color.Red, Color.Blue, Color.Green, Color.Yellow, Color.Black, Color.Brown, Color.Cyan, Color.Navy, Color.Purple, Color.Crimson, Color.Gray, Color.Lime}

    'Windows フォーム デザイナーで必要です。

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is False when the call comes from the finalizer, and then managed
            ' components are left alone; components is Nothing when the designer created none.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is still disposed even if components.Dispose
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
