' Version information and licence registration, through the menu and toolbar handlers.
<Collection("App")>
Public Class LicenceTests

    ' Writes the licence status into the program's registry key, as a registration would leave it.
    Private Shared Sub SetLicenceStatus(status As String)
        ' OpenSubKey with True opens the key for writing, and it returns Nothing when App.RegKey
        ' does not exist yet, so the program must already have created its key before any test
        ' calls this.
        Using key = Registry.CurrentUser.OpenSubKey(App.RegKey, True)
            key.SetValue("LicenseStatus", status)
        End Using
    End Sub

    ''' <summary>
    ''' Fills the registration form the way a user would. Month and day are combo indexes: -1 leaves
    ''' the combo with nothing selected, which the form reports as a missing birth date, and 4
    ''' selects the fifth entry.
    ''' </summary>
    Private Shared Sub Fill(name As String, mail As String, mailA As String, mailB As String, month As Integer, day As Integer)
        With Forms.frm_License_Regist
            .txt_UserName_JP.Text = name
            .txt_MailAddress_1.Text = mail
            .txt_MailAddress_2_A.Text = mailA
            .txt_MailAddress_2_B.Text = mailB
            .cmb_Birth_MM.SelectedIndex = month
            .cmb_Birth_DD.SelectedIndex = day
        End With
    End Sub

    <Fact>
    Public Sub About_menu_shows_version_windows_excel_and_edition()
        ' The labels are captured inside the dialog callback, while the version window is up, and
        ' asserted only after ClickWithDialog has returned.
        Dim version = "", os = "", excel = "", edition = ""
        ClickWithDialog(Sub() Forms.frm_Main.MenuItem_Option_About.PerformClick(), Function() Forms.frm_Version_Info,
                        Sub()
                            With Forms.frm_Version_Info
                                version = .lbl_Version.Text : os = .lbl_OS_Name.Text
                                excel = .lbl_Excel_Name.Text : edition = .lbl_Edition.Text
                            End With
                        End Sub)
        ' Version number in three dotted parts, then two spaces, then a four-digit number in
        ' brackets.
        Assert.Matches("^ver\. \d+\.\d+\.\d+  \(\d{4}\)$", version)
        Assert.Matches("Windows.* \(\d+\.\d+\)$", os)
        Assert.Matches("^Excel .* \(\d+(\.\d+)*\)$", excel)
        ' The edition reads Standard because the other tests always put "Standard" back into the
        ' registry.
        Assert.Equal("［スタンダード版］", edition)
    End Sub

    <Fact>
    Public Sub About_toolbar_purchase_button_moves_to_the_purchase_tab()
        ' stillShown starts True, so Assert.False only passes if the purchase button really hid
        ' the window.
        Dim tab = "", waitMsg = False, stillShown = True
        ClickWithDialog(Sub() Forms.frm_Main.ToolStripButton_Option_About.PerformClick(), Function() Forms.frm_Version_Info,
                        Sub()
                            Forms.frm_Version_Info.btn_Purchase_License.PerformClick()
                            stillShown = Forms.frm_Version_Info.Visible
                            tab = Forms.frm_Main.Tab_Main.SelectedTab.Text
                            waitMsg = Forms.frm_Main.lbl_WebPurchase_Msg.Visible
                            ' Puts the main window back on its first tab, so the tests that follow
                            ' start from the data tab.
                            Forms.frm_Main.Tab_Main.SelectedIndex = 0
                        End Sub)
        Assert.False(stillShown)
        Assert.Equal("ライセンス購入", tab)
        Assert.True(waitMsg)
    End Sub

    <Fact>
    Public Sub Purchase_menu_registration_gives_each_input_message()
        Dim shown = ClickWithDialog(
            Sub() Forms.frm_Main.MenuItem_Option_Purchase.PerformClick(), Function() Forms.frm_License_Regist,
            Sub()
                Dim regist = Forms.frm_License_Regist.btn_Regist
                ' One check per click, in the order of the expected list: " 山 " has a single
                ' character once trimmed, "山田X" has a Latin letter, the first address has no @,
                ' the second pair spells a different domain (org against com), "example" has no
                ' dot, and the month is set with the day left empty.
                Fill(" 山 ", "", "", "", -1, -1) : regist.PerformClick()
                Fill("山田X", "", "", "", -1, -1) : regist.PerformClick()
                Fill("山田 太郎", "taro.example.com", "", "", -1, -1) : regist.PerformClick()
                Fill("山田 太郎", "taro@example.com", "taro", "example.org", -1, -1) : regist.PerformClick()
                Fill("山田 太郎", "taro@example", "taro", "example", -1, -1) : regist.PerformClick()
                Fill("山田 太郎", "taro@example.com", "taro", "example.com", 4, -1) : regist.PerformClick()
                ' Typing into the key box makes the dialog check its input again, without a click,
                ' and that gives the seventh message: the same missing-day error as the last
                ' click.
                Forms.frm_License_Regist.txt_Key_3.Text = "abcd" ' a lowercase key is checked once
            End Sub)
        Assert.Equal({
            "エラー: ユーザー名が未入力、または１文字です。" & vbCr & vbCr & "姓名・２文字以上を入力して下さい。",
            "エラー: ユーザー名に漢字・ひらがな・カタカナ以外が含まれています。" & vbCr & vbCr & "ユーザー名には漢字・ひらがな・カタカナを使って下さい。",
            "エラー: メールアドレス（１行目）が正しくありません。" & vbCr & "見直して下さい。",
            "エラー: メールアドレスが未入力か、あるいは" & vbCr & "入力された２つのメールアドレスが同じではありません。",
            "エラー: メールアドレスが正しい形式ではありません。",
            "エラー: 誕生の月・日が未入力です。" & vbCr & "ユーザー登録に必要なので必ず入力して下さい。",
            "エラー: 誕生の月・日が未入力です。" & vbCr & "ユーザー登録に必要なので必ず入力して下さい。"},
            shown.Where(Function(m) m.StartsWith("エラー: "))) ' not the live update's notice at start
    End Sub

    <Fact>
    Public Sub Licence_toolbar_refuses_a_wrong_key()
        ' registEnabled and pro start True, so the asserts prove that the wrong key turned them
        ' off.
        Dim msg = "", status = "", edition = "", keepTitle = "", registEnabled = True, pro = True
        Dim shown = ClickWithDialog(
            Sub() Forms.frm_Main.ToolStripButton_Option_License.PerformClick(), Function() Forms.frm_License_Regist,
            Sub()
                keepTitle = Forms.frm_Main.Text
                Fill("山田 太郎", "taro@example.com", "taro", "example.com", 4, 9)
                With Forms.frm_License_Regist
                    ' All three key boxes are filled and Regist is never clicked, so msg and the
                    ' status are read straight after the key is typed.
                    .txt_Key_1.Text = "AAAA" : .txt_Key_2.Text = "AAAA" : .txt_Key_3.Text = "AAAA"
                    msg = .lbl_msg.Text : status = .lbl_License_Status.Text : registEnabled = .btn_Regist.Enabled
                    ' The forms are shared by the whole collection, so the button is enabled again
                    ' before the next test uses it.
                    .btn_Regist.Enabled = True ' as the dialog was, for the other tests
                End With
                edition = Forms.frm_Version_Info.lbl_Edition.Text
                pro = Forms.frm_Main.is_License_Professional
                ' The title is put back in case the licence check rewrote it.
                Forms.frm_Main.Text = keepTitle
            End Sub)
        ' With every field valid, the key is the only input refused, so no error message may
        ' appear.
        Assert.DoesNotContain(shown, Function(m) m.StartsWith("エラー: "))
        Assert.Equal("入力されたキーが正しくありません。ご確認下さい。", msg)
        Assert.False(registEnabled)
        Assert.Equal("スタンダード版", status)
        Assert.Equal("［スタンダード版］", edition)
        Assert.False(pro)
        ' A refused key leaves the stored status at Standard.
        Using key = Registry.CurrentUser.OpenSubKey(App.RegKey)
            Assert.Equal("Standard", key.GetValue("LicenseStatus"))
        End Using
    End Sub

    <Fact>
    Public Sub Professional_in_registry_at_start_shows_professional_title_icon_and_labels()
        Dim title = "", status = "", edition = "", pro = False, keepTitle = "", appName = ""
        Dim icon As Icon = Nothing, keepIcon As Icon = Nothing
        Dim shown As List(Of String)
        ' The status is written before App.Run, so prc_License_Check reads Professional from the
        ' registry.
        SetLicenceStatus("Professional")
        Try
            shown = App.Run(Sub()
                                keepTitle = Forms.frm_Main.Text : keepIcon = Forms.frm_Main.Icon
                                appName = Forms.frm_Main.str_App_Name
                                Forms.cls_License.prc_License_Check()
                                title = Forms.frm_Main.Text : icon = Forms.frm_Main.Icon
                                pro = Forms.frm_Main.is_License_Professional
                                status = Forms.frm_License_Regist.lbl_License_Status.Text
                                edition = Forms.frm_Version_Info.lbl_Edition.Text
                                ' With Professional already registered, the purchase item only
                                ' reports that no new registration is needed (the Contains assert
                                ' below).
                                Forms.frm_Main.MenuItem_Option_Purchase.PerformClick()
                            End Sub)
        Finally
            ' Runs even if the first App.Run throws: Standard goes back into the registry, the
            ' check runs again and the saved title and icon are restored, so later tests start as
            ' Standard.
            SetLicenceStatus("Standard")
            App.Run(Sub()
                        Forms.cls_License.prc_License_Check()
                        Forms.frm_Main.Text = keepTitle : Forms.frm_Main.Icon = keepIcon
                    End Sub)
        End Try
        ' For an appName of "X" the expected title is "X - Professional -".
        Assert.Equal(appName & " - Professional -", title)
        ' NotSame compares references only, so any Icon object other than the saved one passes.
        Assert.NotSame(keepIcon, icon) ' the professional icon was set
        Assert.True(pro)
        Assert.Equal("プロフェッショナル版", status)
        Assert.Equal("［プロフェッショナル版］", edition)
        Assert.Contains("情報: プロフェッショナル版ライセンスは既に登録されています。" & vbCr & "再登録の必要はありません。", shown)
    End Sub
End Class
