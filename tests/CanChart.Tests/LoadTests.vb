Imports System.IO
Imports System.Reflection
Imports ClosedXML.Excel

' Reading a table: paste, open an Excel file through the file dialog, switch sheets.
<Collection("App")>
Public Class LoadTests

    ' A workbook: sheet 1 a header and 8 rows × 4 columns, sheet 2 a header and 5 rows × 3 columns, sheet 3 blank.
    Private Shared Function MakeBook() As String
        ' A fresh Guid in each file name lets one test make two books in the temp folder at once.
        Dim file = Path.Combine(Path.GetTempPath(), "load_" & Guid.NewGuid().ToString("N") & ".xlsx")
        Using book As New XLWorkbook()
            Dim s1 = book.AddWorksheet("売上")
            s1.Cell(1, 1).Value = "月" : s1.Cell(1, 2).Value = "東京" : s1.Cell(1, 3).Value = "大阪" : s1.Cell(1, 4).Value = "名古屋"
            ' Row r gets the label "r月" and the values r*10+c in columns 2 to 4: row 1 gives 12,
            ' 13, 14 and row 8 gives 82, 83, 84. The grid counts these 8 rows and 4 columns
            ' without the header.
            For r = 1 To 8
                s1.Cell(r + 1, 1).Value = r & "月"
                For c = 2 To 4 : s1.Cell(r + 1, c).Value = r * 10 + c : Next
            Next
            Dim s2 = book.AddWorksheet("支店")
            s2.Cell(1, 1).Value = "店" : s2.Cell(1, 2).Value = "商品" : s2.Cell(1, 3).Value = "数"
            For r = 1 To 5
                s2.Cell(r + 1, 1).Value = "店" & r : s2.Cell(r + 1, 2).Value = "品" & r : s2.Cell(r + 1, 3).Value = r
            Next
            ' A sheet with no cells, used to draw out the no-data error when it is picked.
            book.AddWorksheet("空白")
            book.SaveAs(file)
        End Using
        Return file
    End Function

    ' A part of Mono's file dialog.
    Private Shared Function Field(dialog As FileDialog, name As String) As Object
        ' Reads a private instance field of FileDialog by its name. When the running FileDialog
        ' has no field of that name, GetField returns Nothing and the call throws.
        Return GetType(FileDialog).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dialog)
    End Function

    ' Clicks an open-file item; types fileName in the file dialog and presses its open button (then
    ' runs afterOk), and cancels the fault-report window if one comes up.
    Private Shared Function Open(click As Action, fileName As String, Optional afterOk As Action = Nothing) As List(Of String)
        Return App.Run(Sub()
                           ' click() blocks inside the modal dialog loop, so the dialog can only
                           ' be driven from a timer that ticks every 50 ms on the same UI thread.
                           Dim t As New Timer With {.Interval = 50}
                           AddHandler t.Tick, Sub()
                                                  Dim dialog = Forms.frm_Main.OpenFileDialog1
                                                  ' The dialog's form is Nothing until ShowDialog
                                                  ' builds it, and it is not Visible after it closes,
                                                  ' so both are tested.
                                                  Dim window As Form = Field(dialog, "form")
                                                  If window IsNot Nothing AndAlso window.Visible Then
                                                      CType(Field(dialog, "fileNameComboBox"), ComboBox).Text = fileName
                                                      CType(Field(dialog, "openSaveButton"), Button).PerformClick()
                                                      ' afterOk runs once the open button has been
                                                      ' pressed, for example to delete the chosen file
                                                      ' before the program reads it.
                                                      If afterOk IsNot Nothing Then
                                                          afterOk()
                                                      End If
                                                  ElseIf Forms.frm_SendMail.Visible Then
                                                      Forms.frm_SendMail.btn_Cancel.PerformClick()
                                                  End If
                                              End Sub
                           t.Start()
                           click()
                           ' Disposing the timer after click() returns stops it, so no ticks fire
                           ' during the next App.Run.
                           t.Dispose()
                       End Sub)
    End Function

    Private Shared Function Grid() As String
        ' Text such as "行数:8  列数:4": data rows without the header, then columns.
        Return Forms.frm_Main.lbl_RowCol_Cnt.Text
    End Function

    <Fact>
    Public Sub Paste_fills_the_grid_and_an_empty_clipboard_is_reported()
        ' Six data rows under a three-column header, so the grid should read 6 rows and 3 columns.
        Dim shown = App.PasteTable("月,東京,大阪", "1月,1,2", "2月,3,4", "3月,5,6", "4月,7,8", "5月,9,10", "6月,11,12")
        Dim counts = "", msg = "", file = "", emptyMsg = ""
        App.Run(Sub()
                    counts = Grid() : msg = Forms.frm_Main.lbl_Message.Text : file = Forms.frm_Main.txt_InputFileName.Text
                    ' With the clipboard empty, the second paste must report that there is nothing
                    ' to paste.
                    Clipboard.Clear()
                    Forms.frm_Main.btn_Paste.PerformClick()
                    emptyMsg = Forms.frm_Main.lbl_Message.Text
                End Sub)
        Assert.Equal("行数:6  列数:3", counts)
        Assert.Equal("クリップボードのデータを貼り付けました。", msg)
        Assert.Equal("（表示されているデータは Copy & Paste されたものです）", file)
        Assert.Contains("情報: データを集計する必要はありませんか？" & vbCr & vbCr & "［DGV エディター］でデータを編集できます。", shown)
        Assert.Equal("クリップボードにデータが無い、あるいは貼り付けできるデータではありません。", emptyMsg)
        ' Thousand separators put into the table: a zero stays 0, a pasted "1,234" gets no decimals.
        App.PasteTable("月,東京", "1月,0", "2月,1234", "3月,1.5")
        App.Run(Sub()
                    ' Row index 1 (2月) gets the text "1,234", so its formatting comes from a value
                    ' that already has a separator.
                    Forms.frm_Main.dTable.Rows(1)(1) = "1,234"
                    Forms.cls_DGV.prc_ThousandSeparetor_dgv_Chart()
                    msg = String.Join("|", Forms.frm_Main.dTable.Rows.Cast(Of DataRow).Select(Function(r) r(1)))
                End Sub)
        Assert.Equal("0|1,234|1.5", msg)
    End Sub

    <Fact>
    Public Sub Open_button_reads_sheet_1_and_the_combo_switches_sheets()
        Dim book = MakeBook()
        Try
            Open(Sub() Forms.frm_Main.btn_Open_File.PerformClick(), book)
            Dim counts = "", msg = "", items As String() = Nothing, enabled = False
            App.Run(Sub()
                        counts = Grid() : msg = Forms.frm_Main.lbl_Message.Text : enabled = Forms.frm_Main.cmb_SheetName.Enabled
                        items = Forms.frm_Main.cmb_SheetName.Items.Cast(Of String).ToArray()
                    End Sub)
            Assert.Equal("行数:8  列数:4", counts)
            Assert.Equal("ファイルの読み込みが完了しました。（シート数 ：3）", msg)
            Assert.Equal({"1：売上", "2：支店", "3：空白"}, items)
            Assert.True(enabled)

            ' The user opens the list (which records the sheet shown) and picks another sheet.
            Dim pick = Function(index As Integer) App.Run(Sub()
                                                              With Forms.frm_Main.cmb_SheetName
                                                                  .DroppedDown = True
                                                                  .SelectedIndex = index
                                                                  .DroppedDown = False
                                                              End With
                                                          End Sub)
            pick(1)
            Dim text = ""
            App.Run(Sub()
                        counts = Grid() : msg = Forms.frm_Main.lbl_Message.Text
                    End Sub)
            Assert.Equal("行数:5  列数:3", counts)
            Assert.Equal("2 番目のシート「支店」を読み込みました。", msg)

            ' Sheet 3 is blank: an error comes up, the grid keeps sheet 2's 5×3 table, and the
            ' combo goes back to "2：支店" and stays enabled.
            Dim shown = pick(2)
            App.Run(Sub()
                        counts = Grid() : text = Forms.frm_Main.cmb_SheetName.Text : enabled = Forms.frm_Main.cmb_SheetName.Enabled
                    End Sub)
            Assert.Contains("エラー: シート 「 空白 」 にはデータがありません。", shown)
            Assert.Equal("行数:5  列数:3", counts)
            Assert.Equal("2：支店", text)
            Assert.True(enabled)
        Finally
            File.Delete(book)
        End Try
    End Sub

    <Fact>
    Public Sub Menu_and_toolbar_open_a_second_file_and_report_a_missing_or_locked_file()
        Dim first = MakeBook(), second = MakeBook()
        Try
            Dim counts = "", msg = ""
            Open(Sub() Forms.frm_Main.MenuItem_File_Open.PerformClick(), first)
            ' The narrow 1×2 table means that the second file has to widen the grid back to 4
            ' columns.
            App.PasteTable("品,数", "x,1") ' a narrower table pasted between the two files
            App.Run(Sub()
                        counts = Grid()
                    End Sub)
            Assert.Equal("行数:1  列数:2", counts)
            Open(Sub() Forms.frm_Main.ToolStripButton_File_Open.PerformClick(), second)
            App.Run(Sub()
                        counts = Grid() : msg = Forms.frm_Main.txt_InputFileName.Text
                    End Sub)
            Assert.Equal("行数:8  列数:4", counts)
            Assert.Equal(second, msg)

            ' The chosen file is gone by the time it is read.
            Dim missing = Open(Sub() Forms.frm_Main.btn_Open_File.PerformClick(), first, Sub() File.Delete(first))
            ' FileShare.None keeps any other open of the file failing while this Using block
            ' lasts.
            Using lock = File.Open(second, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                Dim locked = Open(Sub() Forms.frm_Main.btn_Open_File.PerformClick(), second)
                ' The missing file and the locked file give the same message.
                Dim expected = "情報: ［prc_Create_CopiedFile］" & vbCr & "指定されたファイルは開かれている可能性があります。" & vbCr &
                               "Excel を終了するか、あるいは開いているファイルを閉じて下さい。"
                Assert.Contains(expected, missing)
                Assert.Contains(expected, locked)
            End Using
            App.Run(Sub() counts = Grid())
            ' After both failed opens the grid still shows the second file's 8×4 table.
            Assert.Equal("行数:8  列数:4", counts)
        Finally
            ' File.Delete does nothing for a file that is already gone, so deleting first again is
            ' harmless.
            File.Delete(first) : File.Delete(second)
        End Try
    End Sub
End Class
