Imports System.IO
Imports System.Reflection
Imports ClosedXML.Excel

' Transpose, sum, the DGV editor and export to Excel, through the main window's handlers.
<Collection("App")>
Public Class EditTests

    ' The main grid as shown: the header, then each row, cells joined by "|". Runs on the UI thread.
    Private Shared Function Cells(g As DataGridView) As String()
        Dim rows As New List(Of String) From {String.Join("|", g.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))}
        For r = 0 To g.RowCount - 1
            ' Copied so the lambda captures a variable of its own rather than the loop's iteration
            ' variable.
            Dim row = r
            ' Value is read rather than FormattedValue. Nothing and DBNull both come out as "",
            ' since DBNull's ToString is empty. The summary's "大阪||900|500" shows an empty ぶどう
            ' cell this way.
            rows.Add(String.Join("|", Enumerable.Range(0, g.ColumnCount).Select(Function(c) If(g(c, row).Value, "").ToString())))
        Next
        Return rows.ToArray()
    End Function

    ''' <summary>
    ''' Pastes, presses 集計 and reads the grid. It then turns is_Summary_On off again so the flag
    ''' does not carry over to the next test, which shares the same program instance.
    ''' </summary>
    Private Shared Function Summed(ParamArray table() As String) As String()
        App.PasteTable(table)
        Dim grid As String() = Nothing
        App.Run(Sub()
                    Forms.frm_Main.btn_Summary.PerformClick()
                    grid = Cells(Forms.frm_Main.dgv_Chart)
                    Forms.frm_Main.is_Summary_On = False
                End Sub)
        Return grid
    End Function

    <Fact>
    Public Sub Summary_with_the_second_key_totals_each_key_pair()
        ' More second keys than first keys: the totals check once read past the last row here.
        Dim checkedAfterPaste = False
        ' Two shops and three products, so there are more second keys than first keys. Totals: 大阪
        ' みかん 200+700=900 and りんご 500; 東京 りんご 100+400=500, ぶどう 300+800=1,100 and みかん 600. 大阪 has
        ' no ぶどう, so that cell stays empty.
        App.PasteTable("店,商品,金額", "東京,りんご,100", "大阪,みかん,200", "東京,ぶどう,300", "東京,りんご,400",
                       "大阪,りんご,500", "東京,みかん,600", "大阪,みかん,700", "東京,ぶどう,800")
        Dim grid As String() = Nothing
        App.Run(Sub()
                    ' Read before 集計 is pressed, to show that the paste of a three-column table
                    ' turned the second key on by itself.
                    checkedAfterPaste = Forms.frm_Main.chk_IsSecondKey.Checked
                    Forms.frm_Main.btn_Summary.PerformClick()
                    grid = Cells(Forms.frm_Main.dgv_Chart)
                    Forms.frm_Main.is_Summary_On = False
                End Sub)
        Assert.True(checkedAfterPaste)
        Assert.Equal({"先頭列|ぶどう|みかん|りんご", "大阪||900|500", "東京|1,100|600|500"}, grid)
    End Sub

    <Fact>
    Public Sub Summary_with_one_key_totals_each_key()
        ' 東京 gives 100+300=400, 大阪 gives 200+500=700 and 名古屋 gives 400. The rows come out in the
        ' order of the expected array, not in order of first appearance.
        Assert.Equal({"店|金額", "名古屋|400", "大阪|700", "東京|400"},
                     Summed("店,金額", "東京,100", "大阪,200", "東京,300", "名古屋,400", "大阪,500"))
        ' A key left blank, as a row added in the editor and saved with its value only, is a group of its own.
        App.PasteTable("店,金額", "東京,100", "大阪,200", "東京,300")
        Dim grid As String() = Nothing
        App.Run(Sub()
                    ' Row 1 is 大阪,200, since the pasted header row became the column names.
                    ' Blanking its key leaves it alone in a group "|200", listed before 東京's
                    ' 100+300.
                    Forms.frm_Main.dTable.Rows(1)(0) = DBNull.Value
                    Forms.frm_Main.btn_Summary.PerformClick()
                    grid = Cells(Forms.frm_Main.dgv_Chart)
                    Forms.frm_Main.is_Summary_On = False
                End Sub)
        Assert.Equal({"店|金額", "|200", "東京|400"}, grid)
    End Sub

    <Fact>
    Public Sub Summary_rules_follow_the_column_count()
        Dim summary = False, secondKey = False, secondKeyOn = False
        ' Reads all three states in one UI step, after each paste has finished.
        Dim read = Sub() App.Run(Sub()
                                     summary = Forms.frm_Main.btn_Summary.Enabled
                                     secondKey = Forms.frm_Main.chk_IsSecondKey.Enabled
                                     secondKeyOn = Forms.frm_Main.chk_IsSecondKey.Checked
                                 End Sub)
        ' Four columns, with the first one text and the rest numbers: 集計 and the second key are
        ' both unavailable.
        Dim shown = App.PasteTable("月,東京,大阪,名古屋", "1月,1,2,3", "2月,4,5,6") : read()
        Assert.Equal({False, False, False}, {summary, secondKey, secondKeyOn})
        ' Two columns enable 集計 but not the second key, and the paste asks whether the column
        ' names are right.
        shown = App.PasteTable("店,金額", "東京,1", "大阪,2") : read()
        Assert.Equal({True, False, False}, {summary, secondKey, secondKeyOn})
        Assert.Contains(shown, Function(m) m.StartsWith("情報: 列名は正しいですか？"))
        ' Three columns with a text second column enable the second key and check it.
        shown = App.PasteTable("店,商品,金額", "東京,りんご,1", "東京,みかん,2") : read()
        Assert.Equal({True, True, True}, {summary, secondKey, secondKeyOn})
        Assert.Contains(shown, Function(m) m.StartsWith("情報: データを集計する必要はありませんか？"))
        ' One key over a text second column sums nothing, and says so; a file can still be opened, no chart made.
        Dim openCreate As Boolean() = Nothing
        shown = App.Run(Sub()
                            Forms.frm_Main.chk_IsSecondKey.Checked = False
                            Forms.frm_Main.btn_Summary.PerformClick()
                            Forms.frm_Main.is_Summary_On = False
                            openCreate = {Forms.frm_Main.btn_Open_File.Enabled, Forms.frm_Main.btn_Create_Chart.Enabled}
                            ' Re-enabled here so that later tests, which share this program, can
                            ' still press チャート作成.
                            Forms.frm_Main.btn_Create_Chart.Enabled = True
                        End Sub)
        Assert.Equal({"情報: 正しい集計ではありません。" & vbCr & "「２列目を集計サブキーにする」必要がないか確認して下さい。"}, shown)
        Assert.Equal({True, False}, openCreate)
    End Sub

    <Fact>
    Public Sub Transpose_swaps_rows_and_columns_and_needs_distinct_first_column()
        App.PasteTable("月,東京,大阪", "1月,10,20", "2月,12,22", "3月,15,18")
        Dim enabled = False, grid As String() = Nothing
        App.Run(Sub()
                    enabled = Forms.frm_Main.btn_Convert_XY.Enabled
                    Forms.frm_Main.btn_Convert_XY.PerformClick()
                    grid = Cells(Forms.frm_Main.dgv_Chart)
                End Sub)
        Assert.True(enabled)
        ' The first column's values become the headers, and the old headers become the first
        ' column. The corner header reads A1.
        Assert.Equal({"A1|1月|2月|3月", "東京|10|12|15", "大阪|20|22|18"}, grid)
        ' A repeated 1月 in the first column would give two equal headers, so transposing is turned
        ' off.
        App.PasteTable("月,東京", "1月,10", "1月,12")
        App.Run(Sub() enabled = Forms.frm_Main.btn_Convert_XY.Enabled)
        Assert.False(enabled)
    End Sub

    ' Clicks a row header (col -1) or a column header (row -1) as the mouse does, through the grid's MouseClick.
    Private Shared Sub ClickHeader(grid As DataGridView, col As Integer, row As Integer)
        ' For a header band, the point is taken at the middle of that band. Otherwise it is 5
        ' pixels inside the displayed column or row.
        Dim x = If(col < 0, grid.RowHeadersWidth \ 2, grid.GetColumnDisplayRectangle(col, True).X + 5)
        Dim y = If(row < 0, grid.ColumnHeadersHeight \ 2, grid.GetRowDisplayRectangle(row, True).Y + 5)
        ' OnMouseClick is protected, so reflection calls it. It raises the grid's MouseClick event
        ' with this client point.
        GetType(DataGridView).GetMethod("OnMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(
            grid, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    ' Clicks the button, answering the InputBox it shows with text.
    Private Shared Sub ClickAnswering(button As Button, text As String)
        ' The timer ticks on the UI thread inside the InputBox's own modal loop. The box is
        ' recognised as any open form holding a TextBox and an OK button.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Controls.OfType(Of TextBox).Any() AndAlso f.Controls.OfType(Of Button).Any(Function(b) b.Text = "OK"))
                               If box Is Nothing Then Return
                               ' Stopped before answering, so a later tick cannot answer the same
                               ' box twice.
                               t.Stop()
                               box.Controls.OfType(Of TextBox).First().Text = text
                               box.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                           End Sub
        t.Start()
        button.PerformClick()
        ' Reached once the click's modal box has closed.
        t.Dispose()
    End Sub

    <Fact>
    Public Sub Editor_deletes_moves_headers_renames_adds_and_saves()
        App.PasteTable("月,東京,大阪,名古屋", "1月,10,10,30", "2月,12,22,32", "3月,15,18,38", "4月,17,25,40")
        Dim failed As Exception = Nothing, steps As New List(Of String), deleteEnabled = True
        Dim shown = App.Run(
            Sub()
                Dim t As New Timer With {.Interval = 50}
                AddHandler t.Tick,
                    Sub()
                        Dim ed = Forms.frm_DGV_Editor
                        ' Waits until the editor's modal loop shows it; ticks before that do
                        ' nothing.
                        If Not ed.Visible Then Return
                        t.Stop()
                        Try
                            ' Read before anything is chosen in the editor grid.
                            deleteEnabled = ed.btn_Delete.Enabled
                            ed.btn_Modify_ColumnHeader.PerformClick()             ' nothing chosen
                            ' Row 1 is 2月 and column 3 is 名古屋. Deleting both leaves
                            ' "月|東京|大阪,1月|10|10,3月|15|18,4月|17|25".
                            ClickHeader(ed.dgv_Edit, -1, 1) : ed.btn_Delete.PerformClick()
                            ClickHeader(ed.dgv_Edit, 3, -1) : ed.btn_Delete.PerformClick()
                            ' Cells puts the header line first, then each row.
                            steps.Add(String.Join(",", Cells(ed.dgv_Edit)))
                            ed.btn_Change_Data_to_Header.PerformClick()            ' 1月,10,10: the second 10 is renamed
                            steps.Add(String.Join(",", Cells(ed.dgv_Edit)))
                            ed.btn_Change_Header_to_Data.PerformClick()            ' the header goes on top, the rows renumbered
                            steps.Add(String.Join(",", ed.dgv_Edit.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.HeaderCell.Value)))
                            ' Column 2 is the renamed col_C, so its name appears in the hint.
                            ClickHeader(ed.dgv_Edit, 2, -1) : steps.Add(ed.lbl_Msg.Text)
                            ' 1月 is already a header, so this is refused with the duplicate-name
                            ' error. The next answer, 大阪, is taken.
                            ClickAnswering(ed.btn_Modify_ColumnHeader, "1月")      ' a repeated header
                            ClickAnswering(ed.btn_Modify_ColumnHeader, "大阪")
                            ed.btn_Add_Row.PerformClick()
                            steps.Add(String.Join(",", Cells(ed.dgv_Edit)))
                            ' After saving, the main grid lacks the blank row that 行追加 added: it
                            ' shows 3 rows by 3 columns.
                            ed.btn_Save.PerformClick()
                        Catch ex As Exception
                            failed = ex
                        End Try
                        If ed.Visible Then ed.Close()
                    End Sub
                t.Start()
                Forms.frm_Main.btn_DGV_Editor.PerformClick()
                t.Dispose()
                steps.Add(String.Join(",", Cells(Forms.frm_Main.dgv_Chart)))
                steps.Add(Forms.frm_Main.lbl_RowCol_Cnt.Text)
            End Sub)
        ' A failure inside the tick was caught there, so it is raised again here on the test
        ' thread.
        If failed IsNot Nothing Then Throw failed
        Assert.False(deleteEnabled)
        Assert.Equal({"月|東京|大阪,1月|10|10,3月|15|18,4月|17|25",
                      "1月|10|col_C,3月|15|18,4月|17|25",
                      "1,2,3",
                      "「col_C」の列を削除するなら［行／列の削除］ボタンをクリックします。",
                      "1月|10|大阪,1月|10|col_C,3月|15|18,4月|17|25,||",
                      "1月|10|大阪,1月|10|col_C,3月|15|18,4月|17|25",
                      "行数:3  列数:3"}, steps)
        ' The confirmations and the header-to-data notice are dropped. That leaves the message
        ' from pressing 列名 with no header chosen, and the duplicate error from the 1月 answer.
        Assert.Equal({"情報: 列名を編集するには、「列見出し」を選択してください。", "エラー: 重複する列名があります。"},
                     shown.Where(Function(m) Not m.StartsWith("確認: ") AndAlso Not m.StartsWith("情報: １行目を列見出しにしました")))
    End Sub

    <Fact>
    Public Sub Export_writes_a_workbook_equal_to_the_grid()
        App.PasteTable("月,東京,大阪", "1月,10,20.5", "2月,-12,22")
        Dim grid As String() = Nothing, written As New StringWriter, keep = Console.Out
        App.Run(Sub()
                    grid = Cells(Forms.frm_Main.dgv_Chart)
                    ' The workbook's path is taken from what the export writes to standard output
                    ' during the click.
                    Console.SetOut(written)
                    Try
                        Forms.frm_Main.btn_Export_Excel.PerformClick()
                    Finally
                        ' Restored in Finally so that a failing export cannot leave the console
                        ' redirected for the other tests.
                        Console.SetOut(keep)
                    End Try
                End Sub)
        Dim file = written.ToString().Trim()
        Using book As New XLWorkbook(file)
            Dim sheet = book.Worksheet(1)
            ' Each used row, header included, is compared as formatted text with the grid as
            ' shown. This covers the 20.5 and -12 cells.
            Dim cells = sheet.RangeUsed().Rows().Select(Function(r) String.Join("|", r.Cells().Select(Function(c) c.GetFormattedString())))
            Assert.Equal(grid, cells)
        End Using
        ' Removed so that repeated runs leave no workbooks behind.
        System.IO.File.Delete(file)
    End Sub
End Class
