' Lets the user change the Y axis of the chart on frm_Main: label fonts per series, the axis
' minimum and maximum, the tick interval, a logarithmic scale with a chosen base, and extra Y
' scales for single series. Every CheckedChanged, TextChanged and SelectedIndexChanged handler
' here first returns when do_Ignore_Event is set, and shows a notice instead of acting when
' frm_Main.is_License_Professional is False, so code that changes these controls must raise
' do_Ignore_Event to keep them quiet. Validated values are stored in cls_Variables, while the
' chart's first area gets the interval, the logarithm and its base at once, but a typed minimum or
' maximum only when Enter is pressed in its box. The automatic range options and the logarithmic
' fallback copy cls_DGV.minValue and maxValue into both the axis and the text boxes. Extra Y
' scales are pairs of transparent chart areas laid over the first area, found again later by their
' name prefixes.
Partial Public Class frm_Chart_Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' １）プロット毎：「プロット設定」の中に「ラベル設定（フォント、斜体色）」あり
    ''' </summary>

#Region "（１）プロット毎の「ラベルフォント」設定"

    ''' <summary>
    ''' Applies the font chosen in FontDialog1 to the series picked in cmb_Each_SeriesName.
    ''' ShowColor is turned on so the dialog also returns a color, which becomes the label text
    ''' color; a cancelled dialog changes nothing.
    ''' </summary>
    Private Sub btn_Each_DataLabelFont_Click(sender As Object, e As EventArgs) Handles btn_Each_DataLabelFont.Click
        Dim focus_Series As Int32

        FontDialog1.ShowColor = True

        If FontDialog1.ShowDialog() = DialogResult.OK Then
            ' The combo's index is used as the position in Chart1.Series, so the combo's items
            ' must be in the same order as the chart's series.
            focus_Series = cmb_Each_SeriesName.SelectedIndex

            ' A new Font is built from only the name, size and style of the dialog's choice.
            frm_Main.Chart1.Series.Item(focus_Series).Font = New Font(FontDialog1.Font.Name,
                                                                        FontDialog1.Font.Size,
                                                                        FontDialog1.Font.Style)
            frm_Main.Chart1.Series.Item(focus_Series).LabelForeColor = FontDialog1.Color
        End If

    End Sub

#End Region


    ''' <summary>
    ''' ２）「Ｙ軸表示範囲」：「目盛最小値」
    ''' </summary>

#Region "（２）Ｙ軸目盛の表示範囲：最小値"

    ''' <summary>
    ''' A radio button's CheckedChanged fires for the button whose state changes, so this runs both
    ''' when Auto is selected and when it is cleared. Both paths store the flag, set the box's
    ''' Enabled state and reload the range from the data.
    ''' </summary>
    Private Sub rbt_Axis_Min_Auto_CheckedChanged(sender As Object, e As EventArgs) Handles rbt_Axis_Min_Auto.CheckedChanged
        If do_Ignore_Event = True Then
            Exit Sub
        ElseIf frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr _
                                   & "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        Try

            If rbt_Axis_Min_Auto.Checked = True Then
                cls_Variables.sv_Axis_Min_Auto = True
                txt_Axis_Min_Value.Enabled = False
            Else
                cls_Variables.sv_Axis_Min_Auto = False
                txt_Axis_Min_Value.Enabled = True
            End If
            ' Runs in both cases, so choosing either option puts the data range back into both
            ' boxes, and their TextChanged handlers then store those values in cls_Variables.
            prc_Set_TextBox_MinMax()

            ' A logarithmic axis cannot show zero or negative values. If the data range includes
            ' any, the scale drops to linear with a range of 1 to 2; for example, minValue -3 and
            ' maxValue 50 with log on gives a linear axis from 1 to 2 and a notice.
            If chk_Axis_Logarithmic.Checked = True Then
                If cls_DGV.minValue <= 0 OrElse cls_DGV.maxValue <= 0 Then
                    ' This unchecks without setting do_Ignore_Event, so
                    ' chk_Axis_Logarithmic_CheckedChanged runs its Else branch and resets
                    ' IsLogarithmic, the base list and an automatic Maximum before 1 and 2 are set.
                    chk_Axis_Logarithmic.Checked = False
                    frm_Main.Chart1.ChartAreas(0).AxisY.Minimum = 1
                    frm_Main.Chart1.ChartAreas(0).AxisY.Maximum = 2
                    ' These assignments raise TextChanged for both boxes. Their handlers validate
                    ' and store the values.
                    txt_Axis_Min_Value.Text = "1"
                    txt_Axis_Max_Value.Text = "2"
                    cls_MsgBox.disp_Info_Msg("対数で表示する場合、ゼロまたは負の値は無効です。" & vbCr _
                                           & "最小値を１に、最大値を２にセットしました。")
                End If
            End If
        Catch ex As Exception
            ' The failure is recorded with its place, message, user text and input file name,
            ' written out by prc_Write_Exception, frm_Main is marked as having an error, and
            ' frm_SendMail opens modally with is_Environment_Exit set to False.
            cls_Main_Supplement.ExPlace = "［frm_Chart_Settings］rbt_Axis_Min_Auto.CheckedChanged"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［rbt_Axis_Min_Auto_CheckedChanged］" & vbCr _
                                           & "Ｙ軸目盛の最小値を設定できませんでした。" & vbCr _
                                           & "北窓舎にご連絡下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()

            frm_Main.is_Error_Exist = True
            frm_SendMail.is_Environment_Exit = False
            frm_SendMail.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' ３）「Ｙ軸表示範囲」：「目盛最大値」
    ''' </summary>

#End Region


#Region "（３）Ｙ軸目盛の表示範囲：最大値"

    ''' <summary>
    ''' Mirror of the minimum handler for the maximum. It stores the Auto flag, enables the box only
    ''' for a typed value, reloads both boxes from the data range and applies the same logarithmic
    ''' fallback to 1 and 2.
    ''' </summary>
    Private Sub rbt_Axis_Max_Auto_CheckedChanged(sender As Object, e As EventArgs) Handles rbt_Axis_Max_Auto.CheckedChanged
        If do_Ignore_Event = True Then
            Exit Sub
        ElseIf frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr _
                                   & "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        Try

            If rbt_Axis_Max_Auto.Checked = True Then
                cls_Variables.sv_Axis_Max_Auto = True
                txt_Axis_Max_Value.Enabled = False
            Else
                cls_Variables.sv_Axis_Max_Auto = False
                txt_Axis_Max_Value.Enabled = True
            End If
            prc_Set_TextBox_MinMax()

            If chk_Axis_Logarithmic.Checked = True Then
                If cls_DGV.minValue <= 0 OrElse cls_DGV.maxValue <= 0 Then
                    chk_Axis_Logarithmic.Checked = False
                    frm_Main.Chart1.ChartAreas(0).AxisY.Minimum = 1
                    frm_Main.Chart1.ChartAreas(0).AxisY.Maximum = 2
                    txt_Axis_Min_Value.Text = "1"
                    txt_Axis_Max_Value.Text = "2"
                    cls_MsgBox.disp_Info_Msg("対数で表示する場合、ゼロまたは負の値は無効です。" _
                                           & vbCr _
                                           & "最小値を１に、最大値を２にセットしました。")
                End If
            End If
        Catch ex As Exception
            ' Same reporting path as the minimum handler, with its own place and message text.
            cls_Main_Supplement.ExPlace = "［frm_Chart_Settings］rbt_Axis_Max_Auto.CheckedChanged"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［rbt_Axis_Max_Auto_CheckedChanged］" & vbCr _
                                           & "Ｙ軸目盛の最大値を設定できませんでした。" & vbCr _
                                           & "北窓舎にご連絡下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()

            frm_Main.is_Error_Exist = True
            frm_SendMail.is_Environment_Exit = False
            frm_SendMail.ShowDialog()
        End Try

    End Sub

    ''' <summary>
    ''' When cls_DGV.is_Parse_Long is True, the data range goes into both the axis and the boxes;
    ''' for example, minValue -5 and maxValue 40 give an axis of -5 to 40 and boxes reading "-5" and
    ''' "40". Otherwise only the boxes get "1" and "2", and the axis keeps its current range. Each
    ''' Text assignment raises that box's TextChanged handler.
    ''' </summary>
    Private Sub prc_Set_TextBox_MinMax()
        '' ＊＊＊ 最大値と最小値をセットする ＊＊＊
        If cls_DGV.is_Parse_Long = True Then
            frm_Main.Chart1.ChartAreas(0).AxisY.Minimum = cls_DGV.minValue
            frm_Main.Chart1.ChartAreas(0).AxisY.Maximum = cls_DGV.maxValue
            txt_Axis_Min_Value.Text = CStr(cls_DGV.minValue)
            txt_Axis_Max_Value.Text = CStr(cls_DGV.maxValue)
        Else
            txt_Axis_Min_Value.Text = "1"
            txt_Axis_Max_Value.Text = "2"
        End If
    End Sub

    ''' <summary>
    ''' ４）「Ｙ軸表示範囲」：「対数オプション」（ラジオボタンでＯＮ／ＯＦＦを選択）
    ''' </summary>

#End Region


#Region "（４）Ｙ軸目盛の表示範囲：対数表示オプション"

    ''' <summary>
    ''' Lets through digits, Backspace and the minus sign and drops every other keystroke. The minus
    ''' sign is accepted at any position, so text such as "5-" can still arise; the TextChanged
    ''' handler's TryParse turns that away.
    ''' </summary>
    Private Sub txt_Axis_Min_Value_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Axis_Min_Value.KeyPress
        '' ＊＊＊ 整数（マイナス含む）のみを入力可能にする ＊＊＊
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) _
            AndAlso e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) _
            AndAlso e.KeyChar <> "-"c Then
            '' 0～9と、バックスペースとマイナス記号以外の時は、イベントをキャンセルする
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same keystroke filter as the minimum box: digits, Backspace and minus only.
    ''' </summary>
    Private Sub txt_Axis_Max_Value_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Axis_Max_Value.KeyPress
        '' ＊＊＊ 整数（マイナス含む）のみを入力可能にする ＊＊＊
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) _
            AndAlso e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) _
            AndAlso e.KeyChar <> "-"c Then
            '' 0～9と、バックスペースとマイナス記号以外の時は、イベントをキャンセルする
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Validates the minimum box on every change and stores it in sv_Axis_Min_Value; the axis
    ''' itself changes only on Enter in the PreviewKeyDown handler. Each failed check exits before
    ''' the store, so sv_Axis_Min_Value keeps the last accepted number.
    ''' </summary>
    Private Sub txt_Axis_Min_Value_TextChanged(sender As Object, e As EventArgs) Handles txt_Axis_Min_Value.TextChanged
        Dim set_MinValue, set_MaxValue As Long

        If do_Ignore_Event = True Then
            Exit Sub
        ElseIf frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr _
                                   & "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        ElseIf (Len(txt_Axis_Min_Value.Text) = 0 OrElse txt_Axis_Min_Value.Text = "") _
            OrElse txt_Axis_Min_Value.Text = "-" Then
            ' Reached for an empty box or a lone "-", which is what the box holds after the first
            ' keystroke of a negative number.
            cls_MsgBox.disp_Err_Msg("最小値が未入力です。")
            Exit Sub
        ElseIf Long.TryParse(txt_Axis_Min_Value.Text, set_MinValue) = False Then
            ' TryParse refuses text such as "5-" or "1-2", and numbers outside the Long range.
            cls_MsgBox.disp_Err_Msg("最小値が未入力、または不正です。" & vbCr _
                                  & "訂正して下さい。")
            Exit Sub
        End If
        ' With the logarithmic box checked, a minimum of zero or less is refused; for example, "0"
        ' shows the error and nothing is stored, while "10" passes if the maximum box is empty or
        ' positive.
        If chk_Axis_Logarithmic.Checked = True Then
            ' The other box is tested only while it holds a number; its own handler reports the rest.
            If CLng(txt_Axis_Min_Value.Text) <= 0 OrElse (Long.TryParse(txt_Axis_Max_Value.Text, set_MaxValue) AndAlso set_MaxValue <= 0) Then
                cls_MsgBox.disp_Err_Msg("対数で表示する場合、ゼロまたは負の値にすることはできません。")
                Exit Sub
            End If
        End If

        cls_Variables.sv_Axis_Min_Value = CLng(txt_Axis_Min_Value.Text)
    End Sub

    ''' <summary>
    ''' Mirror of the minimum handler: validates the maximum box on every change and stores it in
    ''' sv_Axis_Max_Value only when all checks pass.
    ''' </summary>
    Private Sub txt_Axis_Max_Value_TextChanged(sender As Object, e As EventArgs) Handles txt_Axis_Max_Value.TextChanged
        Dim set_MaxValue, set_MinValue As Long

        If do_Ignore_Event = True Then
            Exit Sub
        ElseIf frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr _
                                   & "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        ElseIf (Len(txt_Axis_Max_Value.Text) = 0 OrElse txt_Axis_Max_Value.Text = "") _
            OrElse txt_Axis_Max_Value.Text = "-" Then
            ' A lone "-" counts as not entered here too.
            cls_MsgBox.disp_Err_Msg("最大値が未入力です。")
            Exit Sub
        ElseIf Long.TryParse(txt_Axis_Max_Value.Text, set_MaxValue) = False Then
            cls_MsgBox.disp_Err_Msg("最大値が未入力、または不正です。" & vbCr _
                                  & "訂正して下さい。")
            Exit Sub
        End If
        If chk_Axis_Logarithmic.Checked = True Then
            ' The other box is tested only while it holds a number; its own handler reports the rest.
            If (Long.TryParse(txt_Axis_Min_Value.Text, set_MinValue) AndAlso set_MinValue <= 0) OrElse CLng(txt_Axis_Max_Value.Text) <= 0 Then
                cls_MsgBox.disp_Err_Msg("対数で表示する場合、ゼロまたは負の値にすることはできません。")
                Exit Sub
            End If
        End If

        cls_Variables.sv_Axis_Max_Value = CLng(txt_Axis_Max_Value.Text)
    End Sub

    ''' <summary>
    ''' On Enter, applies the typed minimum after checking that both boxes parse and that the
    ''' minimum does not exceed the maximum. For example, a minimum of 50 with a maximum of 20 is
    ''' refused and the axis keeps its old minimum, while equal values pass. This handler does not
    ''' test do_Ignore_Event or the license flag.
    ''' </summary>
    Private Sub txt_Axis_Min_Value_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txt_Axis_Min_Value.PreviewKeyDown
        '' ＊＊＊ キーイベント（エンター時＝確定）で値を更新（最小値、最大値の大小関係も判定する） ＊＊＊
        If e.KeyCode = Keys.Enter Then

            Dim set_MinValue As Long
            Dim set_MaxValue As Long

            ' The maximum box is checked first, so when both boxes are invalid the maximum's
            ' message is the one shown.
            If (IsDBNull(txt_Axis_Max_Value.Text) = False _
                AndAlso Len(txt_Axis_Max_Value.Text) <> 0) _
                AndAlso Long.TryParse(txt_Axis_Max_Value.Text, set_MaxValue) Then
            Else
                cls_MsgBox.disp_Err_Msg("最大値が未入力、または不正です。" & vbCr _
                                      & "訂正して下さい。")
                Exit Sub
            End If
            If Long.TryParse(txt_Axis_Min_Value.Text, set_MinValue) = False Then
                cls_MsgBox.disp_Err_Msg("最小値が未入力、または不正です。" & vbCr _
                                      & "訂正して下さい。")
                Exit Sub
            End If

            If CLng(txt_Axis_Min_Value.Text) > CLng(txt_Axis_Max_Value.Text) Then
                cls_MsgBox.disp_Err_Msg("最小値が最大値より大きくなりました。" & vbCr _
                                      & "訂正して下さい。")
                Exit Sub
            End If

            ' Only Minimum is written; the maximum reaches the axis through Enter in its own box.
            frm_Main.Chart1.ChartAreas(0).AxisY.Minimum = CLng(txt_Axis_Min_Value.Text)

        End If
    End Sub

    ''' <summary>
    ''' On Enter, applies the typed maximum after the same checks as the minimum box. The minimum
    ''' box's text is checked first here.
    ''' </summary>
    Private Sub txt_Axis_Max_Value_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles txt_Axis_Max_Value.PreviewKeyDown
        '' ＊＊＊ キーイベント（エンター時＝確定）で値を更新（最大値、最小値の大小関係も判定する） ＊＊＊
        Dim set_MinValue As Long
        Dim set_MaxValue As Long

        ' As in the minimum box, the values are checked only on Enter.
        If e.KeyCode = Keys.Enter Then
            If (IsDBNull(txt_Axis_Min_Value.Text) = False _
                AndAlso Len(txt_Axis_Min_Value.Text) <> 0) _
                AndAlso Long.TryParse(txt_Axis_Min_Value.Text, set_MinValue) Then
            Else
                cls_MsgBox.disp_Err_Msg("最小値が未入力、または不正です。" & vbCr _
                                        & "訂正して下さい。")
                Exit Sub
            End If
            If Long.TryParse(txt_Axis_Max_Value.Text, set_MaxValue) = False Then
                cls_MsgBox.disp_Err_Msg("最大値が未入力、または不正です。" & vbCr _
                                      & "訂正して下さい。")
                Exit Sub
            End If

            If CLng(txt_Axis_Min_Value.Text) > CLng(txt_Axis_Max_Value.Text) Then
                cls_MsgBox.disp_Err_Msg("最大値が最小値より小さくなりました。" & vbCr _
                                      & "訂正して下さい。")
                Exit Sub
            End If

            ' Only Maximum is written; for example, a minimum of 10 and a maximum of 10 passes the
            ' check and sets Maximum to 10.
            frm_Main.Chart1.ChartAreas(0).AxisY.Maximum = CLng(txt_Axis_Max_Value.Text)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' ５）「Ｙ軸目盛幅」：「目盛幅数値」
    ''' </summary>

#Region "（５）Ｙ軸目盛幅"

    ''' <summary>
    ''' An Interval of 0 lets the chart choose its own tick spacing. Selecting Auto disables the box
    ''' and sets 0. Clearing Auto enables the box and applies its number, or 0 when the box is
    ''' empty.
    ''' </summary>
    Private Sub rbt_Axis_Interval_Auto_CheckedChanged(sender As Object, e As EventArgs) Handles rbt_Axis_Interval_Auto.CheckedChanged
        '' ＊＊＊ 「自動」ラジオボタンをクリックで「自動」動作、それ以外で固定した目盛幅を使用 ＊＊＊
        If do_Ignore_Event = True Then
            Exit Sub
        ElseIf frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr _
                                   & "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        If rbt_Axis_Interval_Auto.Checked = True Then
            cls_Variables.sv_Axis_Interval_Auto = True
            txt_Axis_Interval_Value.Enabled = False
            frm_Main.Chart1.ChartAreas(0).AxisY.Interval = 0
        Else
            cls_Variables.sv_Axis_Interval_Auto = False
            txt_Axis_Interval_Value.Enabled = True
            If IsDBNull(txt_Axis_Interval_Value.Text) = True OrElse txt_Axis_Interval_Value.Text = "" Then
                frm_Main.Chart1.ChartAreas(0).AxisY.Interval = 0
            Else
                frm_Main.Chart1.ChartAreas(0).AxisY.Interval = CLng(txt_Axis_Interval_Value.Text)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Applies the interval at every change and stores it in sv_Axis_Interval_value. An empty box
    ''' is skipped, so the previous interval stays; for example, "25" gives ticks every 25 units,
    ''' and "0" returns to automatic spacing.
    ''' </summary>
    Private Sub txt_Axis_Interval_Value_TextChanged(sender As Object, e As EventArgs) Handles txt_Axis_Interval_Value.TextChanged
        '' ＊＊＊ 目盛幅入力値を即時反映 ＊＊＊
        If do_Ignore_Event = True Then
            Exit Sub
        ElseIf frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr _
                                   & "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If
        If IsDBNull(txt_Axis_Interval_Value.Text) = False _
            AndAlso txt_Axis_Interval_Value.Text <> "" Then  ''＊＊＊ 中に数値がある場合にのみ反映させる ＊＊＊
            frm_Main.Chart1.ChartAreas(0).AxisY.Interval = CLng(txt_Axis_Interval_Value.Text)
            cls_Variables.sv_Axis_Interval_value = CLng(txt_Axis_Interval_Value.Text)
        End If
    End Sub

    ''' <summary>
    ''' Only digits and Backspace get through, so a negative interval cannot be typed.
    ''' </summary>
    Private Sub txt_Axis_Interval_Value_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Axis_Interval_Value.KeyPress
        '' ＊＊＊ マイナス（負の値）を選択（設定）できない ＊＊＊
        If (e.KeyChar < "0"c OrElse "9"c < e.KeyChar) _
            AndAlso e.KeyChar <> Microsoft.VisualBasic.ChrW(Keys.Back) Then
            '' 0～9と、バックスペース以外の時は、イベントをキャンセルする
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Turns the logarithmic Y scale on or off. Turning it on checks, in this order, the minimum
    ''' box, the maximum box and, when zoom is on, the zoom start and end; the first failure
    ''' unchecks the box and reports. For example, a minimum of 10, a maximum of 1000 and a zoom
    ''' from 5 to 5 fails the last test, because the start must be below the end.
    ''' </summary>
    Private Sub chk_Axis_Logarithmic_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Axis_Logarithmic.CheckedChanged
        If do_Ignore_Event = True Then
            Exit Sub
        ElseIf frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr _
                                   & "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        Try
            If chk_Axis_Logarithmic.Checked = True Then
                '' ＊＊＊ 対数で表示する場合は以下に該当するとエラー ＊＊＊
                ''  ・ 以下に用意されているオプションに負の値があるとエラー（検証する）
                ''  ・ ズームを実施した場合、ズームしている範囲に負の値があるとエラー（検証する）
                If CLng(txt_Axis_Min_Value.Text) <= 0 Then
                    ' do_Ignore_Event is raised while unchecking so this handler does not run
                    ' again for the reverse change. It is lowered before the message so later user
                    ' actions are handled normally; the same pattern repeats in each branch below.
                    do_Ignore_Event = True
                    chk_Axis_Logarithmic.Checked = False
                    do_Ignore_Event = False
                    cls_MsgBox.disp_Info_Msg("対数で表示する場合、Ｙ軸のオプション（最小値）にゼロまたは負の値は使えません。" _
                                           & vbCr _
                                           & "訂正して下さい。")
                    Exit Sub
                ElseIf CLng(txt_Axis_Max_Value.Text) <= 0 Then
                    do_Ignore_Event = True
                    chk_Axis_Logarithmic.Checked = False
                    do_Ignore_Event = False
                    cls_MsgBox.disp_Info_Msg("対数で表示する場合、Ｙ軸のオプション（最大値）にゼロまたは負の値は使えません。" _
                                           & vbCr _
                                           & "訂正して下さい。")
                    Exit Sub
                ElseIf rbt_Zoom_Yes.Checked = True Then
                    ''  ・ ズームを実施した場合、ズームしている範囲に負の値があるとエラー（検証する）
                    If txt_Zoom_From.Text.Length = 0 OrElse CLng(txt_Zoom_From.Text) <= 0 Then
                        do_Ignore_Event = True
                        chk_Axis_Logarithmic.Checked = False
                        do_Ignore_Event = False
                        cls_MsgBox.disp_Info_Msg("対数で表示する場合、ズームの開始値にゼロまたは負の値は使えません。" _
                                               & vbCr _
                                               & "訂正して下さい。")
                        Exit Sub
                    ElseIf txt_Zoom_To.Text.Length = 0 OrElse CLng(txt_Zoom_To.Text) <= 0 Then
                        do_Ignore_Event = True
                        chk_Axis_Logarithmic.Checked = False
                        do_Ignore_Event = False
                        cls_MsgBox.disp_Info_Msg("対数で表示する場合、ズームの終了値にゼロまたは負の値は使えません。" _
                                               & vbCr _
                                               & "訂正して下さい。")
                        Exit Sub
                    ElseIf CLng(txt_Zoom_From.Text) >= CLng(txt_Zoom_To.Text) Then
                        do_Ignore_Event = True
                        chk_Axis_Logarithmic.Checked = False
                        do_Ignore_Event = False
                        cls_MsgBox.disp_Info_Msg("ズームの開始値と終了値に矛盾があります。" _
                                               & vbCr _
                                               & "訂正して下さい。")
                        Exit Sub
                    End If
                End If

                frm_Main.Chart1.ChartAreas(0).AxisY.IsLogarithmic = True
                cmb_Axis_Logarithmic_Base.Enabled = True
                ' Setting SelectedIndex raises cmb_Axis_Logarithmic_Base_SelectedIndexChanged. The
                ' checkbox is already checked, so that handler writes the item's base to
                ' LogarithmBase and sv_Axis_Logarithmic_Value before the next lines run.
                cmb_Axis_Logarithmic_Base.SelectedIndex = 3   ''３番目は『２』
                cls_Variables.sv_Axis_Logarithmic_YesNo = True
                cmb_Axis_Logarithmic_Base.SelectedItem = cls_Variables.sv_Axis_Logarithmic_Value
            Else
                frm_Main.Chart1.ChartAreas(0).AxisY.IsLogarithmic = False
                cmb_Axis_Logarithmic_Base.Enabled = False
                ' Setting the index to -1 raises the base handler, which sees the unchecked box
                ' and only sets IsLogarithmic to False.
                cmb_Axis_Logarithmic_Base.SelectedIndex = -1
                ' Only an automatic Maximum is restored from the data range. Minimum and a fixed
                ' Maximum keep their current values.
                If rbt_Axis_Max_Auto.Checked = True Then
                    frm_Main.Chart1.ChartAreas(0).AxisY.Maximum = cls_DGV.maxValue
                End If
                cls_Variables.sv_Axis_Logarithmic_YesNo = False
            End If
        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［frm_Chart_Settings］chk_Axis_Logarithmic.CheckedChanged（対数表示の変化）"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［chk_Axis_Logarithmic_CheckedChanged］" & vbCr _
                                           & "対数表示で不具合が発生しました。" & vbCr _
                                           & "北窓舎にご連絡下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()

            frm_Main.is_Error_Exist = True
            frm_SendMail.is_Environment_Exit = False
            frm_SendMail.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' While the logarithmic box is checked, applies the selected base to the axis and stores it;
    ''' for example, choosing 10 sets LogarithmBase to 10. The item goes through CInt, so each combo
    ''' item must convert to an integer.
    ''' </summary>
    Private Sub cmb_Axis_Logarithmic_Base_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Axis_Logarithmic_Base.SelectedIndexChanged
        If do_Ignore_Event = True Then
            Exit Sub
        ElseIf frm_Main.is_License_Professional = False Then
            cls_MsgBox.disp_Info_Msg("この機能は「プロフェッショナル版」専用です。" & vbCr _
                                   & "「スタンダード版」ではご利用頂けません。")
            Exit Sub
        End If

        If chk_Axis_Logarithmic.Checked = True Then
            frm_Main.Chart1.ChartAreas(0).AxisY.IsLogarithmic = True
            frm_Main.Chart1.ChartAreas(0).AxisY.LogarithmBase = CInt(cmb_Axis_Logarithmic_Base.SelectedItem)
            cls_Variables.sv_Axis_Logarithmic_Value = CInt(cmb_Axis_Logarithmic_Base.SelectedItem)
        Else
            ' With the box unchecked, a base change only keeps the axis linear; the stored base is
            ' left as it was.
            frm_Main.Chart1.ChartAreas(0).AxisY.IsLogarithmic = False
        End If
    End Sub

#End Region


    ''' <summary>
    ''' Gives the selected series its own Y scale by calling prc_Create_AxisY with zero offset and
    ''' zero label size, so the new areas sit exactly over the first area. The series is looked up
    ''' by the combo's text, which must match a series name in Chart1. The Y-axis count label is
    ''' refreshed afterwards.
    ''' </summary>
    Private Sub btn_Axis_Add_Y_Click(sender As Object, e As EventArgs) Handles btn_Axis_Add_Y.Click
        If cmb_Axis_Y_SeriesName.SelectedIndex < 0 Then
            MessageBox.Show("対象にする系列を選択してください。")
        Else
            Dim series_Name As String

            series_Name = cmb_Axis_Y_SeriesName.Text

            Dim this_Series As DataVisualization.Charting.Series = frm_Main.Chart1.Series(series_Name)
            this_Series.Name = series_Name  ''系列名を設定
            ' A series that already has its own Y axis keeps it.
            If frm_Main.Chart1.ChartAreas.IndexOf("ChartArea_" + series_Name) < 0 Then
                Call prc_Create_AxisY(frm_Main.Chart1, frm_Main.Chart1.ChartAreas(0), this_Series, 0, 0)  ''Ｙ軸作成
            End If
            prc_Count_AxisY()
        End If
    End Sub
    ''' <summary>
    ''' Builds a separate Y scale for one series from two transparent chart areas laid over area.
    ''' The first, "ChartArea_" plus the series name, takes over the series with all grids, ticks
    ''' and labels hidden, so the series is plotted against its own range without a second grid. The
    ''' second holds an invisible clone of the series, so its Y axis spans the same data and shows
    ''' labels. btn_Axis_Delete_Y_Click finds both areas and the clone by these names.
    ''' </summary>
    Sub prc_Create_AxisY(ByVal chart As DataVisualization.Charting.Chart, ByVal area As DataVisualization.Charting.ChartArea,
                         ByVal series As DataVisualization.Charting.Series,
                         ByVal axisOffset As Single, ByVal labelSize As Single)

        ' プロット領域毎に、グラフエリアを準備し、その上に目盛をセットする
        Dim areaD As DataVisualization.Charting.ChartArea = chart.ChartAreas.Add("ChartArea_" + series.Name)
        areaD.BackColor = Color.Transparent
        areaD.BorderColor = Color.Transparent

        '' 前段で準備されたＸＹ両軸がセットされたグラフエリアの設定を、今回のグラフエリアにコピーしている
        areaD.Position.FromRectangleF(area.Position.ToRectangleF())
        ' Copying the outer and inner positions makes the new plot area line up exactly with the
        ' first area's plot.
        areaD.InnerPlotPosition.FromRectangleF(area.InnerPlotPosition.ToRectangleF())

        ' ２軸目は、メモリを表示しない設定をする（１軸目だけに表示する）
        areaD.AxisX.MajorGrid.Enabled = False
        areaD.AxisX.MajorTickMark.Enabled = False
        areaD.AxisX.LabelStyle.Enabled = False
        areaD.AxisY.MajorGrid.Enabled = False
        areaD.AxisY.MajorTickMark.Enabled = False
        areaD.AxisY.LabelStyle.Enabled = False
        ' The same flag is copied to the label area below, so the plotted series and its visible
        ' scale compute their ranges alike.
        areaD.AxisY.IsStartedFromZero = area.AxisY.IsStartedFromZero

        ' 系列をグラフエリアに紐付ける
        series.ChartArea = areaD.Name

        '' ↓ 以上が「ChartArea」についてのもの ↓
        '' ↓ 以下が「Serise」についてのもの ↓

        ' Ｙ軸に表示すプロットを準備（仮実体）
        Dim axis As DataVisualization.Charting.ChartArea = chart.ChartAreas.Add("AxisY_" + series.ChartArea)
        ' series.ChartArea now holds areaD.Name, so this area is named "AxisY_ChartArea_" plus the
        ' series name, the name the delete handler and prc_Count_AxisY look for.
        axis.BackColor = Color.Transparent
        axis.BorderColor = Color.Transparent
        axis.Position.FromRectangleF(chart.ChartAreas(series.ChartArea).Position.ToRectangleF())
        axis.InnerPlotPosition.FromRectangleF(chart.ChartAreas(series.ChartArea).InnerPlotPosition.ToRectangleF())

        ' クローンを作成し実体を再現
        Dim clone As DataVisualization.Charting.Series = chart.Series.Add(series.Name + "_Copy")
        clone.ChartType = series.ChartType
        ' Only the X value and the first Y value of each point are copied, and only the points
        ' present now. Points added to the series later are not reflected in the clone.
        For Each point As DataVisualization.Charting.DataPoint In series.Points
            clone.Points.AddXY(point.XValue, point.YValues(0))
        Next

        ' クローンの表示設定変更
        ' （非表示）
        ' （プロットしない）
        clone.IsVisibleInLegend = False
        ' Transparent fill and border with no legend entry leave the clone undrawn, while its
        ' values still set the range of this area's Y axis, which keeps its labels.
        clone.Color = Color.Transparent
        clone.BorderColor = Color.Transparent
        clone.ChartArea = axis.Name

        ' プロットボックスのサイズの見積もが上手く出来ないため、手動で調整
        ' （座標軸の表示件数が変わると表示領域が見積もられない様子）
        axis.AxisX.LineWidth = 0
        axis.AxisX.MajorGrid.Enabled = False
        axis.AxisX.MajorTickMark.Enabled = False
        axis.AxisX.LabelStyle.Enabled = False
        axis.AxisY.MajorGrid.Enabled = False
        axis.AxisY.IsStartedFromZero = area.AxisY.IsStartedFromZero

        ' Position is in percent of the chart and InnerPlotPosition in percent of the area. For
        ' example, an axisOffset of 8 moves an area at X 10 to X 2, and labelSize moves the inner
        ' plot right to leave room for tick labels. With the zeros passed by btn_Axis_Add_Y_Click,
        ' neither position moves.
        axis.Position.X -= axisOffset      ' Ｙ軸の表示位置を調整
        axis.InnerPlotPosition.X += labelSize     ' ラベル文字の表示領域を拡張
    End Sub


    ''' <summary>
    ''' Undoes btn_Axis_Add_Y_Click for the selected series and then refreshes the Y-axis count.
    ''' </summary>
    Private Sub btn_Axis_Delete_Y_Click(sender As Object, e As EventArgs) Handles btn_Axis_Delete_Y.Click
        If cmb_Axis_Y_SeriesName.SelectedIndex < 0 Then
            MessageBox.Show("対象にする系列を選択してください。")
        Else
            Dim series_Name As String

            series_Name = cmb_Axis_Y_SeriesName.Text

            ' The series goes back to the first area, and the areas and the _Copy series added by
            ' prc_Create_AxisY are removed.
            frm_Main.Chart1.Series(series_Name).YAxisType = DataVisualization.Charting.AxisType.Primary
            ' A series that never got its own scale only has its YAxisType reset.
            If frm_Main.Chart1.ChartAreas.IndexOf("ChartArea_" + series_Name) >= 0 Then
                ' The series and its clone are detached from their areas before those areas are
                ' removed, so no remaining series names a removed area.
                frm_Main.Chart1.Series(series_Name).ChartArea = frm_Main.Chart1.ChartAreas(0).Name
                frm_Main.Chart1.Series.Remove(frm_Main.Chart1.Series(series_Name + "_Copy"))
                frm_Main.Chart1.ChartAreas.Remove(frm_Main.Chart1.ChartAreas("AxisY_ChartArea_" + series_Name))
                frm_Main.Chart1.ChartAreas.Remove(frm_Main.Chart1.ChartAreas("ChartArea_" + series_Name))
            End If
            prc_Count_AxisY()
        End If
    End Sub


    ''' <summary>
    ''' Shows the number of Y scales in lbl_Axis_Y_Count. For example, if the loop finds two
    ''' matching axes and two series have their own scale, the label shows 4.
    ''' </summary>
    Private Sub prc_Count_AxisY()
        Dim y_count As Int32 = 0
        Dim i As DataVisualization.Charting.Axis

        ' The axes of the first area are counted, and one for each Y axis added by prc_Create_AxisY.
        For Each i In frm_Main.Chart1.ChartAreas(0).Axes
            If i.Name.Contains("Y (Value)") = True Then
                y_count += 1
            End If
        Next
        y_count += frm_Main.Chart1.ChartAreas.Where(Function(a) a.Name.StartsWith("AxisY_")).Count()

        ' The Int32 count is assigned straight to the label's Text and is converted to a string on
        ' assignment.
        lbl_Axis_Y_Count.Text = y_count
    End Sub

End Class
