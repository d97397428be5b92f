''' <summary>
''' Lets the user edit a copy of frm_Main.dTable in the dgv_Edit grid and, on save, hands the result
''' back to the main form. Clicking a row or column header does three things: it stores "Row" or
''' "Column" in Which_Row_or_Column, stores the index in Row_Selected or Column_Selected, and
''' highlights that row or column. btn_Delete_Click and btn_Modify_ColumnHeader_Click act only on
''' that stored choice, and a plain cell click clears it. prc_Delete_Row serves both plain row
''' deletion and turning the first row into column names, which it takes from a snapshot in
''' dTable_Copy_2 through prc_Exclude_Duplicated_ColumnName. The fields myRow and myCol are loop
''' counters shared by several methods, so a callee can read the column its caller is looping over.
''' </summary>
Public Class frm_DGV_Editor
    ''' <summary>
    ''' Working copy bound to dgv_Edit; every edit goes here, and frm_Main.dTable is replaced only
    ''' when btn_Save_Click copies this back.
    ''' </summary>
    Public dTable_Copy As New DataTable
    ''' <summary>
    ''' Snapshot of dTable_Copy taken by prc_Delete_Row just before a row is removed; new column
    ''' names are read from its first row.
    ''' </summary>
    Dim dTable_Copy_2 As New DataTable
    ''' <summary>
    ''' Carries the chosen column name from prc_Exclude_Duplicated_ColumnName back to the renaming
    ''' loop in prc_Delete_Row.
    ''' </summary>
    Dim cellData As String                           ' セルのデータ
    ''' <summary>
    ''' Shared loop counters, used together with myCol below. Several methods reuse them:
    ''' prc_Set_Cell_BackColor_White, the copy loops and the blank-row and blank-column scans.
    ''' prc_Exclude_Duplicated_ColumnName depends on myCol holding its caller's current column.
    ''' </summary>
    Dim myRow As Integer
    Dim myCol As Integer
    ''' <summary>
    ''' Holds "Row", "Column" or "" for the last header clicked; delete and header edit check it
    ''' before trusting Row_Selected or Column_Selected.
    ''' </summary>
    Dim Which_Row_or_Column As String = ""
    ''' <summary>
    ''' True only while the first row is being turned into column names, so prc_Delete_Row renames
    ''' columns as well as removing the row.
    ''' </summary>
    Dim is_Change_ColumnHeader As Boolean
    Dim Column_Selected As Integer
    Dim Row_Selected As Integer
    Dim Target_DGV As String
    Dim ThisRow As Integer
    Dim ThisColumn As Integer
    Dim is_Blank As Boolean
    ''' <summary>
    ''' Out targets for the numeric tests in btn_Modify_ColumnHeader_Click; their parsed values are
    ''' not read afterwards.
    ''' </summary>
    Dim lng As Long
    Dim dbl As Double

#Region "画面の初期化"
    Private Sub frm_DGV_Editor_Load(sender As Object, e As EventArgs) Handles Me.Load

        prc_Prepare_dgv_Edit()

        ' Editing a Copy keeps frm_Main.dTable unchanged until Save, so closing the form without
        ' saving discards every edit.
        dTable_Copy = frm_Main.dTable.Copy()

        dgv_Edit.DataSource = dTable_Copy

        ' With sorting off, grid row i is table row i, which the row numbering and
        ' RemoveAt(Row_Selected) rely on.
        For Each dc As DataGridViewColumn In dgv_Edit.Columns                 ' ソートの禁止
            dc.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        btn_Delete.Enabled = False                                           '行／列の削除ボタンの使用禁止
        btn_Change_Data_to_Header.Enabled = True

        lbl_Msg.Text = "行／列を削除するには、行見出し／列見出しをクリックします。列見出しの編集もできます。"
    End Sub

    ''' <summary>
    ''' Also called from btn_Delete_Click after a column is removed and the grid rebound, so row
    ''' numbers and the sort lock are reapplied to the regenerated columns.
    ''' </summary>
    Private Sub frm_DGV_Editor_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        prc_Display_RowNumber()                         ' 行数を表示
        dgv_Edit.ClearSelection()

        For Each dc As DataGridViewColumn In dgv_Edit.Columns                 ' ソートの禁止
            dc.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub
    ''' <summary>
    ''' Single selection and no built-in add, delete or reorder, so every structural change goes
    ''' through this form's buttons and the header-click state.
    ''' </summary>
    Private Sub prc_Prepare_dgv_Edit()
        With dgv_Edit
            .ReadOnly = False
            .MultiSelect = False
            .AllowUserToAddRows = False

            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .AllowUserToOrderColumns = False

            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            .EnableHeadersVisualStyles = False
            .ColumnHeadersDefaultCellStyle.BackColor = cls_DGV.DGV_Header_BackColor
            .RowHeadersDefaultCellStyle.BackColor = cls_DGV.DGV_Header_BackColor
        End With
    End Sub

    Private Sub frm_DGV_Editor_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Keeps the Save button 160 pixels left of the form's right edge, at the top.
        btn_Save.Location = New Point(Me.Width - 160, 5)
    End Sub

#End Region

#Region "行見出し、列見出し、セルをクリック"
    ''' <summary>
    ''' Records a row choice, paints every cell of that row and shows its 1-based number, e.g.
    ''' e.RowIndex 4 is shown as row 5.
    ''' </summary>
    Private Sub dgv_Edit_RowHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgv_Edit.RowHeaderMouseClick
        Me.SuspendLayout()

        Which_Row_or_Column = "Row"               ' 行見出しをクリック
        Row_Selected = e.RowIndex

        dgv_Edit.ClearSelection()
        prc_Set_Cell_BackColor_White()              ' すべてのセルの色を元の色に戻す

        For col As Integer = 0 To dgv_Edit.ColumnCount - 1
            dgv_Edit(col, Row_Selected).Style.BackColor = Color.DodgerBlue        ' クリックされた行のセルの色を変える
        Next

        lbl_Msg.Text = (Row_Selected + 1).ToString & " 行目を削除するなら［行／列の削除］ボタンをクリックします。［列見出しの編集］もできます。"
        lbl_Msg.BackColor = Color.Yellow

        btn_Delete.Enabled = True                                               ' 行／列の削除ボタンを使用可能
        Me.ResumeLayout()
    End Sub

    ' Mono の DGV は RowHeaderMouseClick を起こさないので、行見出しのクリックをここから渡す
    Private Sub dgv_Edit_MouseClick(sender As Object, e As MouseEventArgs) Handles dgv_Edit.MouseClick
        Dim hit = dgv_Edit.HitTest(e.X, e.Y)
        ' The Mono.Runtime check limits the forwarding to Mono, so elsewhere the handler is not
        ' run twice for one click; the row comes from the hit test and the column index is passed
        ' as -1, as for a header.
        If hit.Type = DataGridViewHitTestType.RowHeader AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then dgv_Edit_RowHeaderMouseClick(sender, New DataGridViewCellMouseEventArgs(-1, hit.RowIndex, e.X, e.Y, e))
    End Sub

    ''' <summary>
    ''' Same as the row case but for a column; the message names the column by its grid Name, which
    ''' header edits keep in step with the table.
    ''' </summary>
    Private Sub dgv_Edit_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgv_Edit.ColumnHeaderMouseClick
        Me.SuspendLayout()

        Which_Row_or_Column = "Column"            ' 列見出しをクリック
        Column_Selected = e.ColumnIndex
        dgv_Edit.ClearSelection()
        prc_Set_Cell_BackColor_White()              ' すべてのセルの色を元の色に戻す

        For row As Integer = 0 To dgv_Edit.RowCount - 1
            dgv_Edit(Column_Selected, row).Style.BackColor = Color.DodgerBlue        ' クリックされた列のセルの色を変える
        Next

        lbl_Msg.Text = "「" & dgv_Edit.Columns(Column_Selected).Name & "」の列を削除するなら［行／列の削除］ボタンをクリックします。"
        lbl_Msg.BackColor = Color.Yellow

        btn_Delete.Enabled = True                                               ' 行／列の削除ボタンを使用可能
        Me.ResumeLayout()
    End Sub
    ''' <summary>
    ''' A plain cell click cancels any header choice, so Delete and Modify cannot act on a stale row
    ''' or column.
    ''' </summary>
    Private Sub dgv_Edit_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgv_Edit.CellMouseClick
        Me.SuspendLayout()

        Which_Row_or_Column = ""
        btn_Delete.Enabled = False                                           ' 行／列の削除ボタンの使用禁止

        lbl_Msg.Text = "行／列を削除するなら、行見出し／列見出しをクリックしてください。"
        lbl_Msg.BackColor = Color.Transparent

        dgv_Edit.ClearSelection()
        prc_Set_Cell_BackColor_White()              ' すべてのセルの色を元の色に戻す

        Dim cell As DataGridViewCell
        ' myRow and myCol are set again here because prc_Set_Cell_BackColor_White leaves them one
        ' past the last row and column.
        cell = dgv_Edit.CurrentCell
        myRow = cell.RowIndex
        myCol = cell.ColumnIndex
        dgv_Edit(myCol, myRow).Selected = True
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Restores white cells and the standard header colour across the grid; column headers are
    ''' reset inside the row loop, so with no rows they are not reset at all.
    ''' </summary>
    Private Sub prc_Set_Cell_BackColor_White()
        Me.SuspendLayout()
        For myRow = 0 To dgv_Edit.RowCount - 1
            dgv_Edit.Rows(myRow).HeaderCell.Style.BackColor = cls_DGV.DGV_Header_BackColor        ' クリックされた行のセルの色を元に戻す
            For myCol = 0 To dgv_Edit.ColumnCount - 1
                dgv_Edit(myCol, myRow).Style.BackColor = Color.White                ' クリックされた列のセルの色を元に戻す
                dgv_Edit.Columns(myCol).HeaderCell.Style.BackColor = cls_DGV.DGV_Header_BackColor    ' クリックされた列のセルの色を元に戻す
            Next
        Next

        Me.ResumeLayout()
    End Sub

    Private Sub btn_Delete_Click(sender As Object, e As EventArgs) Handles btn_Delete.Click
        ' An empty Which_Row_or_Column matches neither case, so only the closing message reset
        ' runs.
        Select Case Which_Row_or_Column
            Case "Row"
                If dTable_Copy.Rows.Count = 1 Then                            ' 行数が残り１なら削除できない
                    lbl_Msg.Text = "これ以上削除することはできません。"
                    lbl_Msg.BackColor = Color.Coral
                    Exit Sub
                Else
                    If cls_MsgBox.disp_YesNo_Msg((Row_Selected + 1).ToString & " 行目を削除しますか？", False) = True Then
                        is_Change_ColumnHeader = False
                        prc_Delete_Row()
                        btn_Delete.Enabled = False                                           ' 行／列の削除ボタンの使用禁止
                    End If
                End If
            Case "Column"
                If dTable_Copy.Columns.Count = 2 Then                           ' 列数が残り２なら削除できない
                    lbl_Msg.Text = "これ以上削除することはできません。"
                    lbl_Msg.BackColor = Color.Coral

                    btn_Delete.Enabled = False                                  ' 行／列の削除ボタンの使用禁止

                    Exit Sub
                Else
                    If cls_MsgBox.disp_YesNo_Msg("「" & dgv_Edit.Columns(Column_Selected).Name & "」の列を削除しますか？", False) = True Then
                        ' Later columns shift left, so Column_Selected no longer names a chosen
                        ' column; Delete stays off until a header is clicked again.
                        dTable_Copy.Columns.RemoveAt(Column_Selected)                                           ' その列を削除
                        dgv_Edit.DataSource = Nothing : dgv_Edit.DataSource = dTable_Copy : dgv_Edit.AutoResizeColumns()   ' Mono の DGV は削除した列を残すので、バインドし直す
                        frm_DGV_Editor_Shown(sender, e)                                                         ' 行数を表示、作り直された列のソートの禁止
                        btn_Delete.Enabled = False                                                              ' 行／列の削除ボタンの使用禁止
                    End If
                End If
        End Select

        ' Reached after a confirmed or declined delete, but not after the refusal branches, which
        ' exit early and keep their coral warning.
        lbl_Msg.Text = "［行・列の削除］ 行見出し・列見出しをクリックします。"
        lbl_Msg.BackColor = Color.Transparent
    End Sub

    Private Sub btn_Change_Data_to_Header_Click(sender As Object, e As EventArgs) Handles btn_Change_Data_to_Header.Click
        ' Row 0 is highlighted so the user sees which row the question is about.
        dgv_Edit.Rows(0).Selected = True
        If cls_MsgBox.disp_YesNo_Msg("１行目を「列見出し」にしますか？" & Chr(13) & "列見出しにすると、１行目は削除されます。", False) = True Then
            is_Change_ColumnHeader = True
            Row_Selected = 0
            ' Row_Selected is forced to 0 because prc_Delete_Row both removes that row and reads
            ' the new names from row 0 of its snapshot.
            prc_Delete_Row()
            ' The info message is skipped when frm_Main.is_Error_Exist is True.
            If frm_Main.is_Error_Exist = False Then
                cls_MsgBox.disp_Info_Msg("１行目を列見出しにしました（１行目は削除されました）。")
            End If
            lbl_Msg.Text = "［行・列の削除］ 行見出し・列見出しをクリックします。"
        End If
    End Sub

    Private Sub btn_Change_Header_to_Data_Click(sender As Object, e As EventArgs) Handles btn_Change_Header_to_Data.Click
        ' A new row is put in above the first row and filled with the column names, which are
        ' left unchanged.
        Dim dRow As DataRow = dTable_Copy.NewRow
        dTable_Copy.Rows.InsertAt(dRow, 0)

        For myCol = 0 To dTable_Copy.Columns.Count - 1
            dTable_Copy.Rows(0).Item(myCol) = dTable_Copy.Columns.Item(myCol).ColumnName
        Next
        ' Every row moved down by one, so the row header labels are rewritten.
        prc_Display_RowNumber()                         ' 行数を表示
    End Sub

    ''' <summary>
    ''' Removes Row_Selected and, if asked, renames columns from the removed first row. It then
    ''' rewrites each remaining row from the snapshot: rows above the index from the same position,
    ''' the others from one below. With 5 rows and Row_Selected 2, new rows 0 and 1 take snapshot
    ''' rows 0 and 1, and rows 2 and 3 take snapshot rows 3 and 4.
    ''' </summary>
    Private Sub prc_Delete_Row()
        Me.SuspendLayout()
        ' The snapshot must be taken before RemoveAt, because the header names and the rewrite
        ' both read a row that dTable_Copy no longer has.
        dTable_Copy_2 = dTable_Copy.Copy

        dTable_Copy.Rows.RemoveAt(Row_Selected)                     ' 今回、削除する行のデータは消す
        dTable_Copy.AcceptChanges()

        If is_Change_ColumnHeader = True Then                       ' 列見出しを追加する
            For myCol = 0 To dTable_Copy.Columns.Count - 1          ' 列の数だけ繰り返す
                ' Sets cellData for the column whose index is currently in myCol.
                prc_Exclude_Duplicated_ColumnName()                 ' 重複する場合、列名を変更する

                dTable_Copy.Columns(myCol).ColumnName = cellData    ' DataTableに列見出し名を埋め込む
                ' HeaderText and Name are both set because messages and
                ' btn_Modify_ColumnHeader_Click read the grid column, not the table column.
                dgv_Edit.Columns(myCol).HeaderText = cellData : dgv_Edit.Columns(myCol).Name = cellData     ' Mono の DGV は元の列見出し・列名のまま

            Next
        End If

        dTable_Copy.AcceptChanges()

        For i As Integer = 0 To dTable_Copy.Rows.Count - 1          ' 全体の行数を繰り返す
            If i < Row_Selected Then                                ' 選択されている次回より上の行は
                ' 一つ前の行のデータを複製する
                For myCol = 0 To dTable_Copy_2.Columns.Count - 1    ' 列の数だけ繰り返す
                    dTable_Copy.Rows(i).Item(myCol) = dTable_Copy_2.Rows(i).Item(myCol)
                Next
            Else                                                    ' 選択された行より１つ下の行のデータを複製する
                ' １つ下の行のデータを複製する
                For myCol = 0 To dTable_Copy_2.Columns.Count - 1    ' 列の数だけ繰り返す
                    dTable_Copy.Rows(i).Item(myCol) = dTable_Copy_2.Rows(i + 1).Item(myCol)
                Next
            End If
        Next

        dTable_Copy.AcceptChanges()                                 ' DataTable のデータを確定

        prc_Display_RowNumber()
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Picks the new name for column myCol from snapshot row 0; an empty cell gives
    ''' cls_Functions.fnc_ColumnNameR(myCol + 1). On a clash, "col_" goes before that same generated
    ''' name, not before the cell text. The clash check covers every current column, including
    ''' column myCol itself and those already renamed earlier in the loop.
    ''' </summary>
    Private Sub prc_Exclude_Duplicated_ColumnName()
        cellData = dTable_Copy_2.Rows(0).Item(myCol).ToString       ' 列（行は０）のデータを取得    

        If cellData = "" Then                                       ' データが空なら列名を変更
            cellData = cls_Functions.fnc_ColumnNameR(myCol + 1)
        End If
        dTable_Copy.AcceptChanges()                             ' DataTable のデータを確定

        ' A name any column already has gets "col_" in front.
        If dTable_Copy.Columns.Contains(cellData) Then    ' 列名がすでにシート上にある場合
            cellData = "col_" & cls_Functions.fnc_ColumnNameR(myCol + 1)
        End If
        dTable_Copy.AcceptChanges()                                 ' DataTable のデータを確定
    End Sub

    ''' <summary>
    ''' Acts only when a column header was the last thing clicked; a row choice or a cell click
    ''' shows an info message instead.
    ''' </summary>
    Private Sub btn_Modify_ColumnHeader_Click(sender As Object, e As EventArgs) Handles btn_Modify_ColumnHeader.Click
        Select Case Which_Row_or_Column
            Case "Column"
            Case Else
                cls_MsgBox.disp_Info_Msg("列名を編集するには、「列見出し」を選択してください。")
                Exit Sub
        End Select

        Dim NewColumnName As String = InputBox("列名を入力してください", , dgv_Edit.Columns(Column_Selected).HeaderText)

        ' An empty string, which InputBox also returns on Cancel, leaves the name unchanged.
        If NewColumnName = "" Then Exit Sub

        ' Names that parse as a number get a "#" prefix, e.g. "12" becomes "#12" and "3.5" becomes
        ' "#3.5"; the duplicate check then tests the prefixed name.
        If Long.TryParse(NewColumnName, lng) = True Or Double.TryParse(NewColumnName, dbl) = True Then      ' 数値変換できるとき
            NewColumnName = "#" & NewColumnName
        End If

        If dTable_Copy.Columns.Contains(NewColumnName) Then cls_MsgBox.disp_Err_Msg("重複する列名があります。") : Exit Sub
        ' Grid header, grid Name and table column name are all set so the three stay in step.
        dgv_Edit.Columns(Column_Selected).HeaderText = NewColumnName
        dgv_Edit.Columns(Column_Selected).Name = NewColumnName      ' メッセージは Name で列を示す（Mono の DGV は元の列名のまま）
        dTable_Copy.Columns(Column_Selected).ColumnName = NewColumnName

        lbl_Msg.Text = ""
    End Sub

    ''' <summary>
    ''' Appends an empty row at the end, renumbers the headers and selects the new row's first cell.
    ''' </summary>
    Private Sub btn_Add_Row_Click(sender As Object, e As EventArgs) Handles btn_Add_Row.Click
        Dim dRow As DataRow = dTable_Copy.NewRow              ' 行を追加
        dTable_Copy.Rows.Add(dRow)

        prc_Display_RowNumber()
        dgv_Edit(0, dgv_Edit.Rows.Count - 1).Selected = True
    End Sub

    Private Sub btn_Save_Click(sender As Object, e As EventArgs) Handles btn_Save.Click
        If cls_MsgBox.disp_YesNo_Msg("現在の状態を保存しますか？", False) = True Then
            ' Both clean-ups work on dTable_Copy itself, so this form's grid changes as well
            ' before the copy is handed over.
            prc_Delete_Blank_Row()
            prc_Delete_Blank_Column()

            ' A further Copy gives frm_Main its own table, separate from the one bound to this
            ' form's grid.
            frm_Main.dTable = dTable_Copy.Copy

            ' aryColName is resized to the new column count and refilled in column order.
            ReDim frm_Main.aryColName(frm_Main.dTable.Columns.Count - 1)

            For i As Integer = 0 To frm_Main.dTable.Columns.Count - 1
                frm_Main.aryColName(i) = frm_Main.dTable.Columns(i).ColumnName
            Next

            ' Setting DataSource to Nothing first makes the main grid rebuild its columns for the
            ' new table.
            frm_Main.dgv_Chart.DataSource = Nothing
            frm_Main.dgv_Chart.DataSource = frm_Main.dTable
            frm_Main.dgv_Chart.AutoResizeColumns() ' Mono sizes new columns by their headers only
            ' Counts use "#,##0", so 1234 rows show as 1,234.
            frm_Main.lbl_RowCol_Cnt.Text = "行数:" & Format(frm_Main.dTable.Rows.Count, "#,##0") & "  列数:" & Format(frm_Main.dTable.Columns.Count, "#,##0")
            frm_Main.btn_Create_Chart.Enabled = True
            frm_Main.btn_Export_Excel.Enabled = True

            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' データ部分が空欄になっている行を削除（一番下から）
    ''' </summary>
    Private Sub prc_Delete_Blank_Row()
        ' A row is blank when every cell is DBNull or has length 0. The scan runs from the last
        ' row up, so RemoveAt never shifts a row not yet checked. An exception only goes to Debug
        ' output, and rows removed before it stay removed.
        Try
            With dTable_Copy
                For myRow = .Rows.Count - 1 To 0 Step -1
                    is_Blank = True

                    For myCol = 0 To .Columns.Count - 1
                        If IsDBNull(.Rows(myRow).Item(myCol)) = False AndAlso Len(.Rows(myRow).Item(myCol)) > 0 Then
                            is_Blank = False
                            Exit For
                        End If
                    Next

                    If is_Blank = True Then
                        .Rows.RemoveAt(myRow)
                        .AcceptChanges()
                        Debug.WriteLine(myRow + 1 & " 行目を削除した")
                    End If
                Next
            End With

        Catch ex As Exception
            Debug.WriteLine("［frm_DGV_Editor］prc_Delete_Blank_Row：行削除：" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' データ部分が空欄になっている列を削除（一番右側から）
    ''' </summary>
    Private Sub prc_Delete_Blank_Column()
        ' Same test per column, from the rightmost column leftwards; if every column is blank, all
        ' of them are removed, and an error ends the scan with only a Debug line.
        Try
            With dTable_Copy
                For myCol = .Columns.Count - 1 To 0 Step -1
                    is_Blank = True

                    For myRow = 0 To .Rows.Count - 1
                        If IsDBNull(.Rows(myRow).Item(myCol)) = False AndAlso Len(.Rows(myRow).Item(myCol)) > 0 Then
                            is_Blank = False
                            Exit For
                        End If
                    Next

                    If is_Blank = True Then
                        .Columns.RemoveAt(myCol)
                        .AcceptChanges()
                        Debug.WriteLine(myCol + 1 & " 列目を削除した")
                    End If
                Next
            End With
        Catch ex As Exception
            Debug.WriteLine("［frm_DGV_Editor］prc_Delete_Blank_Column：列削除：" & ex.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Writes 1-based labels into the row headers from grid positions, so it must run again after
    ''' any row is added, removed or inserted.
    ''' </summary>
    Private Sub prc_Display_RowNumber()                              ' 行数を表示
        For i As Integer = 0 To dgv_Edit.Rows.Count - 1
            dgv_Edit.Rows(i).HeaderCell.Value = (i + 1).ToString
        Next
        With dgv_Edit
            .AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
            .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

    End Sub

    ''' <summary>
    ''' Edits live only in dTable_Copy, so closing here leaves frm_Main.dTable as it was.
    ''' </summary>
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs)
        If cls_MsgBox.disp_YesNo_Msg("保存しないで、終了しますか？", False) = True Then        ' 保存せずに終了
            Me.Close()
        End If
    End Sub

#Region "ボタンの背景色設定"
    ''' <summary>
    ''' Hover feedback: each button turns yellow on enter and back to PaleGoldenrod on leave, except
    ''' Save, which returns to YellowGreen.
    ''' </summary>
    Private Sub btn_Delete_MouseEnter(sender As Object, e As EventArgs) Handles btn_Delete.MouseEnter
        btn_Delete.BackColor = Color.Yellow
    End Sub

    Private Sub btn_Delete_MouseLeave(sender As Object, e As EventArgs) Handles btn_Delete.MouseLeave
        btn_Delete.BackColor = Color.PaleGoldenrod
    End Sub

    Private Sub btn_Change_Data_to_Header_MouseEnter(sender As Object, e As EventArgs) Handles btn_Change_Data_to_Header.MouseEnter
        btn_Change_Data_to_Header.BackColor = Color.Yellow
    End Sub

    Private Sub btn_Change_Data_to_Header_MouseLeave(sender As Object, e As EventArgs) Handles btn_Change_Data_to_Header.MouseLeave
        btn_Change_Data_to_Header.BackColor = Color.PaleGoldenrod
    End Sub

    Private Sub btn_Change_Header_to_Data_MouseEnter(sender As Object, e As EventArgs) Handles btn_Change_Header_to_Data.MouseEnter
        btn_Change_Header_to_Data.BackColor = Color.Yellow
    End Sub

    Private Sub btn_Change_Header_to_Data_MouseLeave(sender As Object, e As EventArgs) Handles btn_Change_Header_to_Data.MouseLeave
        btn_Change_Header_to_Data.BackColor = Color.PaleGoldenrod
    End Sub

    Private Sub btn_Modify_ColumnHeader_MouseEnter(sender As Object, e As EventArgs) Handles btn_Modify_ColumnHeader.MouseEnter
        btn_Modify_ColumnHeader.BackColor = Color.Yellow
    End Sub

    Private Sub btn_Modify_ColumnHeader_MouseLeave(sender As Object, e As EventArgs) Handles btn_Modify_ColumnHeader.MouseLeave
        btn_Modify_ColumnHeader.BackColor = Color.PaleGoldenrod
    End Sub

    Private Sub btn_Add_Row_MouseEnter(sender As Object, e As EventArgs) Handles btn_Add_Row.MouseEnter
        btn_Add_Row.BackColor = Color.Yellow
    End Sub

    Private Sub btn_Add_Row_MouseLeave(sender As Object, e As EventArgs) Handles btn_Add_Row.MouseLeave
        btn_Add_Row.BackColor = Color.PaleGoldenrod
    End Sub

    Private Sub btn_Save_MouseEnter(sender As Object, e As EventArgs) Handles btn_Save.MouseEnter
        btn_Save.BackColor = Color.Yellow
    End Sub

    Private Sub btn_Save_MouseLeave(sender As Object, e As EventArgs) Handles btn_Save.MouseLeave
        btn_Save.BackColor = Color.YellowGreen
    End Sub

#End Region

End Class
