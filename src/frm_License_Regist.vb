Option Explicit On

Imports System.Management
Imports System.Net.Mail
Imports System.Text
Imports System.Security.Cryptography
Imports Microsoft.Office.Interop
Imports Microsoft.Win32

''' <summary>
''' Registration form that upgrades the app to the professional edition. The user enters a name, an
''' email address twice, a birth month and day, and a three-part key. The form derives its own
''' expected key from the first three entries and enables registration only when the typed key
''' matches it. On registration it mails the details, stores them in the current user's registry and
''' switches the main and version forms to professional branding.
''' </summary>
Public Class frm_License_Regist

    ''' <summary>
    ''' Opened only inside btn_Regist_Click and closed there once the three values are written.
    ''' </summary>
    Private regkey As RegistryKey

    ''' <summary>
    ''' Read at the start of prc_Create_LicenseKey to skip key creation when True.
    ''' </summary>
    Private is_Error_Exist As Boolean
    ''' <summary>
    ''' True only while the day list is rebuilt after a month change, so cmb_Birth_DD_Enter leaves
    ''' the hint alone during that time.
    ''' </summary>
    Private is_Ignore_Event As Boolean
    ''' <summary>
    ''' Result of prc_License_Check; btn_Regist_Click goes on to mailing and the registry write only
    ''' when it is True.
    ''' </summary>
    Private is_License_OK As Boolean
    ''' <summary>
    ''' Set False by prc_Input_Check at the first failed field; callers test it before deriving a
    ''' key.
    ''' </summary>
    Private is_Input_OK As Boolean
    ''' <summary>
    ''' Next free slot in arySourceString while prc_Create_LicenseKey fills it; reset to 0 on each
    ''' call, so each part starts right after the previous one.
    ''' </summary>
    Private stringCnt As Integer
    ''' <summary>
    ''' WMI object for the C: logical disk, read only for its volume serial number.
    ''' </summary>
    Private C_Drive As Management.ManagementObject
    ''' <summary>
    ''' User and machine details filled during registration and copied into the notification mail;
    ''' they are public, so code outside this form can read them.
    ''' </summary>
    Public user_ComputerName As String = ""
    Public user_HDD_VSNo As String = ""
    Public user_LicenseKey As String = ""
    Public user_Regist_Date As String = ""
    ''' <summary>
    ''' Expected key in the form XXXX-XXXX-XXXX. prc_License_Check compares the typed key with it
    ''' exactly, so case matters, which is why the key boxes uppercase their text.
    ''' </summary>
    Public converted_LicenseKey As String = ""
    ''' <summary>
    ''' Twelve slots (0 to 11), of which slots 0 to 10 receive the raw characters from the email,
    ''' the name hex and the month. Each one is converted one for one into aryConvertedString, whose
    ''' slot 11 comes from the birth day instead.
    ''' </summary>
    Private arySourceString(11) As String
    Private aryConvertedString(11) As String
    ''' <summary>
    ''' Indexed by cmb_Birth_MM.SelectedIndex, so the order must match the month list, and each
    ''' entry needs at least three characters because three are taken.
    ''' </summary>
    Private ConvTable_MM() As String = New String() {
         "JAN", "FEB", "MAR", "APR", "MAY", "JUN", "JUL", "AUG", "SEP", "OCT", "NOV", "DES"}

    ''' <summary>
    ''' Shows a registered notice when the main form already flags the professional edition,
    ''' otherwise the input prompt; the check mark stays hidden until a key matches.
    ''' </summary>
    Public Sub frm_License_Regist_Load(sender As Object, e As EventArgs) Handles Me.Load

        If frm_Main.is_License_Professional Then
            lbl_msg.Text = "プロフェッショナル版ライセンス 登録済み"
        Else
            lbl_msg.Text = "ライセンス購入時に指定した氏名・メールアドレス等を入力して下さい。"

        End If
        pct_Check.Visible = False

    End Sub

    ''' <summary>
    ''' Re-runs validation and key derivation instead of trusting the state left by typing, so edits
    ''' made after the key was accepted are checked again. The steps run in this order: validate,
    ''' derive the expected key, compare, and only on a match collect machine data, mail and store.
    ''' </summary>
    Private Sub btn_Regist_Click(sender As Object, e As EventArgs) Handles btn_Regist.Click

        is_Input_OK = True
        prc_Input_Check()
        If is_Input_OK = False Then
            Exit Sub
        End If

        is_License_OK = False
        prc_Create_LicenseKey()

        prc_License_Check()
        If is_License_OK Then
            prc_Get_ProductID_ComputerName()
            ' prc_Send_RegistMail catches its own send errors, so a failed mail still lets the
            ' registry write and the edition switch below go ahead.
            prc_Send_RegistMail()

            ' CreateSubKey opens the key if it already exists, so registering again overwrites the
            ' three values.
            regkey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\" & frm_Main.str_Reg_SubKey)

            regkey.SetValue("UserName", txt_UserName_JP.Text)
            regkey.SetValue("LicenseKey", user_LicenseKey)
            regkey.SetValue("LicenseStatus", "Professional")
            regkey.Close()

            MessageBox.Show("ライセンス情報が次のとおり登録されました。" & ChrW(13) &
                            ChrW(13) &
                            "ユーザー名：" & Space(7) & txt_UserName_JP.Text & "  様" & ChrW(13) &
                            ChrW(13) &
                            "ライセンスキー：" & " " & user_LicenseKey,
                             "CanChart Pro" & ChrW(13) &
                             ChrW(13) &
                             "どうもありがとうございました。（青葉工房）")

            ' Sets the main form's flag, title and icon and the version form's label and picture
            ' to professional, the opposite of what prc_License_Check does on a mismatch.
            lbl_License_Status.Text = "プロフェッショナル版"
            frm_Main.is_License_Professional = True
            frm_Main.Text = frm_Main.str_App_Name & " - Professional -"
            frm_Version_Info.lbl_Edition.Text = "［プロフェッショナル版］"
            frm_Version_Info.pct_CC.BackgroundImage = My.Resources.Chart_Pro
            frm_Main.Icon = My.Resources.Chart_Pro_Icon

            Me.Close()

        End If

    End Sub
    ''' <summary>
    ''' Checks the name, then the email, then the birth date, stopping at the first failure with a
    ''' message; is_Input_OK ends True only if all three pass.
    ''' </summary>
    Private Sub prc_Input_Check()

        is_Input_OK = True
        'チェック（１）名前
        Dim entered_name As String = Replace(txt_UserName_JP.Text, " ", "")
        entered_name = Replace(entered_name, "　", "")
        If Len(entered_name) <= 1 Then
            cls_MsgBox.disp_Err_Msg("ユーザー名が未入力、または１文字です。" & ChrW(13) & ChrW(13) &
                               "姓名・２文字以上を入力して下さい。")
            is_Input_OK = False
            Exit Sub
        Else
            ' The first character for which cls_Functions.fnc_IsKanji returns False ends the
            ' check.
            For i = 0 To Len(entered_name) - 1
                If cls_Functions.fnc_IsKanji(entered_name.Substring(i, 1)) = False Then
                    cls_MsgBox.disp_Err_Msg("ユーザー名に漢字・ひらがな・カタカナ以外が含まれています。" & ChrW(13) & ChrW(13) &
                                            "ユーザー名には漢字・ひらがな・カタカナを使って下さい。")
                    is_Input_OK = False
                    Exit Sub
                End If
            Next
        End If

        'チェック（２）メールアドレス
        If txt_MailAddress_1.Text.Contains("@") = False Then
            cls_MsgBox.disp_Err_Msg("メールアドレス（１行目）が正しくありません。" & ChrW(13) & "見直して下さい。")
            is_Input_OK = False
            Exit Sub

        Else
            ' Half-width spaces are stripped from the first email box in place, so the key and the
            ' mail both use the stripped text.
            txt_MailAddress_1.Text = Replace(txt_MailAddress_1.Text, " ", "")
            If Len(txt_MailAddress_1.Text) < 5 OrElse
               txt_MailAddress_1.Text <> txt_MailAddress_2_A.Text & "@" & txt_MailAddress_2_B.Text Then
                cls_MsgBox.disp_Err_Msg("メールアドレスが未入力か、あるいは" & ChrW(13) &
                                         "入力された２つのメールアドレスが同じではありません。")
                is_Input_OK = False
                Exit Sub

            Else
                If Not cls_Functions.fnc_IsValidEmail(txt_MailAddress_1.Text) Then
                    cls_MsgBox.disp_Err_Msg("メールアドレスが正しい形式ではありません。")
                    is_Input_OK = False
                    Exit Sub
                End If

            End If

        End If

        ' Index -1 means nothing is chosen. Changing the month clears the day list, which resets
        ' the day choice and forces it to be picked again.
        If cmb_Birth_MM.SelectedIndex = -1 OrElse cmb_Birth_DD.SelectedIndex = -1 Then
            cls_MsgBox.disp_Err_Msg("誕生の月・日が未入力です。" & ChrW(13) &
                                         "ユーザー登録に必要なので必ず入力して下さい。")
            is_Input_OK = False
            Exit Sub

        End If

    End Sub
    ''' <summary>
    ''' Joins the three key boxes with hyphens and compares the result to converted_LicenseKey, so
    ''' prc_Create_LicenseKey must run first. A match shows the check mark and enables Register; a
    ''' mismatch disables Register and sets the status label, main form and version form back to the
    ''' standard edition.
    ''' </summary>
    Private Sub prc_License_Check()

        is_License_OK = True

        user_LicenseKey = txt_Key_1.Text & "-" & txt_Key_2.Text & "-" & txt_Key_3.Text

        If user_LicenseKey = converted_LicenseKey Then
            is_License_OK = True
            pct_Check.Visible = True
            btn_Regist.Enabled = True
            lbl_msg.Text = "ライセンスキーが正しく入力されました！"
            lbl_msg.ForeColor = Color.Blue
            frm_Main.Icon = My.Resources.Chart_Pro_Icon

        Else
            is_License_OK = False
            lbl_msg.Text = "入力されたキーが正しくありません。ご確認下さい。"
            lbl_msg.ForeColor = Color.Red
            lbl_License_Status.Text = "スタンダード版"
            btn_Regist.Enabled = False
            frm_Main.is_License_Professional = False
            frm_Main.Text = frm_Main.str_App_Name & " - Standard -"
            frm_Version_Info.lbl_Edition.Text = "［スタンダード版］"
            frm_Version_Info.pct_CC.BackgroundImage = My.Resources.CC_Standard

        End If

    End Sub

    ''' <summary>
    ''' Builds 12 characters in all. The first 11 are four letters or digits from the email, four
    ''' hex characters of the name and three letters of the month, each passed through
    ''' fnc_Convert_AlphaNumeric. One more character is looked up from the day, and the result is
    ''' split 4-4-4 with hyphens.
    ''' </summary>
    Private Sub prc_Create_LicenseKey()
        ' 入力されたメールアドレス：上位から順に１つずつ取り出し→アルファベット、数字であれば取り込み（４文字）
        ' 入力された氏名（漢字）：Hex 変換 → 先頭から４文字を取り込み
        ' 入力された生年月日　：誕生月の３文字
        '                      生年月日の日（１～３１）→ 変換表の１文字

        prc_Input_Check()
        If is_Error_Exist = True Then Exit Sub

        stringCnt = 0

        Dim source_String_Email As String

        For i = 0 To Len(txt_MailAddress_1.Text) - 1
            If stringCnt = 4 Then Exit For
            source_String_Email = txt_MailAddress_1.Text.Substring(i, 1).ToUpper

            If source_String_Email >= "A" AndAlso source_String_Email <= "Z" OrElse
               source_String_Email >= "0" AndAlso source_String_Email <= "9" Then
                arySourceString(stringCnt) = source_String_Email
                stringCnt += 1

            End If

        Next

        ' The hex comes from the name as typed, spaces included, so the same name typed with
        ' different spacing gives a different key.
        Dim source_String_Name_HEX As String = cls_Functions.fnc_Convert_Hex(txt_UserName_JP.Text)
        For i = 0 To 3
            arySourceString(stringCnt) = source_String_Name_HEX.Substring(i, 1)
            stringCnt += 1

        Next

        ' e.g. month index 0 contributes "J", "A", "N" from ConvTable_MM(0), filling the next
        ' three slots.
        Dim source_String_Birth_MM As String = ConvTable_MM(cmb_Birth_MM.SelectedIndex)
        For i = 0 To 2
            arySourceString(stringCnt) = source_String_Birth_MM.Substring(i, 1)
            stringCnt += 1

        Next

        For i = 0 To 10
            aryConvertedString(i) = cls_Functions.fnc_Convert_AlphaNumeric(arySourceString(i))

        Next

        ' The day's SelectedIndex (0 for day 1) selects the row, and column 1 of
        ' cls_Functions.ConvTable_String supplies the twelfth character.
        aryConvertedString(11) = cls_Functions.ConvTable_String(cmb_Birth_DD.SelectedIndex, 1)

        converted_LicenseKey = ""
        For i = 0 To 11
            converted_LicenseKey &= aryConvertedString(i)
        Next

        ' e.g. twelve characters ABCDEFGHJKLM become "ABCD-EFGH-JKLM", the same layout
        ' prc_License_Check builds from the three key boxes.
        converted_LicenseKey = converted_LicenseKey.Substring(0, 4) & "-" &
                     converted_LicenseKey.Substring(4, 4) & "-" &
                     converted_LicenseKey.Substring(8, 4)

    End Sub
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click

        Me.Close()

    End Sub
    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click

        cls_MsgBox.disp_Info_Msg("入力する項目の順に説明します。" & ChrW(13) &
        ChrW(13) &
        "１．ユーザー名（漢字）には、" & ChrW(13) &
        "　　ライセンス購入時に指定した氏名（姓名）を入力します。" & ChrW(13) &
        ChrW(13) &
        "２．メールアドレスには、" & ChrW(13) &
        "　　ライセンス購入時に指定したメールアドレスを入力します。" & ChrW(13) &
        "　　確認のため２か所に入力して下さい。" & ChrW(13) &
        ChrW(13) &
        "３．誕生日の「月」と「日」を入力します。" & ChrW(13) &
        ChrW(13) &
        "４．ライセンスキーは４文字ずつ、３か所に入力します。" & ChrW(13) &
        "　　青葉工房から指定されたライセンスキーを入力して下さい。" & ChrW(13) &
        ChrW(13) &
        "　　入力する文字の種類は、英字 [Ａ]～[Ｚ]、数字 [２]～[９] です。" & ChrW(13) &
        "　　（混同しやすい 英字の [Ｉ]、 [Ｏ]（「アイ」、「オー」）と" & ChrW(13) &
        "　　　数字の [１]、[０] は含まれていません）" & ChrW(13) &
        ChrW(13) &
        "　　英字は「小文字」「大文字」どちらでもＯＫです" & ChrW(13) &
        "　　（小文字は自動的に大文字になります）。" & ChrW(13) &
        ChrW(13) &
        "以上の項目は「必須」入力です。必ず入力して下さい。" & ChrW(13) &
        ChrW(13) &
        "入力が終われば［登録する］ボタンをクリックします。" & ChrW(13) &
        "入力にエラーがなければ、登録情報が青葉工房に送信されます。" & ChrW(13) &
        ChrW(13) &
        "なお、１つのライセンスキーで、２台までのＰＣに登録することができます。" & ChrW(13) &
        "３台目以降に登録する場合は、ライセンスを追加購入して下さい。")

    End Sub

    ''' <summary>
    ''' Fills the host name, the C: volume serial and the registration timestamp, all of which
    ''' prc_Send_RegistMail puts into the mail.
    ''' </summary>
    Private Sub prc_Get_ProductID_ComputerName()

        user_ComputerName = System.Net.Dns.GetHostName()

        'C-DriveのボリュームＩＤを取得する
        C_Drive = New Management.ManagementObject("Win32_LogicalDisk.DeviceID=""C:""")
        C_Drive.Get()

        ' The serial arrives as hex text. Parsing and reformatting it uppercases it and drops
        ' leading zeros, e.g. "0A1B2C3D" becomes "A1B2C3D". Values above 7FFFFFFF parse as
        ' negative Int32 and format back to the same eight hex digits.
        Dim serialValue As Integer = System.Convert.ToInt32(CStr(C_Drive("VolumeSerialNumber")), 16)
        user_HDD_VSNo = System.Convert.ToString(serialValue, 16).ToUpper

        ' 24-hour clock to the minute, used in both the mail subject and the body.
        user_Regist_Date = Format(System.DateTime.Now, "yyyy/MM/dd HH:mm")

    End Sub
    ''' <summary>
    ''' Sends a plain-text notification with the user, machine, key, OS, Excel and app version
    ''' details. Send errors are caught, logged through cls_Main_Supplement and shown to the user,
    ''' never rethrown.
    ''' </summary>
    Private Sub prc_Send_RegistMail()

        Dim mail As New MailMessage()
        Dim smtp As New SmtpClient() 'SmtpClientオブジェクトを作成

        mail.From = New MailAddress("noreply@support.example", "CanChart ライセンス登録者")
        mail.To.Add("from_user@support.example")
        mail.Priority = MailPriority.High
        mail.Subject = "【★ CanChart ライセンス登録 ★】 " & user_Regist_Date & " ： " & txt_UserName_JP.Text & " 様"
        ' Lines are separated by carriage returns only, and tabs align the values.
        mail.Body = "【★ CanChart ライセンス登録 ★】" &
                    ControlChars.Cr & "----------------------------------------" &
                    ControlChars.Cr & "メールアドレス：" & vbTab & txt_MailAddress_1.Text &
                    ControlChars.Cr & "ユーザー名：" & vbTab & vbTab & txt_UserName_JP.Text &
                    ControlChars.Cr & "コンピュータ名：" & vbTab & vbTab & user_ComputerName &
                    ControlChars.Cr & "Cドライブ Vol-Ser-No：" & vbTab & user_HDD_VSNo &
                    ControlChars.Cr & "ライセンスキー：" & vbTab & vbTab & user_LicenseKey &
                    ControlChars.Cr & "ライセンス登録日時：" & vbTab & user_Regist_Date &
                    ControlChars.Cr & "----------------------------------------" &
                    ControlChars.Cr & "Windows：" & vbTab & cls_Main_Supplement.OS_Name &
                    ControlChars.Cr & "Excel：" & vbTab & vbTab & cls_Main_Supplement.Excel_Name &
                    ControlChars.Cr &
                    ControlChars.Cr & "CanChart Version：" & vbTab & frm_Main.str_PC_Version &
                    ControlChars.Cr & "----------------------------------------" &
                    ControlChars.Cr & "■ 上の情報をＤＢに登録して下さい。"
        mail.IsBodyHtml = False

        ' Port 587 with SSL enabled and explicit credentials; the default Windows credentials are
        ' turned off.
        smtp.Host = "smtp.googlemail.com"
        smtp.Port = 587
        smtp.EnableSsl = True 'SSL(暗号化通信）有効
        smtp.DeliveryMethod = SmtpDeliveryMethod.Network
        smtp.UseDefaultCredentials = False
        smtp.Credentials = New System.Net.NetworkCredential("<SMTP_USER>", "<SMTP_PASSWORD>") ' SMTP認証アカウント
        ' In milliseconds, so the send gives up after 15 seconds.
        smtp.Timeout = 15000

        Try
            smtp.Send(mail)
            cls_MsgBox.disp_Info_Msg("青葉工房に登録情報を送信しました。" & ChrW(13) &
                                   "ありがとうございました。")

        Catch ex As Exception
            With cls_Main_Supplement
                .ExPlace = "［frm_SendMail］prc_Send_Mail"
                .ExMsg = ex.Message
                .ExFileName = frm_Main.txt_InputFileName.Text
                .prc_Write_Exception()
            End With

            frm_Main.is_Error_Exist = True
            frm_SendMail.is_Environment_Exit = False

            cls_MsgBox.disp_Err_Msg("メール送信ができませんでした。" & ChrW(13) &
                                  "お手数ですが、次のアドレス宛にご連絡下さい。" & ChrW(13) &
                                  "from_user@support.example")

        Finally
            '   終了処理
            mail.Dispose()
            ' Both objects are disposed whether the send succeeded or failed.
            smtp.Dispose()

        End Try

    End Sub
#Region "   入力項目に合わせたメッセージを出力"
    ''' <summary>
    ''' Enter handlers in this region show a hint for the focused field; TextChanged handlers clear
    ''' it.
    ''' </summary>
    Private Sub txt_UserName_JP_Enter(sender As Object, e As EventArgs) Handles txt_UserName_JP.Enter

        lbl_msg.Text = "ライセンス購入時に指定された氏名を入力して下さい。"
        lbl_msg.ForeColor = Color.Blue

    End Sub
    Private Sub txt_UserName_JP_TextChanged(sender As Object, e As EventArgs) Handles txt_UserName_JP.TextChanged

        lbl_msg.Text = ""

    End Sub
    Private Sub txt_MailAddress_1_Enter(sender As Object, e As EventArgs) Handles txt_MailAddress_1.Enter

        lbl_msg.Text = "ライセンス購入時に指定されたメールアドレスを入力して下さい。"
        lbl_msg.ForeColor = Color.Blue

    End Sub
    Private Sub txt_MailAddress_2_A_Enter(sender As Object, e As EventArgs) Handles txt_MailAddress_2_A.Enter

        lbl_msg.Text = "メールアドレスの前半（ @ の前）を入力して下さい。"
        lbl_msg.ForeColor = Color.Blue

    End Sub
    Private Sub txt_MailAddress_2_B_Enter(sender As Object, e As EventArgs) Handles txt_MailAddress_2_B.Enter

        lbl_msg.Text = "メールアドレスの後半（ @ の後）を入力して下さい。"
        lbl_msg.ForeColor = Color.Blue

    End Sub
    Private Sub cmb_Birth_MM_Enter(sender As Object, e As EventArgs) Handles cmb_Birth_MM.Enter

        lbl_msg.Text = "ライセンス購入時に指定された誕生日の「月」を選択して下さい。"
        lbl_msg.ForeColor = Color.Blue

        ' Lets all 12 months show without scrolling.
        cmb_Birth_MM.MaxDropDownItems = 12

    End Sub
    ''' <summary>
    ''' Rebuilds the day list as 29 days for month 2, 30 for months 4, 6, 9 and 11, and 31
    ''' otherwise. No year is entered, so February always allows 29.
    ''' </summary>
    Private Sub cmb_Birth_MM_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Birth_MM.SelectedIndexChanged

        is_Ignore_Event = True
        cmb_Birth_DD.Items.Clear()

        Select Case cmb_Birth_MM.SelectedItem
            Case 2
                For i As Integer = 1 To 29
                    cmb_Birth_DD.Items.Add(i.ToString)

                Next
                cmb_Birth_DD.MaxDropDownItems = 12

            Case 4, 6, 9, 11
                For i As Integer = 1 To 30
                    cmb_Birth_DD.Items.Add(i.ToString)

                Next
                cmb_Birth_DD.MaxDropDownItems = 12

            Case Else
                For i As Integer = 1 To 31
                    cmb_Birth_DD.Items.Add(i.ToString)

                Next
                cmb_Birth_DD.MaxDropDownItems = 12

        End Select

        is_Ignore_Event = False

    End Sub
    Private Sub cmb_Birth_DD_Enter(sender As Object, e As EventArgs) Handles cmb_Birth_DD.Enter

        If is_Ignore_Event Then Exit Sub

        lbl_msg.Text = "ライセンス購入時に指定された誕生日の「日」を選択して下さい。"
        lbl_msg.ForeColor = Color.Blue

    End Sub
    ''' <summary>
    ''' Space presses in the key boxes are marked handled.
    ''' </summary>
    Private Sub tbx_Key_1_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Key_1.KeyDown

        If e.KeyCode = Keys.Space Then
            e.Handled = True
        End If

    End Sub
    Private Sub tbx_Key_2_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Key_2.KeyDown

        If e.KeyCode = Keys.Space Then
            e.Handled = True
        End If

    End Sub
    Private Sub tbx_Key_3_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Key_3.KeyDown

        If e.KeyCode = Keys.Space Then
            e.Handled = True
        End If

    End Sub
    Private Sub tbx_Key_1_Enter(sender As Object, e As EventArgs) Handles txt_Key_1.Enter

        lbl_msg.Text = "青葉工房より伝えられたライセンスキーを入力（英字は小文字でもＯＫ）"
        lbl_msg.ForeColor = Color.Blue

    End Sub
    Private Sub tbx_Key_２_Enter(sender As Object, e As EventArgs) Handles txt_Key_2.Enter

        lbl_msg.Text = "青葉工房より伝えられたライセンスキーを入力（英字は小文字でもＯＫ）"
        lbl_msg.ForeColor = Color.Blue

    End Sub
    Private Sub tbx_Key_3_Enter(sender As Object, e As EventArgs) Handles txt_Key_3.Enter

        lbl_msg.Text = "青葉工房より伝えられたライセンスキーを入力（英字は小文字でもＯＫ）"
        lbl_msg.ForeColor = Color.Blue

    End Sub
    ''' <summary>
    ''' At exactly four characters the part is uppercased and focus moves to the next box. Assigning
    ''' Text raises TextChanged again at four characters, which only repeats the uppercase and the
    ''' focus move. Any other length clears the hint.
    ''' </summary>
    Private Sub tbx_Key_1_TextChanged(sender As Object, e As EventArgs) Handles txt_Key_1.TextChanged

        If Len(txt_Key_1.Text) = 4 Then
            txt_Key_1.Text = txt_Key_1.Text.ToUpper
            txt_Key_2.Focus()
        Else
            lbl_msg.Text = ""

        End If

    End Sub
    Private Sub tbx_Key_2_TextChanged(sender As Object, e As EventArgs) Handles txt_Key_2.TextChanged

        If Len(txt_Key_2.Text) = 4 Then
            txt_Key_2.Text = txt_Key_2.Text.ToUpper
            txt_Key_3.Focus()
        Else
            lbl_msg.Text = ""

        End If

    End Sub
    Private Sub tbx_Key_3_TextChanged(sender As Object, e As EventArgs) Handles txt_Key_3.TextChanged

        If Len(txt_Key_3.Text) = 4 Then
            ' If uppercasing changes the text, the assignment re-raises this handler and that
            ' second pass runs the check, so the key is always derived from uppercase text.
            If txt_Key_3.Text <> txt_Key_3.Text.ToUpper Then txt_Key_3.Text = txt_Key_3.Text.ToUpper : Exit Sub ' the TextChanged this raises checks the key

            ' Runs the full chain for the last box: validate, derive the expected key, compare; a
            ' match enables Register.
            prc_Input_Check()
            If is_Input_OK Then
                prc_Create_LicenseKey()
                prc_License_Check()
            End If
        Else
            lbl_msg.Text = ""

        End If

    End Sub
#End Region
    ''' <summary>
    ''' Hover colors: yellow while the pointer is over a button, then each button's own resting
    ''' color on leave.
    ''' </summary>
    Private Sub btn_Regist_MouseEnter(sender As Object, e As EventArgs) Handles btn_Regist.MouseEnter

        btn_Regist.BackColor = Color.Yellow

    End Sub
    Private Sub btn_Regist_MouseLeave(sender As Object, e As EventArgs) Handles btn_Regist.MouseLeave

        btn_Regist.BackColor = Color.GreenYellow

    End Sub
    Private Sub btn_Cancel_MouseEnter(sender As Object, e As EventArgs) Handles btn_Cancel.MouseEnter

        btn_Cancel.BackColor = Color.Yellow

    End Sub
    Private Sub btn_Cancel_MouseLeave(sender As Object, e As EventArgs) Handles btn_Cancel.MouseLeave

        btn_Cancel.BackColor = Color.LightGray

    End Sub
    Private Sub btn_Help_MouseEnter(sender As Object, e As EventArgs) Handles btn_Help.MouseEnter

        btn_Help.BackColor = Color.Yellow

    End Sub
    Private Sub btn_Help_MouseLeave(sender As Object, e As EventArgs) Handles btn_Help.MouseLeave

        btn_Help.BackColor = Color.LightGreen

    End Sub
End Class
