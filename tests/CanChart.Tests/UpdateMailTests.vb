Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

' Live update (at start, menu, toolbar) and the fault-report mail (Ctrl+Backspace), against servers on
' 127.0.0.1: the shared update server (:8000, the program's own version), or one a test starts for itself.
<Collection("App")>
Public Class UpdateMailTests
    ''' <summary>
    ''' The shared default settings instance; SetSetting changes its values by name, and each test
    ''' puts back what it changed in a Finally block.
    ''' </summary>
    Private Shared ReadOnly Settings As CanChart.My.MySettings = CanChart.My.MySettings.Default
    ''' <summary>
    ''' The version URL that the start points at the shared server on :8000; every test that serves
    ''' its own version file sets the setting back to this.
    ''' </summary>
    Private Shared ReadOnly SharedVersionUrl As String = "http://127.0.0.1:8000/CC_Version.txt"
    ''' <summary>
    ''' Five directories above the folder the test binaries run from; the mail server script is
    ''' found under it.
    ''' </summary>
    Private Shared ReadOnly Root As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."))

    ' Points a setting elsewhere (through App, whose start points them all at the shared servers).
    Private Shared Sub SetSetting(name As String, value As Object)
        App.Run(Sub() Settings(name) = value)
    End Sub

    ' Starts /usr/bin/python3 with args ({0}: a free port on 127.0.0.1); returns once it listens there.
    Private Shared Function Serve(args As String, ByRef port As Integer) As Process
        ' Port 0 asks the OS for any free loopback port; the listener is stopped at once so
        ' python3 can bind the same number.
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start() : port = CType(free.LocalEndpoint, IPEndPoint).Port : free.Stop()
        Dim p = Process.Start(New ProcessStartInfo("/usr/bin/python3", String.Format(args, port)) With {
                              .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        ' Tries to connect up to 100 times, 100 ms apart (about 10 seconds); the first connection
        ' that succeeds means the server is listening.
        For i = 1 To 100
            Try
                Using New TcpClient("127.0.0.1", port) : End Using
                Return p
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        ' The server never came up: the process is killed so it does not outlive the test, and the
        ' timeout carries the arguments.
        p.Kill()
        Throw New TimeoutException(args)
    End Function

    ' An update server of the test's own holding a newer CC_Version.txt (or the given one, or none); the version setting points at it.
    Private Shared Function ServeNewerVersion(ByRef dir As String, Optional version As String = "1.0.0.0002") As Process
        ' Each call gets a fresh folder named by a GUID in N format (32 hex digits), so runs do
        ' not share files.
        dir = IO.Path.Combine(IO.Path.GetTempPath(), "cc_update_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        ' With version Nothing no file is written, so http.server answers the request with 404.
        If version IsNot Nothing Then IO.File.WriteAllText(IO.Path.Combine(dir, "CC_Version.txt"), version)
        Dim port As Integer
        ' http.server serves the folder on the chosen port and logs each request on standard
        ' error, which the no-file case reads back.
        Dim server = Serve("-m http.server --bind 127.0.0.1 {0} --directory " & dir, port)
        ' Points the version check at this server; callers reset it to SharedVersionUrl in their
        ' Finally block.
        SetSetting("LiveUpdate_Version_Url", "http://127.0.0.1:" & port & "/CC_Version.txt")
        Return server
    End Function

    ' Does click, which shows dialog modally; once it is up, runs inDialog, then closes it if still shown.
    ' The start's check (frm_Main_Shown: prc_Compare_Version on the BackgroundWorker), Shown raised again.
    Private Shared Sub RaiseShown()
        ' OnShown is protected, so it is called by reflection on frm_Main to raise Shown again
        ' without showing the form a second time.
        GetType(Form).GetMethod("OnShown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Forms.frm_Main, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub Start_check_finds_the_same_version_current_and_offers_a_newer_one()
        ' Each flag starts at the opposite of its expected value, so an assertion passes only if
        ' the code inside the run actually set it.
        Dim sameNew = True, newNew = False, msg = "", version = "", runEnabled = False
        ' The shared server holds the program's own version, so the check finds nothing newer and
        ' nothing is shown.
        Dim sameShown = App.Run(Sub()
                                    RaiseShown()
                                    sameNew = Forms.frm_Main.is_Exist_New_Version
                                End Sub)
        ' The default version is 1.0.0.0002, one above the running 1.0.0.0001 that the version
        ' label reports.
        Dim dir = "", server = ServeNewerVersion(dir)
        Dim newShown As List(Of String)
        Try
            newShown = ClickWithDialog(AddressOf RaiseShown, Function() Forms.frm_LiveUpdate,
                                       Sub()
                                           newNew = Forms.frm_Main.is_Exist_New_Version
                                           msg = Forms.frm_LiveUpdate.lbl_msg.Text : version = Forms.frm_LiveUpdate.lbl_Version.Text
                                           runEnabled = Forms.frm_LiveUpdate.btn_Run_Update.Enabled
                                           ' Quit closes the update dialog without running the
                                           ' update.
                                           Forms.frm_LiveUpdate.btn_Quit.PerformClick()
                                       End Sub)
        Finally
            ' Restored in Finally so that a failing dialog cannot leave later tests pointed at a
            ' killed server.
            SetSetting("LiveUpdate_Version_Url", SharedVersionUrl)
            ' The server is killed before its folder is deleted.
            server.Kill() : IO.Directory.Delete(dir, True)
        End Try
        ' The assertions come after the cleanup, so a failure here still leaves the settings and
        ' temp files restored.
        Assert.False(sameNew)
        Assert.Empty(sameShown)
        Assert.True(newNew)
        Assert.Equal({"LiveUpdate: 新しいバージョンが見つかりました。" & vbCr & "アップデートしますか？"}, newShown)
        Assert.Equal("アップデートできます。" & vbCr & "［実行］ボタンをクリックして下さい。", msg)
        Assert.Equal("現在 ver. 1.0.0.0001" & vbCr & "最新 ver. 1.0.0.0002", version)
        Assert.True(runEnabled)

        ' The same version in a file that ends in a newline is no update.
        server = ServeNewerVersion(dir, "1.0.0.0001" & vbLf)
        ' Any question shown during this run is answered No instead of Yes, so even a wrong update
        ' offer would not start an update; the Finally block sets Yes again.
        App.Answer = DialogResult.No
        Try
            sameShown = App.Run(Sub()
                                    RaiseShown()
                                    sameNew = Forms.frm_Main.is_Exist_New_Version
                                End Sub)
        Finally
            App.Answer = DialogResult.Yes
            SetSetting("LiveUpdate_Version_Url", SharedVersionUrl)
            server.Kill() : IO.Directory.Delete(dir, True)
        End Try
        Assert.False(sameNew)
        Assert.Empty(sameShown)

        ' No version file: the check on the BackgroundWorker asks once and the main thread reports it.
        server = ServeNewerVersion(dir, Nothing)
        ' reported is set only from inside the mail dialog; log collects the server's request log.
        Dim reported = False, log = ""
        Try
            newShown = ClickWithDialog(Sub()
                                           RaiseShown()
                                           ' RaiseShown returns while the check still runs on the
                                           ' BackgroundWorker. Pumping messages for up to 10
                                           ' seconds lets its completion reach the main thread and
                                           ' open the mail dialog inside this click, and the loop
                                           ' ends once that dialog has been handled.
                                           Dim limit = Now.AddSeconds(10)
                                           Do Until reported OrElse Now > limit
                                               Application.DoEvents() : Threading.Thread.Sleep(50)
                                           Loop
                                       End Sub, Function() Forms.frm_SendMail,
                                       Sub()
                                           reported = True
                                           ' Cancel closes the report form without sending.
                                           Forms.frm_SendMail.btn_Cancel.PerformClick()
                                       End Sub)
        Finally
            SetSetting("LiveUpdate_Version_Url", SharedVersionUrl)
            ' Reading standard error after Kill collects every request line that http.server
            ' logged.
            server.Kill() : log = server.StandardError.ReadToEnd() : IO.Directory.Delete(dir, True)
        End Try
        Assert.True(reported)
        ' The reported error names prc_Compare_Version as its source.
        Assert.Contains("情報: ［prc_Compare_Version］" & vbCr & "サーバーからバージョン情報を取得できませんでした。" & vbCr & "青葉ソフトにご連絡下さい。", newShown)
        ' Exactly one GET of the version file in the log: the failed check made a single request.
        Assert.Single(log.Split({vbLf}, StringSplitOptions.None), Function(l) l.Contains("GET /CC_Version.txt"))
    End Sub

    <Fact>
    Public Sub LiveUpdate_menu_finds_no_update_and_toolbar_runs_the_installer()
        ' sameRun starts True so the disabled-button assertion proves it was read.
        Dim sameMsg = "", sameRun = True, newMsg = "", regVersion = ""
        Dim folder = "", pcVersion = ""
        ' The install folder and the version the program reports are read inside App.Run; that
        ' version is written back to the registry after the update.
        App.Run(Sub()
                    folder = Forms.frm_Main.str_Install_Path : pcVersion = Forms.frm_Main.str_PC_Version
                End Sub)
        ' After the update CanChart_Old.exe sits beside CanChart.exe; the test compares the two
        ' and then removes the old one.
        Dim program = IO.Path.Combine(folder, "CanChart.exe"), old = IO.Path.Combine(folder, "CanChart_Old.exe")
        ' The menu item uses the shared server, which reports the program's own version, so the
        ' Run button stays disabled.
        ClickWithDialog(Sub() Forms.frm_Main.MenuItem_Option_LiveUpdate.PerformClick(), Function() Forms.frm_LiveUpdate,
                        Sub()
                            sameMsg = Forms.frm_LiveUpdate.lbl_msg.Text : sameRun = Forms.frm_LiveUpdate.btn_Run_Update.Enabled
                        End Sub)
        Dim dir = "", server = ServeNewerVersion(dir)
        Dim shown As List(Of String)
        App.Answer = DialogResult.No ' no restart
        Try
            ' The toolbar button finds the newer version on the test's server; Run downloads and
            ' runs the installer, and the restart question is answered No.
            shown = ClickWithDialog(Sub() Forms.frm_Main.ToolStripButton_Option_LiveUpdate.PerformClick(), Function() Forms.frm_LiveUpdate,
                                    Sub()
                                        newMsg = Forms.frm_LiveUpdate.lbl_msg.Text
                                        Forms.frm_LiveUpdate.btn_Run_Update.PerformClick()
                                    End Sub)
            ' Opened writable: the Version value the update wrote is read, then reset to the
            ' program's own version so later tests start from it.
            Using key = Registry.CurrentUser.OpenSubKey(App.RegKey, True)
                regVersion = key.GetValue("Version")
                key.SetValue("Version", pcVersion)
            End Using
        Finally
            App.Answer = DialogResult.Yes
            SetSetting("LiveUpdate_Version_Url", SharedVersionUrl)
            server.Kill() : IO.Directory.Delete(dir, True)
            ' The installer stand-in copies CanChart_Old.exe back to CanChart.exe; put it back if it did not.
            If Not IO.File.Exists(program) AndAlso IO.File.Exists(old) Then IO.File.Move(old, program)
        End Try
        Assert.Equal("最新版（Ver. 1.0.0.0001）をお使いです。" & vbCr & "アップデートする必要はありません。", sameMsg)
        Assert.False(sameRun)
        Assert.Equal("アップデートできます。" & vbCr & "［実行］ボタンをクリックして下さい。", newMsg)
        Assert.Equal({"確認: ライブアップデートが完了しました。" & vbCr & "CanChart を自動的に再起動しますか？"}, shown)
        Assert.Equal("1.0.0.0002", regVersion)
        Assert.False(IO.File.Exists(IO.Path.Combine(folder, "CC_New.exe"))) ' the downloaded installer, deleted after it ran
        Assert.Equal(IO.File.ReadAllBytes(old), IO.File.ReadAllBytes(program)) ' installed again by the installer
        ' The backup is removed only after the byte comparison, leaving the install folder as it
        ' was.
        IO.File.Delete(old)
    End Sub

    <Fact>
    Public Sub Ctrl_Backspace_mail_checks_the_form_and_sends_the_report_with_the_log()
        Dim port As Integer
        ' The mail script takes the free port as its only argument and prints what it receives on
        ' standard output, which is read below.
        Dim server = Serve(Root & "/stubs/mail_server/mail_server.py {0}", port)
        Dim shown As List(Of String)
        ' The SMTP port setting points at the script; the outer Finally puts back 8587.
        SetSetting("SendMail_Smtp_Port", port)
        ' OnKeyDown is protected, so Ctrl+Backspace reaches frm_Main by reflection, with no real
        ' key press or focus needed.
        Dim ctrlBackspace As Action = Sub() GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(
                                                Forms.frm_Main, {New KeyEventArgs(Keys.Control Or Keys.Back)})
        Try
            shown = ClickWithDialog(
                ctrlBackspace,
                Function() Forms.frm_SendMail,
                Sub()
                    With Forms.frm_SendMail
                        ' Four tries on the one form, with fields in the order name, address 1,
                        ' domain 1, address 2, domain 2: an empty name, addresses that differ, a
                        ' domain with no dot, and finally valid input that sends.
                        For Each f In {({"", "taro", "example.com", "taro", "example.com"}),
                                       ({"山田 太郎", "taro", "example.com", "hanako", "example.com"}),
                                       ({"山田 太郎", "taro", "example", "taro", "example"}),
                                       ({"山田 太郎", "taro", "example.com", "taro", "example.com"})}
                            .txt_UserName.Text = f(0) : .txt_address_1.Text = f(1) : .txt_Domain_1.Text = f(2)
                            .txt_Address_2.Text = f(3) : .txt_Domain_2.Text = f(4) : .txt_Memo.Text = "グラフが出ません"
                            .btn_Send.PerformClick()
                        Next
                    End With
                End Sub)
            ' One error for each rejected try, in the same order, then the sent notice; a rejected
            ' try leaves the form open for the next.
            Assert.Equal({"エラー: 未入力の項目があります。" & vbCr & "すべての項目に入力して下さい。",
                          "エラー: メールアドレスが不一致です。" & vbCr & "同じ内容を入力して下さい。",
                          "エラー: 有効なメールアドレスではありません。" & vbCr & "入力された内容を見直して下さい。",
                          "情報: サンプル工房にメールを送信しました。" & vbCr & "ユーザー様にも CC でメールが届きます。" & vbCr & vbCr & "ご報告頂き、ありがとうございました。"},
                         shown.Skip(1)) ' after the form's notice of the report's reason
            Dim mail As New List(Of String)
            ' ReadLine blocks until the script prints; reading stops at its ---- end line, or at
            ' Nothing if the stream closes first.
            Do
                mail.Add(server.StandardOutput.ReadLine())
            Loop Until mail.Last() Is Nothing OrElse mail.Last() = "---- end"
            ' From joins the user name with address 1 and domain 1, and the copy goes to that same
            ' address.
            Assert.Contains("From: 山田 太郎 <taro@example.com>", mail)
            Assert.Contains("To: from_user@sample-works.example", mail)
            Assert.Contains("Cc: taro@example.com", mail)
            ' The list can end with Nothing, so each predicate checks for it before calling string
            ' methods.
            Assert.Contains(mail, Function(l) l IsNot Nothing AndAlso l.StartsWith("Subject: 【CanChart 連絡】 ") AndAlso l.EndsWith("山田 太郎 様"))
            Assert.Contains(mail, Function(l) l IsNot Nothing AndAlso l.Contains("連絡事項：グラフが出ません"))
            ' The script prints a line for an attachment named attached.txt.
            Assert.Contains(mail, Function(l) l IsNot Nothing AndAlso l.StartsWith("[attachment] attached.txt ("))

            ' The spreadsheet to attach is gone by the time the report is sent: reported, not sent.
            Dim selected = ""
            ' The selected spreadsheet name is saved and replaced, inside App.Run, by a new
            ' GUID-named .xlsx path in the temp folder that does not exist.
            App.Run(Sub()
                        selected = Forms.cls_Excel.xlFileNameSelected
                        Forms.cls_Excel.xlFileNameSelected = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xlsx")
                    End Sub)
            Try
                shown = ClickWithDialog(ctrlBackspace, Function() Forms.frm_SendMail,
                                        Sub()
                                            With Forms.frm_SendMail
                                                .txt_UserName.Text = "山田 太郎" : .txt_address_1.Text = "taro" : .txt_Domain_1.Text = "example.com"
                                                ' Checking the attach box makes the send look for
                                                ' that missing spreadsheet.
                                                .txt_Address_2.Text = "taro" : .txt_Domain_2.Text = "example.com" : .chk_Attach_Excel.Checked = True
                                                .btn_Send.PerformClick()
                                            End With
                                        End Sub)
            Finally
                ' The saved name is put back even if the dialog fails.
                App.Run(Sub() Forms.cls_Excel.xlFileNameSelected = selected)
            End Try
            ' Only the last message is checked: the failure notice giving the address to write to
            ' instead.
            Assert.Equal("エラー: メール送信ができませんでした。" & vbCr & "お手数ですが、次のアドレス宛にご連絡下さい。" & vbCr & "from_user@sample-works.example", shown.Last())
        Finally
            ' Restores port 8587 and kills the script however the test ended.
            SetSetting("SendMail_Smtp_Port", 8587)
            server.Kill()
        End Try
    End Sub
End Class
