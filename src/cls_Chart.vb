' Builds and styles a Microsoft Chart Control chart on the main form from frm_Main.dTable, with
' column 0 as the X values and each later column as one series. prc_Create_Primary_Chart clears
' the chart, binds the table and adds ChartArea1, then calls prc_Make_Chart, which adds each
' series and sets its type through prc_Set_ChartType; only after that are the title and legend
' added. prc_Set_Primary_Chart_Properties then styles the area, series, axes, legend and title in
' that order, stopping once the shared flag frm_Main.is_Error_Exist is set. Each Try handler logs
' through cls_Main_Supplement and reports through frm_SendMail, and most show that dialog only
' when exceptionCnt is 1. Series colors can be snapshotted into arySeriesColor and written back
' later.
Imports CanChart.frm_Main
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms

''' <summary>
''' Although the class inherits frm_Main, every method reaches the chart and shared state through
''' the name frm_Main rather than through Me.
''' </summary>
Public Class cls_Chart
    Inherits frm_Main

#Region "定　義"

    ''' <summary>
    ''' Starts as "V" and is overwritten by prc_Set_ChartType with column 1 of the chosen row of
    ''' frm_Chart_Settings.aryChartType each time a series is typed.
    ''' </summary>
    Public All_ChartType_Direction As String = "V"
    Public Each_ChartType_Direction As String
    Public Each_ChartType_Name As String
    Public Each_ChartTypeIdx As Integer
    Public is_IsVisibleInLegend As Boolean

    ''' <summary>
    ''' Holds the column index last handled by prc_Make_Chart. After a full build it is the last
    ''' column, e.g. with columns Date, A, B, C the loop ends at 3, so prc_Set_Chart_Series colors
    ''' series C.
    ''' </summary>
    Dim myIndex As Integer
    ''' <summary>
    ''' Shared by all methods. Most methods reset it to 0 on entry, so the count is per call, and a
    ''' handler shows the mail dialog only for the first failure counted since that reset.
    ''' </summary>
    Public exceptionCnt As Integer

    ''' <summary>
    ''' Colors by series position, filled by prc_Save_SeriesColor and read back by
    ''' prc_Restore_SeriesColor.
    ''' </summary>
    Public arySeriesColor() As Color

#End Region

    ''' <summary>
    ''' チャートの細かなプロパティは入れずに、チャートを表示
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub prc_Create_Primary_Chart()
        Try
            ' Resetting here lets the handler below show the mail dialog when this call fails.
            exceptionCnt = 0
            '-------------------------------------------------------------------------------
            '   チャートの要素をクリアー
            '-------------------------------------------------------------------------------
            prc_Clear_Chart_Elements()

            '-------------------------------------------------------------------------------
            '   チャートに必要な初期設定
            '-------------------------------------------------------------------------------
            frm_Main.Chart1.DataSource = frm_Main.dTable
            ' The name ChartArea1 is what prc_Set_Chart_Legend refers to. Because the areas were
            ' just cleared, it is also ChartAreas(0), which the other styling methods use.
            frm_Main.Chart1.ChartAreas.Add("ChartArea1")
            frm_Main.Chart1.ChartAreas("ChartArea1").BackColor = Color.White

            '-------------------------------------------------------------------------------
            '   系列の指定（チャートの表示）
            '-------------------------------------------------------------------------------
            prc_Make_Chart()
            ' Stops before the title and legend are added. prc_Set_Chart_Legend and
            ' prc_Set_Chart_Title index Legends(0) and Titles(0), so they only work after this
            ' method has run to the end.
            If frm_Main.is_Error_Exist Then Exit Sub

            ' Copies the source file name and sheet name to the chart view's text boxes so the
            ' chart shows where its data came from.
            frm_Main.txt_InputFileName_Chart.Text = frm_Main.txt_InputFileName.Text
            frm_Main.txt_SheetName_Chart.Text = frm_Main.cmb_SheetName.Text

            With frm_Main.Chart1
                '------------------------------------------------------------------
                '   チャートのタイトル
                '------------------------------------------------------------------
                .Titles.Add("Title1")
                '------------------------------------------------------------------
                '   凡例を表示
                '------------------------------------------------------------------
                .Legends.Add("Legend1")
                ' The chart is made visible only once the series, title and legend exist.
                .Visible = True
            End With

        Catch ex As Exception
            ' exceptionCnt was set to 0 at entry, so the increment makes it 1 and the dialog below
            ' is shown for this failure.
            exceptionCnt += 1
            cls_Main_Supplement.ExPlace = "［cls_Chart］prc_Create_Primary_Chart"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Create_Primary_Chart］" & vbCr _
                                            & "Excel ファイルを見直して下さい。" & vbCr _
                                            & "操作マニュアルもご参照下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            ' Every handler in this class clears this flag before frm_SendMail can be shown.
            frm_SendMail.is_Environment_Exit = False
            ' Setting the shared flag makes callers that test is_Error_Exist stop their sequence.
            frm_Main.is_Error_Exist = True
            If exceptionCnt = 1 Then frm_SendMail.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' チャートの要素をクリアー
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub prc_Clear_Chart_Elements()

        ' The series, legends, titles and annotations are removed so a rebuild never adds to an
        ' old chart.
        frm_Main.Chart1.Series.Clear()
        frm_Main.Chart1.Legends.Clear()
        frm_Main.Chart1.Titles.Clear()
        frm_Main.Chart1.Annotations.Clear()
        ' The stored annotation index is reset to -1 together with clearing the annotations, so it
        ' no longer refers to an annotation that is gone.
        cls_Variables.sv_AnnotationIdx = -1
        ' Areas are cleared last, and prc_Create_Primary_Chart re-adds a single ChartArea1 right
        ' after.
        frm_Main.Chart1.ChartAreas.Clear()

    End Sub

    ''' <summary>
    ''' 凡例、ラベル、軸タイトル、系列はまだ付加しない
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub prc_Make_Chart()

        Try
            exceptionCnt = 0
            ' Starts at 1 because column 0 supplies the X values. A table with one column, or
            ' none, runs no iterations and leaves the chart with no series.
            For i As Integer = 1 To frm_Main.dTable.Columns.Count - 1
                ' Recorded for prc_Set_Chart_Series, which colors the series at this index.
                myIndex = i
                ' frm_Main.colName must be set before prc_Set_ChartType, which looks the series up
                ' by this name. The name also becomes the Y member, so aryColName(i) must match a
                ' dTable column name.
                frm_Main.colName = frm_Main.aryColName(i)
                '------------------------------------------------------------------
                '   系列の追加
                '------------------------------------------------------------------
                frm_Main.Chart1.Series.Add(frm_Main.colName)

                '------------------------------------------------------------------
                '   系列のチャートの種類のセット
                '------------------------------------------------------------------
                prc_Set_ChartType()
                ' Leaves the series added so far in place and skips the data binding for the
                ' failed one.
                If frm_Main.is_Error_Exist Then Exit Sub

                '------------------------------------------------------------------
                '   データソースの設定
                '------------------------------------------------------------------
                frm_Main.Chart1.Series(frm_Main.colName).XValueMember = frm_Main.dTable.Columns.Item(0).ColumnName
                frm_Main.Chart1.Series(frm_Main.colName).YValueMembers = frm_Main.colName

                ' For chart type indexes 10 and above, every series gets the same
                ' StackedGroupName, so all of them stack in one group.
                If frm_Main.myChartTypeIdx >= 10 Then
                    frm_Main.Chart1.Series(frm_Main.colName)("StackedGroupName") = "Group1"
                End If
            Next

            ' Turns off the X-axis margin so the first and last points sit on the edges of the
            ' plot area.
            frm_Main.Chart1.ChartAreas(0).AxisX.IsMarginVisible = False

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_Chart］prc_Make_Chart"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Make_Chart］" & vbCr _
                                            & "Excel ファイルを見直して下さい。" & vbCr _
                                            & "操作マニュアルもご参照下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            ' Unlike the other handlers, this one shows the dialog without checking exceptionCnt.
            frm_SendMail.ShowDialog()
            ' The error flag is set only after the dialog closes, and prc_Create_Primary_Chart
            ' checks it after this method returns.
            frm_Main.is_Error_Exist = True
        End Try

    End Sub

    Public Sub prc_Set_ChartType()
        exceptionCnt = 0
        Try
            ' The same frm_Main.myChartTypeIdx indexes both arrays in frm_Chart_Settings. An index
            ' outside either array throws, and the handler below reports it as a chart-type
            ' failure.
            All_ChartType_Direction = frm_Chart_Settings.aryChartType(frm_Main.myChartTypeIdx, 1)
            '------------------------------------------------------------------
            '   系列のチャートの種類（ライン、棒、面などなど）のセット
            '------------------------------------------------------------------
            frm_Main.Chart1.Series(frm_Main.colName).ChartType = frm_Chart_Settings.arySeriesChartType(frm_Main.myChartTypeIdx)

        Catch ex As Exception
            ' Set to 1 here because of the reset at entry, so this failure shows the dialog.
            exceptionCnt += 1
            cls_Main_Supplement.ExPlace = "［cls_Chart］prc_Set_ChartType"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Set_ChartType］" & vbCr _
                                            & "チャートの種類がセットできません。"
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
            If exceptionCnt = 1 Then frm_SendMail.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' まずは基本的なプロパティのみセット
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub prc_Set_Primary_Chart_Properties()
        ' Clears the shared error flag so that a failure from an earlier run does not stop this
        ' styling pass at its first check.
        exceptionCnt = 0
        frm_Main.is_Error_Exist = False

        '-------------------------------------------------------------------------------
        '   チャート領域
        '-------------------------------------------------------------------------------
        prc_Set_Chart_Area()
        ' prc_Set_Chart_Area has no handler of its own, so an exception from it passes straight to
        ' this method's caller instead of setting the flag.
        If frm_Main.is_Error_Exist Then Exit Sub
        '-------------------------------------------------------------------------------
        '   系列
        '-------------------------------------------------------------------------------
        prc_Set_Chart_Series()
        If frm_Main.is_Error_Exist Then Exit Sub
        '-------------------------------------------------------------------------------
        '   軸
        '-------------------------------------------------------------------------------
        prc_Set_Chart_Axis()
        If frm_Main.is_Error_Exist Then Exit Sub
        '-------------------------------------------------------------------------------
        '   凡例
        '-------------------------------------------------------------------------------
        prc_Set_Chart_Legend()
        If frm_Main.is_Error_Exist Then Exit Sub

        '-------------------------------------------------------------------------------
        '   タイトル
        '-------------------------------------------------------------------------------
        prc_Set_Chart_Title()

    End Sub

    ''' <summary>
    ''' チャート領域
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub prc_Set_Chart_Area()

        ' Needs at least one chart area, so it relies on prc_Create_Primary_Chart having run
        ' first.
        With frm_Main.Chart1
            ' With Auto off, the values are percentages of the chart control. The area spans 90
            ' wide by 95 high from the top-left, leaving a 10% strip on the right and 5% at the
            ' bottom.
            .ChartAreas(0).Position.Auto = False
            .ChartAreas(0).Position.X = 0.0
            .ChartAreas(0).Position.Y = 0.0
            .ChartAreas(0).Position.Width = 90.0
            .ChartAreas(0).Position.Height = 95.0

        End With

    End Sub

    ''' <summary>
    ''' 系列
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub prc_Set_Chart_Series()
        Try
            ' This reset also covers prc_Set_EmptyPointStyle, which is called below and counts
            ' without resetting.
            exceptionCnt = 0
            '------------------------------------------------------------------
            '    Color Palette
            '------------------------------------------------------------------
            frm_Main.Chart1.Palette = ChartColorPalette.Bright

            '------------------------------------------------------------------
            '    系列の色指定
            '------------------------------------------------------------------
            frm_Main.Chart1.Series(frm_Main.aryColName(myIndex)).Color = frm_Main.mySeriesColor
            ' The snapshot is taken after the explicit color is set, so that color is kept along
            ' with the palette colors.
            prc_Save_SeriesColor()

            '------------------------------------------------------------------
            '   系列のフォント
            '------------------------------------------------------------------
            frm_Main.Chart1.Series(frm_Main.aryColName(myIndex)).Font = _
                New Font("Times New Roman", 10.0!, FontStyle.Regular)

            '------------------------------------------------------------------
            '   系列の欠損値の表示方法
            '------------------------------------------------------------------
            prc_Set_EmptyPointStyle()

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_Chart］prc_Set_Chart_Series"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Set_Chart_Series］" & vbCr _
                                            & "系列が作成できません。" & vbCr _
                                            & "データをご確認ください。" & vbCr _
                                            & "また、操作マニュアルもご参照下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
            exceptionCnt += 1
            If exceptionCnt = 1 Then frm_SendMail.ShowDialog()
        End Try

    End Sub

    Public Sub prc_Save_SeriesColor()

        ' ApplyPaletteColors writes the palette colors into each Series.Color, so the snapshot
        ' records real colors rather than empty ones.
        frm_Main.Chart1.ApplyPaletteColors()

        ' Sized to the current series count. With no series, ReDim to -1 gives an empty array and
        ' the loop below does nothing.
        ReDim arySeriesColor(frm_Main.Chart1.Series.Count - 1)

        For i As Integer = 0 To frm_Main.Chart1.Series.Count - 1
            arySeriesColor(i) = frm_Main.Chart1.Series(i).Color
        Next

    End Sub

    Public Sub prc_Restore_SeriesColor()
        ' Assumes the series are in the same number and order as at the last save. A series beyond
        ' the saved length causes an index error.
        For i As Integer = 0 To frm_Main.Chart1.Series.Count - 1
            frm_Main.Chart1.Series(i).Color = arySeriesColor(i)
        Next

    End Sub

    ''' <summary>
    ''' 系列の欠損値の表示方法
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub prc_Set_EmptyPointStyle()
        Try
            ' The setting cls_Variables.sv_EmptyPoint_Display decides whether missing values are
            ' drawn as gray dotted segments with light-gray diamond markers, or hidden.
            If cls_Variables.sv_EmptyPoint_Display Then
                For Each ser As Series In frm_Main.Chart1.Series
                    ser.EmptyPointStyle.Color = Color.Gray
                    ser.EmptyPointStyle.BorderWidth = 1
                    ser.EmptyPointStyle.BorderDashStyle = ChartDashStyle.Dot
                    ser.EmptyPointStyle.MarkerSize = 4
                    ser.EmptyPointStyle.MarkerStyle = MarkerStyle.Diamond
                    ser.EmptyPointStyle.MarkerBorderColor = Color.Gray
                    ser.EmptyPointStyle.MarkerColor = Color.LightGray
                Next
            Else
                ' A transparent color with no dash style and no marker leaves empty points
                ' invisible.
                For Each ser As Series In frm_Main.Chart1.Series
                    ser.EmptyPointStyle.Color = Color.Transparent
                    ser.EmptyPointStyle.BorderDashStyle = ChartDashStyle.NotSet
                    ser.EmptyPointStyle.MarkerStyle = MarkerStyle.None
                Next
            End If

        Catch ex As Exception
            ' Relies on the reset done by its caller, prc_Set_Chart_Series, just before this call.
            exceptionCnt += 1
            cls_Main_Supplement.ExPlace = "［cls_Chart］prc_Set_EmptyPointStyle"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Set_EmptyPointStyle］" & vbCr _
                                            & "欠損値処理でエラーが発生しました。" & vbCr _
                                            & "北窓舎にご連絡ください。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            frm_Main.is_Error_Exist = True
            frm_SendMail.is_Environment_Exit = False
            If exceptionCnt = 1 Then frm_SendMail.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' Ｘ軸、Ｙ軸
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub prc_Set_Chart_Axis()
        Try
            exceptionCnt = 0
            With frm_Main.Chart1
                '------------------------------------------------------------------
                '   Ｘ軸のタイトルのセット
                '------------------------------------------------------------------
                .ChartAreas(0).AxisX.Title = "Ｘ軸のタイトル"
                ' X-axis title and labels use the Meiryo font at 9 pt.
                .ChartAreas(0).AxisX.TitleFont = New Font("メイリオ", 9, FontStyle.Regular)
                .ChartAreas(0).AxisX.TitleAlignment = StringAlignment.Center
                .ChartAreas(0).AxisX.LabelStyle.Font = New Font("メイリオ", 9, FontStyle.Regular)
                .ChartAreas(0).AxisX.LabelAutoFitStyle = DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont
                ' Auto-fit must be on for LabelAutoFitStyle to take effect. The style assigned
                ' last is the one that applies.
                .ChartAreas(0).AxisX.IsLabelAutoFit = True
                .ChartAreas(0).AxisX.LabelAutoFitStyle = DataVisualization.Charting.LabelAutoFitStyles.WordWrap

                'ラベルの間隔（チャートの表示を小さくしてもラベルは隠れない）
                Select Case frm_Main.dgv_Chart.RowCount
                    ' Cases are tested from the top and the first match wins, with the row count
                    ' taken from dgv_Chart rather than dTable. For example, 120 rows gives an
                    ' interval of 20, 15 rows gives 2, and 10 or fewer rows gives 1.
                    Case Is > 400
                        .ChartAreas(0).AxisX.Interval = 40
                    Case Is > 100
                        .ChartAreas(0).AxisX.Interval = 20
                    Case Is > 50
                        .ChartAreas(0).AxisX.Interval = 10
                    Case Is > 30
                        .ChartAreas(0).AxisX.Interval = 5
                    Case Is > 20
                        .ChartAreas(0).AxisX.Interval = 3
                    Case Is > 10
                        .ChartAreas(0).AxisX.Interval = 2
                    Case Else
                        .ChartAreas(0).AxisX.Interval = 1
                End Select

                '------------------------------------------------------------------
                '   Ｙ軸の設定
                '------------------------------------------------------------------
                .ChartAreas(0).AxisY.Title = "Ｙ軸のタイトル"
                .ChartAreas(0).AxisY.TitleFont = New Font("メイリオ", 10, FontStyle.Regular)
                ' Stacked orientation draws the Y-axis title with one character under another.
                .ChartAreas(0).AxisY.TextOrientation = TextOrientation.Stacked
                .ChartAreas(0).AxisY.LabelStyle.Font = New Font("メイリオ", 9, FontStyle.Regular)
                .ChartAreas(0).AxisY.LabelAutoFitStyle = DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont
                .ChartAreas(0).AxisY.TitleAlignment = StringAlignment.Center
                ' Keeps the Y axis linear.
                .ChartAreas(0).AxisY.IsLogarithmic = False
                .ChartAreas(0).AxisY.LabelAutoFitStyle = DataVisualization.Charting.LabelAutoFitStyles.DecreaseFont

                '------------------------------------------------------------------
                '   Ｘ軸、Ｙ軸：逆方向にスケール
                '------------------------------------------------------------------
                .ChartAreas(0).AxisX.IsReversed = False

                '------------------------------------------------------------------
                '   Ｘ軸、Ｙ軸：目盛の設定
                '------------------------------------------------------------------
                .ChartAreas(0).AxisY.LabelStyle.Format = "#,##0"

            End With

        Catch ex As Exception
            ' No reset of exceptionCnt happens in this handler, so the reset at entry is what
            ' makes this failure the first one counted.
            cls_Main_Supplement.ExPlace = "［cls_Chart］prc_Set_Chart_Axis"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Set_Chart_Axis］" & vbCr _
                                            & "Ｘ軸、Ｙ軸が作成できませんでした。" & vbCr _
                                            & "Excel データを見直して下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
            exceptionCnt += 1
            If exceptionCnt = 1 Then frm_SendMail.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' 凡例
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub prc_Set_Chart_Legend()
        Try
            ' Legends(0) exists only if prc_Create_Primary_Chart reached its Legends.Add.
            ' Otherwise the index error is caught below.
            exceptionCnt = 0
            With frm_Main.Chart1
                '------------------------------------------------------------------
                '   凡例の背景色
                '------------------------------------------------------------------
                .Legends(0).BackColor = Color.White
                '------------------------------------------------------------------
                '   凡例の縁の色
                '------------------------------------------------------------------
                .Legends(0).BorderColor = Color.Blue
                '------------------------------------------------------------------
                '   凡例のフォント
                '------------------------------------------------------------------
                .Legends(0).Font = New Font("メイリオ", 9, FontStyle.Regular)
                ' Draws a gray shadow 3 pixels from the legend box.
                .Legends(0).ShadowColor = Color.Gray
                .Legends(0).ShadowOffset = 3
                '------------------------------------------------------------------
                '   凡例のスタイル（縦に並べる／横に並べる）
                '------------------------------------------------------------------
                .Legends(0).LegendStyle = LegendStyle.Column
                ' Docks the legend at the bottom and aligns it to the far (right) end.
                .Legends(0).Docking = Docking.Bottom
                .Legends(0).Alignment = StringAlignment.Far
                Select Case frm_Main.myChartType
                    ' A Radar chart keeps its legend outside the plot. Every other type draws the
                    ' legend inside ChartArea1, which relies on the name given in
                    ' prc_Create_Primary_Chart.
                    Case "Radar"
                        .Legends(0).IsDockedInsideChartArea = False
                    Case Else
                        .Legends(0).InsideChartArea = "ChartArea1"
                End Select
            End With
        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_Chart］prc_Set_Chart_Legend"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Set_Chart_Legend］" & vbCr _
                                            & "凡例が作成できませんでした。" & vbCr _
                                            & "Excel データを見直して下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
            exceptionCnt += 1
            If exceptionCnt = 1 Then frm_SendMail.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' タイトル
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub prc_Set_Chart_Title()
        Try
            ' Titles(0) exists only after prc_Create_Primary_Chart has added Title1.
            exceptionCnt = 0
            With frm_Main.Chart1
                ' The text comes from frm_Main.myChartTitle, which is set elsewhere on the form.
                .Titles(0).Text = frm_Main.myChartTitle
                .Titles(0).BackColor = Color.MistyRose
                .Titles(0).ShadowColor = Color.Gray
                .Titles(0).ShadowOffset = 4

                ' Name, size and color come from the form's settings. A non-positive size makes
                ' the Font constructor throw, and the handler below reports it.
                .Titles(0).Font = New Font(frm_Main.myFontName, frm_Main.myFontSize, _
                            FontStyle.Regular)
                .Titles(0).ForeColor = frm_Main.myFontColor
                ' Moves the docked title 90 units from its default position along its docking
                ' edge.
                .Titles(0).DockingOffset = 90

            End With

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_Chart］prc_Set_Chart_Title"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Set_Chart_Title］" & vbCr _
                                            & "チャートのタイトルが作成できませんでした。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
            exceptionCnt += 1
            If exceptionCnt = 1 Then frm_SendMail.ShowDialog()
        End Try
    End Sub

End Class
