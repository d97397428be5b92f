Imports Microsoft.Win32
''' <summary>
''' Reads the app version and the license state stored under
''' HKCU\Software\Microsoft\&lt;str_Reg_SubKey&gt;, mirrors them onto frm_Main, frm_License_Regist
''' and frm_Version_Info, and can create a desktop shortcut.
''' </summary>
Public Class cls_License
    Inherits CanChart.frm_Main
    '**************************************************************************
    '　＜このクラスの目的＞
    '　・レジストリから、ライセンス情報を読みだす
    '　・PC上のアプリケーションの改訂版バージョンを読み込む
    '　・レジストリ上のバージョンが前回のものであれば、レジストリ上に
    '　　現在の日時をセットし現在のバージョンに更新する
    '　・レジストリ上のバージョンが最新のものであれば何もしない
    '　・レジストリがなかった場合、作成してから以上を行う
    '　　この時点では、スタンダード版でのソフトウェア利用を想定している。
    '　　その震源、レジストリを作成又は更新する
    '　　（スタンダード版が標準）
    '**************************************************************************
    Dim regkey As Microsoft.Win32.RegistryKey
    Dim str_RegValue As String
    Dim str_FirstRunDate As String
    Dim str_DateTime As String ' 　Access DBへ格納する日時

    ''' <summary>
    ''' The product version of the running executable; prc_License_Check sets it, and
    ''' prc_Write_Exception in cls_Main_Supplement reads it for error records.
    ''' </summary>
    Public str_App_Version As String
    Public str_Reg_Version As String

    ' "yyyy/mm/dd hh:mm
    Public Sub prc_License_Check()

        'アプリケーションの改訂版バージョンを読み込む
        Dim myVer As FileVersionInfo
        ' The version is read from the version resource of the executing assembly's file.
        myVer = FileVersionInfo.GetVersionInfo _
            (System.Reflection.Assembly.GetExecutingAssembly().Location)
        str_App_Version = myVer.ProductVersion
        frm_Main.str_PC_Version = str_App_Version
        '↑最新のver = アプリケーションにセットされたバージョン = 初期設定
        '　　　　　　　　　　　　　　　 = スタンダード版（ver 1.25）
        regkey = Registry.CurrentUser.OpenSubKey("Software\Microsoft\" + frm_Main.str_Reg_SubKey, True)

        ' レジストリが存在しない場合の処理（　初回起動 ）
        If regkey Is Nothing Then

            ' A missing key is treated as a first run: the key is created and seeded with Standard
            ' defaults, an empty license key and the current version, all of which the Else branch
            ' reads on later starts.
            str_DateTime = Format(Date.Now, "yyyy/MM/dd HH:mm") ' 現在の日時
            '　レジストリが存在しないので、アプリケーションを初めて使う、と判断
            '　初回起動した時の日、時間をセットする
            regkey = Registry.CurrentUser.CreateSubKey("Software\Microsoft\" + frm_Main.str_Reg_SubKey)
            regkey.SetValue("FirstRun", str_DateTime)
            regkey.SetValue("Install_Path", frm_Main.str_Install_Path)
            regkey.SetValue("LicenseStatus", "Standard")
            regkey.SetValue("LicenseKey", "")
            regkey.SetValue("UserName", "Standard User")
            regkey.SetValue("Version", str_App_Version)
            regkey.SetValue("DBEngine", "")

            regkey.Close() ' ※開けたレジストリはかならず閉じる 

            ' A first run is always Standard, and the title, icon and edition labels are set to
            ' match.
            frm_Main.is_License_Professional = False

            '　ライセンス版の内容を更新する
            frm_Main.Text = frm_Main.str_App_Name + " - Standard -"
            frm_Main.Icon = My.Resources.Chart_Std_Icon

            frm_License_Regist.lbl_License_Status.Text = "スタンダード版"
            frm_Version_Info.lbl_Edition.Text = "［スタンダード版］"
            frm_Version_Info.pct_CC.BackgroundImage = My.Resources.CC_Standard

            regkey.Close() ' レジストリを閉じる
            '　レジストリあり
        Else
            ' The stored version is compared with the running one as text, character by character:
            ' "1.25" < "1.30" is True, so FirstRun is reset to now when the installed build is
            ' newer.
            str_Reg_Version = DirectCast(regkey.GetValue("Version"), String)
            If str_Reg_Version < str_App_Version Then
                '　　レジストリの改訂版バージョンが前回のものであれば
                '　　　　⇒現在の時刻をセットし、リセット（最新のものにする）
                str_DateTime = Format(Date.Now, "yyyy/MM/dd HH:mm") ' 現在の日時
                regkey.SetValue("FirstRun", str_DateTime)
                '　　レジストリのバージョンが最新の時
                '　　　　⇒何もしない
            End If

            ' The install path and version are rewritten on every start, so afterwards the stored
            ' version matches the running build.
            regkey.SetValue("Install_Path", frm_Main.str_Install_Path)
            regkey.SetValue("Version", str_App_Version)

            ' Only the value "Professional" enables the professional edition; any other value,
            ' including a missing one (Nothing), falls through to Standard.
            If DirectCast(regkey.GetValue("LicenseStatus"), String) = "Professional" Then

                frm_Main.is_License_Professional = True

                '　ライセンス版の内容を更新する
                frm_Main.Text = frm_Main.str_App_Name + " - Professional -"
                frm_Main.Icon = My.Resources.Chart_Pro_Icon

                frm_License_Regist.lbl_License_Status.Text = "プロフェッショナル版"
                frm_Version_Info.lbl_Edition.Text = "［プロフェッショナル版］"
                frm_Version_Info.pct_CC.BackgroundImage = My.Resources.Chart_Pro

            Else
                frm_Main.is_License_Professional = False
                '　ライセンス版の内容を更新する
                frm_Main.Text = frm_Main.str_App_Name + " - Standard -"
                frm_License_Regist.lbl_License_Status.Text = "スタンダード版"
                frm_Version_Info.lbl_Edition.Text = "［スタンダード版］"
                frm_Version_Info.pct_CC.BackgroundImage = My.Resources.CC_Standard

            End If
            regkey.Close() ' ※開けたレジストリはかならず閉じる 
        End If
    End Sub
    ''' <summary>
    ''' Creates a shortcut on the desktop to &lt;install path&gt;\&lt;app name&gt;.exe through the
    ''' WSH COM shell, and only when no file of that name exists there, so an existing shortcut is
    ''' left untouched.
    ''' </summary>
    Public Sub prc_Create_Shortcut()
        Dim desktopPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)

        ' ショートカットのファイル名まで含めて指定
        Dim shortcutPath As String = desktopPath + "\" + frm_Main.str_App_Name + ".lnk"

        ' ショートカットが存在していなければ
        If Not System.IO.File.Exists(shortcutPath) Then

            ' ショートカットオブジェクトを作成
            Dim shell As New IWshRuntimeLibrary.WshShellClass()
            Dim shortcut As IWshRuntimeLibrary.WshShortcut

            shortcut = DirectCast(shell.CreateShortcut(shortcutPath), _
                IWshRuntimeLibrary.WshShortcut)

            ' ショートカットのプロパティを設定
            With shortcut
                .Description = frm_Main.str_App_Name
                .TargetPath = frm_Main.str_Install_Path + "\" + frm_Main.str_App_Name + ".exe"
                ' ", 0" selects the first icon resource in the executable.
                .IconLocation = frm_Main.str_Install_Path + "\" + frm_Main.str_App_Name + ".exe, 0"
                .WorkingDirectory = frm_Main.str_Install_Path
                ' 設定を保存
                .Save()
            End With
        End If
    End Sub
End Class
