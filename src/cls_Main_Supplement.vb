Imports Microsoft.Win32
Imports System.IO
''' <summary>
''' Start-up and housekeeping routines for the main form: OS and Excel detection, the Access engine
''' check, window placement, connection retries and lock-file cleanup, plus an append-only exception
''' log that the other routines write to.
''' </summary>
Public Class cls_Main_Supplement
    Inherits CanChart.frm_Main

    Dim regkey As Microsoft.Win32.RegistryKey
    Dim str_RegValue As String
    ''' <summary>
    ''' The HKLM uninstall root; Reg_SearchString below is opened as a subkey name directly under
    ''' it, not searched for.
    ''' </summary>
    Private Const Reg_KeyName As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"    '検索対象のキーの指定（HKEY_LOCAL_MACHINE）
    Private Const Reg_SearchString As String = "Access database engine 2010"                                                           '検索対象の文字列の指定
    Public str_Reg_DBEngine As String

    ''' <summary>
    ''' Computed when the instance is constructed, so frm_Main.str_Install_Path must already be set
    ''' by then.
    ''' </summary>
    Public Exception_FileName As String = frm_Main.str_Install_Path + "\Exception.txt"
    Public OS_Version As String
    Public OS_Name As String
    Public Excel_Version As String
    Public Excel_Name As String
    ''' <summary>
    ''' ExDate, ExPlace, ExMsg and ExFileName are filled by a caller and then consumed by
    ''' prc_Write_Exception; Ex_UserMsg is set alongside them but is not written to the log.
    ''' </summary>
    Public ExDate As String
    Public ExPlace As String
    Public ExMsg As String
    Public ExFileName As String
    Public Ex_UserMsg As String

    Private parseInt As Integer

    '********************************************************************************
    '　 EXCEPTION　ファイルへの書き込み
    '********************************************************************************
    Public Sub prc_Write_Exception()
        '-------------------------------------------------------------------------
        ' exception.txtの存在をチェックし、なければ空のテキストファイルを作成する
        '-------------------------------------------------------------------------
        If Not IO.File.Exists(Exception_FileName) Then
            ' Creates an empty log on first use so that the append writer below has a file to
            ' open.
            Dim ioFStream As System.IO.FileStream
            ioFStream = System.IO.File.Create(Exception_FileName)
            ioFStream.Close()
        End If

        Dim sWriter As System.IO.StreamWriter
        Dim str_ForException As String = ""
        ' Opened in append mode, so each call adds one line at the end.
        sWriter = My.Computer.FileSystem.OpenTextFileWriter(Exception_FileName, True)
        ExDate = Format(Now(), "yyyy-MM-dd HH:mm.ss")

        ' An empty ExFileName falls back to the file currently selected in cls_Excel.
        If ExFileName = "" Then ExFileName = cls_Excel.xlFileNameSelected
        ' Comma-separated record: OS name, Excel version, main form title, "ver=" and the app
        ' version, a timestamp in yyyy-MM-dd HH:mm.ss form, place, message, and "[File]=" with the
        ' file name.
        str_ForException =
            OS_Name + ", " +
            Excel_Version + ", " +
            frm_Main.Text + ", " +
            "ver=" + cls_License.str_App_Version + ", " +
            ExDate + ", " +
            ExPlace + ", " +
            ExMsg + ", " +
            "[File]=" + ExFileName

        ' Removes CR-LF pairs so that the record stays on one line; a lone CR or LF is left as it
        ' is.
        str_ForException = str_ForException.Replace(vbCrLf, "") ' 改行コードを空にする
        sWriter.WriteLine(str_ForException) ' 書き込む
        sWriter.Close()
        ExFileName = "" ' 呼び出し元が指定したファイル名は、この記録だけに使う

    End Sub

    '********************************************************************************
    '　 EXCEPTION　ファイルのクリーニング
    '********************************************************************************
    Private Sub prc_Cleaning_Exception()
        Dim str_limit As String = Format(Date.Today.AddMonths(-6), "yyyy-MM-dd")
        Dim str_date As String
        Dim str_OneLine As String

        Dim sReader As System.IO.StreamReader
        Dim sWriter As System.IO.StreamWriter
        sReader = My.Computer.FileSystem.OpenTextFileReader(Exception_FileName)
        sWriter = My.Computer.FileSystem.OpenTextFileWriter(Exception_FileName, True)

        str_OneLine = sReader.ReadLine()

        Dim position As Integer
        Dim count As Integer
        While str_OneLine <> Nothing
            str_OneLine = sReader.ReadLine()
            position = 0
            For count = 1 To 4
                position = str_OneLine.IndexOf(",", position + 1)
            Next
            str_date = str_OneLine.Substring(position + 1, 10)
            If str_date < str_limit Then

            End If

        End While
        sReader.Close()
        sWriter.Close()

    End Sub
    Public Sub prc_Get_OS_Version()

        ' Only Major.Minor is kept, for example "6.1"; prc_Check_DBEngine also compares this text.
        Dim MyVer As Version = Environment.OSVersion.Version
        OS_Version = String.Format("{0}.{1}", MyVer.Major, MyVer.Minor)

        ' Any version not listed, older or newer, becomes "unknown Windows" with the number
        ' appended.
        Select Case OS_Version
            Case "5.1"
                OS_Name = "Windows XP 32-bit" + " (" + OS_Version + ")"
            Case "5.2"
                OS_Name = "Windows XP 64-bit" + " (" + OS_Version + ")"
            Case "6.0"
                OS_Name = "Windows Vista" + " (" + OS_Version + ")"
            Case "6.1"
                OS_Name = "Windows 7" + " (" + OS_Version + ")"
            Case "6.2"
                OS_Name = "Windows 8" + " (" + OS_Version + ")"
            Case Else
                OS_Name = "unknown Windows" + " (" + OS_Version + ")"
        End Select

        frm_Version_Info.lbl_OS_Name.Text = OS_Name
    End Sub
    Public Sub prc_Get_Excel_Version()
        Try
            Dim objXLA As Object
            ' Late-bound COM: starts an Excel instance only to read its Version text and then
            ' quits it; if Excel is not installed, CreateObject throws into the Catch.
            objXLA = CreateObject("Excel.Application")

            ' The cases are checked top to bottom, so the first lower bound the number reaches
            ' wins: "14.0" gives 14, fails >= 15, matches >= 14 and becomes Excel 2010.
            Select Case CDec(objXLA.Version.ToString)
                Case Is >= 15
                    Excel_Name = "Excel 2013" + " (" + objXLA.Version.ToString + ")"
                Case Is >= 14
                    Excel_Name = "Excel 2010" + " (" + objXLA.Version.ToString + ")"
                Case Is >= 12
                    Excel_Name = "Excel 2007" + " (" + objXLA.Version.ToString + ")"
                Case Is >= 11
                    Excel_Name = "Excel 2003" + " (" + objXLA.Version.ToString + ")"
                Case Else
                    Excel_Name = "Excel unknown" + " (" + objXLA.Version.ToString + ")"
            End Select

            frm_Version_Info.lbl_Excel_Name.Text = Excel_Name
            Excel_Version = objXLA.version.ToString
            objXLA.Quit()
        Catch ex As Exception
            ' ExFileName is not set here, so the log line names the selected Excel file.
            ExPlace = "［cls_Main_Supplement］prc_Get_Excel_Version"
            ExMsg = ex.Message
            Ex_UserMsg = "［prc_Get_Excel_Version］" + vbCr + _
                         "Excel のバージョンを特定できませんでした。" + vbCr + _
                         "北窓舎にご連絡下さい。"
            prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_SendMail.ShowDialog()
            frm_Main.is_Error_Exist = True
        End Try
    End Sub
    Public Sub prc_Check_DBEngine()
        Try
            ' Presence is judged only by whether that exact uninstall subkey exists; the result is
            ' the text "not installed" or the subkey name.
            If Registry.LocalMachine.OpenSubKey(Reg_KeyName + "\" + Reg_SearchString) Is Nothing Then
                str_Reg_DBEngine = "not installed"
            Else
                str_Reg_DBEngine = Reg_SearchString
            End If
            ' Writes to the key that the license check creates; if that key is missing, regkey is
            ' Nothing, SetValue throws and the Catch logs the error.
            regkey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\" + frm_Main.str_Reg_SubKey, True)
            regkey.SetValue("DBEngine", str_Reg_DBEngine)
            regkey.Close()

            ' Reads OS_Version and Excel_Version, which only prc_Get_OS_Version and
            ' prc_Get_Excel_Version fill on this instance, so those two must run first; the
            ' comparisons are on text, e.g. "6.2" >= "6.2" and "15.0" >= "15.0" both hold.
            If OS_Version >= "6.2" AndAlso
               Excel_Version >= "15.0" Then
                If str_Reg_DBEngine = "not installed" Then
                    prc_Request_DBEngine()
                End If
            End If

        Catch ex As Exception
            ExPlace = "［cls_Main_Supplement］prc_Check_DBEngine"
            ExMsg = ex.Message
            ' Marks the record as unrelated to any workbook, so the selected Excel file is not
            ' reported.
            ExFileName = "（not related）"
            Ex_UserMsg = "［prc_Check_DBEngine］" + vbCr + _
                         "Access データベース エンジン の情報を取得できませんでした。" + vbCr + _
                         "北窓舎にご連絡下さい。"
            prc_Write_Exception()
            frm_SendMail.is_Environment_Exit = False
            frm_SendMail.ShowDialog()
            frm_Main.is_Error_Exist = True
        End Try
    End Sub
    Public Sub prc_Request_DBEngine()
        cls_MsgBox.disp_Info_Msg("お使いの環境では Access データベース エンジンが必要です。" + vbCr + _
                                 "ダウンロードしてインストールして下さい。" + vbCr + vbCr + _
                                 "（エンジンはマイクロソフトが無償で提供しています）")
        ' The flag stays True only while the browser navigates and Tab_Main switches to index 2,
        ' and is cleared right after.
        frm_Chart_Settings.do_Ignore_Event = True
        With frm_Main
            .WebBrowser_Manual.Navigate(New Uri("http://www.microsoft.com/ja-jp/download/details.aspx?id=13255"))
            .Tab_Main.SelectedIndex = 2
        End With
        frm_Chart_Settings.do_Ignore_Event = False
    End Sub
    Public Sub prc_Adjust_FormSize()
        Dim myHeight As Integer = Screen.PrimaryScreen.Bounds.Height
        Dim myWidth As Integer = Screen.PrimaryScreen.Bounds.Width

        ' Both dimensions must exceed the limit: a screen of exactly 1024 x 768, or any narrower
        ' or shorter one, gets 740 x 620.
        If myWidth > 1024 AndAlso myHeight > 768 Then
            frm_Main.Size = New Size(900, 700)
        Else
            frm_Main.Size = New Size(740, 620)
        End If
    End Sub
    Public Sub prc_Check_Chart_Direction()
        ' The result is reported through is_Error_Exist, which is cleared first so that an earlier
        ' failure does not carry over; each failing case also shows an error box.
        frm_Main.is_Error_Exist = False
        ' The row of aryChartType for the selected item holds the chart name in column 0 and its
        ' direction in column 1; with nothing selected, SelectedIndex is -1 and the lookup throws.
        cls_Chart.Each_ChartType_Name = frm_Chart_Settings.aryChartType(frm_Chart_Settings.cmb_Each_ChartType.SelectedIndex, 0)
        cls_Chart.Each_ChartType_Direction = frm_Chart_Settings.aryChartType(frm_Chart_Settings.cmb_Each_ChartType.SelectedIndex, 1)
        '　基本のチャート方向と一致するか確認
        If cls_Chart.All_ChartType_Direction <> cls_Chart.Each_ChartType_Direction Then

            ' 若干不親切なエラーメッセージだが、ユーザーの直感的な行動を促すためにこの表現となっている。
            frm_Main.is_Error_Exist = True
            cls_MsgBox.disp_Err_Msg("［基本］で選択されているチャートの種類と矛盾するため、" + vbCr +
                                    "個別指定で選択されたチャートの種類は使えません。")

        ElseIf frm_Main.myChartType = "Radar" And
            cls_Chart.Each_ChartType_Name <> "Radar" Then
            ' Second rule: a Radar base chart allows only Radar for each item, even when the
            ' directions agree.
            frm_Main.is_Error_Exist = True
            cls_MsgBox.disp_Err_Msg("［基本］では「レーダー」が選択されていますが、" + vbCr +
                                    "個別指定ではそれ以外のチャートの種類が選択されています。")

        Else

        End If

    End Sub
    Public Sub prc_Save_Main_Position()

        regkey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\" + frm_Main.str_Reg_SubKey, True)

        ' A window at X = 0 is saved as 250; both coordinates are stored as strings.
        If frm_Main.Location.X = 0 Then
            regkey.SetValue("Main_Pos_X", (frm_Main.Location.X + 250).ToString)
        Else

            regkey.SetValue("Main_Pos_X", (frm_Main.Location.X).ToString)
        End If
        regkey.SetValue("Main_Pos_Y", (frm_Main.Location.Y).ToString)
        regkey.Close()

    End Sub
    Public Sub prc_Restore_Main_Position()

        ' Opened read-only; a missing key leaves regkey Nothing, and the next line then throws.
        regkey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\" + frm_Main.str_Reg_SubKey, False)

        frm_Main.myPosX = regkey.GetValue("Main_Pos_X")
        ' Non-positive coordinates, such as a window saved off the left edge, fall back to 300 for
        ' X and 20 for Y.
        If frm_Main.myPosX <= 0 Then
            frm_Main.myPosX = 300
        End If

        frm_Main.myPosY = regkey.GetValue("Main_Pos_Y")
        If frm_Main.myPosY <= 0 Then
            frm_Main.myPosY = 20
        End If

        regkey.Close()

        ' Manual start position makes the form use Location instead of a place chosen by the
        ' system.
        frm_Main.StartPosition = FormStartPosition.Manual
        frm_Main.Location = New Point(frm_Main.myPosX, frm_Main.myPosY)

    End Sub
    Public Sub prc_Check_Connection()
        ' Calls the Shared check on cls_Functions without an instance; is_Conneted_Yes is set only
        ' on success, and declining a retry leaves it as it was.
        If cls_Functions.fnc_IsInternetConnected() = True Then
            is_Conneted_Yes = True  ' 　繋がっている
        Else
            ' Repeats until a check succeeds or the user answers No; each retry waits one second,
            ' and both the wait and the request block the calling thread.
            Do Until is_Conneted_Yes = True
                If cls_MsgBox.disp_YesNo_Msg("インターネットに接続されていないか、あるいは" + vbCr +
                                                "サーバーとの接続に時間がかかっている可能性があります。" + vbCr +
                                                "再試行しますか？") = True Then
                    Threading.Thread.Sleep(1000)
                    If cls_Functions.fnc_IsInternetConnected() = True Then
                        is_Conneted_Yes = True
                    Else
                    End If
                Else
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Public Sub prc_Delete_Junk_Files()
        Dim paths As String() = System.IO.Directory.GetFiles(frm_Main.str_Install_Path)
        For Each p As String In paths
            ' Excel creates "~$" owner files beside open workbooks; only the top level of the
            ' install folder is checked, by an ordinal prefix match.
            If Path.GetFileName(p).StartsWith("~$", StringComparison.Ordinal) Then
                Try
                    File.Delete(p)
                Catch ex As IOException
                    ' A locked file is skipped without a log line; other exceptions, such as
                    ' access denied, are not caught here.
                    Continue For ' 開いているブックのロックファイルは残す
                End Try
                ' Each deleted file gets its own log line; ExFileName is not set here, so the line
                ' falls back to the selected Excel file.
                ExPlace = "［cls_Main_Supplement］prc_Delete_Junk_Files"
                ExMsg = "ジャンクファイルあり：" + p
                prc_Write_Exception()
            End If
        Next
    End Sub
End Class
