Imports System.Net
Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Lets the user check for and install a newer CanChart release, with version strings, install
''' path, flags and the downloaded file path all shared through frm_Main. Loading the form asks
''' frm_Main to compare versions and enables the run button only when a newer version exists.
''' Running the update first downloads the installer as CC_New.exe and renames the current
''' CanChart.exe to CanChart_Old.exe. It then runs the installer and waits for it. Afterwards it
''' deletes the installer, writes the server version to the current user's registry key and offers a
''' restart.
''' </summary>
Public Class frm_LiveUpdate

    ''' <summary>
    ''' Used only by prc_Download to fetch the installer from the URL in the settings.
    ''' </summary>
    Private client As New WebClient
    ''' <summary>
    ''' Opened and closed within prc_Restart_CanChart, so it holds no open key between calls.
    ''' </summary>
    Private regkey As RegistryKey

    Private Sub frm_LiveUpdate_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' In automatic mode Load returns before any check, so the labels and the button keep their
        ' designer state.
        If frm_Main.is_LiveUpdate_Auto = True Then Exit Sub ' 自動アップデートの場合は画面を表示しない
        cls_Main_Supplement.prc_Check_Connection() ' Internet 接続確認 → please note: this check is not complete, engough in Japan
        ' Sets is_Exist_New_Version and the version strings that the branch below reads.
        frm_Main.prc_Compare_Version() ' Check Version
        If frm_Main.is_Exist_New_Version = True Then
            lbl_msg.Text = "アップデートできます。" & vbCr & "［実行］ボタンをクリックして下さい。"
            lbl_Version.Text = "現在 ver. " & frm_Main.str_PC_Version & vbCr & "最新 ver. " & frm_Main.str_Server_Version
            btn_Run_Update.Enabled = True
            btn_Run_Update.Focus()
        Else
            lbl_msg.Text = "最新版（Ver. " & frm_Main.str_PC_Version & "）をお使いです。" & vbCr & "アップデートする必要はありません。"
            lbl_Version.Text = ""
            btn_Run_Update.Enabled = False
        End If
    End Sub

    Private Sub btn_Run_Update_Click(sender As Object, e As EventArgs) Handles btn_Run_Update.Click

        ' Disabled first so that a second click cannot start another download.
        btn_Run_Update.Enabled = False
        Me.Close() ' 旧版の CanChart を閉じる
        prc_Download() ' 最新版をダウンロードする
        ' prc_Download sets the path before it tries the download, so only the file's presence
        ' shows whether the download succeeded.
        If Not File.Exists(frm_Main.Downloaded_FileName_FullPath) Then Exit Sub ' ダウンロードに失敗した場合は中止する
        Process1.StartInfo.FileName = frm_Main.str_Install_Path & "\CC_New.exe" ' 最新版インストーラを実行し、インストールする
        Process1.Start()
        ' Blocks until the installer exits, so the cleanup and registry write happen only after
        ' installation.
        Process1.WaitForExit()
        prc_Restart_CanChart()
    End Sub

    Public Sub prc_Download()

        ' Removes any leftover installer, so the download writes a fresh file.
        If File.Exists(frm_Main.str_Install_Path & "\CC_New.exe") Then File.Delete(frm_Main.str_Install_Path & "\CC_New.exe")

        frm_Main.Downloaded_FileName_FullPath = frm_Main.str_Install_Path & "\CC_New.exe"
        Try
            client.DownloadFile(My.Settings.LiveUpdate_Installer_Url, frm_Main.Downloaded_FileName_FullPath)
        Catch ex As Exception
            cls_Main_Supplement.ExPlace = "［frm_LiveUpdate］prc_Download"
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.Ex_UserMsg = "［prc_Download］" & vbCr & "最新版をダウンロードできませんでした。" & vbCr & "株式会社エグザンプルにご連絡下さい。"
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception() ' 例外を処理してから × Formに例外をセットする場合は、リセットされるので注意！
            frm_SendMail.is_Environment_Exit = False
            frm_Main.is_Error_Exist = True
            ' The error dialog is modal; returning here leaves CanChart.exe unrenamed.
            frm_SendMail.ShowDialog()
            Exit Sub
        End Try

        ' RenameFile throws if the target already exists, so an earlier backup is deleted first.
        If File.Exists(frm_Main.str_Install_Path & "\CanChart_Old.exe") Then File.Delete(frm_Main.str_Install_Path & "\CanChart_Old.exe")
        My.Computer.FileSystem.RenameFile(frm_Main.str_Install_Path & "\CanChart.exe", "CanChart_Old.exe")

    End Sub

    Public Sub prc_Restart_CanChart()

        ' Safe only after WaitForExit, because the installer must no longer be running.
        File.Delete(frm_Main.Downloaded_FileName_FullPath)
        ' AppData の LocalSettings に書き込むと、ダウンロードした新しい Installer がこの version を見て一致してしまう。（ダウンロードした Installer が AppData 内にあり設定されているため）
        regkey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\" & frm_Main.str_Reg_SubKey, True) ' Read and Write: AppData へ変更しない
        ' Records the server version as the installed version under the current user's key.
        regkey.SetValue("Version", frm_Main.str_Server_Version)
        regkey.Close()

        If cls_MsgBox.disp_YesNo_Msg("ライブアップデートが完了しました。" & vbCr & "CanChart を自動的に再起動しますか？", False) = True Then
            Application.Exit()
            Application.Restart()
        End If

    End Sub

    Private Sub btn_Quit_Click(sender As Object, e As EventArgs) Handles btn_Quit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hovered buttons turn yellow, and each leave handler restores that button's own resting
    ''' colour.
    ''' </summary>
    Private Sub btn_Run_Update_MouseEnter(sender As Object, e As EventArgs) Handles btn_Run_Update.MouseEnter
        btn_Run_Update.BackColor = Color.Yellow
    End Sub

    Private Sub btn_Run_Update_MouseLeave(sender As Object, e As EventArgs) Handles btn_Run_Update.MouseLeave
        btn_Run_Update.BackColor = Color.YellowGreen
    End Sub

    Private Sub btn_Quit_MouseEnter(sender As Object, e As EventArgs) Handles btn_Quit.MouseEnter
        btn_Quit.BackColor = Color.Yellow
    End Sub

    Private Sub btn_Quit_MouseLeave(sender As Object, e As EventArgs) Handles btn_Quit.MouseLeave
        btn_Quit.BackColor = Color.Gainsboro
    End Sub

End Class
