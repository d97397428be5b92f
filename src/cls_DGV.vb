''' <summary>
''' Builds and maintains the chart grid frm_Main.dgv_Chart and its backing DataTable
''' frm_Main.dTable. It styles the grid, turns tab-separated clipboard text into the table, finds
''' the numeric range, adds thousands separators, colours negative cells, swaps rows and columns,
''' and writes the grid to a new Excel workbook. Pasting runs as a chain in prc_Paste_to_dTable. Its
''' private steps share RowCnt, ColCnt and aryRows and report failure through
''' frm_Main.is_Error_Exist, which the chain checks before moving on. Column 0 is treated as the
''' label column, so the numeric passes start at column 1. Most exception handlers log through
''' cls_Main_Supplement.prc_Write_Exception and set is_Error_Exist, and several also show
''' frm_SendMail once the shared cls_Chart.exceptionCnt, reset at method entry, reaches one.
''' </summary>
Public Class cls_DGV
    Inherits frm_Main

    '変数宣言
    Public minValue As Long
    ''' <summary>
    ''' minValue above and maxValue hold the range found by prc_Get_MinMaxValue; both are Long, so a
    ''' decimal cell is stored only after conversion to Long.
    ''' </summary>
    Public maxValue As Long
    ''' <summary>
    ''' Set by prc_Get_MinMaxValue once it meets any cell that parses as a number, integer or
    ''' decimal, and is not date or time text.
    ''' </summary>
    Public is_Parse_Long As Boolean
    ''' <summary>
    ''' Declared without a type, so it is an Object holding a Color; prc_Initialize_dgv_Chart uses
    ''' it as the column header background.
    ''' </summary>
    Public DGV_Header_BackColor = Color.Gainsboro

    '貼り付け関連
    Private workRow As DataRow
    ''' <summary>
    ''' Count of clipboard lines kept by prc_Paste_Create_aryRows, including the header line; the
    ''' table therefore has RowCnt - 1 data rows once the header row is removed.
    ''' </summary>
    Private RowCnt As Integer
    ''' <summary>
    ''' Number of tab-separated fields in the first clipboard line only; prc_Initialize_dTable
    ''' creates this many columns and prc_Add_dTable_Rows reads this many fields from every line.
    ''' </summary>
    Private ColCnt As Integer
    ''' <summary>
    ''' One clipboard line per element, without the line breaks; filled by prc_Paste_Create_aryRows
    ''' and split again by prc_Add_dTable_Rows.
    ''' </summary>
    Private aryRows() As String
    Private startPos As Integer
    Private endPos As Integer
    ''' <summary>
    ''' Scratch value used by prc_Set_ColumnName while it turns a header cell into a column name.
    ''' </summary>
    Private cellData As String


    '-----------------------------------------------------------------
    'データグリッドビューの初期化
    '-----------------------------------------------------------------
    Public Sub prc_Initialize_dgv_Chart()
        ' Sets the grid's fixed look: alternating row colour, no row headers, fixed header and row
        ' heights, no column reordering, and sizing to all cells. The existing columns are dropped
        ' only when the paste button was not clicked.
        Try
            '例外処理カウント
            cls_Chart.exceptionCnt = 0


            With frm_Main.dgv_Chart

                'セルの色
                .AlternatingRowsDefaultCellStyle.BackColor = Color.LightCyan

                '固定　行見出し
                .RowHeadersVisible = False

                'ヘッダー行と表の初期行の高さ
                .ColumnHeadersHeight = 30
                ' RowTemplate affects only rows created after this, so the grid should be set up
                ' before data is bound.
                .RowTemplate.Height = 28

                '列見出しのクリックで順番を入れ替わらなくする
                .AllowUserToOrderColumns = False

                'データテーブルのセルの幅を自動調節解除
                .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

                'ヘッダーで色指定する場合は false にする
                .EnableHeadersVisualStyles = False

                '----------------------------------------------------------
                'ヘッダー行の色
                '----------------------------------------------------------
                .ColumnHeadersDefaultCellStyle.BackColor = DGV_Header_BackColor

                'dgv_Chart にデータをコピーした状態で、貼り付けボタンをクリックすると、dgv_Chart がリセットされ、
                'text_Message.Text = "下にデータの区間を選択し、↓このボタンをクリック" に戻る
                If frm_Main.is_Paste_Button_Clicked = False Then
                    '前のデータを削除
                    For i As Integer = 0 To .Columns.Count - 1
                        ' The loop bound is evaluated once, so repeatedly removing index 0 empties
                        ' the whole column collection. For example, with 4 columns it removes
                        ' index 0 four times.
                        .Columns.RemoveAt(0)
                    Next i
                End If

            End With

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_DGV］prc_Initialize_dgv_Chart"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Initialize_dgv_Chart］" & vbCr & "表の初期化ができませんでした。" & vbCr & "北窓舎にご連絡ください。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
            '例外が発生した時の処理
            With cls_Chart
                '例外処理が発生した場合のカウント
                .exceptionCnt += 1
                ' exceptionCnt was reset at entry, so the mail dialog appears for the first
                ' failure counted since then and not for later ones that raise the shared count
                ' past one.
                If .exceptionCnt = 1 Then
                    frm_SendMail.ShowDialog()
                End If
            End With
        End Try
    End Sub

    '-----------------------------------------------------------------
    'テーブルの値の最小値と最大値の取得
    '-----------------------------------------------------------------
    Public Sub prc_Get_MinMaxValue()
        Try
            '例外処理カウント
            cls_Chart.exceptionCnt = 0

            ' Starts the minimum at a very large value and the maximum at Long.MinValue, so the
            ' first numeric cell replaces both.
            minValue = 4611686018427387904
            maxValue = Long.MinValue
            is_Parse_Long = False

            ' dgv_Chart を参照する場合は、列名と行名の指定に１足す →このサブは、テーブル(dTable)を参照するのではなく dgv_Chart を参照する
            Dim testLong As Long
            Dim testDouble As Double
            Dim sData As String

            ' When the summary view is on, grid row 0 is skipped and the scan starts at row 1.
            For y = If(frm_Main.is_Summary_On, 1, 0) To frm_Main.dgv_Chart.RowCount - 1
                ' Starts at column 1 because column 0 holds row labels, not data.
                For x = 1 To frm_Main.dgv_Chart.ColumnCount - 1
                    ' A DBNull or zero-length value becomes "", which then fails both parse tests
                    ' and is ignored.
                    If IsDBNull(frm_Main.dgv_Chart(x, y).Value) OrElse Len(frm_Main.dgv_Chart(x, y).Value) = 0 Then
                        sData = ""
                    Else
                        sData = frm_Main.dgv_Chart(x, y).Value
                    End If

                    '数値変換できて、時系列データではない場合のみ比較する
                    If (Long.TryParse(sData, testLong) OrElse Double.TryParse(sData, testDouble)) AndAlso
                    Not (sData.Contains(":") OrElse sData.Contains("/")) Then

                        ' Cells containing ":" or "/" are excluded even when they parse, so time
                        ' or date text never affects the range. For example, cells "3", "-2" and
                        ' "12:30" give min -2 and max 3.
                        is_Parse_Long = True
                        '最小値の取得
                        If minValue > CDbl(sData) Then
                            ' The string is converted to Long on assignment, while the comparison
                            ' above uses CDbl of the same text.
                            minValue = sData
                        End If
                        '最大値の取得
                        If maxValue < CDbl(sData) Then
                            maxValue = sData
                        End If

                    End If
                Next
            Next
            ' Cells that fail the numeric test are skipped; is_Parse_Long is set once any cell is numeric.
            If Not is_Parse_Long Then
                '初期化されたまま処理されないように minValue にセットする
                minValue = 1
                maxValue = 2
            End If

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_DGV］prc_Get_MinMaxValue"
            cls_Main_Supplement.ExMsg = ex.Message
            ' This handler logs cls_Excel.xlFileNameSelected as the file name, where the other
            ' handlers use the input file text box.
            cls_Main_Supplement.ExFileName = cls_Excel.xlFileNameSelected
            cls_Main_Supplement.Ex_UserMsg = "［prc_Get_MinMaxValue］" & vbCr & "最小・最大値の取得に失敗しました。" & vbCr & "北窓舎にご連絡ください。"
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
            '例外が発生した時の処理
            With cls_Chart
                '例外処理が発生した場合のカウント
                .exceptionCnt += 1
                If .exceptionCnt = 1 Then
                    frm_SendMail.ShowDialog()
                End If
            End With
        End Try
    End Sub

    ''' <summary>
    ''' Centres every header. The first column's cells align left as labels and all other columns
    ''' align right as numbers.
    ''' </summary>
    Public Sub prc_Styling_dgv_Chart()
        With frm_Main
            For cnt As Integer = 0 To .dgv_Chart.ColumnCount - 1
                .dgv_Chart.Columns(cnt).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                If cnt = 0 Then
                    .dgv_Chart.Columns(cnt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Else
                    .dgv_Chart.Columns(cnt).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
            .dgv_Chart.AutoResizeColumns() ' Mono sizes a new table's columns by their headers only
        End With
    End Sub


    '-----------------------------------------------------------------
    'テーブルのデータに、3桁区切を設定する
    '-----------------------------------------------------------------
    Public Sub prc_ThousandSeparetor_dgv_Chart()
        ' Rewrites each non-empty data cell from column 1 onward as formatted text with thousands
        ' separators. Whole numbers use "#,##0". Decimals keep as many decimal places as their own
        ' text shows. Cells that parse as neither are left as they are. After this runs the grid
        ' holds strings with commas, so later passes see the formatted text.
        Dim rowNo As Integer
        Dim colNo As Integer
        Dim workData As String
        Dim longData As Long
        Dim doubleData As Double

        Dim currentProcDate As DateTime = DateTime.Now

        Dim outputStr As String         'Doubleを文字列に変換
        Dim seisukabuCnt As Integer
        Dim shousuuten As Integer
        Dim shousuutenStr As String

        Try

            '例外処理カウント
            cls_Chart.exceptionCnt = 0

            ' Every row is visited from 0, unlike prc_Get_MinMaxValue, which skips row 0 when the
            ' summary is on.
            For rowNo = 0 To frm_Main.dgv_Chart.RowCount - 1
                For colNo = 1 To frm_Main.dgv_Chart.ColumnCount - 1
                    If Not IsDBNull(frm_Main.dgv_Chart.Item(colNo, rowNo).Value) AndAlso Len(frm_Main.dgv_Chart.Item(colNo, rowNo).Value) > 0 Then
                        workData = frm_Main.dgv_Chart.Item(colNo, rowNo).Value.ToString
                        ' Long is tried first, so integer text never takes the decimal path below.
                        If Long.TryParse(workData, longData) Then
                            ' Example: 1234567 becomes "1,234,567", and a zero stays "0".
                            frm_Main.dgv_Chart.Item(colNo, rowNo).Value = Format(CLng(workData), "#,##0")
                        ElseIf Double.TryParse(workData, doubleData) Then
                            ' Parses the cell and turns the Double back into text, so the decimal
                            ' places counted below come from that text. For example, "1234.50"
                            ' becomes "1234.5".
                            outputStr = Double.Parse(frm_Main.dgv_Chart.Item(colNo, rowNo).Value)   'Doubleを文字列に変換

                            seisukabuCnt = outputStr.Length
                            shousuuten = outputStr.IndexOf(".")
                            If shousuuten < 0 Then shousuuten = seisukabuCnt - 1   ' "1,234" は小数点なし
                            shousuutenStr = ""
                            ' Adds one "0" per character after the decimal point. For "1234.5",
                            ' length 6 minus point index 4 minus 1 gives 1 zero.
                            For cnt = 1 To (seisukabuCnt - shousuuten - 1)
                                shousuutenStr &= "0"
                            Next
                            ' For "1234.5" the pattern is "#,###.0", giving "1,234.5"; a value
                            ' with no point in its text gets a pattern with nothing after the
                            ' point.
                            frm_Main.dgv_Chart.Item(colNo, rowNo).Value = Format(CDbl(workData), "#,###." & shousuutenStr)
                        End If
                    End If
                Next
            Next

        Catch ex As Exception
            ' The row and column reached when the failure happened are recorded in the place text,
            ' so the log points to the failing cell.
            cls_Main_Supplement.ExPlace = "［cls_DGV］prc_ThousandSeparetor_dgv_Chart：行=" & rowNo.ToString & ", 列=" & colNo.ToString
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_ThousandSeparetor_dgv_Chart］" & vbCr & "３桁区切りにすることができませんでした。" & vbCr & "北窓舎にご連絡下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
            '例外が発生した時の処理
            With cls_Chart
                '例外処理が発生した場合のカウント
                .exceptionCnt += 1
                If .exceptionCnt = 1 Then
                    frm_SendMail.ShowDialog()
                End If
            End With
        End Try
    End Sub


    '-----------------------------------------------------------------
    'マイナスの数値を赤字にする
    '-----------------------------------------------------------------
    Public Sub prc_Set_dgv_Chart_CellStyle()
        Try
            '例外処理カウント
            cls_Chart.exceptionCnt = 0

            Dim testLong As Long
            Dim testDouble As Double
            Dim sData As String

            ' Colours every numeric data cell from column 1 onward, red when its value is below
            ' zero and black otherwise, and leaves non-numeric and empty cells unchanged.
            For y = 0 To frm_Main.dgv_Chart.RowCount - 1
                For x = 1 To frm_Main.dgv_Chart.ColumnCount - 1

                    If IsDBNull(frm_Main.dgv_Chart(x, y).Value) Then
                        sData = ""
                    Else
                        sData = frm_Main.dgv_Chart(x, y).Value
                    End If

                    ' The cell must be non-null, non-empty, and parse as Long or Double before it
                    ' is compared with zero.
                    If Not IsDBNull(frm_Main.dgv_Chart(x, y).Value) AndAlso Len(frm_Main.dgv_Chart(x, y).Value) > 0 AndAlso
                       (Long.TryParse(sData, testLong) OrElse Double.TryParse(sData, testDouble)) Then
                        ' This compares the cell's Value, not the parsed number, so the comparison
                        ' is late-bound against 0.
                        If frm_Main.dgv_Chart(x, y).Value < 0 Then
                            frm_Main.dgv_Chart(x, y).Style.ForeColor = Color.Red
                        Else
                            frm_Main.dgv_Chart(x, y).Style.ForeColor = Color.Black
                        End If
                    End If
                Next
            Next

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_DGV］prc_Set_dgv_Chart_CellStyle"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Set_dgv_Chart_CellStyle］" & vbCr & "マイナスデータを赤字にすることができませんでした。" & vbCr & "北窓舎にご連絡下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
            '例外が発生した時の処理
            With cls_Chart
                '例外処理が発生した場合のカウント
                .exceptionCnt += 1
                If .exceptionCnt = 1 Then
                    frm_SendMail.ShowDialog()
                End If
            End With
        End Try
    End Sub


    '-----------------------------------------------------------------
    'マイナスの数値を赤字にする - Data タブ
    '-----------------------------------------------------------------
    Public Sub prc_Set_dgv_Chart_Data_CellStyle()
        Try
            '例外処理カウント
            cls_Chart.exceptionCnt = 0

            Dim testLong As Long
            Dim testDouble As Double
            Dim sData As String

            ' The same colouring rule as prc_Set_dgv_Chart_CellStyle, applied to
            ' frm_Chart_Data.dgv_Chart_Data instead of the main grid.
            For y = 0 To frm_Chart_Data.dgv_Chart_Data.RowCount - 1
                For x = 1 To frm_Chart_Data.dgv_Chart_Data.ColumnCount - 1

                    If IsDBNull(frm_Chart_Data.dgv_Chart_Data(x, y).Value) Then
                        sData = ""
                    Else
                        sData = frm_Chart_Data.dgv_Chart_Data(x, y).Value
                    End If

                    If Not IsDBNull(frm_Chart_Data.dgv_Chart_Data(x, y).Value) AndAlso Len(frm_Chart_Data.dgv_Chart_Data(x, y).Value) > 0 AndAlso
                       (Long.TryParse(sData, testLong) OrElse Double.TryParse(sData, testDouble)) Then
                        If frm_Chart_Data.dgv_Chart_Data(x, y).Value < 0 Then
                            frm_Chart_Data.dgv_Chart_Data(x, y).Style.ForeColor = Color.Red
                        Else
                            frm_Chart_Data.dgv_Chart_Data(x, y).Style.ForeColor = Color.Black
                        End If
                    End If
                Next
            Next

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_DGV］prc_Set_dgv_Chart_Data_Style"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Set_dgv_Chart_Data_CellStyle］" & vbCr & "マイナスデータを赤字にすることができませんでした。" & vbCr & "北窓舎にご連絡下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
            '例外が発生した時の処理
            With cls_Chart
                '例外処理が発生した場合のカウント
                .exceptionCnt += 1
                If .exceptionCnt = 1 Then
                    frm_SendMail.ShowDialog()
                End If
            End With
        End Try
    End Sub

    '-----------------------------------------------------------------
    'クリップボードのデータをテーブルに貼り付け
    '-----------------------------------------------------------------
    Public Sub prc_Paste_to_dTable()
        ' Runs the paste steps in order: split the clipboard, check for rows and columns, rebuild
        ' the table, add the rows, check the header line, then name the columns. is_Error_Exist is
        ' only ever set here, never cleared, so it must be False on entry or the chain stops after
        ' the first step.
        Try
            prc_Paste_Create_aryRows()
            ' Each step reports failure only through is_Error_Exist, so this check after each step
            ' stops the chain from building on a failed step.
            If frm_Main.is_Error_Exist Then Exit Sub

            prc_Check_Blank_RowColumn()
            If frm_Main.is_Error_Exist Then Exit Sub

            ' There is no check after this step; a failure here leaves is_Error_Exist set and is
            ' caught by the check after prc_Add_dTable_Rows.
            prc_Initialize_dTable()

            prc_Add_dTable_Rows()
            If frm_Main.is_Error_Exist Then Exit Sub
            prc_Check_1st_Line()
            If frm_Main.is_Error_Exist Then Exit Sub

            prc_Set_ColumnName()
            If frm_Main.is_Error_Exist Then Exit Sub
            ' Row 0 holds the header line, whose values prc_Set_ColumnName has just turned into
            ' column names, so it is removed from the data.
            frm_Main.dTable.Rows.RemoveAt(0)

            '貼り付け処理が完了したら、クリップボードをクリアする。クリップボードをクリアしないと、先に「貼り付け」ボタンをクリックした後Excelから新しいデータをコピーしても、クリップボードの内容が残ってしまう
            My.Computer.Clipboard.Clear()

            ' The paste button is enabled again only when the whole chain finishes; an early exit
            ' leaves it as it was.
            frm_Main.btn_Paste.Enabled = True

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_DGV］prc_Paste_to_dTable"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Paste_to_dTable］" & vbCr & "貼り付け処理ができませんでした。" & vbCr & "北窓舎にご連絡ください。"
            ' Unlike most handlers, this one shows the user message box straight away and does not
            ' open the mail dialog.
            MessageBox.Show(cls_Main_Supplement.Ex_UserMsg)
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            frm_SendMail.is_Environment_Exit = False
            cls_Main_Supplement.prc_Write_Exception()
            frm_Main.is_Error_Exist = True
        End Try
    End Sub

    'クリップボードのデータを配列に格納する
    Private Sub prc_Paste_Create_aryRows()
        ' Splits the clipboard's Unicode text on CRLF into aryRows and counts the fields of the
        ' first line with tabs. RowCnt is set to 0 when the text has no CRLF at all, and
        ' prc_Check_Blank_RowColumn reports that case.
        Try
            '配列 aryRows() の初期化
            ReDim aryRows(0)

            '「クリップボード」にあるテキスト情報を取得
            Dim oData As IDataObject = Clipboard.GetDataObject
            Dim sData As String = oData.GetData(DataFormats.UnicodeText)

            '選択されたデータを、行ごとに配列に入れるときに使う
            '改行コードで分割。配列に改行コードで区切ったデータが格納される
            Dim vArray() As String = Split(sData, vbCrLf)

            '配列の要素数が、選択したデータの行数と一致する。
            RowCnt = vArray.Length - 1
            If RowCnt = 0 Then Exit Sub         ' 改行が無ければ行が無い。prc_Check_Blank_RowColumn が知らせる
            ' Drops the last split piece, the text after the final CRLF. For example, "a<TAB>b
            ' CRLF 1<TAB>2 CRLF" splits into 3 pieces, giving RowCnt 2 and ColCnt 2.
            ReDim aryRows(RowCnt - 1)

            '範囲を選択し配列を作成する
            For row As Integer = 0 To RowCnt - 1
                aryRows(row) = vArray(row)
            Next

            'データ列の数
            Dim aryColumns() As String = Split(aryRows(0), vbTab)
            ' Only the first line is counted, so lines with fewer fields fail later when
            ' prc_Add_dTable_Rows indexes them.
            ColCnt = aryColumns.Length

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_DGV］prc_Paste_Create_aryRows"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_DGV］" & vbCr & "クリップボードの内容を配列に格納できませんでした。" & vbCr & "北窓舎にご連絡ください。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
        End Try
    End Sub

    '-----------------------------------------------------------------
    'クリップボードに行・列が存在するか確認する
    '-----------------------------------------------------------------
    '-----------------------------------------------------------------
    ' 行・列のセルのブランクチェック
    '-----------------------------------------------------------------
    Private Sub prc_Check_Blank_RowColumn()
        ' RowCnt is 0 when the clipboard text had no line break. The message then depends on
        ' whether the paste button started the load.
        If RowCnt = 0 OrElse ColCnt = 0 Then
            frm_Main.is_Error_Exist = True
            ' After a paste-button load, the user is told nothing usable was copied and the
            ' message label and file box return to their prompts. Otherwise the message says the
            ' source file has blank rows or columns.
            If frm_Main.is_Paste_Button_Clicked Then
                '配列にデータが入らない場合とセルがすべてブランクの場合は「データがコピーされていません」
                cls_MsgBox.disp_Err_Msg("データがコピーされていないか、チャートにできるデータではありません。" & vbCr & vbCr &
                            "あらかじめ Excel でチャートデータの範囲を選択し、コピーしてください。 ")
                frm_Main.lbl_Message.ForeColor = Color.Blue
                frm_Main.lbl_Message.Text = "［ファイル］または［貼り付け］でデータ読み込み"
                frm_Main.txt_InputFileName.Text = "Excel でコピーした内容を［貼り付け］できます"
            Else
                cls_MsgBox.disp_Err_Msg("列全体がブランクの列、または行全体がブランクの行があります。" & vbCr & vbCr &
                            "元のファイルを修正する必要があります。 ")
            End If
            Exit Sub
        End If
    End Sub


    '-----------------------------------------------------------------
    'テーブルの初期化
    '-----------------------------------------------------------------
    Private Sub prc_Initialize_dTable()
        ' Unbinds the grid, then empties dTable of rows and columns and gives it ColCnt string
        ' columns with placeholder names from cls_Functions.fnc_ColumnNameR, counting from 1.
        ' prc_Set_ColumnName later replaces these names with the header line.
        Try
            Dim cnt1 As Integer
            frm_Main.dgv_Chart.DataSource = Nothing ' Mono's grid, left bound, keeps and paints the columns of the table's old schema

            '前のデータを削除
            If frm_Main.dTable.Rows.Count > 0 Then
                ' The bound is fixed at the starting count, so repeatedly removing index 0 deletes
                ' every row; the column loop below works the same way.
                For cnt1 = 0 To frm_Main.dTable.Rows.Count - 1
                    frm_Main.dTable.Rows.RemoveAt(0)
                Next cnt1
            End If

            For cnt1 = 0 To frm_Main.dTable.Columns.Count - 1
                frm_Main.dTable.Columns.RemoveAt(0)
            Next cnt1

            '列の追加　列名は数値にする
            For cnt1 = 0 To ColCnt - 1
                ' Every column is typed String, so numbers stay text until the formatting and
                ' range passes parse them.
                frm_Main.dTable.Columns.Add(cls_Functions.fnc_ColumnNameR(cnt1 + 1), System.Type.GetType("System.String"))
            Next cnt1

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_DGV］prc_Initialize_dTable"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Initialize_dTable］" & vbCr & "テーブルの初期化ができませんでした。" & vbCr & "北窓舎にご連絡ください。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            frm_SendMail.is_Environment_Exit = False
            cls_Main_Supplement.prc_Write_Exception()
            frm_Main.is_Error_Exist = True
        End Try
    End Sub

    '-----------------------------------------------------------------
    'テーブルに行を追加
    '-----------------------------------------------------------------
    Private Sub prc_Add_dTable_Rows()
        Try
            '例外処理カウント
            cls_Chart.exceptionCnt = 0

            '行の追加
            For cnt As Integer = 0 To RowCnt - 1
                ' Each clipboard line becomes one table row, including the header line, which
                ' stays as row 0 until prc_Paste_to_dTable removes it.
                Dim aryColumns() As String = Split(aryRows(cnt), vbTab)
                workRow = frm_Main.dTable.NewRow()
                For cntCol = 0 To ColCnt - 1
                    ' Reads fields 0 to ColCnt - 1; extra fields on a line beyond ColCnt are
                    ' ignored.
                    workRow.Item(cntCol) = aryColumns(cntCol)
                Next
                frm_Main.dTable.Rows.Add(workRow)
            Next

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_DGV］prc_Add_dTable_Rows"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Add_dTable_Rows］" & vbCr & "クリップボードの行をテーブルに追加できませんでした。" & vbCr & "北窓舎にご連絡ください。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
            '例外が発生した時の処理
            With cls_Chart
                '例外処理が発生した場合のカウント
                .exceptionCnt += 1
                If .exceptionCnt = 1 Then
                    frm_SendMail.ShowDialog()
                End If
            End With
        End Try
    End Sub

    ''' <summary>
    ''' Fills blank first-column cells with their row index and rejects a header line, row 0, that
    ''' repeats a value across columns. A duplicate shows a message, sets is_Error_Exist and returns
    ''' before prc_Set_ColumnName would try to give two columns the same name.
    ''' </summary>
    Private Sub prc_Check_1st_Line()
        Dim idx1 As Integer
        Dim idx2 As Integer
        Try
            '１行目（０行目）の取得
            For idx1 = 0 To frm_Main.dTable.Columns.Count - 2
                '1列目（０列目）が空白なら行数をセットする
                If idx1 < frm_Main.dTable.Rows.Count AndAlso (IsDBNull(frm_Main.dTable.Rows(idx1).Item(0)) OrElse frm_Main.dTable.Rows(idx1).Item(0) = "") Then
                    ' A blank first-column cell is filled with its row index, for rows 0 to
                    ' Columns.Count - 2 that exist. Row 0's blank therefore becomes 0 before the
                    ' header comparison.
                    frm_Main.dTable.Rows(idx1).Item(0) = idx1
                End If
                ' Compares header cell idx1 with every later header cell. For example, a header
                ' "Name, A, A" fails at idx1 = 1, idx2 = 2; with one column the outer loop runs
                ' zero times.
                For idx2 = idx1 + 1 To frm_Main.dTable.Columns.Count - 1
                    If frm_Main.dTable.Rows(0).Item(idx1) = frm_Main.dTable.Rows(0).Item(idx2) Then
                        MessageBox.Show("１行目の列に重複するデータがあります。" & vbCr &
                                        "１行目は系列名になるので、重複する値はエラーとなります。" & vbCr &
                                        "データを見直してください。", "CanChart")
                        frm_Main.is_Error_Exist = True
                        Exit Sub
                    End If
                Next
            Next
        Catch ex As Exception
            ' This catch shows the message directly, and sets is_Error_Exist as the other steps do.
            MessageBox.Show("［cls_DGV］prc_Check_1st_Line：" & vbCr & ex.Message & vbCr & "idx1=" & idx1.ToString & ",  idx2=" & idx2.ToString)
            frm_Main.is_Error_Exist = True
        End Try
    End Sub


    '-----------------------------------------------------------------
    'テーブルに列名をセットする
    '-----------------------------------------------------------------
    Public Sub prc_Set_ColumnName()
        ' Turns each row-0 cell into the column name and records it in frm_Main.aryColName. It
        ' then binds the grid to dTable, so the grid shows the final names.
        Try
            ' aryColName is resized to the table's column count, which prc_Initialize_dTable set
            ' to ColCnt, so the loop below fills every slot.
            ReDim frm_Main.aryColName(frm_Main.dTable.Columns.Count - 1)

            '１行目に列名を入れる
            For cnt = 0 To ColCnt - 1
                ' A blank header cell keeps the placeholder name that prc_Initialize_dTable gave
                ' that same column.
                If IsDBNull(frm_Main.dTable.Rows(0).Item(cnt)) OrElse Len(frm_Main.dTable.Rows(0).Item(cnt)) = 0 Then
                    frm_Main.dTable.Columns(cnt).ColumnName = cls_Functions.fnc_ColumnNameR(cnt + 1)
                    frm_Main.aryColName(cnt) = cls_Functions.fnc_ColumnNameR(cnt + 1)
                Else
                    cellData = frm_Main.dTable.Rows(0).Item(cnt)
                    ' Line breaks inside a header cell are removed so the column name stays on one
                    ' line.
                    cellData = Replace(cellData, vbCr, "")
                    cellData = Replace(cellData, vbLf, "")

                    '列名が数値の場合、列名の先頭に # を入れる
                    Dim testLong As Long
                    Dim testDouble As Double
                    ' A numeric header gets a leading "#", so "10" becomes the column name "#10"
                    ' rather than a bare number.
                    If Long.TryParse(cellData, testLong) OrElse Double.TryParse(cellData, testDouble) Then
                        cellData = "#" & cellData
                    End If

                    ' A DataTable raises an exception when a column is renamed to a name another
                    ' column already has; that lands in the handler below and sets is_Error_Exist.
                    frm_Main.dTable.Columns(cnt).ColumnName = cellData
                    frm_Main.aryColName(cnt) = cellData
                End If
            Next


            '表の生成 - 貼り付けブロックからのみ起動される
            frm_Main.dgv_Chart.DataSource = frm_Main.dTable
            frm_Main.dgv_Chart.AutoResizeColumns() ' and does not size new columns by AutoSizeColumnsMode

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_DGV］prc_Set_ColumnName"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Set_ColumnName］" & vbCr & "テーブルの後処理ができませんでした。" & vbCr & "北窓舎にご連絡ください。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
        End Try
    End Sub


    '-----------------------------------------------------------------
    'データの列数が３つを超える場合（すなわち、系列数が２を超える）、データを集計できない。
    '-----------------------------------------------------------------
    Public Sub prc_Check_Column_Count()
        ' Enables or disables the summary button and the second-key checkbox from
        ' cls_Excel.xlColumnsCnt. More than 3 columns, or fewer than 2, disables both. Exactly 3
        ' enables and checks the second key. Exactly 2 allows the summary only.
        With cls_Excel
            Select Case .xlColumnsCnt
                Case Is > 3
                    'データの列数が３つを超える（系列が２を超える）場合は、択一的データではないから、集計しグラフにするのは難しい。
                    '       既にそのようなデータはグラフにできているはず。
                    'データの列数が３つを超える場合は、「統計処理」「セカンドキーを使用」に対応していない。
                    frm_Main.btn_Summary.Enabled = False
                    frm_Main.chk_IsSecondKey.Enabled = False
                    frm_Main.chk_IsSecondKey.Checked = False

                Case 3
                    'データの列数が3の場合は、第３列が統計処理されていないデータであることを前提とする。（傾向を表すために統計処理を行ったデータは描画しない）
                    'データの列数が3の場合は、「統計処理」、「セカンドキーを使用」が可能
                    frm_Main.btn_Summary.Enabled = True
                    frm_Main.chk_IsSecondKey.Enabled = True
                    frm_Main.chk_IsSecondKey.Checked = True
                    ' Only the 3- and 2-column cases show an information message, suggesting the
                    ' user edit the data in the DGV editor first.
                    cls_MsgBox.disp_Info_Msg("データを集計する必要はありませんか？" & vbCr & vbCr & "［DGV エディター］でデータを編集できます。")

                Case 2
                    '列数が２の場合は「セカンドキー」は存在し得ない
                    'データの列数が2の場合は、列名で集計をする。　統計処理はして良い（グラフにして良い）。
                    frm_Main.btn_Summary.Enabled = True
                    frm_Main.chk_IsSecondKey.Enabled = False
                    frm_Main.chk_IsSecondKey.Checked = False
                    cls_MsgBox.disp_Info_Msg("列名は正しいですか？" & vbCr & vbCr & "あるいは、データを集計する必要はありませんか？" & vbCr & vbCr & "［DGV エディター］でデータを編集できます。")

                Case Else
                    '「-KJ」がらみ 行集計カウントをすると、-KJ 行で列が１になる。
                    frm_Main.btn_Summary.Enabled = False
                    frm_Main.chk_IsSecondKey.Enabled = False
                    frm_Main.chk_IsSecondKey.Checked = False
            End Select
        End With
    End Sub

    '-----------------------------------------------------------------
    '列名の重複の有無
    '-----------------------------------------------------------------
    Public Sub prc_Check_Duplicate_aryColName()
        ' Compares every pair of entries in aryColName and renames the later one of each matching
        ' pair. Each match shows an error and sets is_Error_Exist; only the array changes, not the
        ' table's columns.
        Try
            For cnt1 As Integer = 0 To frm_Main.aryColName.Count - 2
                For cnt2 As Integer = cnt1 + 1 To frm_Main.aryColName.Count - 1
                    If frm_Main.aryColName(cnt1) = frm_Main.aryColName(cnt2) Then
                        ' For example, names "A", "B", "A" turn the third into "A_重複_0", where 0
                        ' is the index of the first match.
                        frm_Main.aryColName(cnt2) = frm_Main.aryColName(cnt1) & "_重複_" & cnt1.ToString
                        cls_MsgBox.disp_Err_Msg("重複する列名があります。" & vbCr & "１行目の列をチェックして下さい。")
                        frm_Main.is_Error_Exist = True
                    End If
                Next
            Next
        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_DGV］prc_Check_Duplicate_aryColName"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_DGV_Duplicate_aryColName］" & vbCr & "列名配列の重複チェックでエラーが発生しました。" & vbCr & "北窓舎にご連絡ください。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
        End Try
    End Sub

    '----------------------------------------------------------------
    ' 貼り付け後のテーブルを可視
    '----------------------------------------------------------------
    Private Sub prc_Paste_Debug()
        ' Writes the grid, the column names, the table and the data tab's grid to the debug
        ' output. Rows run to RowCnt - 2 because the table holds RowCnt - 1 rows once the header
        ' row is gone.
        For row As Integer = 0 To RowCnt - 2
            For col As Integer = 0 To ColCnt - 1
                Debug.WriteLine("dgv_Chart" & " 行=" & row.ToString & "、列=" & col.ToString & "、データ=" & frm_Main.dgv_Chart(col, row).Value)
            Next
        Next

        For idx2 = 0 To ColCnt - 1
            Debug.WriteLine("dTable" & " 列名=" & frm_Main.dTable.Columns(idx2).ColumnName)
        Next

        For row As Integer = 0 To RowCnt - 2
            For col As Integer = 0 To ColCnt - 1
                Debug.WriteLine("dTable" & " 行=" & row.ToString & "、列=" & col.ToString & "、データ=" & frm_Main.dTable.Rows(row).Item(col))
            Next
        Next
        For row As Integer = 0 To RowCnt - 2
            For col As Integer = 0 To ColCnt - 1
                Debug.WriteLine("dgv_Chart_Data" & " 行=" & row.ToString & "、列=" & col.ToString & "、データ=" & frm_Chart_Data.dgv_Chart_Data.Item(col, row).Value)
            Next
        Next
    End Sub

    '-----------------------------------------------------------------
    'データが行列入れ替え対象のデータかチェック
    '-----------------------------------------------------------------
    Public Sub prc_Check_Before_Convert_XY()
        ' Enables the row/column swap only when no two rows share a first-column value, because
        ' prc_Convert_XY turns those values into column names.
        Try
            '例外処理カウント
            cls_Chart.exceptionCnt = 0

            '1行目（0行目）の取得
            Dim idxRows As Integer = frm_Main.dTable.Rows.Count
            ' Sized to the row count; with no rows, VB makes this an empty array and neither loop
            ' runs.
            Dim strArray(idxRows - 1) As String

            For idx As Integer = 0 To idxRows - 1
                If IsDBNull(frm_Main.dTable.Rows(idx).Item(0)) Then
                    strArray(idx) = ""
                Else
                    strArray(idx) = frm_Main.dTable.Rows(idx).Item(0)
                End If
            Next

            '配列を並べ替える
            Array.Sort(strArray)

            '比較する
            '全行に対して行われる
            For idx As Integer = 0 To idxRows - 2
                ' Sorting puts equal values side by side, so one pass over neighbours finds any
                ' duplicate. For example, "x", "y", "x" sorts to "x", "x", "y" and disables the
                ' button. With one row or none, the button keeps its previous state.
                If strArray(idx) = strArray(idx + 1) Then
                    frm_Main.btn_Convert_XY.Enabled = False
                    Exit Sub
                Else
                    ' The button is set on each pass, and the first duplicate found exits with it
                    ' disabled.
                    frm_Main.btn_Convert_XY.Enabled = True
                End If
            Next

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_DGV］prc_Check_Before_Convert_XY"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Check_Before_Convert_XY］" & vbCr & "行列入れ替えの判定ができませんでした。" & vbCr & "北窓舎にご連絡下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
            '例外が発生した時の処理
            With cls_Chart
                '例外処理が発生した場合のカウント
                .exceptionCnt += 1
                If .exceptionCnt = 1 Then
                    frm_SendMail.ShowDialog()
                End If
            End With
        End Try
    End Sub

    '-----------------------------------------------------------------
    'テーブルの行と列を入れ替える
    '-----------------------------------------------------------------
    Public Sub prc_Convert_XY()
        ' Swaps rows and columns of dTable through frm_Main.workTable, rebinds the grid, and then
        ' rebuilds aryColName, the series combo box and the grid styling from the result.
        Try
            '例外処理カウント
            cls_Chart.exceptionCnt = 0

            '初期セット用
            Dim colCnt As Integer
            Dim rowCnt As Integer
            frm_Main.lbl_Message.Text = "行列を入れ替え中です・・・"
            frm_Main.Refresh()

            '集計したテーブルの入れ替え
            frm_Main.workTable = New DataTable

            For i As Integer = 0 To frm_Main.workTable.Columns.Count - 1
                frm_Main.workTable.Columns.RemoveAt(0)
            Next i

            ' The first new column, named "A1", holds the old column names, one per new row.
            frm_Main.colName = "A1"
            frm_Main.workTable.Columns.Add(frm_Main.colName, Type.GetType("System.String"))

            '１行目（０行目）には、集計（行集計以外）したテーブルの１列目（０列目）のデータが入っている。
            '列のセット
            For idx As Integer = 0 To frm_Main.dTable.Rows.Count - 1
                ' A null first-column cell gets the name "A" plus the row index; otherwise the
                ' cell text becomes the column name, which is why prc_Check_Before_Convert_XY
                ' checks for duplicates.
                If IsDBNull(frm_Main.dTable.Rows(idx).Item(0)) Then
                    frm_Main.colName = "A" & idx.ToString
                Else
                    frm_Main.colName = frm_Main.dTable.Rows(idx).Item(0)
                End If
                frm_Main.workTable.Columns.Add(frm_Main.colName, Type.GetType("System.String"))
            Next idx

            '行のセット
            For colCnt = 0 To frm_Main.dTable.Columns.Count - 1
                ' One new row per old column.
                frm_Main.workTable.Rows.Add()
            Next
            For colCnt = 0 To frm_Main.dTable.Columns.Count - 1
                frm_Main.workTable.Rows(colCnt).Item(0) = frm_Main.dTable.Columns(colCnt).ColumnName
            Next

            For rowCnt = 0 To frm_Main.dTable.Rows.Count - 1
                For colCnt = 0 To frm_Main.dTable.Columns.Count - 1
                    ' Old cell (row r, column c) goes to new row c, column r + 1. For example,
                    ' columns Label, S1, S2 with rows Jan 1 2 and Feb 3 4 give new columns A1,
                    ' Jan, Feb and rows Label Jan Feb, S1 1 3, S2 2 4.
                    frm_Main.workTable.Rows(colCnt).Item(rowCnt + 1) = frm_Main.dTable.Rows(rowCnt).Item(colCnt)
                Next
            Next
            ' dTable is replaced by a copy, so later edits to workTable do not reach the bound
            ' table.
            frm_Main.dTable = frm_Main.workTable.Copy()

            '行の入れ替えをするので、最初にデータグリッドビューの行を削除する
            For rows = 0 To frm_Main.dgv_Chart.RowCount - 1
                ' The bound is read once, so removing index 0 each time clears every existing grid
                ' row before the new binding.
                frm_Main.dgv_Chart.Rows.RemoveAt(0)
            Next

            ' The grid is bound first and row 0, which repeats the new column names such as Label
            ' Jan Feb, is removed afterwards.
            frm_Main.dgv_Chart.DataSource = frm_Main.dTable
            '最後に項目行（１行目）を削除
            frm_Main.dTable.Rows.RemoveAt(0) ' from the bound table: Mono's grid drops its own last row instead

            '列名用の配列を初期化
            ReDim frm_Main.aryColName(frm_Main.dTable.Columns.Count - 1)
            ' aryColName is rebuilt from the swapped table, so its first entry is "A1".
            For cnt = 0 To frm_Main.dTable.Columns.Count - 1
                frm_Main.aryColName(cnt) = frm_Main.dTable.Columns(cnt).ColumnName
            Next

            'コンボボックスのアイテムをクリア
            For cnt = 0 To frm_Chart_Settings.cmb_SeriesName.Items.Count - 1
                ' Removing index 0 as many times as there were items empties the series list
                ' before refilling it.
                frm_Chart_Settings.cmb_SeriesName.Items.RemoveAt(0)
            Next

            '系列をコンボボックスへセット
            For idx As Integer = 0 To frm_Main.dTable.Rows.Count - 1
                ' Each remaining row's first cell, an old column name such as S1 or S2, becomes a
                ' series choice.
                frm_Chart_Settings.cmb_SeriesName.Items.Add(frm_Main.dTable.Rows(idx).Item(0))
            Next

            '表のスタイル指定　関数化
            prc_Styling_dgv_Chart()

            '処理終了表示
            frm_Main.lbl_Message.Text = "入れ替えが完了しました。"

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_DGV］prc_Convert_XY"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Convert_XY］" & vbCr & "行列入れ替えができませんでした。" & vbCr & "北窓舎にご連絡下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
            '例外が発生した時の処理
            With cls_Chart
                '例外処理が発生した場合のカウント
                .exceptionCnt += 1
                If .exceptionCnt = 1 Then
                    frm_SendMail.ShowDialog()
                End If
            End With
        End Try
    End Sub

    '-----------------------------------------------------------------
    'データグリッドビューのデータを Excel に出力する
    '-----------------------------------------------------------------
    Public Sub prc_Export_Excel()
        '変数宣言
        Dim ex As Microsoft.Office.Interop.Excel.Application
        ' Starts Excel through COM interop, adds a workbook and writes the header names plus every
        ' grid cell to the first sheet in one range assignment. It then shows Excel and releases
        ' the COM references. There is no handler here, so a failure passes to the caller.
        Dim book As Microsoft.Office.Interop.Excel.Workbook

        '新しいシートのアドレス
        ex = New Microsoft.Office.Interop.Excel.ApplicationClass()
        ' Workbooks.Add creates a new workbook, whose first sheet receives the data.
        book = ex.Workbooks.Add

        Dim colCnt As Integer
        Dim rowCnt As Integer
        ' The first bound of dTable.Rows.Count gives Rows.Count + 1 rows, one for the header and
        ' one per data row; the second gives Columns.Count columns.
        Dim aryData(frm_Main.dTable.Rows.Count, frm_Main.dTable.Columns.Count - 1) As String

        '項目行のセット
        For colCnt = 0 To frm_Main.aryColName.Count - 1
            ' Row 0 of the array is the header, taken from aryColName rather than from the grid.
            aryData(0, colCnt) = frm_Main.aryColName(colCnt)
        Next

        'ソース
        For rowCnt = 0 To frm_Main.dgv_Chart.Rows.Count - 1
            For colCnt = 0 To frm_Main.dgv_Chart.Columns.Count - 1
                ' Grid values are copied as shown, so cells already formatted with separators go
                ' to Excel as that text. Null or empty cells become "".
                If IsDBNull(frm_Main.dgv_Chart(colCnt, rowCnt).Value) OrElse Len(frm_Main.dgv_Chart(colCnt, rowCnt).Value) = 0 Then
                    aryData(rowCnt + 1, colCnt) = ""
                Else
                    aryData(rowCnt + 1, colCnt) = frm_Main.dgv_Chart(colCnt, rowCnt).Value
                End If
            Next
        Next

        '選択範囲の列と行を定める
        Dim endRange = cls_Functions.fnc_ColumnNameR(frm_Main.dgv_Chart.Columns.Count)  'dgv_Chart でないといけない
        ' The range runs from A1 to the column name for the grid's column count and row grid rows
        ' + 1. For example, 3 columns and 5 rows give "A1:" & fnc_ColumnNameR(3) & "6".
        Dim selectedRange As String = "A1" & ":" & endRange & (frm_Main.dgv_Chart.Rows.Count + 1).ToString

        '選択範囲の書き込み
        book.Sheets(1).Range(selectedRange).Value = aryData

        'ブックの表示
        ex.Visible = True

        '後処理
        If Runtime.InteropServices.Marshal.IsComObject(book) Then Runtime.InteropServices.Marshal.ReleaseComObject(book)
        ' The references are released while Excel stays visible, so the workbook remains open for
        ' the user.
        If Runtime.InteropServices.Marshal.IsComObject(ex) Then Runtime.InteropServices.Marshal.ReleaseComObject(ex)
        book = Nothing
        ex = Nothing
    End Sub
End Class
