' Fills the settings form's combo boxes from the chart-type table, the main data table's columns
' and the main chart's annotations, then applies each user choice directly to frm_Main.Chart1 and
' copies it into frm_Main and cls_Variables fields. Most change handlers return at once while
' do_Ignore_Event is True; prc_Create_ComboBox and the chart-type handler raise that flag while
' they change selections themselves, so filling a list or syncing a second combo does not restyle
' the chart again. A chart-type change runs cls_Chart.prc_Set_ChartType for each data column, then
' a styling step chosen by type name. Failures in the guarded procedures are logged through
' cls_Main_Supplement and then shown in the modal frm_SendMail dialog.
Partial Public Class frm_Chart_Settings
    Inherits System.Windows.Forms.Form

    '###プロシージャー開始###
    Public Sub prc_Create_ComboBox()
        '機能：コンボボックスを作成する

        'イベント発火を抑止する
        do_Ignore_Event = True

        ' The flag is raised before Try, so Finally clears it even after a caught exception;
        ' without that, every guarded handler on the form would keep ignoring user input.
        Try
            '----------------------------------
            'チャート種類コンボボックスに項目を追加
            '----------------------------------
            'リスト初期化
            cmb_ChartType.Items.Clear()
            ' Both chart-type combos get identical lists, so one index means the same row of
            ' aryChartType in each; the chart-type handler relies on this when it copies its index
            ' into cmb_Each_ChartType.
            cmb_Each_ChartType.Items.Clear()

            'リスト追加
            For j As Integer = 0 To aryChartType.GetLength(0) - 1
                ' Column 2 of each aryChartType row is the text shown to the user, while the
                ' handler reads column 0 of the same row by SelectedIndex, so item order must
                ' follow row order.
                cmb_ChartType.Items.Add(aryChartType(j, 2))
                cmb_Each_ChartType.Items.Add(aryChartType(j, 2))
            Next

            '---------------------------------------
            '系列名コンボボックスに項目を追加
            '---------------------------------------
            'リスト初期化
            cmb_SeriesName.Items.Clear()
            ' Both series-name combos are rebuilt together so their indexes stay aligned.
            cmb_Each_SeriesName.Items.Clear()

            'リスト追加
            For i As Integer = 1 To frm_Main.dTable.Columns.Count - 1
                ' Data columns start at 1, so the first column never becomes a series name; with
                ' columns Date, Sales, Cost the combos get Sales at index 0 and Cost at index 1,
                ' the same column range the chart-type handler loops over.
                cmb_SeriesName.Items.Add(frm_Main.dTable.Columns(i).ColumnName)
                cmb_Each_SeriesName.Items.Add(frm_Main.dTable.Columns(i).ColumnName)
            Next

            'インデックスをリセットする
            cls_Variables.sv_Each_SeriesNameIdx = 0

            '---------------------------------------
            '注釈コンボボックスに項目を追加
            '---------------------------------------
            'リスト初期化
            cmb_Annotation.Items.Clear()

            'リスト追加
            For m As Integer = 1 To frm_Main.Chart1.Annotations.Count
                ' Labels are numbered from 1 while item indexes start at 0, so with three
                ' annotations item 2 carries the number 3; with no annotations the list stays
                ' empty.
                cmb_Annotation.Items.Add("注釈-" & m.ToString)
            Next

        Catch ex As Exception
            '例外エラー
            '作業ログへ書込む
            cls_Main_Supplement.ExPlace = "［frm_Chart_Settings］prc_Create_ComboBox"
            ' All Ex* fields are assigned before prc_Write_Exception is called, and the input file
            ' name goes in too, so the log entry names the file that was loaded.
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg =
                                 "［prc_Create_ComboBox］" & vbCr &
                                 "コンボボックスが作成できませんでした。" & vbCr &
                                 "北窓舎にご連絡下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()

            ' The main form is marked as having an error before the modal mail dialog is shown, so
            ' that flag is already set while the dialog is open.
            frm_Main.is_Error_Exist = True

            '動作環境エラーを発生させる(動作環境 ： プログラムを終了する)
            frm_SendMail.is_Environment_Exit = False

            'メール画面を表示する
            frm_SendMail.ShowDialog()

        Finally
            'イベント発火の抑止を解除する
            do_Ignore_Event = False
        End Try

    End Sub
    '###プロシージャー終了###

    '###クリックイベント起動###
    Private Sub pct_Arrow_Left_Click(sender As Object, e As EventArgs) Handles pct_Arrow_Left.Click
        '機能:左側へフォームを移動する

        frm_Main.sv_SettingFormPosition = "Left"

        'フォームロケーションを調整
        cls_Form_Positioning.prc_Set_Location()

    End Sub
    '###プロシージャー終了###

    Private Sub pct_Arrow_Right_Click(sender As Object, e As EventArgs) Handles pct_Arrow_Right.Click
        '機能:右側へフォームを移動する

        frm_Main.sv_SettingFormPosition = "Right"

        'フォームロケーションを調整
        cls_Form_Positioning.prc_Set_Location()

    End Sub
    '###プロシージャー終了###

    '###コンボボックスドロップダウンイベント起動###

    Private Sub Tab_Settings_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Tab_Settings.SelectedIndexChanged
        '機能：設定選択タブが変更された時

        Select Case Tab_Settings.SelectedIndex

            ' Only the axis tab and the annotation tab refresh anything when selected; the first
            ' three tabs keep whatever their controls already hold.
            Case 0 '基本タブ

            Case 1 '系列色タブ

            Case 2 '系列別表示タブ

            Case 3 '軸タブ
                'Y軸の系列名一覧を取得する
                prc_Count_AxisY()

                'メイン画面オブジェクトを定義する
                With frm_Main

                    '複数軸コンボボックスの系列名をクリアする
                    For RemoveIdx As Integer = 0 To cmb_Axis_Y_SeriesName.Items.Count - 1
                        ' The loop bound is fixed when the loop starts, so removing item 0 Count
                        ' times empties the list; with 3 items, three RemoveAt(0) calls leave it
                        ' empty.
                        cmb_Axis_Y_SeriesName.Items.RemoveAt(0)
                    Next

                    '複数軸コンボボックスに系列名を設定する
                    For SeriesIdx As Integer = 0 To .Chart1.Series.Count - 1
                        ' The list is rebuilt from the chart's current series each time the axis
                        ' tab is opened, so it reflects series added or renamed since the last
                        ' visit.
                        cmb_Axis_Y_SeriesName.Items.Add(.Chart1.Series(SeriesIdx).Name)
                    Next

                End With

            Case 4 '注釈タブ
                '初期選択値を設定する 
                rbt_MovingAverage.Checked = True
                ' Opening the annotation tab always resets these two radio buttons to their
                ' default choices, discarding any earlier selection.
                rbt_Yoko.Checked = True

            Case Else
                'Do Nothing

        End Select

    End Sub
    '###イベント終了###

    '###コンボボックスクリックにより値が変更されたイベント再起動###
    Private Sub cmb_ChartType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_ChartType.SelectedIndexChanged
        '機能:グラフ表示時の種類を、選択された種類に変更する

        'イベント発火が抑止されている場合
        If do_Ignore_Event = True Then

            ' Returns when the index was set in code, so filling or syncing the list does not
            ' restyle the chart.
            Exit Sub

        End If

        ' The index and the type name are stored both on frm_Main and in cls_Variables, and both
        ' must be set before the loop below, which reads them from frm_Main.
        frm_Main.myChartTypeIdx = cmb_ChartType.SelectedIndex
        cls_Variables.sv_ChartTypeIdx = cmb_ChartType.SelectedIndex

        frm_Main.myChartType = aryChartType(cmb_ChartType.SelectedIndex, 0)
        cls_Variables.sv_ChartTypeName = aryChartType(cmb_ChartType.SelectedIndex, 0)

        ' prc_Set_ChartType takes no arguments; it is handed each column through frm_Main.colName,
        ' so for columns 1 to Count-1 colName is set first and the call follows.
        For ColIdx As Integer = 1 To frm_Main.dTable.Columns.Count - 1
            frm_Main.colName = frm_Main.dTable.Columns(ColIdx).ColumnName

            'チャートタイプを設定する
            cls_Chart.prc_Set_ChartType()

        Next

        '系列別表示設定をメイン画面と同期する
        do_Ignore_Event = True
        ' The flag is raised only around this assignment, so any handler that checks it ignores
        ' the synced per-series selection.
        cmb_Each_ChartType.SelectedIndex = frm_Main.myChartTypeIdx
        do_Ignore_Event = False

        ' Dispatch uses the type name from column 0 of the selected aryChartType row, not the
        ' displayed text.
        Select Case frm_Main.myChartType

            Case "Radar"
                'レーダーチャートを整形する
                prc_Radar_Chart()

            ' Legend and series colours are reset first, then prc_Pie_Doughnut_Chart styles series
            ' 0, so the per-type settings are applied last.
            Case "Pie", "Doughnut", "Funnel", "Pyramid"
                'レーダーチャート以外のチャートを整形する
                prc_Non_Radar_Chart()

                '‐‐円／ドーナツチャートの場合
                prc_Pie_Doughnut_Chart()

            ' Stacked types get the shared legend and colour reset, and series 0 is also put on
            ' the primary X axis.
            Case "StackedColumn", "StackedBar", "StackedColumn100", "StackedBar100"
                'レーダーチャート以外のチャートを整形する
                prc_Non_Radar_Chart()

                'X軸の種類を主軸に設定する
                frm_Main.Chart1.Series.Item(0).XAxisType = DataVisualization.Charting.AxisType.Primary
                '帯あり積上げ縦棒／横棒／100%積み上げ棒の場合

            Case "Candlestick"

                'ローソク足の自動選択をする
                cls_AI.prc_Estimate_Candlestick()

            ' Candlestick and Stock skip prc_Non_Radar_Chart, so legend placement, series colours
            ' and palette are left as they were before the change.
            Case "Stock"

                '株価の自動選択をする
                cls_AI.prc_Estimate_Stock()

            ' Any other type name, such as line or column types, gets only the shared legend and
            ' colour reset.
            Case Else
                'レーダーチャート以外のチャートを整形する
                prc_Non_Radar_Chart()

        End Select

    End Sub
    '###イベント終了###

    Private Sub prc_Pie_Doughnut_Chart()
        '機能:円／ドーナツチャートのスタイルを変更する

        Try
            ' Only series 0 is changed; the Doughnut branch leaves ChartType as it already is and
            ' sets only label style and border.
            Select Case frm_Main.myChartType
                Case "Pie"
                    '円グラフを作成する
                    frm_Main.Chart1.Series.Item(0).ChartType = DataVisualization.Charting.SeriesChartType.Pie
                    ' Custom properties are passed as strings; a start angle of 270 degrees makes
                    ' the first slice begin at the top of the circle, and labels are placed
                    ' outside the pie.
                    frm_Main.Chart1.Series.Item(0)("PieStartAngle") = "270"
                    frm_Main.Chart1.Series.Item(0)("PieLabelStyle") = "Outside"
                    frm_Main.Chart1.Series.Item(0).BorderColor = Color.Black
                    frm_Main.Chart1.Series.Item(0).BorderWidth = 1

                Case "Doughnut"
                    frm_Main.Chart1.Series.Item(0)("PieStartAngle") = "270"
                    frm_Main.Chart1.Series.Item(0)("PieLabelStyle") = "Outside"
                    frm_Main.Chart1.Series.Item(0)("DoughnutLabelStyle") = "Outside"
                    frm_Main.Chart1.Series.Item(0).BorderColor = Color.Black
                    frm_Main.Chart1.Series.Item(0).BorderWidth = 1

                Case "Funnel"
                    frm_Main.Chart1.Series.Item(0).ChartType = DataVisualization.Charting.SeriesChartType.Funnel

                Case "Pyramid"
                    frm_Main.Chart1.Series.Item(0).ChartType = DataVisualization.Charting.SeriesChartType.Pyramid

            End Select

        Catch ex As Exception
            '例外エラー
            '作業ログへ書込む
            cls_Main_Supplement.ExPlace = "［frm_Chart_Settings］prc_Pie_Doughnut_Chart"
            ' The same Ex* fields as in prc_Create_ComboBox are filled, but the user message
            ' suggests trying another chart type.
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg =
                                 "［prc_Pie_Doughnut_Chart］" & vbCr &
                                 "円／ドーナツチャートの作成に失敗しました。" & vbCr &
                                 "他のチャート種類を選択し、チャートを作成できるかご確認下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()

            ' Marks the main form as having an error before the mail dialog opens.
            frm_Main.is_Error_Exist = True

            '動作環境エラーを発生させる(動作環境 ： プログラムを終了する)
            frm_SendMail.is_Environment_Exit = False

            'メール画面を表示する
            frm_SendMail.ShowDialog()

        End Try

    End Sub
    '###プロシージャー終了###

    Private Sub prc_Radar_Chart()
        '機能：レーダーチャートを作成する

        'チャート色選択配列の要素数を開始インデックスに取得する
        Dim StartColorIdx As Integer = aryColor.Count - 1

        'チャートオブジェクトを定義する
        With frm_Main.Chart1

            'グラフの系列をひとつずつ定義する
            For ArraySeries As Integer = 0 To .Series.Count - 1
                '透過色を設定する
                .Series(ArraySeries).Color = Color.Transparent
                ' The fill is transparent, so each radar series is seen only as its outline, drawn
                ' two pixels wide.
                .Series(ArraySeries).BorderWidth = 2

                '各系列枠線色を定義する
                If ArraySeries = StartColorIdx Then
                    '基準枠線色を設定する
                    .Series(ArraySeries).BorderColor = aryColor(ArraySeries)
                Else
                    '枠線色(色配列の範囲内で循環)を設定する
                    .Series(ArraySeries).BorderColor = aryColor(ArraySeries Mod StartColorIdx)
                End If

                'ラベル表示スタイルを設定する
                .Series(ArraySeries)("CircularLabelsStyle") = "Horizontal"

                'タイトルを設定する
                .ChartAreas.Item(0).AxisX.Title = ""
                ' Titles and legend settings belong to the chart, not the series, so each pass
                ' sets the same values; with no series the loop never runs and they stay
                ' unchanged.
                .ChartAreas.Item(0).AxisY.Title = ""

                '凡例の位置を設定する
                .Legends.Item(0).IsDockedInsideChartArea = False
                ' Automatic legend positioning is turned off and the legend is docked at the left,
                ' outside the chart area.
                .Legends.Item(0).Position.Auto = False
                .Legends.Item(0).Docking = DataVisualization.Charting.Docking.Left

            Next

        End With

    End Sub
    '###プロシージャー終了###

    Private Sub prc_Non_Radar_Chart()
        '機能：非レーダーチャートを作成する

        'チャートオブジェクトを定義する
        With frm_Main.Chart1

            '凡例の位置を設定する
            .Legends.Item(0).IsDockedInsideChartArea = True
            ' The final edge comes from the top/bottom radio button below, which assigns Docking
            ' again.
            .Legends.Item(0).Docking = DataVisualization.Charting.Docking.Right

            '凡例のスタイルを設定する
            If rbt_LegendStyleColumn.Checked = True Then
                ' The legend lays out its entries as a column or as a row, depending on the radio
                ' button.
                .Legends.Item(0).LegendStyle = DataVisualization.Charting.LegendStyle.Column
            Else
                .Legends.Item(0).LegendStyle = DataVisualization.Charting.LegendStyle.Row
            End If

            If rbt_LegendPositionTop.Checked = True Then
                ' Only Top or Bottom can result here, so the legend always ends up docked above or
                ' below the chart.
                .Legends(0).Docking = DataVisualization.Charting.Docking.Top
            Else
                .Legends(0).Docking = DataVisualization.Charting.Docking.Bottom
            End If

            If rbt_LegendPositionLeft.Checked = True Then
                ' With top or bottom docking, Near places the legend at the left end of that edge
                ' and Far at the right end.
                .Legends(0).Alignment = StringAlignment.Near
            Else
                .Legends(0).Alignment = StringAlignment.Far
            End If

            'グラフの系列をひとつずつ定義する
            For ArraySeries As Integer = 0 To .Series.Count - 1
                '基本色を設定する
                .Series(ArraySeries).Color = Nothing
                ' Clearing Color and BorderColor to empty values undoes the radar outline
                ' colouring and any dialog-picked colours; restoring ColorPalette_Saved below then
                ' lets the chart colour series from the palette again.
                .Series(ArraySeries).BorderColor = Nothing
                .Series(ArraySeries).BorderWidth = 2
            Next

            'カラーパレットをもとの状態に戻す
            .Palette = ColorPalette_Saved

        End With

    End Sub
    '###プロシージャー終了###

    Private Sub cmb_Drawing_Style_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Drawing_Style.SelectedIndexChanged
        '機能:3D/2Dグラフの描画スタイルが変更された時

        'イベント発火が抑止されている場合
        If do_Ignore_Event = True Then

            Exit Sub

        End If

        Dim ArraySeriesName As String

        ' Each series gets the DrawingStyle custom property from aryDrawingStyle at the combo's
        ' index, so combo order must match the array, and that index is also saved to
        ' cls_Variables.
        With frm_Main.Chart1

            'グラフの系列をひとつずつ定義する
            For SeriesIdx As Integer = 0 To .Series.Count - 1
                '系列名を取得する
                ArraySeriesName = .Series(SeriesIdx).Name
                '描画スタイルを設定する
                .Series(ArraySeriesName)("DrawingStyle") = aryDrawingStyle(cmb_Drawing_Style.SelectedIndex)

            Next

            'インデックスを代入する
            cls_Variables.sv_DrawingStyleIdx = cmb_Drawing_Style.SelectedIndex

        End With

    End Sub
    '###プロシージャー終了###

    Private Sub cmb_ColorPalette_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_ColorPalette.SelectedIndexChanged
        '機能:選択された色パレットを適用する

        'イベント発火が抑止されている場合
        If do_Ignore_Event = True Then

            Exit Sub

        End If

        Try
            ' Each case sets both the live palette and ColorPalette_Saved, so the palette
            ' prc_Non_Radar_Chart restores is the last one chosen here; indexes outside 0 to 11,
            ' such as -1, change neither.
            Select Case cmb_ColorPalette.SelectedIndex

                Case 0
                    frm_Main.Chart1.Palette = DataVisualization.Charting.ChartColorPalette.Bright
                    ColorPalette_Saved = DataVisualization.Charting.ChartColorPalette.Bright
                Case 1
                    frm_Main.Chart1.Palette = DataVisualization.Charting.ChartColorPalette.Grayscale
                    ColorPalette_Saved = DataVisualization.Charting.ChartColorPalette.Grayscale
                Case 2
                    frm_Main.Chart1.Palette = DataVisualization.Charting.ChartColorPalette.Excel
                    ColorPalette_Saved = DataVisualization.Charting.ChartColorPalette.Excel
                Case 3
                    frm_Main.Chart1.Palette = DataVisualization.Charting.ChartColorPalette.Light
                    ColorPalette_Saved = DataVisualization.Charting.ChartColorPalette.Light
                Case 4
                    frm_Main.Chart1.Palette = DataVisualization.Charting.ChartColorPalette.Pastel
                    ColorPalette_Saved = DataVisualization.Charting.ChartColorPalette.Pastel
                Case 5
                    frm_Main.Chart1.Palette = DataVisualization.Charting.ChartColorPalette.EarthTones
                    ColorPalette_Saved = DataVisualization.Charting.ChartColorPalette.EarthTones
                Case 6
                    frm_Main.Chart1.Palette = DataVisualization.Charting.ChartColorPalette.SemiTransparent
                    ColorPalette_Saved = DataVisualization.Charting.ChartColorPalette.SemiTransparent
                Case 7
                    frm_Main.Chart1.Palette = DataVisualization.Charting.ChartColorPalette.Berry
                    ColorPalette_Saved = DataVisualization.Charting.ChartColorPalette.Berry
                Case 8
                    frm_Main.Chart1.Palette = DataVisualization.Charting.ChartColorPalette.Chocolate
                    ColorPalette_Saved = DataVisualization.Charting.ChartColorPalette.Chocolate
                Case 9
                    frm_Main.Chart1.Palette = DataVisualization.Charting.ChartColorPalette.Fire
                    ColorPalette_Saved = DataVisualization.Charting.ChartColorPalette.Fire
                Case 10
                    frm_Main.Chart1.Palette = DataVisualization.Charting.ChartColorPalette.SeaGreen
                    ColorPalette_Saved = DataVisualization.Charting.ChartColorPalette.SeaGreen
                Case 11
                    frm_Main.Chart1.Palette = DataVisualization.Charting.ChartColorPalette.BrightPastel
                    ColorPalette_Saved = DataVisualization.Charting.ChartColorPalette.BrightPastel
            End Select
            ' The index is stored even when no case matched, and the main form is redrawn to show
            ' the new palette.
            cls_Variables.sv_SeriesColorPalleteIdx = cmb_ColorPalette.SelectedIndex

            frm_Main.Refresh()

        Catch ex As Exception
            '例外エラー
            '作業ログへ書込む
            cls_Main_Supplement.ExPlace = "［frm_Chart_Settings］cmb_ColorPalette - SelectedIndexChanged"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg =
                                 "［ cmb_ColorPalette_SelectedIndexChanged］" & vbCr &
                                 "系列の色パレットを変更できませんでした。" & vbCr &
                                 "北窓舎にご連絡下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()

            frm_Main.is_Error_Exist = True

            '動作環境エラーを発生させる(動作環境 ： プログラムを終了する)
            frm_SendMail.is_Environment_Exit = False

            'メール画面を表示する
            frm_SendMail.ShowDialog()

        End Try

    End Sub
    '###プロシージャー終了###

    Private Sub cmb_SeriesName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_SeriesName.SelectedIndexChanged
        '機能:選択された系列名のインデックスを保持する

        'イベント発火が抑止されている場合
        If do_Ignore_Event = True Then

            Exit Sub

        End If

        ' Stores the selected index, or -1 when nothing is selected; prc_Create_ComboBox resets
        ' this stored value to 0.
        cls_Variables.sv_Each_SeriesNameIdx = cmb_SeriesName.SelectedIndex

    End Sub
    '###プロシージャー終了###

    Private Sub btn_SeriesColorDialog_Click(sender As Object, e As EventArgs) Handles btn_SeriesColorDialog.Click
        '機能:カラーダイアログを起動する

        'カラーダイアログ戻り値がOKの時
        If ColorDialog1.ShowDialog() = DialogResult.OK Then

            ' The combo index is used directly as the chart series index, so item i of the series
            ' list stands for Chart1.Series(i).
            Dim SeriesIndex As Integer = cmb_SeriesName.SelectedIndex

            'チャートの種類により塗りつぶしが異なる場合は、適当な処理を入れ込む事
            If frm_Main.myChartType = "Radar" Then

                '枠線色をカラーダイアログで選択した色にする
                frm_Main.Chart1.Series.Item(SeriesIndex).BorderColor = ColorDialog1.Color

            Else

                'チャート系列の色をカラーダイアログで選択した色にする
                frm_Main.Chart1.Series.Item(SeriesIndex).Color = ColorDialog1.Color

            End If

        End If

    End Sub
    '###イベント終了###

    Private Sub chk_DataLabel_Display_CheckedChanged(sender As Object, e As EventArgs) Handles chk_DataLabel_Display.CheckedChanged
        '機能:チェック状態によりデータラベルの表示非表示を設定する

        'イベント発火が抑止されている場合
        If do_Ignore_Event = True Then

            Exit Sub

        End If

        Dim ArraySeriesName As String
        ' When checked, each series shows its values with the format "#,##0", which adds thousands
        ' separators and no decimals, so 1234.5 appears as "1,235".
        If chk_DataLabel_Display.Checked = True Then

            With frm_Main.Chart1

                'グラフの系列をひとつずつ定義する
                For SeriesIdx As Integer = 0 To .Series.Count - 1
                    '系列名を取得する
                    ArraySeriesName = .Series(SeriesIdx).Name

                    'データラベルの表示非表示を設定する
                    .Series(SeriesIdx).IsValueShownAsLabel = True

                    'ラベルの書式を設定する
                    .Series(SeriesIdx).LabelFormat = "#,##0"

                Next

                '変数にデータラベル表示状態を代入する
                cls_Variables.sv_DataLabel_Display = True

            End With

        Else

            ' When unchecked, labels are only hidden; LabelFormat keeps its last value, and the
            ' state is saved to cls_Variables.
            With frm_Main.Chart1

                'グラフの系列をひとつずつ定義する
                For SeriesIdx As Integer = 0 To .Series.Count - 1
                    '系列名を取得する
                    ArraySeriesName = .Series(SeriesIdx).Name

                    'データラベルの表示非表示を設定する
                    .Series(SeriesIdx).IsValueShownAsLabel = False

                Next

                '変数にデータラベル表示状態を代入する
                cls_Variables.sv_DataLabel_Display = False

            End With

        End If

    End Sub
    '###イベント終了###
End Class
'###クラス終了###
