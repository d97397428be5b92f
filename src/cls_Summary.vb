''' <summary>
''' Summarises frm_Main.dTable by its first column, or by its first two columns, and in the two-key
''' case pivots the result into a grid. prc_Create_workTable_Sorted copies dTable into
''' frm_Main.workTable in key order, and prc_Create_dTable_Sum gives dTable_Sum the same column
''' names as string columns. prc_Control_Break then walks the sorted rows, adds each value into
''' workSum and writes one formatted row per key group. prc_Convert_Table either hands dTable_Sum
''' over as dTable or turns first keys into rows and second keys into columns. The steps share
''' rowCnt, workKey1, workSum and wkAryColName, so they depend on this call order.
''' </summary>
Public Class cls_Summary : Inherits frm_Main

  Private dView_Sort As New DataView
  Public dTable_Sum As New DataTable
  Private dRow_Sum As DataRow
  Private rowCnt As Integer
  Private colCnt As Integer
  Private readKey1 As String
  Private readKey2 As String
  Private workKey1 As String = ""
  Private workKey2 As String = ""
  ''' <summary>
  ''' Running total of the current key group. prc_Add_Row_dTable_Sum resets it to 0 after each
  ''' emitted row.
  ''' </summary>
  Private workSum As Double = 0
  ''' <summary>
  ''' Type name of the value column, taken again on every row. The row that decides how a group's
  ''' sum is formatted is that group's last row, because the flush happens before the next row is
  ''' added.
  ''' </summary>
  Public dType As String
  Private wkDT As Date
  Private strHHmm As String
  Private dblNum As Double
  ''' <summary>
  ''' wkAryColName first holds the sum table's column names. prc_Conv_Step_1 then reuses it for the
  ''' distinct second-key values, which prc_Conv_Step_2 turns into columns.
  ''' </summary>
  Private wkAryRowName(), wkAryColName() As String

  Public Sub prc_Create_workTable_Sorted()
    ' ○ソート済み作業用ワークテーブルの生成
    ' ・dTable をコピーして（コピーしたものを、ソートする）
    ' ・必ず始めに１列目、２列目両方が存在することになっている
    frm_Main.workTable = New DataTable
    For colIdx As Integer = 0 To dTable.Columns.Count - 1
      frm_Main.workTable.Columns.RemoveAt(0)
    Next
    ' Clone copies the schema only. ImportRow below adds the rows in the view's sort order.
    frm_Main.workTable = frm_Main.dTable.Clone
    dView_Sort = New DataView(frm_Main.dTable)
    If frm_Main.chk_IsSecondKey.Checked Then
      ' Sorting ascending on both keys puts equal key pairs next to each other, which the control
      ' break depends on.
      dView_Sort.Sort = frm_Main.dTable.Columns(0).ColumnName & " ASC, " & frm_Main.dTable.Columns(1).ColumnName & " ASC"
    Else
      dView_Sort.Sort = frm_Main.dTable.Columns(0).ColumnName & " ASC"
    End If
    For Each dRowView_Sort As DataRowView In dView_Sort
      frm_Main.workTable.ImportRow(dRowView_Sort.Row)
    Next
    For rowIdx As Integer = 0 To frm_Main.workTable.Rows.Count - 1
    Next

  End Sub

  ''' <summary>
  ''' Every column is String because the sums are stored already formatted as text.
  ''' </summary>
  Public Sub prc_Create_dTable_Sum()
    ' ○集計テーブルの生成
    Dim intCount As Integer
    Dim wkColName As String
    intCount = frm_Main.workTable.Columns.Count
    ReDim wkAryColName(intCount - 1)
    dTable_Sum = New DataTable
    For colIdx As Integer = 0 To intCount - 1
      wkColName = frm_Main.workTable.Columns(colIdx).ColumnName
      dTable_Sum.Columns.Add(wkColName, Type.GetType("System.String"))
      wkAryColName(colIdx) = wkColName
    Next

  End Sub

  Public Sub prc_Control_Break()
    '○コントロールブレーク処理
    For rowIdx As Integer = 0 To frm_Main.workTable.Rows.Count - 1
      rowCnt = rowIdx
      prc_Set_Read_Key()
      ' Example with first keys A, A, B: rows 0 and 1 both add into A. At row 2 the key differs,
      ' so A's total is written and workSum goes back to 0, and only then is B's value added. Row
      ' 0 is excluded because nothing has been accumulated yet.
      If readKey1 <> workKey1 Or readKey2 <> workKey2 Then
        If rowIdx <> 0 Then
          prc_Add_Row_dTable_Sum()      ' テーブルにレコードを追加
        End If
      End If
      prc_Add_Sum()
      prc_Save_Break_Key()
    Next
    ' The last group has no following key change, so it is flushed here. An empty workTable has
    ' no group to flush.
    If frm_Main.workTable.Rows.Count > 0 Then prc_Add_Row_dTable_Sum()        ' テーブルに最終レコードを追加

  End Sub

  Private Sub prc_Set_Read_Key()
    ' ○読み込み中のキーの設定

    If frm_Main.chk_IsSecondKey.Checked Then
      ' Values containing "/" are parsed as dates and reformatted without a time part, so rows
      ' from the same day share one string key.
      If frm_Main.workTable.Rows(rowCnt)(0).ToString.Contains("/") Then
        readKey1 = Format(Date.Parse(frm_Main.workTable.Rows(rowCnt)(0)), ("yyyy/MM/dd"))
      Else
        readKey1 = frm_Main.workTable.Rows(rowCnt)(0).ToString
      End If
      If frm_Main.workTable.Rows(rowCnt)(1).ToString.Contains("/") Then
        readKey2 = Format(Date.Parse(frm_Main.workTable.Rows(rowCnt)(1)), ("yyyy/MM/dd"))
      Else
        readKey2 = frm_Main.workTable.Rows(rowCnt)(1).ToString
      End If
    Else
      If frm_Main.workTable.Rows(rowCnt)(0).ToString.Contains("/") Then
        readKey1 = Format(Date.Parse(frm_Main.workTable.Rows(rowCnt)(0)), ("yyyy/MM/dd"))
      Else
        readKey1 = frm_Main.workTable.Rows(rowCnt)(0).ToString
      End If
      ' With one key readKey2 stays "", so only the first column can trigger a break.
      readKey2 = ""
    End If
  End Sub

  Private Sub prc_Save_Break_Key()
    ' ○Break キーの保存
    workKey1 = readKey1
    workKey2 = readKey2

  End Sub

  Private Sub prc_Add_Sum()
    ' ○Sumエリアに Added
    If frm_Main.chk_IsSecondKey.Checked Then
      prc_Compute_Sum2()
    Else
      prc_Compute_Sum1()
    End If
  End Sub

  Private Sub prc_Compute_Sum2()
    ' ○キー２個の場合、退避先の数値にキー無視で Add する
    ' ・データタイプはキー無視で取得する
    dType = cls_Functions.fnc_GetDataType(frm_Main.workTable.Rows(rowCnt)(2))
    Select Case dType
      Case "Long"
        ' workTable の該当カラムの数値を、workSum に Add
        workSum += frm_Main.workTable.Rows(rowCnt)(2)
      Case "Double"
        ' workTable の該当カラムの数値を、workSum に Add
        workSum += frm_Main.workTable.Rows(rowCnt)(2)
      Case "DateTime"
        ' ○00:00は約666.67（Excel の時刻データ）
        If (frm_Main.workTable.Rows(rowCnt)(2).ToString.Contains("/") = True) Then
          ' A full date value resets the group's running sum to 0 instead of adding to it.
          workSum = 0 ' 日付だけは無視
        Else
          If (frm_Main.workTable.Rows(rowCnt)(2).ToString.Contains(":")) Then
            ' Time text containing ":" is converted to a number and added. DateTime values with
            ' neither "/" nor ":" leave the sum unchanged.
            dblNum = cls_Functions.fnc_Conv_HHmm_to_Numeric(frm_Main.workTable.Rows(rowCnt)(2))
            workSum += dblNum
          End If
        End If
      ' Any other type discards everything accumulated so far for the group.
      Case Else
        ' ○"Decimal"や"Boolean"などは 0 にする
        workSum = 0
    End Select
  End Sub

  Private Sub prc_Compute_Sum1()
    ' ○キータイプ（キー１個）の場合、データ型を取得する（キー１個の場合の退避先の数値からデータ型を取得する）
    dType = cls_Functions.fnc_GetDataType(frm_Main.workTable.Rows(rowCnt)(1))

    Select Case dType
      Case "Long"
        ' workTable の該当カラムの数値を、workSum に Add
        workSum += frm_Main.workTable.Rows(rowCnt)(1)
      Case "Double"
        ' workTable の該当カラムの数値を、workSum に Add
        workSum += frm_Main.workTable.Rows(rowCnt)(1)
      Case "DateTime"
        ' ○00:00は約666.67（Excel の時刻データ）
        If (frm_Main.workTable.Rows(rowCnt)(1).ToString.Contains("/") = True) Then
          workSum = 0 ' 日付だけは無視
        Else
          If (frm_Main.workTable.Rows(rowCnt)(1).ToString.Contains(":")) Then
            dblNum = cls_Functions.fnc_Conv_HHmm_to_Numeric(frm_Main.workTable.Rows(rowCnt)(1))
            workSum += dblNum
          End If
        End If
      Case Else
        ' ○"Decimal"や"Boolean"など
        ' 0 にする
        workSum = 0
    End Select

  End Sub

  Private Sub prc_Add_Row_dTable_Sum()
    ' ○レコードが入れ替わった時、集計テーブルへレコードを追加する
    ' ・データタイプごとに workSum をフォーマットする

    dRow_Sum = dTable_Sum.NewRow()
    If frm_Main.chk_IsSecondKey.Checked Then
      dRow_Sum(wkAryColName(0)) = workKey1
      dRow_Sum(wkAryColName(1)) = workKey2
      Select Case dType
        Case "Long"
          ' Example: 1234567 becomes "1,234,567", and with "#,##0.00" 1234.5 becomes "1,234.50".
          ' Types in the Else branch leave the value cell unset.
          dRow_Sum(wkAryColName(2)) = Format(workSum, "#,##0")
        Case "Double"
          dRow_Sum(wkAryColName(2)) = Format(workSum, "#,##0.00")
        Case "DateTime"
          dRow_Sum(wkAryColName(2)) = Format(workSum, "#,##0.00")
        Case Else
          ' ○"Decimal"や"Boolean"などは No Action
      End Select
    Else
      dRow_Sum(wkAryColName(0)) = workKey1
      Select Case dType
        Case "Long"
          dRow_Sum(wkAryColName(1)) = Format(workSum, "#,##0")
        Case "Double"
          dRow_Sum(wkAryColName(1)) = Format(workSum, "#,##0.00")
        Case "DateTime"
          dRow_Sum(wkAryColName(1)) = Format(workSum, "#,##0.00")
        Case Else
          ' ○"Decimal"や"Boolean"などは No Action
      End Select

    End If
    dTable_Sum.Rows.Add(dRow_Sum)
    workSum = 0

  End Sub

  Public Sub prc_Convert_Table()
    ' ○行列(workTable)を入れ替える
    ' ※下記を気を付ける
    ' ・行キーを列名（ヘッダー）にする
    ' ・行キーは統合する
    ' ・列キーを最左端の列にする（ソート順（昇順）で配置）
    ' ・列キーは統合する
    ' ➊最左端の列のデータを抽出（統合はしない）、列要素数を取得
    ' ➋行キーをタイトル行に抽出（統合はしない）
    ' ・何列あるか、何行あるかを算出する
    ' ➌dTable のレコード作成（行数分・列数分Addする）
    ' ・Add するレコードはブランクで追加
    ' ➍dTable のセットアップ
    ' ・列名をセットする
    ' ・行キーをセットする
    ' With one key the sums table is already one row per key: it becomes dTable as it is.
    If Not frm_Main.chk_IsSecondKey.Checked Then frm_Main.dTable = dTable_Sum : prc_Conv_Step_4() : Exit Sub
    ' Two-key path. Each later step runs only if prc_Conv_Step_1 did not set is_Error_Exist.
    prc_Conv_Step_1()

    If Not frm_Main.is_Error_Exist Then prc_Conv_Step_2()
    If Not frm_Main.is_Error_Exist Then prc_Conv_Step_3()
    If Not frm_Main.is_Error_Exist Then prc_Conv_Step_4()

  End Sub

  Private Sub prc_Conv_Step_1()
    ' ○最左端の項目（行キー）は何か、次第に変わっていく
    '   dTbleの行数を取得する
    '   workTable(1列目)データを1行ずつセットしていって同じデータがくる間はワークにセットしておいて
    '   キーブレークの度に行追加する
    workKey1 = ""
    rowCnt = 0
    ReDim wkAryRowName(0)
    ' dTable_Sum is already grouped by the first key, so a change of value marks a new row key.
    ' Example: (A,X), (A,Y), (B,X) gives wkAryRowName = {A, B} and rowCnt = 2.
    For rowIdx As Integer = 0 To dTable_Sum.Rows.Count - 1
      If workKey1 <> dTable_Sum.Rows(rowIdx)(0) Then
        rowCnt += 1
        workKey1 = dTable_Sum.Rows(rowIdx)(0)
        ReDim Preserve wkAryRowName(rowCnt - 1)
        wkAryRowName(rowCnt - 1) = workKey1
      End If
    Next
    ' ○行列を数える
    ' ・workTableの２列目キーは、列キーである
    ' ・列キーは何か、次第に変わっていく
    '   workTable(1列目)データを1行ずつセットしていって同じデータがくる間はワークにセットしておいて
    '   キーブレークの度に列追加する
    ' ・列数は追加した列数である
    ' ・行列が入れ替わった結果、列名に相当するものは全てコモディティ名である
    frm_Main.workTable = New DataTable
    For colIdx As Integer = 0 To frm_Main.workTable.Columns.Count - 1
      frm_Main.workTable.Columns.RemoveAt(0)
    Next
    ' Re-sorting by the second key makes equal column keys adjacent, so the same change test
    ' collects them. Example: X, X, Y gives {X, Y} and colCnt = 2. The columns are strings, so
    ' "10" sorts before "9".
    dView_Sort = New DataView(dTable_Sum)
    dView_Sort.Sort = dTable_Sum.Columns(1).ColumnName & " ASC"
    frm_Main.workTable = dTable_Sum.Clone
    For Each dRowView_Sort As DataRowView In dView_Sort
      ' ○データテーブルにレコードを追加する
      frm_Main.workTable.ImportRow(dRowView_Sort.Row)
    Next

    ' ●列数を数えるところでエラー発生。下記の処理がなにげにキーブレークになっている
    workKey1 = ""
    colCnt = 0
    ReDim wkAryColName(0)
    ' The flag is cleared here so that only an exception in the loop below stops the later steps.
    frm_Main.is_Error_Exist = False
    ' On failure the summary button and the second-key checkbox are re-enabled. The error is
    ' logged through cls_Main_Supplement with a message suggesting the second column be used as
    ' the sub-key, and frm_SendMail is shown.
    Try
      For rowIdx As Integer = 0 To frm_Main.workTable.Rows.Count - 1
        If workKey1 <> frm_Main.workTable.Rows(rowIdx)(1) Then
          colCnt += 1
          workKey1 = frm_Main.workTable.Rows(rowIdx)(1)
          ReDim Preserve wkAryColName(colCnt - 1)
          wkAryColName(colCnt - 1) = workKey1
        End If
      Next
    Catch ex As Exception
      frm_Main.btn_Summary.Enabled = True
      frm_Main.chk_IsSecondKey.Enabled = True
      frm_Main.chk_IsSecondKey.Select()
      cls_Main_Supplement.ExPlace = "［cls_Summary］prc_Conv_Step_1"
      cls_Main_Supplement.ExMsg = ex.Message
      cls_Main_Supplement.Ex_UserMsg = "［prc_Conv_Step_1］" & vbCr _
                              & "２列目を集計サブキーにする必要がありそうです。" & vbCr _
                              & "データ内容に合わせてチェックして下さい。"
      cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
      cls_Main_Supplement.prc_Write_Exception()
      frm_Main.is_Error_Exist = True
      frm_SendMail.is_Environment_Exit = False
      frm_SendMail.ShowDialog()
    End Try

  End Sub

  Private Sub prc_Conv_Step_2()
    ' ○列名の設定
    ' dTable の列、行を作成する
    frm_Main.dTable = New DataTable
    For colIdx As Integer = 0 To frm_Main.dTable.Columns.Count - 1
      frm_Main.dTable.Columns.RemoveAt(0)
    Next
    ' ・タイトル行（列）を設定する
    ' ・先頭の列は、項目名を記載する
    '   列名は from dTable_Sum.Columns(1).ColumnName から。「Columns(0)=行キー」なので重複しない
    ' ・２列目以降に列キーを設定する
    frm_Main.dTable.Columns.Add("先頭列", Type.GetType("System.String"))
    For colIdx As Integer = 0 To colCnt - 1
      frm_Main.dTable.Columns.Add(wkAryColName(colIdx), Type.GetType("System.String"))
    Next
    ' ○行名の設定
    ' ・先頭列に行キーを設定する
    For rowIdx As Integer = 0 To rowCnt - 1
      ' One blank row per distinct first key, in sorted order. The cells are filled in by
      ' prc_Conv_Step_3.
      frm_Main.dRow = frm_Main.dTable.NewRow
      frm_Main.dRow("先頭列") = wkAryRowName(rowIdx)
      frm_Main.dTable.Rows.Add(frm_Main.dRow)
    Next

  End Sub

  Private Sub prc_Conv_Step_3()
    ' ○全項目を設定する
    ' dTable_Sum のレコード件数分だけ先頭列から行を特定する
    Dim rCnt As Integer
    Dim cCnt As Integer

    ' For each summed row, the grid row is found by matching the first key in column 0 and the
    ' grid column by matching the second key to a column name. Example: (B, X, "5") lands in row
    ' 1, column X.
    For oRowCnt = 0 To frm_Main.workTable.Rows.Count - 1
      ' 行を特定する
      For rCnt = 0 To frm_Main.dTable.Rows.Count - 1
        If frm_Main.dTable.Rows(rCnt)(0) = frm_Main.workTable.Rows(oRowCnt)(0) Then
          rowCnt = rCnt
          Exit For
        End If
      Next rCnt
      ' 列を特定する
      For cCnt = 1 To frm_Main.dTable.Columns.Count - 1
        If frm_Main.dTable.Columns(cCnt).ColumnName = frm_Main.workTable.Rows(oRowCnt)(1) Then
          colCnt = cCnt
          Exit For
        End If
      Next cCnt
      ' 値を設定する
      frm_Main.dTable.Rows(rCnt)(cCnt) = frm_Main.workTable.Rows(oRowCnt)(2)
    Next oRowCnt

  End Sub

  Private Sub prc_Conv_Step_4()
    ' ○dTableの列名を保持する
    ReDim frm_Main.aryColName(frm_Main.dTable.Columns.Count - 1)
    ' Keeps the final column names in frm_Main.aryColName. On the one-key path these are
    ' dTable_Sum's own names.
    For colIdx As Integer = 0 To frm_Main.dTable.Columns.Count - 1
      frm_Main.aryColName(colIdx) = frm_Main.dTable.Columns(colIdx).ColumnName
    Next colIdx
    ' ・集計動作終了

  End Sub

End Class
