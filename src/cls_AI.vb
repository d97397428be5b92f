' Checks that column 0 and row 0 of frm_Main.dgv_Chart are each filled without gaps from the
' start, and that a stock chart has five columns. These checks only show info messages; nothing is
' returned or changed.
Imports System.Threading.CancellationTokenSource
Imports Microsoft.Office.Interop

Public Class cls_AI
    Inherits frm_Main
    Sub prc_Estimate_First_RowColumn()
        ' Defaults to the last index, so if no blank is found the gap scan starts past the end and
        ' runs zero times.
        Dim intFirstBlankRowNum As Long = frm_Main.dgv_Chart.RowCount - 1       'AIの推定開始行
        Dim intFirstBlankColNum As Long = frm_Main.dgv_Chart.ColumnCount - 1    'AIの推定開始列
        For Row = 0 To frm_Main.dgv_Chart.RowCount - 1
            If IsDBNull(frm_Main.dgv_Chart.Item(0, Row).Value) OrElse frm_Main.dgv_Chart.Item(0, Row).Value = "" Then
                intFirstBlankRowNum = Row
                Exit For
            End If
        Next
        ' Example: column 0 holding "a", "", "b" gives first blank 1; row 2 is filled, so the
        ' warning shows and Exit Sub skips the row-0 check.
        For Row As Integer = intFirstBlankRowNum + 1 To frm_Main.dgv_Chart.RowCount - 1
            If Not IsDBNull(frm_Main.dgv_Chart.Item(0, Row).Value) AndAlso frm_Main.dgv_Chart.Item(0, Row).Value <> "" Then
                cls_MsgBox.disp_Info_Msg("［AI］１列目にデータの無いセルがあります。" & vbCr &
                                         "チャートが作れないかも知れません。" & vbCr &
                                         "１列目の内容をご確認下さい。")
                Exit Sub
            End If
        Next
        For Col = 0 To frm_Main.dgv_Chart.ColumnCount - 1
            If IsDBNull(frm_Main.dgv_Chart.Item(Col, 0).Value) OrElse frm_Main.dgv_Chart.Item(Col, 0).Value = "" Then
                intFirstBlankColNum = Col
                Exit For
            End If
        Next
        For Col As Integer = intFirstBlankColNum + 1 To frm_Main.dgv_Chart.ColumnCount - 1
            If Not IsDBNull(frm_Main.dgv_Chart.Item(Col, 0).Value) AndAlso frm_Main.dgv_Chart.Item(Col, 0).Value <> "" Then
                cls_MsgBox.disp_Info_Msg("［AI］１行目にデータの無いセルがあります。" & vbCr &
                                         "チャートが作れないかも知れません。" & vbCr &
                                         "１行目の内容をご確認下さい。")
                ' Only the first filled cell after the blank triggers the warning.
                Exit For
            End If
        Next
    End Sub
    Sub prc_Estimate_Candlestick()
    End Sub
    Sub prc_Estimate_Stock()
        ' Exactly five columns passes silently; any other count shows the required-columns
        ' message.
        If frm_Main.dgv_Chart.ColumnCount = 5 Then
        Else
            cls_MsgBox.disp_Info_Msg("株価チャートには次の５列が必要です。" & vbCr &
                                     "　１．日付または銘柄" & vbCr &
                                     "　２．高値" & vbCr &
                                     "　３．安値" & vbCr &
                                     "　４．始値" & vbCr &
                                     "　５．終値" & vbCr)
        End If

    End Sub
End Class
