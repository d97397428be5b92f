''' <summary>
''' Displays the main form's data table in a read-only grid window placed just to the right of the
''' main form. Load styles the grid and binds it to frm_Main.dTable only while the grid has no rows.
''' Shown then sizes the window from the grid's measured column widths and row heights. Closing sets
''' the main form's btn_Show_ChartData button back to enabled.
''' </summary>
Public Class frm_Chart_Data

    'フォーム　ロード
    Private Sub frm_Chart_Data_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'データグリッドビューの設定
        With dgv_Chart_Data

            .ReadOnly = True                                    '読み取り専用　[True:編集不可]
            .AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan   '行の背色　[明るいシアン]
            .ColumnHeadersDefaultCellStyle.Font = New Font("メイリオ", 8, FontStyle.Regular) 'ヘッダーフォント
            .ColumnHeadersHeight = 24                           'ヘッダー行の高さ
            .RowHeadersVisible = False
            .AllowUserToAddRows = False                         'ユーザーの行追加抑止
            .AllowUserToOrderColumns = True                     'ユーザの列順変更
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells 'データ幅に応じて列幅自動調整
            .DefaultCellStyle.Font = New Font("メイリオ", 8, FontStyle.Regular)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .EnableHeadersVisualStyles = False
            .ColumnHeadersDefaultCellStyle.BackColor = cls_DGV.DGV_Header_BackColor

        End With

        ' Binding happens only while the grid is empty, so a grid that already holds rows is not
        ' rebound; the first column is frozen so it stays visible when scrolling sideways.
        If dgv_Chart_Data.RowCount = 0 Then
            dgv_Chart_Data.DataSource = frm_Main.dTable
            dgv_Chart_Data.Columns(0).Frozen = True
        End If

        '選択範囲解除
        dgv_Chart_Data.ClearSelection()

        '出現位置
        Me.Location = New Point(frm_Main.Location.X + frm_Main.Size.Width, frm_Main.Location.Y)


        cls_DGV.prc_Set_dgv_Chart_Data_CellStyle()

        'ウィンドウ状態をNORMALに戻す
        Me.WindowState = FormWindowState.Normal

    End Sub

    '初回のフォーム表示時にサイズを設定
    Private Sub frm_Chart_Data_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' Column widths come from AllCells auto-sizing, so their sum follows the content:
        ' 80+120+100=300 is under 360 and becomes 322, 500 is capped at 360, and exactly 360 stays
        ' 360 without the margin.
        Dim dTable_Width As Integer = 0
        Dim Margin_Width As Integer = 22
        Dim dTable_Height As Integer = 0
        Dim Margin_Height As Integer = 100

        'データテーブルの幅を取得
        For col As Integer = 0 To dgv_Chart_Data.ColumnCount - 1
            dTable_Width += dgv_Chart_Data.Columns(col).Width
        Next

        'データテーブルの高さを取得
        For row As Integer = 0 To dgv_Chart_Data.RowCount - 1
            dTable_Height += dgv_Chart_Data.Rows(row).Height
        Next

        'Width  --------------
        If dTable_Width < 360 Then
            dTable_Width += Margin_Width      '値が360未満・・マージン分追加
        ElseIf dTable_Width > 360 Then
            dTable_Width = 360
        End If

        'Height --------------

        If dTable_Height < frm_Main.Height / 2 Then
            ' With the main form 800 tall the limit is 400: ten 22-pixel rows give 220 plus 100,
            ' so 320, while 600 is cut to 400.
            dTable_Height += Margin_Height
        ElseIf dTable_Height > frm_Main.Height / 2 Then
            dTable_Height = CInt(frm_Main.Height / 2)
        End If

        Me.Size = New Size(dTable_Width, dTable_Height)

    End Sub

    '終了時（閉じる　クリック時）
    Private Sub frm_Chart_Data_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        frm_Main.btn_Show_ChartData.Enabled = True
    End Sub
End Class
