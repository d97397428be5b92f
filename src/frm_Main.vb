Imports System.IO
Imports System.ComponentModel
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' Loads tabular data into the shared DataTable dTable, shows it in dgv_Chart and builds a chart
''' from it through helper classes. Data arrives either from an Excel workbook, which is copied to a
''' working file, read through OleDb, copied to the clipboard as text and pasted, or directly from
''' text already on the clipboard. Every multi-step action calls the helpers in a fixed order and
''' checks the shared is_Error_Exist flag after the checked steps, stopping at the first failure.
''' prc_after_Paste_Process is the common tail for file load, sheet switch and paste. On Shown, a
''' BackgroundWorker compares a downloaded version text with str_PC_Version while the UI thread
''' polls a flag for about five seconds.
''' </summary>
Public Class frm_Main

    ''' <summary>
    ''' Gates dragging of data point values in the chart mouse handlers; when True, the purchase
    ''' menu and toolbar entries show a message instead of the registration dialog.
    ''' </summary>
    Public is_License_Professional As Boolean
    ''' <summary>
    ''' Set in Load from the application directory; prc_Compare_Version writes and deletes its
    ''' downloaded version file in this folder.
    ''' </summary>
    Public str_Install_Path As String
    Public str_App_Name As String
    Public str_Reg_SubKey As String = "HksCc"

    ''' <summary>
    ''' Raised just before the open dialog is shown and lowered again only when the dialog is
    ''' cancelled.
    ''' </summary>
    Public is_File_Selected As Boolean

    ''' <summary>
    ''' Stays False until Load has restored the window position, so the SizeChanged and
    ''' LocationChanged handlers ignore the events that restore raises.
    ''' </summary>
    Public is_Form_Loaded As Boolean = False
    ''' <summary>
    ''' Shared failure flag: each user action clears it first, called helpers raise it, and callers
    ''' check it after a step and stop there.
    ''' </summary>
    Public is_Error_Exist As Boolean = False

    ''' <summary>
    ''' Raised by btn_Summary_Click and cleared again when a chart is created.
    ''' </summary>
    Public is_Summary_On As Boolean = False
    ''' <summary>
    ''' Raised after a chart is built and cleared when another sheet is loaded; the chart tab
    ''' reopens the settings and data windows only while it is True.
    ''' </summary>
    Private is_Chart_Created As Boolean = False

    ''' <summary>
    ''' Target of every paste; row and column counts shown in lbl_RowCol_Cnt come from it, and the
    ''' summary result is bound back to the grid from it.
    ''' </summary>
    Public dTable As New DataTable
    Public workTable As New DataTable
    Public dRow As DataRow

    Public aryColName() As String
    Public colName As String

    ''' <summary>
    ''' Chart creation resets the index to 0, matching the "Column" default here.
    ''' </summary>
    Public myChartType As String = "Column"
    Public myChartTypeIdx As Integer = 0

    Public mySeriesColor As Color

    Public myFontName As String = "メイリオ"
    Public myFontSize As Single = 9.0
    Public myFontColor As Color = Color.Black

    Public myChartTitle As String = "チャートのタイトル"

    Public myPosX As Double
    Public myPosY As Double

    Public sv_SettingFormPosition As String = "Left"

    ''' <summary>
    ''' The DataPoint being dragged; MouseDown sets it, MouseMove writes new Y values into it while
    ''' it is not Nothing, and MouseUp clears it. Declared As Object, so its members are bound late.
    ''' </summary>
    Private selectedDataPoint As Object

    Public is_Change_PointValue_YesNo As Boolean = False
    Public is_DrillDown_YesNo As Boolean = False

    ''' <summary>
    ''' Raised around code that changes cmb_SheetName itself, so cmb_SheetName_SelectedIndexChanged
    ''' returns at once instead of loading a sheet.
    ''' </summary>
    Public is_Ignore_Event_Main As Boolean
    ''' <summary>
    ''' False for a file load, True for paste and sheet switch; prc_after_Paste_Process changes the
    ''' sheet combo box only when it is False.
    ''' </summary>
    Public is_Paste_Button_Clicked As Boolean


    ' バージョンアップ（LiveUpdate）
    Public is_LiveUpdate_Auto As Boolean = False
    ''' <summary>
    ''' Written by prc_Compare_Version on the worker thread and read by frm_Main_Shown after the
    ''' poll ends.
    ''' </summary>
    Public is_Exist_New_Version As Boolean = False
    ''' <summary>
    ''' Raised by frm_Main_Shown before the worker starts and lowered only at the very end of
    ''' prc_Compare_Version, so any earlier exit leaves it True and the poll times out.
    ''' </summary>
    Dim is_Thread_Continuing As Boolean
    ''' <summary>
    ''' Used only from the BackgroundWorker thread by prc_Compare_Version.
    ''' </summary>
    Dim client As New System.Net.WebClient
    ''' <summary>
    ''' Local file in the install folder that receives the server version text; it is deleted right
    ''' after being read.
    ''' </summary>
    Public Downloaded_FileName_FullPath As String   ' Source（PC）側
    Public StreamReader_Text As System.IO.StreamReader
    ''' <summary>
    ''' Full text of the downloaded version file; it is trimmed only when compared.
    ''' </summary>
    Public str_Server_Version As String
    ''' <summary>
    ''' Must hold a dotted version string before Load calls prc_Initialize_frm_Main, which slices
    ''' it, and before prc_Compare_Version parses it with System.Version.
    ''' </summary>
    Public str_PC_Version As String

    Public is_Conneted_Yes As Boolean = False

    ' ドリルダウン
    Private MouseDown_Element As String
    ''' <summary>
    ''' Screen cursor position captured when a press lands on the legend.
    ''' </summary>
    Private startPosX As Single
    Private startPosY As Single
    Private endPosX As Single
    Private endPosY As Single
    Private targetPosX As Single
    Private targetPosY As Single

    ''' <summary>
    ''' Legend position and size are in percent of the chart, as ElementPosition values are, while
    ''' the chart size below is in pixels; all six are captured together in prc_MouseDown_Get_Info.
    ''' </summary>
    Private LegendPosX As Single
    Private LegendPosY As Single
    Private LegendWidth As Single
    Private LegendHeight As Single
    Private Chart_Width As Single
    Private Chart_Height As Single


    ''' <summary>
    ''' Startup order matters: install path and name first, then license, environment and tips, then
    ''' the UI reset that reads str_PC_Version, then position restore while is_Form_Loaded is still
    ''' False, so the resize handlers skip it. Setting KeyPreview lets frm_Main_KeyDown see
    ''' Ctrl+Backspace even when a child control has focus.
    ''' </summary>
    Private Sub frm_Main_Load(sender As Object,
                              e As EventArgs) Handles MyBase.Load

        Me.str_Install_Path = My.Application.Info.DirectoryPath
        Me.str_App_Name = Application.ProductName

        ' ライセンスの確認、ショートカットの作成
        cls_License.prc_License_Check()
        cls_License.prc_Create_Shortcut()

        ' OS 情報、Excel バージョン等の取得
        cls_Main_Supplement.prc_Get_OS_Version()
        cls_Main_Supplement.prc_Get_Excel_Version()

        ' 起動時の Tips
        cls_TodaysTips.prc_Show_TodaysTips()

        ' Needs str_PC_Version to be set already, because the title bar text is cut out of it.
        prc_Initialize_frm_Main()

        ' 初期サイズ・位置を復元
        cls_Main_Supplement.prc_Restore_Main_Position()

        ' dgv_Chart 初期設定
        cls_DGV.prc_Initialize_dgv_Chart()

        ' 中間ファイル（"zz_" で始まるファイル）があれば削除
        cls_Main_Supplement.prc_Delete_Junk_Files()

        ' ロード完了を記録
        Me.is_Form_Loaded = True

        ' KeyPress をキャッチする
        Me.KeyPreview = True

        ' サイズ調整
        cls_Main_Supplement.prc_Adjust_FormSize()



    End Sub

    ''' <summary>
    ''' Puts the form into its empty state: every button that needs loaded data stays disabled until
    ''' a file load or paste succeeds.
    ''' </summary>
    Private Sub prc_Initialize_frm_Main()

        ' ファイル選択・貼り付け処理
        lbl_Message.Text = "［ファイル］または［貼り付け］でデータ読み込み"

        ' ファイル名表示
        txt_InputFileName.ForeColor = Color.Gray

        ' ［チャート作成］ボタン
        btn_Create_Chart.Enabled = False

        ' ［行列入れ替え］ボタン
        btn_Convert_XY.Enabled = False

        ' ［DGVエディター］ボタン
        btn_DGV_Editor.Enabled = False

        ' ［集計］ボタン
        btn_Summary.Enabled = False
        chk_IsSecondKey.Enabled = False

        ' ［Excel出力］ボタン
        btn_Export_Excel.Enabled = False

        ' Sheet 選択コンボボックス
        cmb_SheetName.Enabled = False

        ' チャートボタン
        prc_Disable_Chart_Buttons()

        ' フォーカスの初期設定
        btn_Open_File.Select()

        ' ヘッダーに表示するバージョン番号整形
        Dim s_ver As String
        ' Splits the version at its last dot, for example "1.2.3.4567" becomes "1.2.3  (4567)".
        ' The value needs a dot and at least four characters after the last dot, otherwise
        ' Substring throws.
        Dim idx As Integer = Me.str_PC_Version.LastIndexOf(".")
        s_ver = Me.str_PC_Version.Substring(0, idx)
        s_ver = s_ver & "  (" & Me.str_PC_Version.Substring(idx + 1, 4) & ")"

        ' タイトルバー
        Me.Text = "CanChart" & "    ver. " & s_ver

        ' 行列数表示
        lbl_RowCol_Cnt.Text = ""

    End Sub


    ''' <summary>
    ''' Copy, save and print are disabled at startup and enabled after a chart has been created.
    ''' </summary>
    Public Sub prc_Disable_Chart_Buttons()

        ' 使用不可
        btn_CopyChart.Enabled = False
        btn_SaveChart.Enabled = False
        btn_PrintChart.Enabled = False

    End Sub

    Public Sub prc_Enable_Chart_Buttons()

        ' 使用可
        btn_CopyChart.Enabled = True
        btn_SaveChart.Enabled = True
        btn_PrintChart.Enabled = True

    End Sub


    Private Sub frm_Main_SizeChanged(sender As Object,
                                     e As EventArgs) Handles Me.SizeChanged

        ' Before loading completes the handler does nothing; afterwards it moves the main buttons
        ' and keeps any open settings or data window placed next to the resized main window.
        If Me.is_Form_Loaded Then

            ' Main のボタンを移動する
            cls_Form_Positioning.prc_Adjust_Main_Buttons()

            ' チャート設定・データが開いている時は、それぞれの位置・サイズを調整
            If frm_Chart_Settings.Visible OrElse frm_Chart_Data.Visible Then

                ' 表示位置を調整
                cls_Form_Positioning.prc_Set_Location()

            End If

        End If

    End Sub

    Private Sub frm_Main_LocationChanged(sender As Object,
                                         e As EventArgs) Handles Me.LocationChanged

        ' Moves open settings or data windows along with the main window.
        If Me.is_Form_Loaded Then

            ' チャート設定・データが開いている時は、それぞれの位置・サイズを調整
            If frm_Chart_Settings.Visible OrElse frm_Chart_Data.Visible Then

                ' 表示位置を調整
                cls_Form_Positioning.prc_Set_Location()

            End If

        End If

    End Sub


    ''' <summary>
    ''' Clears the clipboard, which the load path uses to carry sheet text, releases Excel objects,
    ''' then stores window position and size.
    ''' </summary>
    Private Sub frm_Main_FormClosing(sender As Object,
                                     e As FormClosingEventArgs) Handles Me.FormClosing

        ' クリップボードをクリア
        My.Computer.Clipboard.Clear()

        ' Excel objects を解放
        cls_Excel.prc_Release_Excel_Objects()

        ' Main Form の位置・サイズをレジストリに保存
        cls_Main_Supplement.prc_Save_Main_Position()

    End Sub


    Private Sub frm_Main_Resize(sender As Object,
                                e As EventArgs) Handles Me.Resize

        ' Mirrors the main window state onto the data window; a maximized main window only
        ' restores it to normal size.
        If frm_Chart_Data.Visible Then
            With frm_Chart_Data
                Select Case Me.WindowState

                    Case FormWindowState.Minimized

                        .WindowState = FormWindowState.Minimized
                        ' A minimized data window is also removed from the taskbar.
                        .ShowInTaskbar = False

                    Case FormWindowState.Normal

                        .WindowState = FormWindowState.Normal

                    Case FormWindowState.Maximized

                        .WindowState = FormWindowState.Normal

                End Select
            End With
        End If

    End Sub


    ''' <summary>
    ''' File load pipeline: working copy, OleDb connection, sheet info, clipboard copy, paste into
    ''' dTable, then the common tail. Each step is followed by a flag check that ends the load with
    ''' a numbered marker in lbl_Message and the cursor restored.
    ''' </summary>
    Private Sub btn_Open_File_Click(sender As Object,
                                    e As EventArgs) Handles btn_Open_File.Click

        ' ファイル選択・貼り付け処理
        is_Error_Exist = False

        ' 貼り付けボタン
        is_Paste_Button_Clicked = False


        ' ＜ファイル選択＞ダイアログ表示
        With OpenFileDialog1
            .Title = "Excel ファイルの選択"
            .FileName = "選択して下さい"
            .Filter = "Excel book|*.xlsx"
        End With

        ' Raised before the dialog opens so it reads True for the whole load, and lowered below
        ' only on cancel.
        is_File_Selected = True
        If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then

            ' キャンセル時
            is_File_Selected = False

            lbl_Message.Text = "ファイルが選択されませんでした。"
            ' A cancel also clears the remembered workbook path.
            cls_Excel.xlFileNameSelected = ""

        Else

            ' 処理中に表示されるマウスポインタを「WAIT」に変える
            Me.Cursor = Cursors.WaitCursor

            lbl_Message.ForeColor = Color.Red
            lbl_Message.Text = "データを読み込み中です・・・"

            ' Excel objects を解放
            cls_Excel.prc_Release_Excel_Objects()


            ' 作業用Excel ファイルを作成（xlFileNameSelected を上書き）
            cls_Excel.prc_Create_CopiedFile()
            ' The circled digits ① to ⑥ in these messages only tell which of the six steps raised
            ' the flag.
            If is_Error_Exist Then
                lbl_Message.Text = "①....."
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' 作業用Excel ファイルに接続
            cls_Excel.prc_Connect_Excel_OleDb()
            If is_Error_Exist Then
                lbl_Message.Text = "②....."
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' Sheet は先頭から
            cls_Excel.xlSheetNo = 1

            ' Sheet に関する情報取得
            cls_Excel.prc_Get_Excel_Info()
            ' xlSheetNo was set to 1 just above, so the sheet info and the clipboard copy start
            ' from the first sheet; a later combo box choice changes it.
            If is_Error_Exist Then
                lbl_Message.Text = "③....."
                Me.Cursor = Cursors.Default
                Exit Sub
            End If


            ' クリップボードにコピー
            cls_Excel.prc_Copy_to_Clipboard()
            ' The sheet reaches dTable as clipboard text, so this copy must succeed before the
            ' paste step below.
            If is_Error_Exist Then
                lbl_Message.Text = "④....."
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' DataGridView に貼り付け
            cls_DGV.prc_Paste_to_dTable()
            If is_Error_Exist Then
                lbl_Message.Text = "⑤....."
                Me.Cursor = Cursors.Default
                Exit Sub
            End If


            ' 貼り付け後の処理
            prc_after_Paste_Process()
            If is_Error_Exist Then
                lbl_Message.Text = "⑥....."
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' マウスポインタを元に戻す
            Me.Cursor = Cursors.Default

            ' 表示
            lbl_Message.ForeColor = Color.Blue
            ' The sheet count is added to the message only when the workbook has more than one
            ' sheet.
            If cls_Excel.xlSheetsCnt > 1 Then
                lbl_Message.Text = "ファイルの読み込みが完了しました。" &
                    "（シート数 ：" & cls_Excel.xlSheetsCnt.ToString & "）"
            Else
                lbl_Message.Text = "ファイルの読み込みが完了しました。"
            End If

        End If

    End Sub


    ''' <summary>
    ''' Common tail after any paste into dTable: checks layout, records the column count for
    ''' cls_Excel, handles duplicate column names, finds min and max values, styles the grid and
    ''' enables the next buttons. Any exception is shown and turned into is_Error_Exist so the
    ''' caller shows its own message.
    ''' </summary>
    Private Sub prc_after_Paste_Process()

        Try

            ' 「行列入れ替え」チェック
            cls_DGV.prc_Check_Before_Convert_XY()
            ' Not every step below is followed by a flag check; the column count check, the data
            ' cell style step and the second XY check continue straight on.
            If is_Error_Exist Then Exit Sub

            ' DGV から Excel オブジェクトに受け渡す時に必要
            cls_Excel.xlColumnsCnt = dTable.Columns.Count
            ' 列数の微調整が必要かチェック
            cls_DGV.prc_Check_Column_Count()

            ' 貼り付けた範囲の最終行・列を参照位置として記録
            cls_DGV.prc_Check_Duplicate_aryColName()      ' 重複する列名の処理を含む
            ' Duplicate column names are dealt with in this step, before min and max values are
            ' read.
            If is_Error_Exist Then Exit Sub

            ' MinMax Value データを取得
            cls_DGV.prc_Get_MinMaxValue()
            If is_Error_Exist Then Exit Sub


            ' dgv_Chart の編集
            cls_DGV.prc_Styling_dgv_Chart()
            If is_Error_Exist Then Exit Sub

            ' dgv_Chart セルスタイル
            cls_DGV.prc_Set_dgv_Chart_CellStyle()
            If is_Error_Exist Then Exit Sub

            ' dgv_Chart Data セルスタイル
            cls_DGV.prc_Set_dgv_Chart_Data_CellStyle()

            ' 「行列入れ替え」チェック
            cls_DGV.prc_Check_Before_Convert_XY()

            ' ファイル名およびシート名の表示
            txt_InputFileName.ForeColor = Color.Black

            ' 処理中に表示されるマウスポインタを「既定の形」に戻す
            Me.Cursor = Cursors.Default

            ' 操作できるボタンを操作可能に
            btn_Open_File.Enabled = True
            ' Export stays disabled here; btn_Paste_Click enables it after a successful paste,
            ' while a file load leaves it off.
            btn_Export_Excel.Enabled = False
            btn_DGV_Editor.Enabled = True

            ' ［チャート作成］ボタン 使用設定
            btn_Create_Chart.Enabled = True
            ' Focus moves to Create Chart as the next expected action.
            btn_Create_Chart.Select()


            ' 複数シートが含まれている場合は、それらをコンボボックスに追加
            If is_Paste_Button_Clicked = False Then
                If cls_Excel.xlSheetsCnt = 1 Then
                    cmb_SheetName.Enabled = False
                Else
                    cmb_SheetName.Enabled = True
                End If
            End If

            ' 行数・列数を表示
            lbl_RowCol_Cnt.Text = "行数:" & Format(dTable.Rows.Count, "#,##0") &
                "  列数:" & Format(dTable.Columns.Count, "#,##0")


            ' 選択された状態を解除
            dgv_Chart.ClearSelection()


        Catch ex As Exception

            ' The message names this procedure; raising the flag makes the caller stop and show
            ' its step message.
            MessageBox.Show("[frm_Main] prc_after_Paste_Process：" & vbCr & ex.Message)
            is_Error_Exist = True

        End Try

    End Sub

    ''' <summary>
    ''' Loads another sheet from the already connected workbook by repeating the clipboard copy, the
    ''' paste and the common tail. The combo box is disabled while loading and enabled again on both
    ''' success and failure.
    ''' </summary>
    Private Sub cmb_SheetName_SelectedIndexChanged(sender As Object,
                                                   e As EventArgs) Handles cmb_SheetName.SelectedIndexChanged


        ' コンボボックスの設定後、または［貼り付け］ボタンクリック後は処理をしない
        If is_Ignore_Event_Main Then
            ' Programmatic changes, such as the reset in btn_Paste_Click, end here.
            Exit Sub
        End If

        ' Raising is_Paste_Button_Clicked keeps prc_after_Paste_Process from changing the combo
        ' box while this handler controls it.
        is_Error_Exist = False

        ' 貼り付けボタン | フラグ成立
        is_Paste_Button_Clicked = True


        ' Sheet 変更後の処理
        If cmb_SheetName.SelectedIndex = -1 Then Exit Sub           '  初期化時のエラー
        ' With only one sheet listed there is nothing to switch to.
        If cmb_SheetName.Items.Count = 1 Then Exit Sub


        ' 処理中に表示されるマウスポインタを「WAIT」に変える
        Me.Cursor = Cursors.WaitCursor


        ' Sheet No の変換
        Dim new_sheet_no As Integer
        ' Combo indexes start at 0 and sheet numbers at 1, so index 2 means sheet 3.
        new_sheet_no = cmb_SheetName.SelectedIndex + 1

        ' 同じシートならば処理をしない
        If new_sheet_no = cls_Excel.xlSheetNo Then
            ' Choosing the sheet already loaded leaves everything as it is.
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' xlSheet の取得
        cls_Excel.xlSheetNo = new_sheet_no


        ' 選択された Sheet から行・列等の情報を取得
        ' 表示
        lbl_Message.ForeColor = Color.Red
        ' xlSheetNo already holds the new number at this point, also when one of the steps below
        ' fails.
        lbl_Message.Text = new_sheet_no.ToString &
            " 番目のシートを読み込み中・・・"

        ' ［Sheet 名］（コンボボックス）を［処理中は選択不可］に
        cmb_SheetName.Enabled = False

        ' tsv に変換（クリップボードへコピー）
        cls_Excel.prc_Copy_to_Clipboard()
        ' On each failure prc_Sheet_Error restores the cursor and combo box but leaves Create
        ' Chart disabled.
        If is_Error_Exist Then
            lbl_Message.Text = "指定されたシートをコピーできませんでした。"
            prc_Sheet_Error()
            Exit Sub
        End If

        ' テーブル（DataTable）へのペースト
        cls_DGV.prc_Paste_to_dTable()
        If is_Error_Exist Then
            lbl_Message.Text = "指定されたシートをテーブルに格納できませんでした。"
            prc_Sheet_Error()
            Exit Sub
        End If

        ' 貼り付け後の処理
        prc_after_Paste_Process()
        If is_Error_Exist Then
            lbl_Message.Text = "テーブルに格納した後の処理ができませんでした。"
            prc_Sheet_Error()
            Exit Sub
        End If

        ' 行数・列数を表示
        lbl_RowCol_Cnt.Text = "行数:" & Format(dTable.Rows.Count, "#,##0") &
            "  列数:" & Format(dTable.Columns.Count, "#,##0")


        ' 表示
        lbl_Message.Text = new_sheet_no.ToString &
            " 番目のシートを読み込みました。"


        ' ［チャート作成］ボタン 使用設定
        btn_Create_Chart.Enabled = True

        ' ［Sheet 名］（コンボボックス）を選択可能に
        cmb_SheetName.Enabled = True

        ' 処理中に表示されるマウスポインタを「既定の形」に戻す
        Me.Cursor = Cursors.Default

        ' 表示色をオーソドックスなメッセージ色に変更
        lbl_Message.ForeColor = Color.Blue

        ' 表示
        If is_Error_Exist Then

            is_Error_Exist = False
            ' arySheetName starts at 0, so sheet 3 is shown as arySheetName(2).
            lbl_Message.Text = new_sheet_no.ToString &
                " 番目のシート「" & cls_Excel.arySheetName(new_sheet_no - 1) & "」は読み込まれていません。"

        Else

            lbl_Message.Text = new_sheet_no.ToString &
                " 番目のシート「" & cls_Excel.arySheetName(new_sheet_no - 1) & "」を読み込みました。"

        End If


        ' A chart built from the previous sheet no longer matches dTable, so its elements are
        ' cleared and the chart tab stops reopening the floating windows.
        If is_Chart_Created Then

            is_Chart_Created = False

            ' チャート、Legends[0] 以外を削除
            cls_Chart.prc_Clear_Chart_Elements()

        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick another sheet after a failed load, but keeps chart creation off because
    ''' the table did not finish loading.
    ''' </summary>
    Private Sub prc_Sheet_Error()

        ' 処理中に表示されるマウスポインタを「既定の形」に戻す
        Me.Cursor = Cursors.Default

        ' ［Sheet 名］（コンボボックス）を選択可能に
        cmb_SheetName.Enabled = True
        ' ［チャート作成］ボタン 使用設定
        btn_Create_Chart.Enabled = False

    End Sub


    ''' <summary>
    ''' Loads text from the clipboard into dTable without any workbook and then runs the common
    ''' tail. On success it enables chart, editor and export; on failure it disables them only if
    ''' the grid is empty, so earlier data stays usable. The sheet combo box is always reset.
    ''' </summary>
    Private Sub btn_Paste_Click(sender As Object,
                                e As EventArgs) Handles btn_Paste.Click

        ' The raised paste flag keeps prc_after_Paste_Process from touching the sheet combo box,
        ' which is reset at the end instead.
        is_Error_Exist = False

        ' 貼り付けボタン | フラグ
        is_Paste_Button_Clicked = True


        ' 処理中に表示されるマウスポインタを「WAIT」に変える
        Me.Cursor = Cursors.WaitCursor
        lbl_Message.ForeColor = Color.Red
        lbl_Message.Text = "クリップボードのデータを貼り付け中です・・・"


        ' 貼り付けボタンの色を変更
        btn_Paste.BackColor = Color.LightGoldenrodYellow

        ' 一旦クリア
        cls_Excel.xlFileNameSelected = ""

        ' Without text on the clipboard nothing is pasted and the current table stays as it was.
        If Clipboard.ContainsText = False Then

            ' クリップボードにテキストデータがない場合
            lbl_Message.Text = "クリップボードにデータが無い、あるいは貼り付けできるデータではありません。"
            ' 処理中に表示されるマウスポインタを「既定の形」に戻す
            Me.Cursor = Cursors.Default
            Exit Sub

        Else

            ' DataGridView に貼り付け
            cls_DGV.prc_Paste_to_dTable()
            If is_Error_Exist Then

                lbl_Message.Text = "クリップボードにデータが無い、あるいは貼り付けできるデータではありません。"
                ' 処理中に表示されるマウスポインタを「既定の形」に戻す
                Me.Cursor = Cursors.Default
                Exit Sub

            End If


            ' 貼り付け後の処理
            prc_after_Paste_Process()
            If is_Error_Exist = False Then

                ' 表示
                lbl_Message.ForeColor = Color.Blue
                lbl_Message.Text = "クリップボードのデータを貼り付けました。"

                ' ファイル名を非表示
                txt_InputFileName.Text =
                    "（表示されているデータは Copy & Paste されたものです）"

                ' 「行列入れ替え」チェック
                cls_DGV.prc_Check_Before_Convert_XY()

                '  ［行列入れ替え］ボタン
                If btn_Convert_XY.Enabled = False Then
                    btn_Convert_XY.Enabled = False
                Else
                    btn_Convert_XY.Enabled = True
                End If

                ' ［チャート作成］ボタン
                btn_Create_Chart.Enabled = True

                ' ［DGVエディター］ボタン
                btn_DGV_Editor.Enabled = True

                ' ［Excel出力］ボタン
                btn_Export_Excel.Enabled = True

                ' 行数・列数を表示
                lbl_RowCol_Cnt.Text = "行数:" & Format(dTable.Rows.Count, "#,##0") &
                    "  列数:" & Format(dTable.Columns.Count, "#,##0")

            Else

                '  ［行列入れ替え］ボタン
                If dgv_Chart.ColumnCount = 0 OrElse dgv_Chart.RowCount = 0 Then
                    btn_Create_Chart.Enabled = False
                    btn_DGV_Editor.Enabled = False
                    btn_Convert_XY.Enabled = False
                    btn_Export_Excel.Enabled = False
                End If

            End If

            ' 処理中に表示されるマウスポインタを「既定の形」に戻す
            Me.Cursor = Cursors.Default


            ' コンボボックスを初期化
            is_Ignore_Event_Main = True
            ' The guard flag is raised while the index is set to -1, so the selection handler does
            ' not try to load a sheet; pasted data has no sheets to choose.
            cmb_SheetName.Enabled = False
            cmb_SheetName.SelectedIndex = -1
            is_Ignore_Event_Main = False

        End If

    End Sub


    ''' <summary>
    ''' Records which sheet was shown before the list opens: its name and its 1-based position, for
    ''' example "B" in the list A, B, C gives 2. If no item matches, xlSheetNo_Previous keeps its
    ''' old value.
    ''' </summary>
    Private Sub cmb_SheetName_DropDown(sender As Object,
                                       e As EventArgs) Handles cmb_SheetName.DropDown

        ' 前回の Sheet 名を記録する
        cls_Excel.xlSheetName_Previouse = cmb_SheetName.Text

        ' 前回の Sheet 名を記録しておく
        Dim s_sheet As String
        s_sheet = cmb_SheetName.Text

        ' コンボボックスを展開するときに、展開される前の SheetNo を記録する
        Dim i As Integer
        For i = 0 To cmb_SheetName.Items.Count - 1
            ' Items are Objects, so this equality is evaluated late-bound against the string.
            If cmb_SheetName.Items(i) = s_sheet Then
                cls_Excel.xlSheetNo_Previous = i + 1

                Exit For
            End If
        Next

    End Sub


    ''' <summary>
    ''' Opens the grid editor modally; any exception is reported as a column name problem and
    ''' logged.
    ''' </summary>
    Private Sub btn_DGV_Editor_Click(sender As Object,
                                     e As EventArgs) Handles btn_DGV_Editor.Click

        Try
            frm_DGV_Editor.ShowDialog()

        Catch ex As Exception

            cls_MsgBox.disp_Err_Msg(
                "列名に不正な文字があるので編集できません。" & vbCr &
                "メイン画面に戻りました。" & vbCr & vbCr &
                "【System】　" & ex.Message)

            ' Logging pattern used throughout this form: fill ExPlace, ExMsg, ExFileName and
            ' Ex_UserMsg, then call prc_Write_Exception.
            cls_Main_Supplement.ExPlace = "［frm_Main］btn_DGV_Editor.Click：" &
                "［DGV エディター］ボタン"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.ExFileName = txt_InputFileName.Text
            cls_Main_Supplement.Ex_UserMsg =
                "［btn_DGV_Editor_Click］" & vbCr &
                "メイン画面に戻りました。" & vbCr &
                "青葉ソフトにご連絡下さい。"
            cls_Main_Supplement.prc_Write_Exception()

        End Try

    End Sub


    ''' <summary>
    ''' Builds the chart from dTable, switches to the chart tab, fills and shows the settings and
    ''' data windows, then sets the buttons for the charted state. Any exception is logged and the
    ''' send-mail dialog opens.
    ''' </summary>
    Public Sub btn_Create_Chart_Click(sender As Object,
                                      e As EventArgs) Handles btn_Create_Chart.Click


        is_Error_Exist = False

        Try

            ' チャート作成、AI による項目列・項目行の推定
            cls_AI.prc_Estimate_First_RowColumn()

            ' Each new chart starts as a column chart with the summary flag cleared.
            myChartTypeIdx = 0        '  Column
            is_Summary_On = False

            ' メインのチャートを作成
            cls_Chart.prc_Create_Primary_Chart()
            ' On failure the mouse is moved onto the grid editor button, pointing the user at
            ' editing the data.
            If is_Error_Exist Then
                prc_Move_Pointer_dgv_Editor()
                Exit Sub
            End If

            ' メインのチャートのプロパティを初期設定
            cls_Chart.prc_Set_Primary_Chart_Properties()
            If is_Error_Exist Then
                prc_Move_Pointer_dgv_Editor()
                Exit Sub
            End If


            ' 選択されているタブ | [チャート] を選択された状態にする
            Me.Tab_Main.SelectedIndex = 1

            ' フォーム初期設定
            Me.StartPosition = FormStartPosition.CenterScreen


            '  - ComboBox 作成
            frm_Chart_Settings.prc_Create_ComboBox()
            '  - パラメータを変数にレストア
            cls_Variables.prc_Initialize_frm_Settings()


            ' 〔繁雑な上書き表示〕
            Me.SuspendLayout()

            ' Chart Settings
            ' Axis Min Value
            ' Axis Max Value
            frm_Chart_Settings.do_Ignore_Event = True

            ' do_Ignore_Event is raised around these assignments and checked by
            ' Tab_Main_SelectedIndexChanged. Numeric data gives the data minimum and maximum as
            ' axis limits; otherwise the boxes get 1 and 2.
            If cls_DGV.is_Parse_Long Then
                frm_Chart_Settings.txt_Axis_Min_Value.Text =
                    cls_DGV.minValue
                frm_Chart_Settings.txt_Axis_Max_Value.Text =
                    cls_DGV.maxValue
            Else

                frm_Chart_Settings.txt_Axis_Min_Value.Text = "1"
                frm_Chart_Settings.txt_Axis_Max_Value.Text = "2"

            End If

            frm_Chart_Settings.do_Ignore_Event = False


            ' 〔帳票の表示〕
            '   Chart Settings
            frm_Chart_Settings.Show()
            ' TopMost keeps the floating windows above the main window.
            frm_Chart_Settings.TopMost = True

            '   Chart Data
            frm_Chart_Data.Show()
            frm_Chart_Data.TopMost = True

            ' 〔繁雑な上書き表示〕
            Me.ResumeLayout()


            ' 起動時の Tips
            cls_TodaysTips.prc_Show_TodaysTips()

            ' 帳票の位置を調整
            cls_Form_Positioning.prc_Set_Location()


            ' チャート作成後のボタン利用可・不可
            prc_Enable_Chart_Buttons()

            btn_DGV_Editor.Enabled = True               ' DGV Editor | 利用可

            btn_Create_Chart.Enabled = False            ' チャート作成 | 利用不可

            ' These two buttons reopen the floating windows, which are open now, so they start
            ' disabled.
            btn_Show_ChartSettings.Enabled = False      ' チャート設定 | 利用不可
            btn_Show_ChartData.Enabled = False          ' チャートデータ | 利用不可

            btn_Open_File.Enabled = True                ' ファイル選択 | 利用可


            lbl_Message.Text = "チャート作成 済み"
            ' From here on, sheet switches clear the chart and the chart tab reopens the floating
            ' windows.
            is_Chart_Created = True


            ' Main.Location.X | チャートを作った後でも０のままの場合は何かおかしいので、
            ' はっきりと座標を指定する
            If Me.Location.X = 0 Then
                ' A left edge of 0 after chart creation is replaced by the fixed position 340, 20.
                Me.Location = New Point(340, 20)
            End If


        Catch ex As Exception

            cls_Main_Supplement.ExPlace = "［frm_Main］" &
                "btn_CreateChart.Click［チャート作成］"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.ExFileName = txt_InputFileName.Text
            cls_Main_Supplement.Ex_UserMsg =
                "［btn_Create_Chart_Click］②" & vbCr &
                "チャートを作成できませんでした。" & vbCr &
                "「操作マニュアル」を参照し、" &
                "Excel ファイルの内容を見直して下さい。"

            cls_Main_Supplement.prc_Write_Exception()
            ' With is_Environment_Exit False the send-mail dialog opens without ending the
            ' application.
            frm_SendMail.is_Environment_Exit = False
            frm_SendMail.ShowDialog()

            is_Error_Exist = True

        End Try

    End Sub


    ''' <summary>
    ''' Puts the mouse at the centre of the grid editor button: integer halves of its size, for
    ''' example 120 by 30 gives 60, 15, converted to screen coordinates.
    ''' </summary>
    Public Sub prc_Move_Pointer_dgv_Editor()

        ' DGV Editor にマウスポインタを移動
        Dim p As Point

        p.X = btn_DGV_Editor.Width \ 2
        p.Y = btn_DGV_Editor.Height \ 2

        Cursor.Position = btn_DGV_Editor.PointToScreen(p)

    End Sub


    ''' <summary>
    ''' Swaps rows and columns of the data through cls_DGV, then allows chart creation and export.
    ''' </summary>
    Private Sub btn_Convert_XY_Click(sender As Object,
                                     e As EventArgs) Handles btn_Convert_XY.Click

        is_Error_Exist = False

        cls_DGV.prc_Convert_XY()

        ' ［チャート作成］ボタン
        btn_Create_Chart.Enabled = True

        ' ［Excel出力］ボタン
        btn_Export_Excel.Enabled = True

    End Sub


    ''' <summary>
    ''' Summary pipeline: sorted work table, sums back into dTable, subtotal and total rows
    ''' inserted, rows and columns converted, then dTable bound to the grid and styled. Buttons stay
    ''' disabled during the run. The result is usable only if the first row has a value in a column
    ''' after the first.
    ''' </summary>
    Private Sub btn_Summary_Click(sender As Object,
                                  e As EventArgs) Handles btn_Summary.Click


        is_Error_Exist = False

        Dim time_Start As DateTime = DateTime.Now
        Dim time_End As DateTime
        Dim time_Span As TimeSpan

        is_Summary_On = True
        btn_Summary.Enabled = False

        ' 集計サブキー選択ボタン - 利用不可
        chk_IsSecondKey.Enabled = False

        ' ファイル選択ボタン - 利用不可
        btn_Open_File.Enabled = False

        ' チャート作成ボタン - 利用不可
        btn_Create_Chart.Enabled = False

        ' DataGridView に設定
        cls_Summary.prc_Create_workTable_Sorted()
        lbl_Message.Text = "集計しています・・・"
        ' Refresh repaints now, so the message is visible while the summary runs on the UI thread.
        Me.Refresh()
        ' A failure in the first three steps returns with the buttons left disabled; from the
        ' table conversion on, a failure first re-enables file selection and chart creation.
        If is_Error_Exist Then Exit Sub

        ' 合計のテーブル（= dTable に戻す）
        cls_Summary.prc_Create_dTable_Sum()
        If is_Error_Exist Then Exit Sub

        'グループ化された行のあいだに小計と総計を挿入し、フォーマットを設定する
        cls_Summary.prc_Control_Break()
        If is_Error_Exist Then Exit Sub


        ' Table 変換 - 「行と列を入れ替える」
        cls_Summary.prc_Convert_Table()
        If is_Error_Exist Then btn_Open_File.Enabled = True : btn_Create_Chart.Enabled = True : Exit Sub


        ' Datasource を dTable にして表示
        dgv_Chart.DataSource = dTable


        ' DataGridView の内容を修正
        cls_DGV.prc_Check_Before_Convert_XY()
        If is_Error_Exist Then btn_Open_File.Enabled = True : btn_Create_Chart.Enabled = True : Exit Sub
        ' DataGridView を整形
        cls_DGV.prc_Styling_dgv_Chart()

        ' dgv_Chart に内容が反映された後にスタイルを実行
        cls_DGV.prc_Set_dgv_Chart_CellStyle()


        ' MinMaxValue データを取得
        cls_DGV.prc_Get_MinMaxValue()


        ' 所用時間
        time_End = DateTime.Now
        ' The elapsed time goes only to debug output.
        time_Span = time_End.Subtract(time_Start)
        Debug.WriteLine(
            "集計終了=" & Format(time_End, "HH:mm:ss") & ",  " &
            "所用時間=" & time_Span.ToString)


        ' 総計が入っているか
        Dim total As Boolean = False
        Dim i As Integer
        ' Column 0 is skipped; the first non-null value in row 0 marks totals. Row 0 of key, null,
        ' 12, null stops at column 2. An empty grid never sets the flag.
        For i = 1 To dgv_Chart.ColumnCount - 1
            If dgv_Chart.RowCount = 0 OrElse IsDBNull(dgv_Chart.Item(i, 0).Value) Then ' column i of the first row
            Else
                total = True
                Exit For
            End If
        Next
        ' Without totals, Create Chart stays disabled and only file selection is re-enabled.
        If Not total Then
            lbl_Message.Text = "この集計結果ではチャートを作れません。"
            btn_Open_File.Enabled = True                ' ファイル選択 | 利用可
            cls_MsgBox.disp_Info_Msg(
                "正しい集計ではありません。" & vbCr &
                "「２列目を集計サブキーにする」必要がないか確認して下さい。")
        Else

            ' 表示
            lbl_Message.Text = "集計が完了しました。"

            ' ファイル選択ボタン | 再び利用可に
            btn_Open_File.Enabled = True

            ' チャート作成ボタン | 再び利用可に
            btn_Create_Chart.Enabled = True

            ' Excel 出力ボタン |  再び利用可に
            btn_Export_Excel.Enabled = True

            ' DGVエディター |  再び利用可に
            btn_DGV_Editor.Enabled = True

            ' 表示色を再描画
            Me.Refresh()

        End If

    End Sub


    Private Sub btn_Export_Excel_Click(sender As Object,
                                       e As EventArgs) Handles btn_Export_Excel.Click


        ' Disabled before exporting so a second click cannot start another export; later loads,
        ' pastes, conversions and summaries enable it again.
        btn_Export_Excel.Enabled = False

        ' DGV のデータをエクセル化
        cls_DGV.prc_Export_Excel()

    End Sub


    ''' <summary>
    ''' Rebuilds the settings combo boxes first, so the restored parameters have items to select,
    ''' then shows and places the window.
    ''' </summary>
    Private Sub btn_Show_ChartSettings_Click(sender As Object,
                                             e As EventArgs) Handles btn_Show_ChartSettings.Click

        ' frm_Chart_Settings の ComboBox を作成
        frm_Chart_Settings.prc_Create_ComboBox()

        ' 変数を元にパラメータをレストア
        cls_Variables.prc_Parameter_Restore()


        ' 「設定」画面を開く
        frm_Chart_Settings.Show()
        frm_Chart_Settings.TopMost = True

        ' 表示位置を調整
        cls_Form_Positioning.prc_Set_Location()

        ' ［設定］ボタン - 操作不能
        btn_Show_ChartSettings.Enabled = False

    End Sub


    Private Sub btn_Show_ChartData_Click(sender As Object,
                                         e As EventArgs) Handles btn_Show_ChartData.Click


        ' Reopens the chart data window above the main window and disables its button while it is
        ' open.
        frm_Chart_Data.Show()
        frm_Chart_Data.TopMost = True

        ' 表示位置を調整
        cls_Form_Positioning.prc_Set_Location()

        ' ［データ］ボタン - 操作不能
        btn_Show_ChartData.Enabled = False

    End Sub


    ''' <summary>
    ''' Renders the chart as BMP into memory, builds a Bitmap from that stream and places it on the
    ''' clipboard.
    ''' </summary>
    Private Sub btn_CopyChart_Click(sender As Object,
                                    e As EventArgs) Handles btn_CopyChart.Click

        ' チャートを画像としてクリップボードに保存
        Dim ms As New System.IO.MemoryStream
        Chart1.SaveImage(ms, System.Drawing.Imaging.ImageFormat.Bmp)
        Dim bmp As New System.Drawing.Bitmap(ms)
        Clipboard.SetDataObject(bmp)

        cls_MsgBox.disp_Info_Msg(
            "クリップボードにコピーしました。" & vbCr &
            "任意のアプリケーションに貼り付けできます。")

    End Sub

    Private Sub btn_SaveChart_Click(sender As Object,
                                    e As EventArgs) Handles btn_SaveChart.Click

        ' チャート画像を「名前を付けて保存する」

        SaveFileDialog1.Filter =
            "PNG (*.png)|*.png|" &
            "GIF (*.gif)|*.gif|" &
            "JPEG (*.jpg)|*.jpg|" &
            "TIFF (*.tif)|*.tif|" &
            "Bitmap (*.bmp)|*.bmp|" &
            "EMF (*.emf)|*.emf"
        ' FilterIndex is 1-based, so 2 preselects the GIF entry.
        SaveFileDialog1.FilterIndex = 2
        SaveFileDialog1.RestoreDirectory = True
        SaveFileDialog1.Title = "画像として保存"

        Dim s_FileName As String
        ' The default name is the loaded workbook name without extension, for example "sales.xlsx"
        ' gives "sales".
        s_FileName = System.IO.Path.GetFileName(cls_Excel.xlFileNameSelected)
        SaveFileDialog1.FileName = System.IO.Path.GetFileNameWithoutExtension(s_FileName)

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then

            ' The saved format follows the extension in the chosen name, not the selected filter;
            ' an unrecognised extension is saved as BMP.
            Dim cif As ChartImageFormat = ChartImageFormat.Bmp

            If LCase(SaveFileDialog1.FileName).EndsWith("emf") Then
                cif = ChartImageFormat.Emf
            ElseIf LCase(SaveFileDialog1.FileName).EndsWith("gif") Then
                cif = ChartImageFormat.Gif
            ElseIf LCase(SaveFileDialog1.FileName).EndsWith("jpg") Then
                cif = ChartImageFormat.Jpeg
            ElseIf LCase(SaveFileDialog1.FileName).EndsWith("tif") Then
                cif = ChartImageFormat.Tiff
            ElseIf LCase(SaveFileDialog1.FileName).EndsWith("png") Then
                cif = ChartImageFormat.Png
            ElseIf LCase(SaveFileDialog1.FileName).EndsWith("tif") Then
                cif = ChartImageFormat.Tiff
            ElseIf LCase(SaveFileDialog1.FileName).EndsWith("bmp") Then
                cif = ChartImageFormat.Bmp
            End If

            Chart1.SaveImage(SaveFileDialog1.FileName, cif)
        End If

    End Sub

    ''' <summary>
    ''' Print(True) shows the print dialog before printing.
    ''' </summary>
    Private Sub btn_PrintChart_Click(sender As Object,
                                     e As EventArgs) Handles btn_PrintChart.Click

        ' チャートを印刷する

        Chart1.Printing.Print(True)

    End Sub


    ''' <summary>
    ''' Closes the floating windows, moves to the data tab, then runs the same code as the file
    ''' button.
    ''' </summary>
    Private Sub MenuItem_File_Open_Click(sender As Object,
                                         e As EventArgs) Handles MenuItem_File_Open.Click


        ' チャート設定が開いていれば閉じる
        prc_Close_ChartSettings()

        ' データ選択に移動
        Tab_Main.SelectedIndex = 0

        ' ［ファイル選択］を代理実行
        btn_Open_File.PerformClick()

    End Sub


    ''' <summary>
    ''' Closes the floating windows before closing the main window.
    ''' </summary>
    Private Sub MenuItem_File_Exit_Click(sender As Object,
                                         e As EventArgs) Handles MenuItem_File_Exit.Click

        ' チャート設定が開いていれば閉じる
        prc_Close_ChartSettings()
        Me.Close()

    End Sub


    ''' <summary>
    ''' Choosing tab 2 makes Tab_Main_SelectedIndexChanged load the manual page.
    ''' </summary>
    Private Sub MenuItem_Option_Manual_Click(sender As Object,
                                             e As EventArgs) Handles MenuItem_Option_Manual.Click

        ' チャート設定が開いていれば閉じる
        prc_Close_ChartSettings()
        '  操作マニュアルに移動
        Tab_Main.SelectedIndex = 2

    End Sub

    Private Sub MenuItem_Option_About_Click(sender As Object,
                                            e As EventArgs) Handles MenuItem_Option_About.Click


        ' チャート設定が開いていれば閉じる
        prc_Close_ChartSettings()


        ' 表示
        frm_Version_Info.ShowDialog()

    End Sub

    ''' <summary>
    ''' A registered professional license only gets a message; otherwise the registration dialog
    ''' opens.
    ''' </summary>
    Private Sub MenuItem_Option_Purchase_Click(sender As Object,
                                               e As EventArgs) Handles MenuItem_Option_Purchase.Click

        ' チャート設定が開いていれば閉じる
        prc_Close_ChartSettings()


        If is_License_Professional Then

            cls_MsgBox.disp_Info_Msg(
                "プロフェッショナル版ライセンスは既に登録されています。" & vbCr &
                "再登録の必要はありません。")

            Exit Sub

        End If


        ' 表示
        frm_License_Regist.ShowDialog()

    End Sub

    ''' <summary>
    ''' is_LiveUpdate_Auto False tells the update window it was opened by the user, not by the
    ''' startup check.
    ''' </summary>
    Private Sub MenuItem_Option_Update_Click(sender As Object,
                                             e As EventArgs) Handles MenuItem_Option_LiveUpdate.Click


        ' チャート設定が開いていれば閉じる
        prc_Close_ChartSettings()

        is_LiveUpdate_Auto = False
        frm_LiveUpdate.ShowDialog()

    End Sub


    ''' <summary>
    ''' Same steps as the File Open menu entry.
    ''' </summary>
    Private Sub ToolStripButton_File_Open_Click(sender As Object,
                                                e As EventArgs) Handles ToolStripButton_File_Open.Click


        ' ツールバー（ファイル選択）

        ' チャート設定が開いていれば閉じる
        prc_Close_ChartSettings()

        ' データ選択に移動
        Tab_Main.SelectedIndex = 0

        ' ［ファイル選択］を代理実行
        btn_Open_File.PerformClick()


    End Sub

    Private Sub ToolStripButton_Option_Manual_Click(sender As Object,
                                                    e As EventArgs) Handles ToolStripButton_Option_Manual.Click


        ' チャート設定が開いていれば閉じる
        prc_Close_ChartSettings()
        ' 操作マニュアルに移動
        Tab_Main.SelectedIndex = 2

    End Sub

    Private Sub ToolStripButton_Option_About_Click(sender As Object,
                                                   e As EventArgs) Handles ToolStripButton_Option_About.Click


        ' チャート設定が開いていれば閉じる
        prc_Close_ChartSettings()

        ' バージョン情報
        frm_Version_Info.ShowDialog()

    End Sub

    ''' <summary>
    ''' Same check as the purchase menu entry.
    ''' </summary>
    Private Sub ToolStripButton_Option_License_Click(sender As Object,
                                                     e As EventArgs) Handles ToolStripButton_Option_License.Click


        ' チャート設定が開いていれば閉じる
        prc_Close_ChartSettings()


        If is_License_Professional Then

            cls_MsgBox.disp_Info_Msg(
                "プロフェッショナル版ライセンスは既に登録されています。" & vbCr &
                "再登録の必要はありません。")

            Exit Sub

        End If


        ' ライセンス登録
        frm_License_Regist.ShowDialog()

    End Sub

    ''' <summary>
    ''' Same as the update menu entry.
    ''' </summary>
    Private Sub ToolStripButton_Option_Updata_Click(sender As Object,
                                                    e As EventArgs) Handles ToolStripButton_Option_LiveUpdate.Click


        ' チャート設定が開いていれば閉じる
        prc_Close_ChartSettings()

        is_LiveUpdate_Auto = False
        frm_LiveUpdate.ShowDialog()

    End Sub

    Private Sub ToolStripButton_File_Exit_Click(sender As Object,
                                                e As EventArgs)

        ' 終了
        Me.Close()

    End Sub


    ''' <summary>
    ''' Closes only the windows currently visible.
    ''' </summary>
    Private Sub prc_Close_ChartSettings()

        ' メニュー・ツールバーからのファイル選択・終了の際、
        ' 残っているチャート設定・データを閉じる
        If frm_Chart_Settings.Visible Then frm_Chart_Settings.Close()
        If frm_Chart_Data.Visible Then frm_Chart_Data.Close()

    End Sub


    ''' <summary>
    ''' Reacts to the tab caption text, so each Case must match a tab page caption exactly. Returns
    ''' at once while frm_Chart_Settings has do_Ignore_Event raised.
    ''' </summary>
    Private Sub Tab_Main_SelectedIndexChanged(sender As Object,
                                              e As EventArgs) Handles Tab_Main.SelectedIndexChanged

        ' 選択されている tab によって処理分け

        ' チャート設定ボタンからの表示で処理をしない
        If frm_Chart_Settings.do_Ignore_Event Then
            Exit Sub
        End If

        ' 起動時の Tips
        cls_TodaysTips.prc_Show_TodaysTips()

        ' 選択されているタブ
        Dim tab_name As String

        tab_name = Me.Tab_Main.SelectedTab.Text

        Select Case tab_name

            ' Leaving for the data tab closes both floating windows.
            Case "データ選択"

                ' チャート設定・データを閉じる
                If frm_Chart_Settings.Visible Then frm_Chart_Settings.Close()
                If frm_Chart_Data.Visible Then frm_Chart_Data.Close()


            ' If the chart tab's file name differs from the data tab's, it shows a prompt instead
            ' of a name.
            Case "チャート"


                ' ファイル名をコピー
                If txt_InputFileName_Chart.Text = txt_InputFileName.Text Then
                Else

                    ' ファイル名を表示
                    txt_InputFileName_Chart.Text =
                        "チャートの元になるデータを選択して下さい。"

                End If


                ' With a chart present, any closed floating window is reopened, its button
                ' disabled and both placed; without a chart both show buttons stay disabled.
                If is_Chart_Created Then


                    Me.SuspendLayout()  ' 繁雑な上書き表示

                    ' チャート設定を開く
                    If frm_Chart_Settings.Visible Then
                    Else

                        ' ComboBox 作成
                        frm_Chart_Settings.prc_Create_ComboBox()
                        ' パラメータをレストア
                        cls_Variables.prc_Parameter_Restore()

                        ' 表示
                        frm_Chart_Settings.Show()
                        btn_Show_ChartSettings.Enabled = False

                    End If


                    ' チャートデータを開く
                    If frm_Chart_Data.Visible Then
                    Else
                        frm_Chart_Data.Show()
                        btn_Show_ChartData.Enabled = False

                    End If

                    ' 位置指定
                    cls_Form_Positioning.prc_Set_Location()

                    Me.ResumeLayout() ' 繁雑な上書き表示

                Else

                    btn_Show_ChartSettings.Enabled = False
                    btn_Show_ChartData.Enabled = False

                End If

            ' The loading label is shown before navigation and hidden again in the matching
            ' DocumentCompleted handler.
            Case "操作マニュアル"

                ' lbl_Messages
                lbl_WebManual_Msg.Visible = True
                Me.WebBrowser_Manual.Navigate(
                    New System.Uri("http://bravelor.example/software/manual/CanChart/00_manual_CanChart.html"))


            Case "ご案内"

                ' lbl_Messages
                lbl_WebGuide_Msg.Visible = True
                Me.WebBrowser_Guide.Navigate(
                    New System.Uri("http://bravelor.example/software/guide/CanChart/00_guide_CanChart.html"))

            Case "ライセンス購入"

                ' lbl_Messages
                lbl_WebPurchase_Msg.Visible = True
                Me.WebBrowser_Purchase.Navigate(
                    New System.Uri("http://bravelor.example/software/purchase/CanChart/01_CanChart_buy_guide.html"))

            Case "設定"


        End Select

    End Sub

    ''' <summary>
    ''' Hides the loading label once the manual page has loaded.
    ''' </summary>
    Private Sub WebBrowser_Manual_DocumentCompleted(sender As Object,
                                                    e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser_Manual.DocumentCompleted

        ' Tab Order: Manual
        Me.lbl_WebManual_Msg.Visible = False

    End Sub

    ''' <summary>
    ''' Hides the loading label once the guide page has loaded.
    ''' </summary>
    Private Sub WebBrowser_Guide_DocumentCompleted(sender As Object,
                                                   e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser_Guide.DocumentCompleted


        ' Tab Order: Guide
        Me.lbl_WebGuide_Msg.Visible = False

    End Sub

    ''' <summary>
    ''' Hides the loading label once the purchase page has loaded.
    ''' </summary>
    Private Sub WebBrowser_Purchase_DocumentCompleted(sender As Object,
                                                      e As WebBrowserDocumentCompletedEventArgs) Handles WebBrowser_Purchase.DocumentCompleted


        ' Tab Order: Purchase
        Me.lbl_WebPurchase_Msg.Visible = False

    End Sub


    ''' <summary>
    ''' A click on a data point shows its axis label, series name and first Y value, for example
    ''' "Jan（Sales） : 120".
    ''' </summary>
    Private Sub Chart1_MouseClick(sender As Object,
                                  e As MouseEventArgs) Handles Chart1.MouseClick

        ' Primary Chart のシリーズ上でマウスがクリックされたら、
        ' その位置にある点の数値を表示

        Dim ht As HitTestResult = Chart1.HitTest(e.X, e.Y)

        If ht.ChartElementType = ChartElementType.DataPoint Then

            Dim i As Integer = ht.PointIndex
            Dim dp As DataPoint = ht.Series.Points(i)

            Dim seriesIndex As Integer

            For j As Integer = 0 To Chart1.Series.Count - 1

                If Chart1.Series(j).Name = ht.Series.Name Then
                    seriesIndex = j
                    Exit For
                End If

            Next

            Dim category As String = dp.AxisLabel
            Dim seriesName As String = ht.Series.Name
            Dim value As Double = dp.YValues(0)

            MessageBox.Show($"{category}（{seriesName}） : {value}")

        End If

    End Sub

    ''' <summary>
    ''' A press on the legend records cursor and legend geometry. A press on a data point starts a
    ''' value drag only with a professional license and the change-value option checked; its label
    ''' is shown while dragging.
    ''' </summary>
    Private Sub Chart1_MouseDown(sender As Object,
                                 e As MouseEventArgs) Handles Chart1.MouseDown

        Try

            ' 変数の初期化
            Dim htr As HitTestResult = Chart1.HitTest(e.X, e.Y)

            ' Cleared on every press, so a press outside a data point ends any earlier selection.
            selectedDataPoint = Nothing

            Select Case htr.ChartElementType

                Case ChartElementType.LegendArea

                    Me.MouseDown_Element = "Legends"
                    prc_MouseDown_Get_Info()

                Case ChartElementType.LegendItem

                    Me.MouseDown_Element = "Legends"
                    prc_MouseDown_Get_Info()

                Case ChartElementType.DataPoint

                    ' 数値書き換え：ドラッグする点を選び、値ラベルを「表示」に（MouseMove・MouseUp が使う）
                    If is_License_Professional AndAlso frm_Chart_Settings.chk_Change_PointValue_Yes.Checked Then selectedDataPoint = htr.Object : selectedDataPoint.IsValueShownAsLabel = True

            End Select


            ' 詳細チャート設定で「変更なし」ならば終了
            If is_License_Professional = False Then
                Exit Sub
            ElseIf frm_Chart_Settings.rbt_DrillDown_No.Checked Then
                Exit Sub
            End If


        Catch ex As Exception

            cls_Main_Supplement.ExPlace = "［frm_Main］" &
                "Chart1.MouseDown イベント"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg =
                "［Chart1_MouseDown］" & vbCr &
                "マウスの位置を特定できませんでした。" & vbCr &
                "青葉ソフトにご連絡下さい。"
            cls_Main_Supplement.ExFileName = txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()

            is_Error_Exist = True

            frm_SendMail.is_Environment_Exit = False
            frm_SendMail.ShowDialog()

        End Try

    End Sub

    ''' <summary>
    ''' Cursor.Position is in screen pixels, while legend values are percentages of the chart area.
    ''' </summary>
    Private Sub prc_MouseDown_Get_Info()

        '　カーソル開始座標
        startPosX = Cursor.Position.X
        startPosY = Cursor.Position.Y

        '　汎用座標
        LegendPosX = Chart1.Legends(0).Position.X
        LegendPosY = Chart1.Legends(0).Position.Y
        LegendWidth = Chart1.Legends(0).Position.Width
        LegendHeight = Chart1.Legends(0).Position.Height
        Chart_Width = Chart1.Width
        Chart_Height = Chart1.Height

    End Sub

    ''' <summary>
    ''' Ends a drag: hides the value label, clears the selection, repaints and restores the cursor.
    ''' </summary>
    Private Sub Chart1_MouseUp(sender As Object,
                               e As MouseEventArgs) Handles Chart1.MouseUp


        If selectedDataPoint IsNot Nothing Then

            ' 値ラベルを「非表示」に
            selectedDataPoint.IsValueShownAsLabel = False

            selectedDataPoint = Nothing

            ' 再描画
            Chart1.Invalidate()

            ' MouseCursor を元に戻す
            Chart1.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' While dragging, the pointer's Y pixel becomes the point's new value; otherwise the cursor
    ''' turns into a hand over data points. Without a license or with the change-value option off
    ''' nothing happens.
    ''' </summary>
    Private Sub Chart1_MouseMove(sender As Object,
                                 e As MouseEventArgs) Handles Chart1.MouseMove


        ' 詳細チャート設定で「変更なし」ならば終了
        If is_License_Professional = False Then
            Exit Sub
        ElseIf frm_Chart_Settings.chk_Change_PointValue_Yes.Checked = False Then
            Exit Sub
        End If


        If (selectedDataPoint IsNot Nothing) Then

            ' y座標の実際の値をバーのy座標に変換して適用する
            Dim y As Integer = e.Y
            ' 0以上、チャートの高さ-1以内のy座標に限定
            If y < 0 Then
                y = 0
            End If
            ' The pixel is clamped to 0 through Height minus 1 before conversion, so a pointer
            ' outside the chart still maps to an edge.
            If (y > Chart1.Size.Height - 1) Then
                y = Chart1.Size.Height - 1
            End If
            ' y座標の値
            Dim newYValue As Double = Chart1.ChartAreas("ChartArea1").AxisY.PixelPositionToValue(y)

            ' The value is also kept inside the axis range: with a maximum of 100, a pointer
            ' mapping to 130 gives 100.
            newYValue = Math.Min(newYValue, Chart1.ChartAreas("ChartArea1").AxisY.Maximum)

            newYValue = Math.Max(newYValue, Chart1.ChartAreas("ChartArea1").AxisY.Minimum)


            selectedDataPoint.YValues(0) = newYValue

            ' Invalidate redraws the moved point on the next paint.
            Chart1.Invalidate()

        Else

            ' コントロール上にマウスが来たときカーソルを変更する
            Dim result As HitTestResult = Chart1.HitTest(e.X, e.Y)

            If result.ChartElementType = ChartElementType.DataPoint Then

                ' バーの操作用に変更
                Chart1.Cursor = Cursors.Hand

            Else
                Chart1.Cursor = Cursors.Default
            End If

        End If


        ' ドリルアップ・ダウン | 詳細チャート設定で「変更なし」ならば終了
        If frm_Chart_Settings.rbt_DrillDown_No.Checked Then
            Exit Sub
        End If

    End Sub


    ''' <summary>
    ''' Runs a simple moving average on the first Y values of the input series "Series(0)", using
    ''' the period string from cls_Variables and writing to the series named "Simple".
    ''' </summary>
    Public Sub prc_Create_Prediction_Chart()

        ' 移動平均
        Chart1.DataManipulator.FinancialFormula(
            FinancialFormula.MovingAverage, cls_Variables.sv_cmb_MovingAverage_Period, "Series(0):Y0", "Simple")

    End Sub

    ''' <summary>
    ''' After the window is painted, starts the version check on the worker and polls
    ''' is_Thread_Continuing once per second. After five polls without an answer it cancels and
    ''' returns without asking; otherwise a newer server version leads to a Yes/No prompt and, on
    ''' Yes, the prefilled update window.
    ''' </summary>
    Private Sub frm_Main_Shown(sender As Object,
                               e As EventArgs) Handles Me.Shown

        ' live update

        ' 一旦、フォームを表示しきる
        Me.Refresh()

        ' Background の起動待ちをコントロール
        is_Thread_Continuing = True

        ' キャンセルを許可します。
        Me.BackgroundWorker1.WorkerSupportsCancellation = True

        ' バックグラウンドの非同期的な処理を開始します。
        Me.BackgroundWorker1.RunWorkerAsync()

        ' Backgroundworker の終了を待つ
        Dim i As Integer = 0
        ' The UI thread sleeps here, so the window is unresponsive for up to about five seconds; a
        ' check ending at 2.3 seconds is noticed after the third sleep.
        While is_Thread_Continuing
            Threading.Thread.Sleep(1000)
            i += 1
            ' Timeout
            If i >= 5 Then

                ' キャンセル処理
                Me.BackgroundWorker1.CancelAsync()
                Exit Sub

            End If
        End While

        ' Update の要否
        Try

            If is_Exist_New_Version Then

                Dim d As DialogResult = MessageBox.Show(
                    "新しいバージョンが見つかりました。" & vbCr &
                    "アップデートしますか？",
                    "LiveUpdate", MessageBoxButtons.YesNo)

                If d = DialogResult.Yes Then

                    ' 開いていなければ開く
                    If frm_LiveUpdate.Visible Then
                    Else

                        ' The update window is filled with current and latest versions and its run
                        ' button enabled before it opens.
                        frm_LiveUpdate.lbl_msg.Text = "アップデートできます。" & vbCr &
                            "［実行］ボタンをクリックして下さい。"
                        ' バージョン情報
                        frm_LiveUpdate.lbl_Version.Text = "現在 ver. " & Me.str_PC_Version & vbCr &
                            "最新 ver. " & Me.str_Server_Version

                        frm_LiveUpdate.btn_Run_Update.Enabled = True
                        frm_LiveUpdate.btn_Run_Update.Focus()

                        ' True marks the update window as opened from the startup check.
                        is_LiveUpdate_Auto = True

                        frm_LiveUpdate.ShowDialog()

                    End If

                End If

            End If

        Catch ex As Exception

            cls_Main_Supplement.ExPlace = "［frm_Main］" &
                "frm_Main_Shown（BackgroundWorker）"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg =
                "［frm_Main_Shown］（BackgroundWorker）" & vbCr &
                "ライブアップデートができませんでした。" & vbCr &
                "青葉ソフトにご連絡下さい。"
            cls_Main_Supplement.ExFileName = txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()

            is_Error_Exist = True

            frm_SendMail.is_Environment_Exit = False
            frm_SendMail.ShowDialog()

        End Try


    End Sub


    ''' <summary>
    ''' Runs on the worker thread. CancelAsync only sets CancellationPending, and the work has
    ''' already finished at this point.
    ''' </summary>
    Sub BackgroundWorker1_DoWork(sender As Object,
                                 e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        prc_Compare_Version()

        ' キャンセル処理
        Me.BackgroundWorker1.CancelAsync()

    End Sub


    ''' <summary>
    ''' Downloads the version text from the URL in My.Settings into the install folder, reads it
    ''' with the system default encoding, deletes the file and compares versions. Only a full run
    ''' lowers is_Thread_Continuing.
    ''' </summary>
    Public Sub prc_Compare_Version()

        ' ＜Version の確認・ライブアップデート＞
        '    当メソッドはメインスレッド終了を待たず、
        ' Backgroundworker でも独立して動作を続ける。


        ' Server：最新バージョン
        Downloaded_FileName_FullPath = Me.str_Install_Path & "\" & "CC_Version.txt"

        Try
            client.DownloadFile(
                        My.Settings.LiveUpdate_Version_Url,
                    Downloaded_FileName_FullPath)

        Catch ex As Exception
            ' On the BackgroundWorker's thread, cls_Main_Supplement and frm_SendMail are that thread's own new forms:
            ' the report runs on the main thread (Invoke runs it at once when called there)
            Me.Invoke(Sub()
                          cls_Main_Supplement.ExPlace = "［frm_Main］" &
                              "prc_Compare_Version"
                          cls_Main_Supplement.ExMsg = ex.Message
                          cls_Main_Supplement.Ex_UserMsg =
                              "［prc_Compare_Version］" & vbCr &
                              "サーバーからバージョン情報を取得できませんでした。" & vbCr &
                              "青葉ソフトにご連絡下さい。"
                          cls_Main_Supplement.ExFileName = txt_InputFileName.Text
                          cls_Main_Supplement.prc_Write_Exception()

                          is_Error_Exist = True

                          frm_SendMail.is_Environment_Exit = False
                          frm_SendMail.ShowDialog()
                      End Sub)

            ' After a failed download is_Thread_Continuing stays True, so frm_Main_Shown times out
            ' without asking.
            Exit Sub

        End Try


        '' 最新バージョンの取得・比較
        StreamReader_Text = New IO.StreamReader(Downloaded_FileName_FullPath,
                                                System.Text.Encoding.Default)

        ' 最新（Server）
        Me.str_Server_Version = StreamReader_Text.ReadToEnd()
        StreamReader_Text.Close()
        IO.File.Delete(Downloaded_FileName_FullPath)


        ' Update の要否
        If New Version(Me.str_Server_Version.Trim()) > New Version(Me.str_PC_Version) Then

            Me.is_Exist_New_Version = True

        Else

            Me.is_Exist_New_Version = False

        End If


        ' flag
        Me.is_Thread_Continuing = False

    End Sub


    ''' <summary>
    ''' Works from any control because Load sets KeyPreview; Ctrl+Backspace opens the send-mail
    ''' dialog.
    ''' </summary>
    Private Sub frm_Main_KeyDown(sender As Object,
                                 e As KeyEventArgs) Handles Me.KeyDown


        ' Ctrl + Backspace
        If e.Control AndAlso e.KeyCode = Keys.Back Then

            ' メール送信

            frm_SendMail.ShowDialog()

        End If

    End Sub


    ''' <summary>
    ''' Highlights the hovered button in yellow; Common_MouseLeave restores its normal color.
    ''' </summary>
    Private Sub Common_MouseEnter(sender As Object,
                                  e As EventArgs) Handles btn_Open_File.MouseEnter,
                                                            btn_Paste.MouseEnter,
                                                            btn_Create_Chart.MouseEnter,
                                                            btn_Convert_XY.MouseEnter,
                                                            btn_Summary.MouseEnter,
                                                            chk_IsSecondKey.MouseEnter,
                                                            btn_Export_Excel.MouseEnter,
                                                            btn_DGV_Editor.MouseEnter,
                                                            btn_Show_ChartSettings.MouseEnter,
                                                            btn_Show_ChartData.MouseEnter,
                                                            btn_CopyChart.MouseEnter,
                                                            btn_SaveChart.MouseEnter,
                                                            btn_PrintChart.MouseEnter

        If sender Is btn_Open_File Then

            btn_Open_File.BackColor = Color.Yellow

        End If

        If sender Is btn_Paste Then

            btn_Paste.BackColor = Color.Yellow

        End If

        If sender Is btn_Create_Chart Then

            btn_Create_Chart.BackColor = Color.Yellow

        End If

        If sender Is btn_Convert_XY Then

            btn_Convert_XY.BackColor = Color.Yellow

        End If

        If sender Is btn_Summary Then

            btn_Summary.BackColor = Color.Yellow

        End If

        If sender Is chk_IsSecondKey Then

            chk_IsSecondKey.BackColor = Color.Yellow

        End If

        If sender Is btn_Export_Excel Then

            btn_Export_Excel.BackColor = Color.Yellow

        End If

        If sender Is btn_DGV_Editor Then

            btn_DGV_Editor.BackColor = Color.Yellow

        End If

        If sender Is btn_Show_ChartSettings Then

            btn_Show_ChartSettings.BackColor = Color.Yellow

        End If

        If sender Is btn_Show_ChartData Then

            btn_Show_ChartData.BackColor = Color.Yellow

        End If

        If sender Is btn_CopyChart Then

            btn_CopyChart.BackColor = Color.Yellow

        End If

        If sender Is btn_SaveChart Then

            btn_SaveChart.BackColor = Color.Yellow

        End If

        If sender Is btn_PrintChart Then

            btn_PrintChart.BackColor = Color.Yellow

        End If

    End Sub

    ''' <summary>
    ''' Restores each control's normal color: light goldenrod for open and paste, gainsboro for the
    ''' two show buttons, yellow-green for the rest. A designer color change must be repeated here.
    ''' </summary>
    Private Sub Common_MouseLeave(sender As Object,
                                  e As EventArgs) Handles btn_Open_File.MouseLeave,
                                                            btn_Paste.MouseLeave,
                                                            btn_Create_Chart.MouseLeave,
                                                            btn_Convert_XY.MouseLeave,
                                                            btn_Summary.MouseLeave,
                                                            chk_IsSecondKey.MouseLeave,
                                                            btn_Export_Excel.MouseLeave,
                                                            btn_DGV_Editor.MouseLeave,
                                                            btn_Show_ChartSettings.MouseLeave,
                                                            btn_Show_ChartData.MouseLeave,
                                                            btn_CopyChart.MouseLeave,
                                                            btn_SaveChart.MouseLeave,
                                                            btn_PrintChart.MouseLeave

        If sender Is btn_Open_File Then

            btn_Open_File.BackColor = Color.LightGoldenrodYellow

        End If

        If sender Is btn_Paste Then

            btn_Paste.BackColor = Color.LightGoldenrodYellow

        End If

        If sender Is btn_Create_Chart Then

            btn_Create_Chart.BackColor = Color.YellowGreen

        End If

        If sender Is btn_Convert_XY Then

            btn_Convert_XY.BackColor = Color.YellowGreen

        End If

        If sender Is btn_Summary Then

            btn_Summary.BackColor = Color.YellowGreen

        End If

        If sender Is chk_IsSecondKey Then

            chk_IsSecondKey.BackColor = Color.YellowGreen

        End If

        If sender Is btn_Export_Excel Then

            btn_Export_Excel.BackColor = Color.YellowGreen

        End If

        If sender Is btn_DGV_Editor Then

            btn_DGV_Editor.BackColor = Color.YellowGreen

        End If

        If sender Is btn_Show_ChartSettings Then

            btn_Show_ChartSettings.BackColor = Color.Gainsboro

        End If

        If sender Is btn_Show_ChartData Then

            btn_Show_ChartData.BackColor = Color.Gainsboro

        End If

        If sender Is btn_CopyChart Then

            btn_CopyChart.BackColor = Color.YellowGreen

        End If

        If sender Is btn_SaveChart Then

            btn_SaveChart.BackColor = Color.YellowGreen

        End If

        If sender Is btn_PrintChart Then

            btn_PrintChart.BackColor = Color.YellowGreen

        End If


    End Sub


    ''' <summary>
    ''' Zooms the web page belonging to the moved trackbar by calling ExecWB on its ActiveX browser
    ''' through reflection, with the trackbar value as input argument.
    ''' </summary>
    Private Sub Common_TrackBar_ValueChanged(sender As Object,
                                             e As EventArgs) Handles TrackBar_Manual.ValueChanged,
                                                                        TrackBar_Guide.ValueChanged,
                                                                        TrackBar_Purchase.ValueChanged

        ' Zoom 機能
        ' https://social.msdn.microsoft.com/Forums/windows/en-US/c128abbd-cb42-4b72-8b04-c439daee8968/zoom-for-webbrowser-winforms?forum=winforms

        Dim wb As Object = Nothing
        Dim val As Object = Nothing

        Try
        If sender Is TrackBar_Manual Then
            wb = Me.WebBrowser_Manual.ActiveXInstance
            val = TrackBar_Manual.Value
        End If

        If sender Is TrackBar_Guide Then
            wb = Me.WebBrowser_Guide.ActiveXInstance
            val = TrackBar_Guide.Value
        End If

        If sender Is TrackBar_Purchase Then
            wb = Me.WebBrowser_Purchase.ActiveXInstance
            val = TrackBar_Purchase.Value
        End If
        Catch ex As NotSupportedException   ' ブラウザーに ActiveX がない時はズームしない
        End Try


        ' When the ActiveX instance could not be obtained, wb is Nothing and TypeOf returns False,
        ' so no zoom is attempted.
        If TypeOf wb Is Object Then

            Dim ass As System.Reflection.Assembly = System.Reflection.Assembly.GetAssembly(GetType(Form))
            ' The interface is looked up by name as a non-public nested type of the Windows Forms
            ' assembly, so this line depends on that type name.
            Dim ocCommand As Type = ass.GetType("System.Windows.Forms.UnsafeNativeMethods+IWebBrowser2")
            Dim iArg As Object() = {63, 0, val, IntPtr.Zero}
            ocCommand.GetMethod("ExecWB").Invoke(wb, System.Reflection.BindingFlags.InvokeMethod, Nothing, iArg, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Same calculation as prc_Move_Pointer_dgv_Editor: the mouse goes to the centre of the grid
    ''' editor button.
    ''' </summary>
    Private Sub prc_Move_Mouse_on_btn_DGV_Editor()

        Dim p As Point

        p.X = btn_DGV_Editor.Width \ 2
        p.Y = btn_DGV_Editor.Height \ 2

        Cursor.Position = btn_DGV_Editor.PointToScreen(p)

    End Sub


    Private Sub dgv_Chart_MouseDown(sender As Object,
                                    e As MouseEventArgs) Handles dgv_Chart.MouseDown

        Try

        Catch ex As Exception

            cls_MsgBox.disp_Err_Msg(
                "列名に不正な文字が含まれています。" & vbCr &
                "その列をクリックすることはできません。" & vbCr & vbCr &
                "【System】" & ex.Message)

            cls_Main_Supplement.ExPlace = "［frm_Main］" &
                "dgv_Chart_MouseDown：「dgv_Chart」上でクリック"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.ExFileName = txt_InputFileName.Text
            cls_Main_Supplement.Ex_UserMsg =
                "［dgv_Chart_MouseDown］" & vbCr &
                "列をクリックすることができません。" & vbCr &
                "青葉ソフトにご連絡下さい。"
            cls_Main_Supplement.prc_Write_Exception()

        End Try

    End Sub


End Class
