Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frm_Chart_Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives every series a size-10 marker whose color and style are picked from aryColor and
    ''' aryMarkerStyle by series index, wrapping around when there are more series than entries;
    ''' unchecking only sets MarkerStyle to None.
    ''' </summary>
    Private Sub chk_Marker_Display_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Marker_Display.CheckedChanged
        If (do_Ignore_Event = True) Then
            Exit Sub
        End If

        ' These are the highest valid indexes, used both as modulo divisors and as the special
        ' case below, so each array needs at least two entries.
        Dim maxIdx_MK As Integer = aryMarkerStyle.Count - 1
        Dim maxIdx_Color As Integer = aryColor.Count - 1
        Dim colorCnt As Integer
        Dim mkStyleCnt As Integer

        If (chk_Marker_Display.Checked = True) Then
            For ii = 0 To frm_Main.Chart1.Series.Count - 1
                '描画した線グラフに、マーカーの表示
                frm_Main.Chart1.Series(ii).MarkerSize = 10 '「10」の理由は特になし
                '「マーカーの色」と「点」の関係は？
                colorCnt = ii
                ' Example with 10 colors (maxIdx_Color = 9): series 0 to 8 get colors 0 to 8
                ' through the Mod branch, series 9 takes this branch and gets color 9, and series
                ' 10 wraps to 10 Mod 9 = 1.
                If (colorCnt = maxIdx_Color) Then
                    frm_Main.Chart1.Series(ii).MarkerColor = aryColor(ii)
                Else
                    frm_Main.Chart1.Series(ii).MarkerColor = aryColor(colorCnt Mod maxIdx_Color)
                End If

                'マーカーのスタイル
                mkStyleCnt = ii
                '線を10本超える場合を想定して、マーカーの種類は１種類ではなく複数
                If (mkStyleCnt = maxIdx_MK) Then
                    frm_Main.Chart1.Series(ii).MarkerStyle = aryMarkerStyle(ii)
                Else
                    ' Example with maxIdx_MK = 9: series 0 gets style 1, series 8 gets style 9,
                    ' series 9 takes the branch above and also gets style 9, and series 10 gets
                    ' (10 Mod 9) + 1 = 2; style index 0 is not reached for series 0 to 10.
                    frm_Main.Chart1.Series(ii).MarkerStyle = aryMarkerStyle((mkStyleCnt Mod maxIdx_MK) + 1)
                End If
            Next
            '現在の印刷設定を保持
            cls_Variables.sv_Marker_Display = True
        Else
            ' Only the style is reset, so MarkerSize and MarkerColor from an earlier check stay on
            ' the series and come back the next time markers are shown.
            For ii = 0 To frm_Main.Chart1.Series.Count - 1
                'マーカーを表示しない
                frm_Main.Chart1.Series(ii).MarkerStyle = MarkerStyle.None
            Next
            '現在の印刷設定を保持
            cls_Variables.sv_Marker_Display = False
        End If

    End Sub

    ''' <summary>
    ''' The sv_EmptyPoint_Display flag is updated before prc_Set_EmptyPointStyle is called, so that
    ''' call runs after the new setting is stored.
    ''' </summary>
    Private Sub chk_EmptyPoint_Display_CheckedChanged(sender As Object, e As EventArgs) Handles chk_EmptyPoint_Display.CheckedChanged
        If (do_Ignore_Event = True) Then
            Exit Sub
        End If

        If (chk_EmptyPoint_Display.Checked = True) Then
            '現在の印刷設定を保持
            cls_Variables.sv_EmptyPoint_Display = True
        Else
            '現在の印刷設定を保持
            cls_Variables.sv_EmptyPoint_Display = False
        End If

        Call cls_Chart.prc_Set_EmptyPointStyle()

    End Sub

    ''' <summary>
    ''' A title is created only when the chart has none, so checking the box again while a title
    ''' exists only updates the saved flag; the position, text, font and color controls are enabled
    ''' together with the new title.
    ''' </summary>
    Private Sub chk_ChartTitle_Display_CheckedChanged(sender As Object, e As EventArgs) Handles chk_ChartTitle_Display.CheckedChanged
        If (do_Ignore_Event = True) Then
            Exit Sub
        End If

        If (chk_ChartTitle_Display.Checked = True) Then
            If frm_Main.Chart1.Titles.Count = 0 Then
                '初めてこの操作をする場合のみ
                'グラフタイトルを表示する
                frm_Main.Chart1.Titles.Add("Title 0番目")
                Call cls_Chart.prc_Set_Chart_Title()
                Panel_ChartTitle_Position.Enabled = True
                txt_ChartTitle.Enabled = True
                btn_ChartTitle_Font.Enabled = True
                btn_ChartTitle_BackColor.Enabled = True
            End If
            '現在の印刷設定を保持
            cls_Variables.sv_ChartTitle_Display = True
        Else
            ' Unchecking removes Titles(0) outright instead of hiding it, so the Count = 0 test
            ' above succeeds next time and a fresh title is added and set up again.
            If (frm_Main.Chart1.Titles(0).Visible = True) Then
                'グラフタイトルを消す
                frm_Main.Chart1.Titles.RemoveAt(0)
                Panel_ChartTitle_Position.Enabled = False
                txt_ChartTitle.Enabled = False
                btn_ChartTitle_Font.Enabled = False
                btn_ChartTitle_BackColor.Enabled = False
                '現在の印刷設定を保持
                cls_Variables.sv_ChartTitle_Display = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Top and bottom are both expressed through Titles(0).DockingOffset (0 or 90) rather than the
    ''' Docking property, and the choice is saved as the string "Top" or "Bottom".
    ''' </summary>
    Private Sub rbt_ChartTitlePositionTop_CheckedChanged(sender As Object, e As EventArgs) Handles rbt_ChartTitlePositionTop.CheckedChanged
        If (do_Ignore_Event = True) Then
            Exit Sub
        End If

        If (rbt_ChartTitlePositionTop.Checked = True) Then
            '上
            '0だと乱れないが、隙間あり
            frm_Main.Chart1.Titles(0).DockingOffset = 0
            '現在の印刷設定を保持
            cls_Variables.sv_ChartTitle_Position = "Top"
        Else
            '下
            frm_Main.Chart1.Titles(0).DockingOffset = 90
            '現在の印刷設定を保持
            cls_Variables.sv_ChartTitle_Position = "Bottom"
        End If
    End Sub

    ''' <summary>
    ''' The title handlers all index Titles(0) and rely on their controls being disabled while no
    ''' title exists.
    ''' </summary>
    Private Sub txt_ChartTitle_TextChanged(sender As Object, e As EventArgs) Handles txt_ChartTitle.TextChanged
        If (do_Ignore_Event = True) Then
            Exit Sub
        End If

        'グラフタイトル文字列の設定
        frm_Main.Chart1.Titles(0).Text = txt_ChartTitle.Text
        '現在の印刷設定を保持
        cls_Variables.sv_ChartTitleTxt = txt_ChartTitle.Text
    End Sub

    Private Sub btn_ChartTitle_Font_Click(sender As Object, e As EventArgs) Handles btn_ChartTitle_Font.Click
        'フォントダイアログボックスに色の選択を表示する
        FontDialog1.ShowColor = True

        'フォントダイアログボックスを表示する
        If (FontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            ' A new Font is built from the dialog's name, size and style; the text color comes
            ' separately from FontDialog1.Color, which the dialog shows because ShowColor is set
            ' just before.
            frm_Main.Chart1.Titles(0).Font = New System.Drawing.Font(FontDialog1.Font.Name, FontDialog1.Font.Size, FontDialog1.Font.Style)
            frm_Main.Chart1.Titles(0).ForeColor = FontDialog1.Color
        End If
    End Sub

    Private Sub btn_ChartTitle_BackColor_Click(sender As Object, e As EventArgs) Handles btn_ChartTitle_BackColor.Click
        If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            frm_Main.Chart1.Titles(0).BackColor = ColorDialog1.Color
        End If

    End Sub

    ''' <summary>
    ''' For the bar types listed here the chart draws its category axis vertically, so the X-title
    ''' text box writes to AxisY; every other chart type writes to AxisX.
    ''' </summary>
    Private Sub txt_AxisXTitle_TextChanged(sender As Object, e As EventArgs) Handles txt_AxisXTitle.TextChanged
        If (do_Ignore_Event = True) Then
            Exit Sub
        End If

        Select Case frm_Main.myChartType
            Case "Bar", "StackedBar", "StackedBar100"
                frm_Main.Chart1.ChartAreas(0).AxisY.Title = txt_AxisXTitle.Text
                '現在の印刷設定を保持
                cls_Variables.sv_AxisXTitle = txt_AxisXTitle.Text
            Case Else
                frm_Main.Chart1.ChartAreas(0).AxisX.Title = txt_AxisXTitle.Text
                '現在の印刷設定を保持
                cls_Variables.sv_AxisXTitle = txt_AxisXTitle.Text
        End Select
        '現在の印刷設定を保持
        cls_Variables.sv_AxisXTitle = txt_AxisXTitle.Text
    End Sub

    ''' <summary>
    ''' This is the mirror of the X-title handler: for bar types the Y-title text goes to AxisX,
    ''' otherwise to AxisY.
    ''' </summary>
    Private Sub txt_AxisYTitle_TextChanged(sender As Object, e As EventArgs) Handles txt_AxisYTitle.TextChanged
        If (do_Ignore_Event = True) Then
            Exit Sub
        End If

        Select Case frm_Main.myChartType
            Case "Bar", "StackedBar", "StackedBar100"
                frm_Main.Chart1.ChartAreas(0).AxisX.Title = txt_AxisYTitle.Text
                '現在の印刷設定を保持
                cls_Variables.sv_AxisYTitle = txt_AxisYTitle.Text
            Case Else
                frm_Main.Chart1.ChartAreas(0).AxisY.Title = txt_AxisYTitle.Text
                '現在の印刷設定を保持
                cls_Variables.sv_AxisYTitle = txt_AxisYTitle.Text
        End Select

    End Sub

    ''' <summary>
    ''' The Y axis is moved to the other side by reversing the perpendicular axis, which is AxisX
    ''' for vertical ("V") chart types and AxisY otherwise.
    ''' </summary>
    Private Sub rbt_AxisY_Pos_Left_CheckedChanged(sender As Object, e As EventArgs) Handles rbt_AxisY_Pos_Left.CheckedChanged
        If (do_Ignore_Event = True) Then
            Exit Sub
        End If

        If (cls_Chart.All_ChartType_Direction = "V") Then
            If rbt_AxisY_Pos_Left.Checked = True Then
                '縦向き、Y軸が左
                frm_Main.Chart1.ChartAreas(0).AxisX.IsReversed = False
                '現在の印刷設定を保持
                cls_Variables.sv_AxisY_Position = "Left"
                ' On the left the chart area starts at X = 0; on the right it is shifted to X = 5,
                ' in the chart's percentage-based element position.
                frm_Main.Chart1.ChartAreas(0).Position.X = 0
            Else
                '縦向き、Y軸が右
                frm_Main.Chart1.ChartAreas(0).AxisX.IsReversed = True
                '現在の印刷設定を保持
                cls_Variables.sv_AxisY_Position = "Right"
                frm_Main.Chart1.ChartAreas(0).Position.X = 5
            End If
        Else
            If rbt_AxisY_Pos_Left.Checked = True Then
                '横向き、Y軸が左
                frm_Main.Chart1.ChartAreas(0).AxisY.IsReversed = False
                '現在の印刷設定を保持
                cls_Variables.sv_AxisY_Position = "Left"
                frm_Main.Chart1.ChartAreas(0).Position.X = 0
            Else
                '横向き、Y軸が右
                frm_Main.Chart1.ChartAreas(0).AxisY.IsReversed = True
                '現在の印刷設定を保持
                cls_Variables.sv_AxisY_Position = "Right"
                frm_Main.Chart1.ChartAreas(0).Position.X = 5
            End If
        End If

    End Sub

    ''' <summary>
    ''' Legends(0) is turned on or off, and the style and position panels are enabled or disabled
    ''' with it, so those settings can only be changed while a legend is shown.
    ''' </summary>
    Private Sub chk_Legend_Display_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Legend_Display.CheckedChanged
        If (do_Ignore_Event = True) Then
            Exit Sub
        End If

        If (chk_Legend_Display.Checked = True) Then
            frm_Main.Chart1.Legends(0).Enabled = True
            pnl_Ledend_Style.Enabled = True
            pnl_Legend_Position_TopBottom.Enabled = True
            pnl_Legend_Position_LeftRight.Enabled = True
            '現在の印刷設定を保持
            cls_Variables.sv_Legend_Display = True

        Else
            frm_Main.Chart1.Legends(0).Enabled = False
            pnl_Ledend_Style.Enabled = False
            pnl_Legend_Position_TopBottom.Enabled = False
            pnl_Legend_Position_LeftRight.Enabled = False
            '現在の印刷設定を保持
            cls_Variables.sv_Legend_Display = False
        End If
    End Sub

    ''' <summary>
    ''' The column or row choice is applied to Legends(0) and saved as the string "Column" or "Row".
    ''' </summary>
    Private Sub rbt_LegendStyleColumn_CheckedChanged(sender As Object, e As EventArgs) Handles rbt_LegendStyleColumn.CheckedChanged
        If (do_Ignore_Event = True) Then
            Exit Sub
        End If

        If (rbt_LegendStyleColumn.Checked = True) Then
            frm_Main.Chart1.Legends(0).LegendStyle = LegendStyle.Column
            '現在の印刷設定を保持
            cls_Variables.sv_LegendStyle = "Column"
        Else
            frm_Main.Chart1.Legends(0).LegendStyle = LegendStyle.Row
            '現在の印刷設定を保持
            cls_Variables.sv_LegendStyle = "Row"
        End If
    End Sub

    ''' <summary>
    ''' Top or bottom is set through Legend.Docking, while the left/right choice below is set
    ''' separately through Alignment, so the two radio groups combine.
    ''' </summary>
    Private Sub rbt_LegendPositionTop_CheckedChanged(sender As Object, e As EventArgs) Handles rbt_LegendPositionTop.CheckedChanged
        If (do_Ignore_Event = True) Then
            Exit Sub
        End If

        If (rbt_LegendPositionTop.Checked = True) Then
            '上
            frm_Main.Chart1.Legends(0).Docking = DataVisualization.Charting.Docking.Top
            '現在の印刷設定を保持
            cls_Variables.sv_LegendPosition_TopBottom = "Top"
        Else
            '下
            frm_Main.Chart1.Legends(0).Docking = DataVisualization.Charting.Docking.Bottom
            '現在の印刷設定を保持
            cls_Variables.sv_LegendPosition_TopBottom = "Bottom"
        End If
    End Sub

    ''' <summary>
    ''' Near and Far place the legend at the start or end of the edge it is docked to, saved as
    ''' "Left" or "Right".
    ''' </summary>
    Private Sub rbt_LegendPositionLeft_CheckedChanged(sender As Object, e As EventArgs) Handles rbt_LegendPositionLeft.CheckedChanged
        If (do_Ignore_Event = True) Then
            Exit Sub
        End If

        If (rbt_LegendPositionLeft.Checked = True) Then
            '左
            frm_Main.Chart1.Legends(0).Alignment = Drawing.StringAlignment.Near
            '現在の印刷設定を保持
            cls_Variables.sv_LegendPosition_LeftRight = "Left"
        Else
            '右
            frm_Main.Chart1.Legends(0).Alignment = Drawing.StringAlignment.Far
            '現在の印刷設定を保持
            cls_Variables.sv_LegendPosition_LeftRight = "Right"
        End If
    End Sub

    ''' <summary>
    ''' Adds a callout annotation anchored to the first point of series 0, numbers it one above the
    ''' last annotation's number, and refreshes the selection list to show it.
    ''' </summary>
    Private Sub btn_Add_Annotation_Click(sender As Object, e As EventArgs) Handles btn_Add_Annotation.Click
        ' The limit is 100 because aryCA is indexed by the current annotation count.
        If frm_Main.Chart1.Annotations.Count = 100 Then
            Call cls_MsgBox.disp_Err_Msg("追加できる注釈は 100個までです。" & vbCr &
                                         "これ以上、追加することはできません。")
            Exit Sub
        End If

        Try
            '追加する前の Annotationsの数
            annotationCnt = frm_Main.Chart1.Annotations.Count

            ' The new annotation is stored at the index it will have in the chart's collection,
            ' which keeps aryCA aligned with Chart1.Annotations.
            aryCA(annotationCnt) = New DataVisualization.Charting.CalloutAnnotation

            ' The first annotation is numbered 1; otherwise Substring(3) skips the three-character
            ' prefix of the last name. For example "注釈-7" gives 7, so the new one becomes 8, and
            ' numbers keep rising even after deletions.
            If annotationCnt = 0 Then
                'chart_controlに Annotationsが一つもない場合
                'CanChart起動後の初回追加
                '末尾に追加する
                aryAnnotation_NoText(annotationCnt, 0) = "1"
            Else
                '末尾の Annotationの Name.Lengか？
                nameLlength = Len(frm_Main.Chart1.Annotations(annotationCnt - 1).Name)
                '4文字目から後ろの文字の取得
                '数値であることを保証すること
                aryAnnotation_NoText(annotationCnt, 0) = CInt(frm_Main.Chart1.Annotations(annotationCnt - 1).Name.Substring(3, nameLlength - 3)) + 1
            End If

            With aryCA(annotationCnt)
                .Name = "注釈-" & aryAnnotation_NoText(annotationCnt, 0)
                .ForeColor = Color.Blue                     '文字色
                .Font = New Font("メイリオ", 9, FontStyle.Regular)  'フォント
                .BackColor = Color.Beige
                .ShadowColor = Color.Gray
                ' AnchorDataPoint needs series 0 to have at least one point, otherwise an
                ' exception here goes to the Catch block.
                .ShadowOffset = 2

                'シリーズ内の最初のデータ点をアンカーに設定
                .AnchorDataPoint = frm_Main.Chart1.Series(0).Points(0)

            End With

            '注釈の文字列
            If annotationCnt = 0 Then
                ' Only the first annotation gets the usage hint as its text; later ones show just
                ' their name.
                aryCA(0).Text = "注釈-1：ダブルクリックで入力。" & vbCr & "ドラッグして位置変更も可能。"
            Else
                aryCA(annotationCnt).Text = "注釈-" & aryAnnotation_NoText(annotationCnt, 0)
            End If

            ' The visibility and user-edit flags below are set through the collection by name
            ' after the annotation is added.
            frm_Main.Chart1.Annotations.Add(aryCA(annotationCnt))

            '追加された Annotationは、文字列が表示されない
            'その為。再度、True指定する必要あり
            '何故だろう？文字列が表示されないバグ？
            With frm_Main.Chart1
                '注釈を表示する
                'フォームのデザイナーよりOn/Offの状態を継承するのか？
                .Annotations.Item(aryCA(annotationCnt).Name).Visible = True

                'ユーザーが注釈を選択できるようにする
                .Annotations.Item(aryCA(annotationCnt).Name).AllowSelecting = True

                'ユーザーが注釈のテキストを編集できるようにする
                .Annotations.Item(aryCA(annotationCnt).Name).AllowTextEditing = True

                ''ユーザーが注釈の円形部分を移動できるようにする
                '八角形の中央外側をドラッグすると、八角形を移動できる
                .Annotations.Item(aryCA(annotationCnt).Name).AllowMoving = True

                '八角形の中央をドラッグすると八角形の向きだけを変更できる
                'ユーザーが注釈のアンカー部分を移動できるようにする
                .Annotations.Item(aryCA(annotationCnt).Name).AllowAnchorMoving = True

                'ユーザーが注釈のサイズを変更できるようにする 
                .Annotations.Item(aryCA(annotationCnt).Name).AllowResizing = True
            End With

            'この操作を行うと、Chart1_SelectionChangedイベントが発生する
            '発生させると、この処理終了後、
            'chart_controlの Annotationsの Nameのコレクションを取得しようとした時に
            '新規追加した Annotationの Nameがまだ追加されていない為、
            '新規に追加した Annotationで SelectionChangedが発生する
            '操作の順番を誤ると、想定とは異なる挙動となる
            '『Chart1_SelectionChanged』に、
            '『do_Ignore_Event』を確認する処理が必要となった。

            do_Ignore_Event = True
            ' Each pass removes item 0, so the loop empties the list whatever its starting count.
            For i As Integer = 0 To cmb_Annotation.Items.Count - 1
                cmb_Annotation.Items.RemoveAt(0)
            Next
            '注釈の Nameの Form上コンボボックスへの反映
            For i As Integer = 0 To frm_Main.Chart1.Annotations.Count - 1
                ' The list is rebuilt from the chart's annotation names in collection order, so
                ' list index i matches Chart1.Annotations(i) and aryCA(i).
                nameLlength = Len(frm_Main.Chart1.Annotations(i).Name)
                nameNo = CInt(frm_Main.Chart1.Annotations(i).Name.Substring(3, nameLlength - 3))
                cmb_Annotation.Items.Add("注釈-" & nameNo.ToString)
            Next

            ' The new annotation is selected while do_Ignore_Event is still True, so
            ' cmb_Annotation_SelectedIndexChanged does not overwrite sv_AnnotationIdx.
            cmb_Annotation.SelectedIndex = cmb_Annotation.Items.Count - 1
            do_Ignore_Event = False

            ' At least one annotation now exists, so the annotation controls are enabled.
            cmb_Annotation.Enabled = True
            btn_Delete_Annotation.Enabled = True
            cmb_AnnotationStyle.Enabled = True
            btn_Annotation_Font.Enabled = True
            btn_Annotation_BackColor.Enabled = True

        Catch ex As Exception
            'Try部分でエラーが発生した時の処理
            '個別　>　総称　の順で記載（例外が発生している）
            cls_Main_Supplement.ExPlace = "［frm_Chart_Settingsl］btn_Add_Annotation.Click［注釈 追加］"    '例外が発生したPLACE
            ' Any exception is logged with its place, message, user message and input file name,
            ' then frm_Main is flagged as having an error and frm_SendMail is shown modally with
            ' the environment-file write turned off.
            cls_Main_Supplement.ExMsg = ex.Message                 '例外が発生した時のエラーメッセージ
            cls_Main_Supplement.Ex_UserMsg = "［btn_Add_Annotation_Click］" & vbCr &
                                    "注釈を追加できませんでした。" & vbCr &
                                    "北窓舎にご連絡下さい。"

            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text    '入力ファイル名
            cls_Main_Supplement.prc_Write_Exception()
            'この後、強制終了
            frm_Main.is_Error_Exist = True   '例外エラー発生
            frm_SendMail.is_Environment_Exit = False   '環境ファイル書き込みを行わない
            frm_SendMail.ShowDialog()

            Exit Try
        End Try

    End Sub

    ''' <summary>
    ''' Only user-driven selections are saved, because the add and delete code changes the selection
    ''' while do_Ignore_Event is raised or before it clears it.
    ''' </summary>
    Private Sub cmb_Annotation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Annotation.SelectedIndexChanged
        If (do_Ignore_Event = True) Then
            Exit Sub
        End If

        '現在の印刷設定を保持
        '選択された Annotationの Indexを記録
        cls_Variables.sv_AnnotationIdx = cmb_Annotation.SelectedIndex

    End Sub

    ''' <summary>
    ''' Deletes the selected annotation after a yes/no confirmation, keeping the chart, the arrays
    ''' and the list aligned by index.
    ''' </summary>
    Private Sub btn_Delete_Annotation_Click(sender As Object, e As EventArgs) Handles btn_Delete_Annotation.Click
        If (do_Ignore_Event = True) Then
            Exit Sub
        End If

        Dim annotation_Name As String

        ' Index -1 happens after every deletion, because the selection is cleared below.
        If cmb_Annotation.SelectedIndex = -1 Then
            '注釈が選択されていない
            Call cls_MsgBox.disp_Err_Msg("注釈が選択されていません。")
            Exit Sub
        End If

        Try
            '表示している注釈の名前を取得
            annotation_Name = cmb_Annotation.SelectedItem
            If cls_MsgBox.disp_YesNo_Msg("「" & annotation_Name & "」を削除しますか？", False) = True Then
                ' The chart entry is removed first because prc_Delete_Array_Element reads the
                ' already-shortened collection, and it must still see the old SelectedIndex, so
                ' the list item is removed only afterwards.
                frm_Main.Chart1.Annotations.RemoveAt(cmb_Annotation.SelectedIndex)
                'Form上コンボボックス以外の
                'Delete後の Indexが繰り上がる前に、実施の必要有り
                'frm_Chart_Settingsの注釈配列の Indexの振り直し
                Call prc_Delete_Array_Element()
                'Form上のコンボボックスの削除
                cmb_Annotation.Items.RemoveAt(cmb_Annotation.SelectedIndex)
                ' The selection is cleared so that a second press of Delete asks the user to
                ' choose an annotation first.
                cmb_Annotation.SelectedIndex = -1
            End If
            'Add/Delete後の数が 0になった場合
            If frm_Main.Chart1.Annotations.Count = 0 Then
                'コントロールの無効化
                cmb_Annotation.Enabled = False
                ' The controls are disabled only when the chart has no annotations left, and they
                ' are enabled again by the add handler.
                btn_Delete_Annotation.Enabled = False
                cmb_AnnotationStyle.Enabled = False
                btn_Annotation_Font.Enabled = False
                btn_Annotation_BackColor.Enabled = False
            End If

        Catch ex As Exception
            'Try部分でエラーが発生した時の処理
            '個別　>　総称　の順で記載（例外が発生している）
            cls_Main_Supplement.ExPlace = "［frm_Chart_Settingsl］btn_Delete_Annotation.Click［注釈 削除］"    '例外が発生したPLACE
            cls_Main_Supplement.ExMsg = ex.Message                 '例外が発生した時のエラーメッセージ
            cls_Main_Supplement.Ex_UserMsg = "［btn_Delete_Annotation_Click］" & vbCr &
                                    "注釈を削除できませんでした。" & vbCr &
                                    "北窓舎にご連絡下さい。"

            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text    '入力ファイル名
            cls_Main_Supplement.prc_Write_Exception()
            'この後、強制終了
            frm_Main.is_Error_Exist = True   '例外エラー発生
            frm_SendMail.is_Environment_Exit = False   '環境ファイル書き込みを行わない
            frm_SendMail.ShowDialog()

            Exit Try
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds aryCA and aryAnnotation_NoText so they match Chart1.Annotations after one entry has
    ''' been removed at cmb_Annotation.SelectedIndex.
    ''' </summary>
    Private Sub prc_Delete_Array_Element()
        '一時配列の初期化
        Array.Clear(tempAryCA, 0, 99)           'tempAryCAをクリア
        Array.Clear(tempAryAnnotation_NoText, 0, 99)

        'チャート上で更新した後の注釈配列の値を、
        '一時変数に再設定する処理
        Try
            ' The loop runs over the new, smaller count. For example, with 3 annotations and index
            ' 1 deleted, index 0 keeps aryCA(0) and index 1 takes aryCA(2).
            For ii = 0 To frm_Main.Chart1.Annotations.Count - 1
                '選択された注釈を飛ばして設定
                If (ii >= cmb_Annotation.SelectedIndex) Then
                    ' At and after the deleted index each element comes from one slot higher,
                    ' while the number is read from the chart's name at the same index, which has
                    ' already shifted down.
                    tempAryCA(ii) = aryCA(ii + 1)
                    nameLlength = Len(frm_Main.Chart1.Annotations(ii).Name)
                    tempAryAnnotation_NoText(ii, 0) = CInt(frm_Main.Chart1.Annotations(ii).Name.Substring(3, nameLlength - 3))
                    tempAryAnnotation_NoText(ii, 1) = ""
                Else
                    tempAryCA(ii) = aryCA(ii)
                    nameLlength = Len(frm_Main.Chart1.Annotations(ii).Name)
                    tempAryAnnotation_NoText(ii, 0) = CInt(frm_Main.Chart1.Annotations(ii).Name.Substring(3, nameLlength - 3))
                    tempAryAnnotation_NoText(ii, 1) = ""
                End If
            Next

            '更新された配列の状態を、フォーム上の配列に反映する
            aryCA = tempAryCA.Clone()
            ' aryCA gets a shallow copy of the temporary array, but aryAnnotation_NoText is
            ' assigned the temporary array itself, so both field names then refer to one array.
            aryAnnotation_NoText = tempAryAnnotation_NoText

        Catch ex As Exception
            'Try部分でエラーが発生した時の処理
            '個別　>　総称　の順で記載（例外が発生している）
            cls_Main_Supplement.ExPlace = "［frm_Chart_Settingsl］prc_Delete_Array_Element"    '例外が発生したPLACE
            cls_Main_Supplement.ExMsg = ex.Message                 '例外が発生した時のエラーメッセージ
            cls_Main_Supplement.Ex_UserMsg = "［prc_Delete_Array_Element］" & vbCr &
                                    "注釈用の配列を削除できませんでした。" & vbCr &
                                    "北窓舎にご連絡下さい。"

            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text    '入力ファイル名
            cls_Main_Supplement.prc_Write_Exception()

            ' On failure the same error path as the add and delete handlers is used: log, flag
            ' frm_Main, then show frm_SendMail modally.
            frm_Main.is_Error_Exist = True   '例外エラー発生
            frm_SendMail.is_Environment_Exit = False   '環境ファイル書き込みを行わない
            frm_SendMail.ShowDialog()

        End Try
    End Sub


End Class
