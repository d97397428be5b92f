' Copies the Excel workbook the user picked to a fixed file under the install path and reads that
' copy in two ways: through an ACE OLE DB connection, and through Excel automation. The automation
' path lists the worksheets in frm_Main.cmb_SheetName and copies a chosen sheet's used block to
' the clipboard. The expected order is prc_Create_CopiedFile, prc_Connect_Excel_OleDb,
' prc_Get_Excel_Info, then prc_Copy_to_Clipboard with xlSheetNo set, and finally
' prc_Release_Excel_Objects. prc_Recreate_Excel_Objects redoes the setup steps. Failures are
' logged through cls_Main_Supplement and reported by setting frm_Main.is_Error_Exist, which
' prc_Recreate_Excel_Objects tests after each step.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Public Class cls_Excel
    Inherits frm_Main

    ''' <summary>
    ''' HDR=No makes the provider read the first row as data instead of as column names; the Excel
    ''' options go in Extended Properties. The copied file's path is appended at connection time.
    ''' </summary>
    Private Const const_xlOleDbProvider As String = "Provider=Microsoft.ACE.OLEDB.12.0;Extended Properties=""Excel 12.0 Xml;HDR=No"";Data Source="
    ''' <summary>
    ''' Path chosen in frm_Main.OpenFileDialog1; in this class it is read by File.Copy and shown in
    ''' the text box, while the OLE DB and Excel readers work on xlFileNameCopied.
    ''' </summary>
    Public xlFileNameSelected As String
    ''' <summary>
    ''' Install path plus \Copied.xlsx, so every selection overwrites the same copy.
    ''' </summary>
    Public xlFileNameCopied As String

    Private xlOleDbProvider As String
    Private xlOleDbConn As OleDb.OleDbConnection
    Private xlOleDbCmd As New OleDb.OleDbCommand
    Public xlOleDbReader As OleDb.OleDbDataReader
    Private xlSQL As String

    ''' <summary>
    ''' Created when the class is constructed; prc_Get_Excel_Info and prc_Recreate_Excel_Objects
    ''' each assign a new instance here, and prc_Release_Excel_Objects quits whichever one is held.
    ''' </summary>
    Public xlApplication As Excel.Application = New Excel.Application
    Public xlBooks As Excel.Workbooks
    Public xlBook As Excel.Workbook
    Public xlSheets As Excel.Sheets
    Public xlSheet As Excel.Worksheet

    ''' <summary>
    ''' 1-based worksheet index passed to xlSheets.Item by prc_Copy_to_Clipboard; it must be set
    ''' before that call.
    ''' </summary>
    Public xlSheetNo As Integer
    ''' <summary>
    ''' Also 1-based: prc_Copy_to_Clipboard subtracts 1 to turn it into a combo index when it
    ''' rejects a blank sheet.
    ''' </summary>
    Public xlSheetNo_Previous As Integer  '2019/12/24 Added
    Public xlSheetName_Previouse As String  '2019/12/24 Added
    ''' <summary>
    ''' Zero-based sheet names; combo index k matches arySheetName(k) because prc_Get_Excel_Info
    ''' fills both in the same order.
    ''' </summary>
    Public arySheetName() As String
    Private Const NoAC As Integer = 26

    '20200125 Added
    Public is_BlankSheet As Boolean

    ''' <summary>
    ''' Sheet count comes from prc_Get_Excel_Info; the row and column counts are the position of the
    ''' last used cell found by prc_Copy_to_Clipboard.
    ''' </summary>
    Public xlSheetsCnt As Integer
    Public xlColumnsCnt As Integer
    Public xlRowsCnt As Integer

    Public readRow As Integer


    ''' <summary>
    ''' Resets the exception counter, records and shortens the selected path for display, then
    ''' copies the file with overwrite True so an earlier Copied.xlsx is replaced. On failure it
    ''' logs, sets is_Error_Exist and opens frm_SendMail only while exceptionCnt is 1.
    ''' </summary>
    Public Sub prc_Create_CopiedFile()

        Try
            cls_Chart.exceptionCnt = 0

            xlFileNameSelected = frm_Main.OpenFileDialog1.FileName

            '------ Limit Length ------
            prc_Limit_FileName()
            '------- End of Block -----

            xlFileNameCopied = frm_Main.str_Install_Path & "\Copied.xlsx"
            File.Copy(xlFileNameSelected, xlFileNameCopied, True)

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_Excel］prc_Create_CopiedFile"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Create_CopiedFile］" & vbCr &
                "指定されたファイルは開かれている可能性があります。" & vbCr &
                "Excel を終了するか、あるいは開いているファイルを閉じて下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()

            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True

            cls_Chart.exceptionCnt += 1
            If cls_Chart.exceptionCnt = 1 Then
                frm_SendMail.ShowDialog()
            End If

        End Try

    End Sub
    Private Sub prc_Limit_FileName()

        'While a file name having long length displayed in txt_InputFileName
        ' (file path: actually combo size), on the screen after selecting
        ' the file in frm_Main, the control is to be scroll to the Left side
        ' of the text, thus, if the name is longer than a set-length,
        ' the replacement is done by a path of file after op-cit "\ ..... \"

        Dim lenSelected As Integer
        Dim charPos1 As Integer
        Dim charPos2 As Integer

        Dim txt_Substr As String

        Dim newScreenWidth As Double
        Dim limitLength As Integer

        lenSelected = Len(xlFileNameSelected)

        ' Example: a form 1500 wide falls in the middle band, so paths longer than 120 characters
        ' are shortened.
        newScreenWidth = frm_Main.Width
        If newScreenWidth >= 1920 Then               'Full Screen
            limitLength = 150
        ElseIf newScreenWidth >= 1366 Then           'Maximized size
            limitLength = 120
        Else
            limitLength = 100
        End If

        If lenSelected > limitLength Then

            ' Keeps the text before the second backslash; e.g. C:\Users\...\book.xlsx gives
            ' charPos1 = 2, charPos2 = 8 and the display C:\Users\ ..... \book.xlsx.
            charPos1 = xlFileNameSelected.IndexOf("\", 0)
            charPos2 = xlFileNameSelected.IndexOf("\", charPos1 + 1)

            txt_Substr = xlFileNameSelected.Substring(0, charPos2)

            frm_Main.txt_InputFileName.Text = txt_Substr & "\ ..... \" & Path.GetFileName(xlFileNameSelected)
        Else
            frm_Main.txt_InputFileName.Text = xlFileNameSelected
        End If

    End Sub

    ''' <summary>
    ''' Appends the copy's path to the provider string, opens the connection and binds a fresh
    ''' xlOleDbCmd to it; no query runs here. On failure it calls prc_Request_DBEngine before
    ''' logging and opens no frm_SendMail dialog.
    ''' </summary>
    Public Sub prc_Connect_Excel_OleDb()
        Try
            xlOleDbProvider = const_xlOleDbProvider & xlFileNameCopied
            xlOleDbConn = New System.Data.OleDb.OleDbConnection(xlOleDbProvider)
            xlOleDbConn.Open()
            xlOleDbCmd = New System.Data.OleDb.OleDbCommand()
            xlOleDbCmd.Connection = xlOleDbConn
        Catch ex As Exception
            cls_Main_Supplement.prc_Request_DBEngine()
            cls_Main_Supplement.ExPlace = "［cls_Excel］prc_Connnect_Excel_OleDb"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Open_Excel］" & vbCr &
                                             "Excel 2010/2013 がインストールされていないか、あるいは" & vbCr &
                                             "Access データベース エンジンがインストールされていません。" & vbCr & vbCr &
                                             "Access データベース エンジンについては「操作マニュアル」をご参照下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()

            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
        End Try

    End Sub


    ''' <summary>
    ''' Opens the copy in a new Excel instance in three guarded stages: open, count sheets, fill the
    ''' combo. Each stage logs under its own place tag, and the first two exit on failure so later
    ''' stages never use a workbook or sheets collection that was not set.
    ''' </summary>
    Public Sub prc_Get_Excel_Info()

        Dim i As Integer
        Dim cnt_Sheet As Integer
        Dim sheet_Name As String

        ' Cleared first so the flag reflects only this call.
        frm_Main.is_Error_Exist = False

        'Workbook Open
        Try
            cls_Chart.exceptionCnt = 0
            xlApplication = New Excel.ApplicationClass
            xlBooks = xlApplication.Workbooks
            xlBook = xlBooks.Open(xlFileNameCopied)

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_Excel］prc_Get_Excel_Info（2.1）"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Get_Excel_Info］" & vbCr &
                "Excel 情報を取得できませんでした。" & vbCr &
                "Excel ファイルが壊れていないか確認して下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()

            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True

            cls_Chart.exceptionCnt += 1
            If cls_Chart.exceptionCnt = 1 Then
                frm_SendMail.ShowDialog()
            End If
            Exit Sub

        End Try

        Try
            cls_Chart.exceptionCnt = 0
            xlSheets = xlBook.Worksheets
            'Sheet Name
            xlSheetsCnt = xlSheets.Count
            ' A workbook with one sheet leaves nothing to choose, so the combo is disabled.
            If xlSheetsCnt = 1 Then
                frm_Main.cmb_SheetName.Enabled = False
            Else
                frm_Main.cmb_SheetName.Enabled = True
            End If

            ' ReDim with the count gives indexes 0 to xlSheetsCnt; the loop below fills 0 to
            ' xlSheetsCnt - 1.
            ReDim arySheetName(xlSheetsCnt)

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_Excel］prc_Get_Excel_Info（2.2）"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Get_Excel_Info］" & vbCr &
                "Excel 情報を取得できませんでした。" & vbCr &
                "Excel ファイルが壊れていないか確認して下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()

            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True

            cls_Chart.exceptionCnt += 1
            If cls_Chart.exceptionCnt = 1 Then
                frm_SendMail.ShowDialog()
            End If
            Exit Sub
        End Try

        Try
            'Remove Items
            cnt_Sheet = frm_Main.cmb_SheetName.Items.Count - 1

            ' RemoveAt(0) repeated Count times empties the list; with no items cnt_Sheet is -1 and
            ' the loop does not run.
            For i = 0 To cnt_Sheet
                frm_Main.cmb_SheetName.Items.RemoveAt(0)
            Next

            ' Sheets.Item is 1-based, so sheet i goes to arySheetName(i - 1) and appears as
            ' i：Name; e.g. a second sheet named Data shows as 2：Data.
            For i = 1 To xlSheetsCnt
                xlSheet = xlSheets.Item(i) 'Name
                arySheetName(i - 1) = xlSheet.Name
                sheet_Name = i.ToString & "：" & xlSheet.Name
                frm_Main.cmb_SheetName.Items.Add(sheet_Name)

                '20200131 Added
                frm_Main.is_Ignore_Event_Main = True
                ' is_Ignore_Event_Main is True only while SelectedIndex is assigned, so a handler
                ' reading it during that change sees True; index 0 is reselected on each pass,
                ' leaving the first sheet selected.
                frm_Main.cmb_SheetName.SelectedIndex = 0
                frm_Main.is_Ignore_Event_Main = False
                '-------- End of Block 20200131 --------

            Next

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_Excel］prc_Get_Excel_Info（2.3）"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Get_Excel_Info］" & vbCr &
                "Excel 情報を取得できませんでした。" & vbCr &
                "Excel ファイルが壊れていないか確認して下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()

            frm_SendMail.is_Environment_Exit = False
            ' Unlike the earlier stages, this one opens frm_SendMail on every failure, without
            ' checking exceptionCnt.
            frm_SendMail.ShowDialog()
            frm_Main.is_Error_Exist = True
        End Try


    End Sub

    ''' <summary>
    ''' Activates sheet xlSheetNo and selects its last used cell so that ActiveCell gives the row
    ''' and column counts, then copies A1 through that cell to the clipboard through Excel.
    ''' </summary>
    Public Sub prc_Copy_to_Clipboard()

        Dim xlRange As Excel.Range
        Dim str_RangeR As String

        Try
            xlSheet = xlSheets.Item(xlSheetNo)
            xlSheet.Activate()

            '---------- Setting Used Range ------------

            xlSheet.Cells.SpecialCells(Excel.XlCellType.xlCellTypeLastCell).Select()
            xlRowsCnt = xlApplication.ActiveCell.Row
            xlColumnsCnt = xlApplication.ActiveCell.Column

            ' A last cell at A1 counts as an empty sheet, and so does a sheet holding only A1. The
            ' message names the newly selected sheet, then the combo goes back to the previous
            ' sheet and both flags are set.
            If xlRowsCnt = 1 And xlColumnsCnt = 1 Then

                cls_MsgBox.disp_Err_Msg("シート 「 " & arySheetName(frm_Main.cmb_SheetName.SelectedIndex) & " 」 にはデータがありません。")

                is_BlankSheet = True  '20200125 Added
                ' Example: a previous sheet number of 3 restores combo index 2.
                frm_Main.cmb_SheetName.SelectedIndex = xlSheetNo_Previous - 1   '20191224 Added
                frm_Main.cmb_SheetName.Text = xlSheetName_Previouse   '20191224 Added

                frm_Main.is_Error_Exist = True
                Exit Sub
            End If

            ' If the last cell is at row 20, column 3 and fnc_ColumnNameR returns C, the copied
            ' range is A1:C20.
            str_RangeR = cls_Functions.fnc_ColumnNameR(xlColumnsCnt)
            xlRange = xlSheet.Range("A1:" & str_RangeR & xlRowsCnt.ToString)
            xlRange.Copy()

        Catch ex As Exception

            cls_Main_Supplement.ExPlace = "［cls_Excel］prc_Copy_to_Clipboard"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.ExFileName = xlFileNameSelected
            cls_Main_Supplement.Ex_UserMsg = "［prc_Copy_to_Clipboard］" & vbCr &
                                             "Excel のデータをクリップボードにコピーできませんでした。" & vbCr &
                                             "北窓舎にご連絡ください。"
            cls_Main_Supplement.prc_Write_Exception()

            frm_SendMail.is_Environment_Exit = False
            frm_SendMail.ShowDialog()
            frm_Main.is_Error_Exist = True

        End Try

    End Sub
    ''' <summary>
    ''' Releases from the inside out: sheet, sheets collection, then the workbook is closed without
    ''' saving before it and Workbooks are released, then Excel quits, and last the OLE DB objects
    ''' are closed. Each step tests for Nothing, so it can run after partial setup.
    ''' </summary>
    Public Sub prc_Release_Excel_Objects()

        Try
            If Not IsNothing(xlSheet) AndAlso Marshal.IsComObject(xlSheet) Then Marshal.ReleaseComObject(xlSheet)
            If Not IsNothing(xlSheets) AndAlso Marshal.IsComObject(xlSheets) Then Marshal.ReleaseComObject(xlSheets)

            If Not IsNothing(xlBook) Then xlBook.Close(False)

            If Not IsNothing(xlBook) AndAlso Marshal.IsComObject(xlBook) Then Marshal.ReleaseComObject(xlBook)
            If Not IsNothing(xlBooks) AndAlso Marshal.IsComObject(xlBooks) Then Marshal.ReleaseComObject(xlBooks)

            If Not IsNothing(xlApplication) Then
                xlApplication.Quit()
                xlApplication = Nothing
            End If

            If Not IsNothing(xlOleDbConn) Then
                ' The command and connection are closed and disposed only when the connection is
                ' still open.
                If xlOleDbConn.State = ConnectionState.Open Then
                    xlOleDbConn.Close()
                    xlOleDbCmd.Dispose()
                    xlOleDbConn.Dispose()
                End If
            End If

        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［cls_Excel］prc_Release_Excel_Objects"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Release_Excel_Objects］" & vbCr &
                                    "Excel を解放することができませんでした。" & vbCr &
                                    "北窓舎にご連絡下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()

            frm_SendMail.is_Environment_Exit = False
            frm_SendMail.ShowDialog()
            frm_Main.is_Error_Exist = True
        End Try

    End Sub

    '20190204 Added
    Public Sub prc_Recreate_Excel_Objects()
        ' Rebuilds the copy, the connection, the Excel instance, the workbook and the sheets
        ' collection, stopping after either of the first two if it flagged an error. arySheetName
        ' and the combo stay as an earlier prc_Get_Excel_Info left them.
        frm_Main.is_Error_Exist = False
        prc_Create_CopiedFile()
        If frm_Main.is_Error_Exist Then Exit Sub
        prc_Connect_Excel_OleDb()
        If frm_Main.is_Error_Exist Then Exit Sub
        xlApplication = New Excel.ApplicationClass
        xlBooks = xlApplication.Workbooks
        xlBook = xlBooks.Open(xlFileNameCopied)
        xlSheets = xlBook.Worksheets
    End Sub

End Class
