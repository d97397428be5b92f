' This partial form links chart-settings controls to the first chart area of frm_Main.Chart1 and
' to shared settings fields on cls_Variables. Its features are zoom on one axis, a point-value
' rewrite flag, a drill-down flag, and moving-average or regression trend options. Most handlers
' return at once while the shared do_Ignore_Event flag is True, so code that fills controls itself
' does not trigger them. The zoom, rewrite and drill-down handlers also stop with an info message
' when frm_Main.is_License_Professional is False. Zoom always runs in the same order:
' prc_AutoSet_ZoomRange fills the From/To boxes, then prc_Enable_Zoom_X or _Y zooms using that
' text while the other axis is reset. The trend handlers only record choices, the prediction
' button hands off to cls_Prediction, and closing the form copies annotation names into
' aryAnnotation_NoText.
Partial Public Class frm_Chart_Settings
    Inherits System.Windows.Forms.Form


#Region "■ ズーム機能"

    ''' <summary>
    ''' Runs on both check and uncheck of the radio button. Turning zoom on fills the range boxes,
    ''' zooms only the selected axis and enables the related controls. Turning it off resets both
    ''' axes and disables those controls.
    ''' </summary>
    Private Sub rbt_Zoom_Yes_CheckedChanged(sender As Object, e As EventArgs) Handles rbt_Zoom_Yes.CheckedChanged

        ' This two-step guard opens every guarded handler here. The license check shows its
        ' message and exits before any chart property or cls_Variables flag is touched.
        If do_Ignore_Event = True Then Exit Sub
        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        If rbt_Zoom_Yes.Checked = True Then

            ' This must come before prc_Enable_Zoom_X/Y, because those convert txt_Zoom_From and
            ' txt_Zoom_To with CLng. Blank or non-numeric text there would fail to convert.
            prc_AutoSet_ZoomRange()

            ' Only one axis stays zoomable at a time: enabling one axis is always paired with
            ' resetting the other, so cursors and scrollbars never show on both.
            If rbt_Zoom_Axis_X.Checked = True Then  'ズーム軸が「X軸」ならば
                prc_Enable_Zoom_X()
                prc_Reset_Zoom_Y()
            Else                                    'ズーム軸が「Y軸」ならば
                prc_Enable_Zoom_Y()
                prc_Reset_Zoom_X()
            End If

            '関連項目の設定を有効にする
            rbt_Zoom_Axis_X.Enabled = True
            rbt_Zoom_Axis_Y.Enabled = True
            txt_Zoom_From.Enabled = True
            txt_Zoom_To.Enabled = True
            cmb_ScrollBar_Size.Enabled = True

            'フラグの更新
            cls_Variables.sv_Zoom_YesNo = True

        Else

            ' Both axes are reset because either one may have been the active zoom axis.
            prc_Reset_Zoom_X()
            prc_Reset_Zoom_Y()

            '関連項目の設定を無効にする
            rbt_Zoom_Axis_X.Enabled = False
            rbt_Zoom_Axis_Y.Enabled = False
            txt_Zoom_From.Enabled = False
            txt_Zoom_To.Enabled = False
            cmb_ScrollBar_Size.Enabled = False

            'フラグの更新
            cls_Variables.sv_Zoom_YesNo = False

        End If

    End Sub
    ''' <summary>
    ''' Writes default bounds into the range boxes for the currently checked axis. The X axis runs
    ''' over point positions, while the Y axis uses the table's minimum and maximum values. Callers
    ''' rely on the boxes being filled before they zoom.
    ''' </summary>
    Private Sub prc_AutoSet_ZoomRange()

        ' The flag is raised around the writes so that guarded handlers stay inactive while the
        ' boxes change. It must be lowered again, or every guarded handler on the form would keep
        ' exiting at once.
        do_Ignore_Event = True

        If rbt_Zoom_Axis_X.Checked = True Then       'ズーム軸が「X軸」ならば    開始を「1」、終了を「データ数」とする
            txt_Zoom_From.Text = 1
            ' The X range runs from 1 to the number of data points of the first series. With 8
            ' points the boxes read 1 and 8.
            txt_Zoom_To.Text = frm_Main.Chart1.Series(0).Points.Count
        Else                                        'ズーム軸が「Y軸」ならば    表の「最小値」と「最大値」を適用する
            ' If these values have fractions, the later CLng rounds them to even at .5. For
            ' example, 12.7 and 98.2 zoom Y from 13 to 98, and 2.5 becomes 2.
            txt_Zoom_From.Text = cls_DGV.minValue
            txt_Zoom_To.Text = cls_DGV.maxValue
        End If

        do_Ignore_Event = False

    End Sub
    ''' <summary>
    ''' Refills the range boxes for the newly checked axis, then moves zoom, cursor selection and
    ''' scrollbar to it (with those bounds) and records the axis.
    ''' </summary>
    Private Sub rbt_Zoom_Axis_X_CheckedChanged(sender As Object, e As EventArgs) Handles rbt_Zoom_Axis_X.CheckedChanged

        ' Only the X radio button has a handler, so switching to Y reaches this code through X's
        ' uncheck. The handler therefore runs once per switch.
        If do_Ignore_Event = True Then Exit Sub
        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        ' The boxes are refilled before zooming because the two axes use different scales: point
        ' positions on X and data values on Y. Bounds left over from the previous axis would not
        ' fit the new one.
        prc_AutoSet_ZoomRange()

        If rbt_Zoom_Axis_X.Checked = True Then      'ズーム軸が「X軸」ならば
            prc_Enable_Zoom_X()
            prc_Reset_Zoom_Y()
            ' sv_Zoom_Axis holds only "X" or "Y", which matches the checked radio button.
            cls_Variables.sv_Zoom_Axis = "X"
        Else                                        'ズーム軸が「Y軸」ならば
            prc_Enable_Zoom_Y()
            prc_Reset_Zoom_X()
            cls_Variables.sv_Zoom_Axis = "Y"
        End If

        ' If both boxes are still empty after the refill, zoom is removed from both axes.
        If txt_Zoom_From.Text.Length = 0 AndAlso txt_Zoom_To.Text.Length = 0 Then
            prc_Reset_Zoom_X()
            prc_Reset_Zoom_Y()
        End If

    End Sub
    ''' <summary>
    ''' PreviewKeyDown fires for every key, but only Enter applies the range. The checks run in
    ''' order: start parses, end parses, then start &lt; end. For example, "-" alone passes the
    ''' KeyPress filter but fails TryParse and shows the "not entered" message. "5" and "5" are
    ''' rejected as equal, while "3" and "10" zoom from 3 to 10.
    ''' </summary>
    Private Sub txt_Zoom_From_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txt_Zoom_From.PreviewKeyDown

        If do_Ignore_Event = True Then Exit Sub
        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        If e.KeyCode <> Keys.Enter Then Exit Sub

        ' Long.TryParse is called with Nothing as the out argument, so it only tests the text and
        ' throws the parsed value away. CLng converts the text again below.
        If Long.TryParse(txt_Zoom_From.Text, Nothing) = False Then
            cls_MsgBox.disp_Err_Msg("開始値が未入力です。" & vbCr &
                                    "入力して下さい。")

        ElseIf Long.TryParse(txt_Zoom_To.Text, Nothing) = False Then
            cls_MsgBox.disp_Err_Msg("終了値が未入力です。" & vbCr &
                                    "入力して下さい。")

        ElseIf CLng(txt_Zoom_From.Text) >= CLng(txt_Zoom_To.Text) Then
            cls_MsgBox.disp_Err_Msg("開始値が終了値よりも大きいか等しくなっています。" & vbCr &
                                    "訂正して下さい。")

        Else
            ' The zoom uses both box values, but only the start is saved below. sv_Zoom_To is
            ' written only by the To box's Enter handler.
            If rbt_Zoom_Axis_X.Checked = True Then      'ズーム軸が「X軸」ならば
                prc_Enable_Zoom_X()
            Else                                        'ズーム軸が「Y軸」ならば
                prc_Enable_Zoom_Y()
            End If

            'フラグの更新
            cls_Variables.sv_Zoom_From = CLng(txt_Zoom_From.Text)

        End If

    End Sub
    ''' <summary>
    ''' Mirrors the From handler, but checks the end box first so that the message about the box
    ''' being edited comes first. On success only sv_Zoom_To is saved.
    ''' </summary>
    Private Sub txt_Zoom_To_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txt_Zoom_To.PreviewKeyDown

        If do_Ignore_Event = True Then Exit Sub
        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        If e.KeyCode <> Keys.Enter Then Exit Sub

        If Long.TryParse(txt_Zoom_To.Text, Nothing) = False Then
            cls_MsgBox.disp_Err_Msg("終了値が未入力です。" & vbCr &
                                    "入力して下さい。")

        ElseIf Long.TryParse(txt_Zoom_From.Text, Nothing) = False Then
            cls_MsgBox.disp_Err_Msg("開始値が未入力です。" & vbCr &
                                    "入力して下さい。")

        ElseIf CLng(txt_Zoom_From.Text) >= CLng(txt_Zoom_To.Text) Then
            cls_MsgBox.disp_Err_Msg("終了値が開始値よりも小さいか等しくなっています。" & vbCr &
                                    "訂正して下さい。")

        Else
            If rbt_Zoom_Axis_X.Checked = True Then      'ズーム軸が「X軸」ならば
                prc_Enable_Zoom_X()
            Else                                        'ズーム軸が「Y軸」ならば
                prc_Enable_Zoom_Y()
            End If

            'フラグの更新
            cls_Variables.sv_Zoom_To = CLng(txt_Zoom_To.Text)

        End If

    End Sub
    ''' <summary>
    ''' Filters single typed characters only. A minus sign is accepted at any position, so text such
    ''' as "1-2" can still be entered and is caught later by the TryParse check on Enter. Setting
    ''' e.Handled drops the character.
    ''' </summary>
    Private Sub txt_Zoom_From_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Zoom_From.KeyPress

        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso
            e.KeyChar <> ControlChars.Back AndAlso       '／[BackSpace]の入力を許可する
            e.KeyChar <> ("-"c) Then                    '／「-」の入力を許可する

            ' 「0～9」と「[BackSpace]」と「-」以外の時は、イベントをキャンセルする    テキストボックスに数字、マイナス、[BackSpace]以外を入力できなくする
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Uses the same character filter as the From box, so both boxes accept the same input.
    ''' </summary>
    Private Sub txt_Zoom_To_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Zoom_To.KeyPress

        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) AndAlso
            e.KeyChar <> ControlChars.Back AndAlso       '／[BackSpace]の入力を許可する
            e.KeyChar <> ("-"c) Then                    '／「-」の入力を許可する

            ' 「0～9」と「[BackSpace]」と「-」以外の時は、イベントをキャンセルする    テキストボックスに数字、マイナス、[BackSpace]以外を入力できなくする
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Zooms the X axis view to the box range, turns on mouse cursor selection for drag-zooming,
    ''' and shows the scrollbar through Zoomable. Callers must fill both boxes with convertible text
    ''' first, because CLng runs on them directly.
    ''' </summary>
    Private Sub prc_Enable_Zoom_X()

        '表示範囲をX軸方向にズームする
        frm_Main.Chart1.ChartAreas(0).AxisX.ScaleView.Zoom(CLng(txt_Zoom_From.Text), CLng(txt_Zoom_To.Text))

        'マウスでの選択を有効にする
        frm_Main.Chart1.ChartAreas(0).CursorX.IsUserEnabled = True              'グラフ上でマウスをクリック、ドラッグした際にズームすることができる
        frm_Main.Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = True     'グラフ上でマウスをクリック、ドラッグした際に選択範囲を作成することができる

        'ウィンドウ下部のスクロールバーを表示する
        frm_Main.Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = True

        '各色
        frm_Main.Chart1.ChartAreas(0).AxisX.ScrollBar.BackColor = Color.Azure
        frm_Main.Chart1.ChartAreas(0).AxisX.ScrollBar.ButtonColor = Color.Yellow
        frm_Main.Chart1.ChartAreas(0).AxisX.ScrollBar.LineColor = Color.Blue

        'スクロールバーボタンは表示しない
        frm_Main.Chart1.ChartAreas(0).AxisX.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.None

        '横分離幅（デフォルトは16）
        frm_Main.Chart1.ChartAreas(0).AxisX.ScrollBar.Size = 16
        ' Assigning SelectedItem can raise cmb_ScrollBar_Size_SelectedIndexChanged. Unless
        ' do_Ignore_Event is set, that handler applies 16 again to the checked axis and saves the
        ' index to sv_ScrollBar_SizeIdx, so chart, combo and stored setting stay in step.
        cmb_ScrollBar_Size.SelectedItem = "16"

    End Sub
    ''' <summary>
    ''' Same steps as prc_Enable_Zoom_X, but on the Y axis. Here the box values are data values
    ''' rather than point positions.
    ''' </summary>
    Private Sub prc_Enable_Zoom_Y()

        '表示範囲をY軸方向にズームする
        frm_Main.Chart1.ChartAreas(0).AxisY.ScaleView.Zoom(CLng(txt_Zoom_From.Text), CLng(txt_Zoom_To.Text))

        'マウスでの選択を有効にする
        frm_Main.Chart1.ChartAreas(0).CursorY.IsUserEnabled = True              'グラフ上でマウスをクリック、ドラッグした際にズームすることができる
        frm_Main.Chart1.ChartAreas(0).CursorY.IsUserSelectionEnabled = True     'グラフ上でマウスをクリック、ドラッグした際に選択範囲を作成することができる

        'ウィンドウ右側のスクロールバーを表示する
        frm_Main.Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = True

        '各色
        frm_Main.Chart1.ChartAreas(0).AxisY.ScrollBar.BackColor = Color.Azure
        frm_Main.Chart1.ChartAreas(0).AxisY.ScrollBar.ButtonColor = Color.Yellow
        frm_Main.Chart1.ChartAreas(0).AxisY.ScrollBar.LineColor = Color.Blue

        'スクロールバーボタンは表示しない
        frm_Main.Chart1.ChartAreas(0).AxisY.ScrollBar.ButtonStyle = DataVisualization.Charting.ScrollBarButtonStyles.None

        '上下分離幅（デフォルトは16）
        frm_Main.Chart1.ChartAreas(0).AxisY.ScrollBar.Size = 16
        cmb_ScrollBar_Size.SelectedItem = "16"

    End Sub
    ''' <summary>
    ''' Reverses prc_Enable_Zoom_X: it turns off cursor zoom and selection, hides the scrollbar, and
    ''' returns the X view to its unzoomed range. The box contents are left as they are.
    ''' </summary>
    Private Sub prc_Reset_Zoom_X()

        'マウスでの選択を無効にする
        frm_Main.Chart1.ChartAreas(0).CursorX.IsUserEnabled = False             'グラフ上ではマウスのクリック、ドラッグでズームできなくなる
        frm_Main.Chart1.ChartAreas(0).CursorX.IsUserSelectionEnabled = False    'グラフ上ではマウスをクリック、ドラッグした際の選択範囲作成できなくなる

        'ウィンドウ下部、右側のスクロールバーを非表示にする（グレーのバーも消える）
        frm_Main.Chart1.ChartAreas(0).AxisX.ScaleView.Zoomable = False

        'ズーム前の表示内容に戻す
        frm_Main.Chart1.ChartAreas(0).AxisX.ScaleView.ZoomReset()

    End Sub
    ''' <summary>
    ''' Y-axis counterpart of prc_Reset_Zoom_X, with the same steps in the same order.
    ''' </summary>
    Private Sub prc_Reset_Zoom_Y()

        'マウスでの選択を無効にする
        frm_Main.Chart1.ChartAreas(0).CursorY.IsUserEnabled = False             'グラフ上ではマウスのクリック、ドラッグでズームできなくなる
        frm_Main.Chart1.ChartAreas(0).CursorY.IsUserSelectionEnabled = False    'グラフ上ではマウスをクリック、ドラッグした際の選択範囲作成できなくなる

        'ウィンドウ下部、右側のスクロールバーを非表示にする（グレーのバーも消える）
        frm_Main.Chart1.ChartAreas(0).AxisY.ScaleView.Zoomable = False

        'ズーム前の表示内容に戻す
        frm_Main.Chart1.ChartAreas(0).AxisY.ScaleView.ZoomReset()

    End Sub
    ''' <summary>
    ''' Applies the chosen width to whichever axis is checked, so "24" gives a scrollbar 24 pixels
    ''' wide. The index is saved, not the width. If the index is -1, SelectedItem is Nothing and
    ''' CInt turns it into 0.
    ''' </summary>
    Private Sub cmb_ScrollBar_Size_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_ScrollBar_Size.SelectedIndexChanged

        If do_Ignore_Event = True Then Exit Sub
        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        'スクロールバーの横分離幅を適用する
        If rbt_Zoom_Axis_X.Checked = True Then      'ズーム軸が「X軸」ならば
            frm_Main.Chart1.ChartAreas(0).AxisX.ScrollBar.Size = CInt(cmb_ScrollBar_Size.SelectedItem)
        Else                                        'ズーム軸が「Y軸」ならば
            frm_Main.Chart1.ChartAreas(0).AxisY.ScrollBar.Size = CInt(cmb_ScrollBar_Size.SelectedItem)
        End If

        'フラグの更新
        cls_Variables.sv_ScrollBar_SizeIdx = cmb_ScrollBar_Size.SelectedIndex

    End Sub

#End Region     '■ ズーム機能


#Region "■ 数値書き換え機能"

    ''' <summary>
    ''' Only mirrors the checkbox into sv_Change_PointValue_YesNo. Nothing on the chart changes
    ''' here.
    ''' </summary>
    Private Sub chk_Change_PointValue_Yes_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Change_PointValue_Yes.CheckedChanged

        If do_Ignore_Event = True Then Exit Sub
        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        If chk_Change_PointValue_Yes.Checked = True Then
            cls_Variables.sv_Change_PointValue_YesNo = True
        Else
            cls_Variables.sv_Change_PointValue_YesNo = False
        End If

    End Sub

#End Region     '■ 数値書き換え機能


#Region "■ ドリルダウン機能"

    ''' <summary>
    ''' Fires on both check and uncheck, and stores the radio button's state in sv_DrillDown_YesNo
    ''' after the info message.
    ''' </summary>
    Private Sub rbt_DrillDown_Yes_CheckedChanged(sender As Object, e As EventArgs) Handles rbt_DrillDown_Yes.CheckedChanged

        If do_Ignore_Event = True Then Exit Sub
        If frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr & "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        cls_MsgBox.disp_Info_Msg("開発中です。今は機能しません。" & vbCr & "しばらくお待ち下さい。")

        If rbt_DrillDown_Yes.Checked = True Then
            cls_Variables.sv_DrillDown_YesNo = True
        Else
            cls_Variables.sv_DrillDown_YesNo = False
        End If

    End Sub

#End Region     '■ ドリルダウン機能


#Region "■ トレンド表示設定"

    ''' <summary>
    ''' A single handler covers both trend methods through check and uncheck. It stores the method
    ''' as one of two fixed strings and enables only the option group for that method. Unlike the
    ''' zoom handlers, it has no license check.
    ''' </summary>
    Private Sub rbt_MovingAverage_CheckedChanged(sender As Object, e As EventArgs) Handles rbt_MovingAverage.CheckedChanged

        If do_Ignore_Event = True Then Exit Sub

        If rbt_MovingAverage.Checked = True Then        '移動平均値
            cls_Variables.sv_Prediction_Method = "MovingAverage"
            grp_Moving_Average.Enabled = True
            grp_Regressive_Prediction.Enabled = False
        Else                                            '回帰予測法
            cls_Variables.sv_Prediction_Method = "RegressivePrediction"
            grp_Moving_Average.Enabled = False
            grp_Regressive_Prediction.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the period choices as "1" to N, where N is the number of grid columns for the
    ''' horizontal direction or rows for the vertical one. For example, a grid with 5 columns offers
    ''' "1" through "5".
    ''' </summary>
    Private Sub rbt_Yoko_CheckedChanged(sender As Object, e As EventArgs) Handles rbt_Yoko.CheckedChanged

        If do_Ignore_Event = True Then Exit Sub

        Dim i As Integer

        '選択リストを全クリア
        For i = 0 To cmb_MovingAverage_Period.Items.Count - 1
            ' The loop bound is read once at the start, and each pass removes the current first
            ' item, so the list is empty when the loop ends. Removing at index i instead would
            ' skip items as the list shrinks.
            cmb_MovingAverage_Period.Items.RemoveAt(0)
        Next

        '移動平均値の「横」or「縦」方向
        If rbt_Yoko.Checked = True Then         '「横」方向ならば、列の数の分だけ選択可能とする
            cls_Variables.sv_rbt_MovingAverage_Yoko = True

            For i = 1 To frm_Main.dgv_Chart.ColumnCount
                cmb_MovingAverage_Period.Items.Add(i.ToString)
            Next

        Else                                    '「縦」方向ならば、行の数の分だけ選択可能とする
            cls_Variables.sv_rbt_MovingAverage_Yoko = False

            For i = 1 To frm_Main.dgv_Chart.RowCount
                cmb_MovingAverage_Period.Items.Add(i.ToString)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Stores the period as a number converted from the item text, for example "3" becomes 3. The
    ''' regression combos below store a SelectedIndex instead.
    ''' </summary>
    Private Sub cmb_MovingAverage_Period_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_MovingAverage_Period.SelectedIndexChanged

        If do_Ignore_Event = True Then Exit Sub

        '期間の選択値を取得
        cls_Variables.sv_cmb_MovingAverage_Period = CInt(cmb_MovingAverage_Period.SelectedItem)

    End Sub
    ''' <summary>
    ''' This is the first of six moving-average checkboxes that each copy their state into their own
    ''' cls_Variables flag. None of them redraws the chart.
    ''' </summary>
    Private Sub chk_MovingAverage_Simple_CheckedChanged(sender As Object, e As EventArgs) Handles chk_MovingAverage_Simple.CheckedChanged

        If do_Ignore_Event = True Then Exit Sub

        If chk_MovingAverage_Simple.Checked = True Then
            cls_Variables.sv_chk_MovingAverage_Simple = True
        Else
            cls_Variables.sv_chk_MovingAverage_Simple = False
        End If

    End Sub
    ''' <summary>
    ''' Copies the exponential option into its own flag, as the simple-average handler does.
    ''' </summary>
    Private Sub chk_MovingAverage_Exponential_CheckedChanged(sender As Object, e As EventArgs) Handles chk_MovingAverage_Exponential.CheckedChanged

        If do_Ignore_Event = True Then Exit Sub

        If chk_MovingAverage_Exponential.Checked = True Then
            cls_Variables.sv_chk_MovingAverage_Exponential = True
        Else
            cls_Variables.sv_chk_MovingAverage_Exponential = False
        End If

    End Sub
    ''' <summary>
    ''' Copies the triangular option into its flag.
    ''' </summary>
    Private Sub chk_MovingAverage_Triangular_CheckedChanged(sender As Object, e As EventArgs) Handles chk_MovingAverage_Triangular.CheckedChanged

        If do_Ignore_Event = True Then Exit Sub

        If chk_MovingAverage_Triangular.Checked = True Then
            cls_Variables.sv_chk_MovingAverage_Triangular = True
        Else
            cls_Variables.sv_chk_MovingAverage_Triangular = False
        End If

    End Sub
    ''' <summary>
    ''' Copies the weighted option into its flag.
    ''' </summary>
    Private Sub chk_MovingAverage_Weighted_CheckedChanged(sender As Object, e As EventArgs) Handles chk_MovingAverage_Weighted.CheckedChanged

        If do_Ignore_Event = True Then Exit Sub

        If chk_MovingAverage_Weighted.Checked = True Then
            cls_Variables.sv_chk_MovingAverage_Weighted = True
        Else
            cls_Variables.sv_chk_MovingAverage_Weighted = False
        End If

    End Sub
    ''' <summary>
    ''' Copies the start-first option into its flag.
    ''' </summary>
    Private Sub chk_MovingAverage_StartFirst_CheckedChanged(sender As Object, e As EventArgs) Handles chk_MovingAverage_StartFirst.CheckedChanged

        If do_Ignore_Event = True Then Exit Sub

        If chk_MovingAverage_StartFirst.Checked = True Then
            cls_Variables.sv_chk_MovingAverage_StartFirst = True
        Else
            cls_Variables.sv_chk_MovingAverage_StartFirst = False
        End If

    End Sub
    ''' <summary>
    ''' Copies the historical-filter option into its flag.
    ''' </summary>
    Private Sub chk_MovingAverage_HistoricalFilter_CheckedChanged(sender As Object, e As EventArgs) Handles chk_MovingAverage_HistoricalFilter.CheckedChanged

        If do_Ignore_Event = True Then Exit Sub

        If chk_MovingAverage_HistoricalFilter.Checked = True Then
            cls_Variables.sv_chk_MovingAverage_HistoricalFilter = True
        Else
            cls_Variables.sv_chk_MovingAverage_HistoricalFilter = False
        End If

    End Sub
    ''' <summary>
    ''' Stores the position of the selected item, so the meaning of the stored number depends on the
    ''' order of items in the combo.
    ''' </summary>
    Private Sub cmb_Regressive_Type_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Regressive_Type.SelectedIndexChanged

        If do_Ignore_Event = True Then Exit Sub

        cls_Variables.sv_cmb_Regressive_Type = cmb_Regressive_Type.SelectedIndex

    End Sub
    ''' <summary>
    ''' Also stores the index rather than the item text, so a period of "1" at position 0 is saved
    ''' as 0.
    ''' </summary>
    Private Sub cmb_Regressive_Period_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Regressive_Period.SelectedIndexChanged

        If do_Ignore_Event = True Then Exit Sub

        cls_Variables.sv_cmb_Regressive_Period = cmb_Regressive_Period.SelectedIndex

    End Sub
    ''' <summary>
    ''' Copies the approximate-error option into its flag.
    ''' </summary>
    Private Sub chk_Regressive_ShowApproximateError_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Regressive_ShowApproximateError.CheckedChanged

        If do_Ignore_Event = True Then Exit Sub

        If chk_Regressive_ShowApproximateError.Checked = True Then
            cls_Variables.sv_chk_Regressive_ShowApproximateError = True
        Else
            cls_Variables.sv_chk_Regressive_ShowApproximateError = False
        End If

    End Sub
    ''' <summary>
    ''' Copies the forecasting-error option into its flag.
    ''' </summary>
    Private Sub chk_Regressive_ShowForecastingError_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Regressive_ShowForecastingError.CheckedChanged

        If do_Ignore_Event = True Then Exit Sub

        If chk_Regressive_ShowForecastingError.Checked = True Then
            cls_Variables.sv_chk_Regressive_ShowForecastingError = True
        Else
            cls_Variables.sv_chk_Regressive_ShowForecastingError = False
        End If

    End Sub

    ''' <summary>
    ''' Has neither the do_Ignore_Event guard nor the license check. It chooses the method from the
    ''' radio button directly rather than from sv_Prediction_Method.
    ''' </summary>
    Private Sub btn_Chart_Prediction_Click(sender As Object, e As EventArgs) Handles btn_Chart_Prediction.Click

        If rbt_MovingAverage.Checked = True Then
            cls_Prediction.prc_MovingAverage()
        Else
            cls_Prediction.prc_RegressiveForecasting()
        End If

    End Sub

#End Region      '■ トレンド表示設定


    ''' <summary>
    ''' Re-enables the main form's button for opening chart settings, then rebuilds
    ''' aryAnnotation_NoText from the main chart's current annotations.
    ''' </summary>
    Private Sub frm_Chart_Settings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        'チャート設定ボタンを有効にする
        frm_Main.btn_Show_ChartSettings.Enabled = True


        'アノテーションのフッドの数字を配列に保存
        Array.Clear(aryAnnotation_NoText, 0, 99)

        ' Row i of the array follows annotation i, so the array's rows keep the same order as the
        ' chart's annotation collection.
        For i As Integer = 0 To frm_Main.Chart1.Annotations.Count - 1

            nameLlength = Len(frm_Main.Chart1.Annotations(i).Name)

            If IsDBNull(frm_Main.Chart1.Annotations(i).Name) = False OrElse nameLlength > 0 Then
                ' Drops the first three characters of the name, converts the rest to a number and
                ' adds 1. For example, the name "abc7" is stored as 8. A name shorter than three
                ' characters, or one without a numeric tail, makes Substring or CInt throw.
                aryAnnotation_NoText(i, 0) = CInt(frm_Main.Chart1.Annotations(i).Name.Substring(3, nameLlength - 3)) + 1
                aryAnnotation_NoText(i, 1) = frm_Main.Chart1.Annotations(i).ToString
            End If

        Next


    End Sub


#Region "■ マウスが乗ったら黄色くする"

    ''' <summary>
    ''' A single handler serves every button in the Handles list. It compares sender by reference to
    ''' find the button and paints only that one yellow.
    ''' </summary>
    Private Sub Common_MouseEnter(sender As Object, e As EventArgs) _
    Handles btn_SeriesColorDialog.MouseEnter, btn_ChartTitle_Font.MouseEnter, btn_Each_MarkerColor.MouseEnter, btn_Each_MarkerBorderColor.MouseEnter, btn_Each_BorderColor.MouseEnter, btn_Chart_BackImage.MouseEnter,
            btn_Annotation_BackColor.MouseEnter, btn_Annotation_Font.MouseEnter, btn_Delete_Annotation.MouseEnter, btn_Add_Annotation.MouseEnter, btn_ChartTitle_BackColor.MouseEnter, btn_Chart_BackColor.MouseEnter, btn_Chart_BackColor_None.MouseEnter, btn_Chart_BackImage_None.MouseEnter, btn_AutoRotate_X.MouseEnter, btn_AutoInclination_Y.MouseEnter


        If sender Is btn_SeriesColorDialog Then btn_SeriesColorDialog.BackColor = Color.Yellow
        If sender Is btn_ChartTitle_Font Then btn_ChartTitle_Font.BackColor = Color.Yellow
        If sender Is btn_ChartTitle_BackColor Then btn_ChartTitle_BackColor.BackColor = Color.Yellow
        If sender Is btn_Add_Annotation Then btn_Add_Annotation.BackColor = Color.Yellow
        If sender Is btn_Delete_Annotation Then btn_Delete_Annotation.BackColor = Color.Yellow
        If sender Is btn_Annotation_Font Then btn_Annotation_Font.BackColor = Color.Yellow
        If sender Is btn_Annotation_BackColor Then btn_Annotation_BackColor.BackColor = Color.Yellow
        If sender Is btn_AutoRotate_X Then btn_AutoRotate_X.BackColor = Color.Yellow
        If sender Is btn_AutoInclination_Y Then btn_AutoInclination_Y.BackColor = Color.Yellow
        If sender Is btn_Chart_Prediction Then btn_Chart_Prediction.BackColor = Color.Yellow
        If sender Is btn_Chart_BackColor Then btn_Chart_BackColor.BackColor = Color.Yellow
        If sender Is btn_Chart_BackColor_None Then btn_Chart_BackColor_None.BackColor = Color.Yellow
        If sender Is btn_Chart_BackImage Then btn_Chart_BackImage.BackColor = Color.Yellow
        If sender Is btn_Chart_BackImage_None Then btn_Chart_BackImage_None.BackColor = Color.Yellow
        If sender Is btn_Each_BorderColor Then btn_Each_BorderColor.BackColor = Color.Yellow
        If sender Is btn_Each_MarkerBorderColor Then btn_Each_MarkerBorderColor.BackColor = Color.Yellow
        If sender Is btn_Each_MarkerColor Then btn_Each_MarkerColor.BackColor = Color.Yellow

    End Sub
    ''' <summary>
    ''' Puts the hover color back to Gainsboro on each button in the Handles list, undoing
    ''' Common_MouseEnter.
    ''' </summary>
    Private Sub Common_MouseLeave(sender As Object, e As EventArgs) _
    Handles btn_SeriesColorDialog.MouseLeave, btn_ChartTitle_Font.MouseLeave, btn_Each_MarkerColor.MouseLeave, btn_Each_MarkerBorderColor.MouseLeave, btn_Each_BorderColor.MouseLeave, btn_Chart_BackImage.MouseLeave,
            btn_Annotation_BackColor.MouseLeave, btn_Annotation_Font.MouseLeave, btn_Delete_Annotation.MouseLeave, btn_Add_Annotation.MouseLeave, btn_ChartTitle_BackColor.MouseLeave, btn_Chart_BackColor.MouseLeave, btn_Chart_BackColor_None.MouseLeave, btn_Chart_BackImage_None.MouseLeave, btn_AutoRotate_X.MouseLeave, btn_AutoInclination_Y.MouseLeave


        If sender Is btn_SeriesColorDialog Then btn_SeriesColorDialog.BackColor = Color.Gainsboro
        If sender Is btn_ChartTitle_Font Then btn_ChartTitle_Font.BackColor = Color.Gainsboro
        If sender Is btn_ChartTitle_BackColor Then btn_ChartTitle_BackColor.BackColor = Color.Gainsboro
        If sender Is btn_Add_Annotation Then btn_Add_Annotation.BackColor = Color.Gainsboro
        If sender Is btn_Delete_Annotation Then btn_Delete_Annotation.BackColor = Color.Gainsboro
        If sender Is btn_Annotation_Font Then btn_Annotation_Font.BackColor = Color.Gainsboro
        If sender Is btn_Annotation_BackColor Then btn_Annotation_BackColor.BackColor = Color.Gainsboro
        If sender Is btn_AutoRotate_X Then btn_AutoRotate_X.BackColor = Color.Gainsboro
        If sender Is btn_AutoInclination_Y Then btn_AutoInclination_Y.BackColor = Color.Gainsboro
        If sender Is btn_Chart_Prediction Then btn_Chart_Prediction.BackColor = Color.GreenYellow
        If sender Is btn_Chart_BackColor Then btn_Chart_BackColor.BackColor = Color.Gainsboro
        If sender Is btn_Chart_BackColor_None Then btn_Chart_BackColor_None.BackColor = Color.Gainsboro
        If sender Is btn_Chart_BackImage Then btn_Chart_BackImage.BackColor = Color.Gainsboro
        If sender Is btn_Chart_BackImage_None Then btn_Chart_BackImage_None.BackColor = Color.Gainsboro
        If sender Is btn_Each_BorderColor Then btn_Each_BorderColor.BackColor = Color.Gainsboro
        If sender Is btn_Each_MarkerBorderColor Then btn_Each_MarkerBorderColor.BackColor = Color.Gainsboro
        If sender Is btn_Each_MarkerColor Then btn_Each_MarkerColor.BackColor = Color.Gainsboro

    End Sub

#End Region  '■ マウスが乗ったら黄色くする


End Class
