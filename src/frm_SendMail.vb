' Collects a name and a sender address typed twice, then emails a problem report over SMTP with a
' copy of the exception log attached, plus the selected spreadsheet if the user asks for it. On
' load, the memo is prefilled with the failure location from cls_Main_Supplement, and its user
' message is shown. The send button validates the input, builds Address_From and calls
' prc_Send_Mail, which copies the log through prc_Make_AttachedFile before sending. A failed send
' writes the exception back through cls_Main_Supplement and sets frm_Main.is_Error_Exist. Closing
' the form ends the whole process when is_Environment_Exit is set.
Option Strict Off
Option Explicit On


Public Class frm_SendMail

    '-----------------------------------
    ' このフォームの変数定義
    '-----------------------------------
    Public is_Environment_Exit As Boolean
    ''' <summary>
    ''' Set by btn_Send_Click only after both address pairs match and pass fnc_IsValidEmail;
    ''' prc_Send_Mail reads it as sender and CC, so it must be assigned before that call.
    ''' </summary>
    Private Address_From As String
    ''' <summary>
    ''' Evaluated when the form instance is created, from frm_Main.str_Install_Path; e.g. an install
    ''' path of C:\App gives C:\App\attached.txt.
    ''' </summary>
    Private Attached_FileName As String = frm_Main.str_Install_Path & "\attached.txt"


    '------------------------------------------------
    ' メール送信フォーム
    '------------------------------------------------
    Private Sub frm_SendMail_Load(sender As Object, e As EventArgs) Handles Me.Load

        '-----------------------------------------------------------
        ' 初期処理
        '-----------------------------------------------------------
        ' エクセル異常終了の場合
        '-----------------------------------------------------------
        txt_Memo.Text = "発生場所：" & cls_Main_Supplement.ExPlace & vbCr & vbCr


        '-----------------------------------------------------------
        ' 不具合報告の理由を表示する
        '-----------------------------------------------------------
        cls_MsgBox.disp_Info_Msg(cls_Main_Supplement.Ex_UserMsg)


        ' The progress label stays hidden until a send actually starts.
        lbl_Msg.Visible = False
        ' KeyPreview lets the form see key presses before the focused control, so the KeyDown
        ' handler can turn Enter into focus movement from any textbox.
        Me.KeyPreview = True
        AddHandler Me.KeyDown, AddressOf frm_SendMail_KeyDown

    End Sub
    '------------------------------------------------
    ' フォームが閉じられた場合
    '   → アプリケーションを終了する
    '     （画面レイアウトが正しくロードされない可能性があるため）
    '------------------------------------------------
    Private Sub frm_SendMail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Ends the process at once with exit code 0, including any other open forms, instead of
        ' returning to whoever showed this form.
        If Me.is_Environment_Exit Then
            Environment.Exit(0)
        End If
    End Sub


    '------------------------------------------------
    ' メール送信ボタン
    '------------------------------------------------
    Private Sub btn_Send_Click(sender As Object, e As EventArgs) Handles btn_Send.Click

        ' All five fields must be non-empty before any comparison, because the address is entered
        ' twice as a local part plus a domain and both pairs are checked.
        If ((Not IsDBNull(Me.txt_UserName.Text)) AndAlso Me.txt_UserName.Text <> "") AndAlso
           ((Not IsDBNull(Me.txt_address_1.Text)) AndAlso Me.txt_address_1.Text <> "") AndAlso
           ((Not IsDBNull(Me.txt_Domain_1.Text)) AndAlso Me.txt_Domain_1.Text <> "") AndAlso
           ((Not IsDBNull(Me.txt_Address_2.Text)) AndAlso Me.txt_Address_2.Text <> "") AndAlso
           ((Not IsDBNull(Me.txt_Domain_2.Text)) AndAlso Me.txt_Domain_2.Text <> "") Then

            If Me.txt_address_1.Text <> Me.txt_Address_2.Text OrElse Me.txt_Domain_1.Text <> Me.txt_Domain_2.Text Then
                cls_MsgBox.disp_Err_Msg("メールアドレスが不一致です。" & vbCr &
                                        "同じ内容を入力して下さい。")
                Me.txt_address_1.Select()
            Else
                Address_From = Me.txt_address_1.Text & "@" & Me.txt_Domain_1.Text
                ' メールアドレスチェック
                If cls_Functions.fnc_IsValidEmail(Address_From) = False Then
                    cls_MsgBox.disp_Err_Msg("有効なメールアドレスではありません。" & vbCr &
                                            "入力された内容を見直して下さい。")
                    Me.txt_address_1.Select()
                Else
                    '-----------------------------------------------------------
                    ' 送信中にする
                    '-----------------------------------------------------------
                    Me.lbl_Msg.Text = "メールを送信中です。10秒ほどお待ちください。"
                    Me.lbl_Msg.Visible = True
                    ' Refresh paints the label now, because prc_Send_Mail blocks the UI thread
                    ' during the SMTP send and the form would not repaint until it returns.
                    Me.Refresh()

                    '-----------------------------------------------------------
                    ' 連絡事項が空欄の場合、明示的に空欄にする
                    '-----------------------------------------------------------
                    If IsDBNull(Me.txt_Memo.Text) Then Me.txt_Memo.Text = ""

                    ' The form closes whether the send succeeded or not; prc_Send_Mail shows its
                    ' own message in either case.
                    Call prc_Send_Mail()
                    Me.Close()
                End If
            End If
        Else
            ' Every error path returns focus to the first address box, not to the field that was
            ' empty.
            cls_MsgBox.disp_Err_Msg("未入力の項目があります。" & vbCr &
                                    "すべての項目に入力して下さい。")
            Me.txt_address_1.Select()
        End If

    End Sub
    '------------------------------------------------
    ' いいえ（キャンセル）ボタン
    '------------------------------------------------
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click

        '-----------------------------------------------------------
        ' 確認終了
        '-----------------------------------------------------------
        Me.Close()

    End Sub

    '------------------------------------------------
    ' メール送信処理
    '------------------------------------------------
    Sub prc_Send_Mail()
        ' メールオブジェクトの作成
        Dim myMessage As New System.Net.Mail.MailMessage

        ' SMTPクライアントオブジェクトの作成
        Dim mySmtp As New System.Net.Mail.SmtpClient

        ' The user's address is both the From, with the typed name as display name, and a CC
        ' recipient, so the user receives a copy of the report.
        With myMessage
            '差出人
            .From = New System.Net.Mail.MailAddress(Address_From, Me.txt_UserName.Text)

            '宛先
            .To.Add("from_user@sample-works.example") 'メインの宛先
            .CC.Add(Address_From)

            '優先度
            .Priority = System.Net.Mail.MailPriority.High

            '件名
            .Subject = "【CanChart 連絡】 " & Format(Now, "yyyy-MM-dd") & " ： " & Me.txt_UserName.Text & " 様"

            ' Plain text, so the vbCr breaks in the body are sent as line breaks rather than
            ' markup.
            .IsBodyHtml = False
        End With
        ' 本文
        myMessage.Body = "【CanChart 連絡】" & vbCr &
                         "----------------------------------------" & vbCr &
                         "お名前　：" & Me.txt_UserName.Text & " 様" & vbCr &
                         "Windows：" & cls_Main_Supplement.OS_Name & vbCr &
                         "Excel   ：" & cls_Main_Supplement.Excel_Name & vbCr &
                         "連絡事項：" & Me.txt_Memo.Text

        ' Host and port come from application settings; SSL is always on, and the given
        ' credentials replace the Windows logon ones.
        With mySmtp
            'SMTPサーバーを指定
            .Host = My.Settings.SendMail_Smtp_Host

            .Port = My.Settings.SendMail_Smtp_Port
            .EnableSsl = True
            .DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.Network
            .UseDefaultCredentials = False
            .Credentials = (New System.Net.NetworkCredential("<SMTP_USER>", "<SMTP_PASSWORD>"))

            ' The value is in milliseconds; a send that runs past 15000 throws inside the Try
            ' below and takes the failure path.
            .Timeout = 15000 ' 15秒

        End With

        ' The attachments are made inside the Try, so a locked or missing spreadsheet is logged and
        ' reported like a failed send; on failure is_Error_Exist tells frm_Main to stop further
        ' processing.
        Try
            ' 添付ファイル
            Call prc_Make_AttachedFile()
            ' The log copy is always attached.
            myMessage.Attachments.Add(New System.Net.Mail.Attachment(Attached_FileName))
            ' The spreadsheet is added only when the box is ticked and cls_Excel actually holds a
            ' selected file name.
            If Me.chk_Attach_Excel.Checked Then
                If cls_Excel.xlFileNameSelected <> "" Then
                    myMessage.Attachments.Add(New System.Net.Mail.Attachment(cls_Excel.xlFileNameSelected))
                End If
            End If

            ' SMTPメールの送信
            mySmtp.Send(myMessage)

            cls_MsgBox.disp_Info_Msg("サンプル工房にメールを送信しました。" & vbCr _
                                   & "ユーザー様にも CC でメールが届きます。" & vbCr & vbCr & "ご報告頂き、ありがとうございました。")

        Catch ex As Exception

            '-----------------------------------------------------------
            ' ログファイルに書き込む
            '-----------------------------------------------------------
            cls_Main_Supplement.ExPlace = "［frm_SendMail］prc_Send_Mail"
            ' ExPlace was overwritten just above, so the log records this method rather than the
            ' location shown in the memo at load.
            cls_Main_Supplement.ExMsg = ex.Message
            cls_Main_Supplement.ExFileName = frm_Main.txt_InputFileName.Text
            cls_Main_Supplement.prc_Write_Exception()

            cls_MsgBox.disp_Err_Msg("メール送信ができませんでした。" & vbCr _
                                  & "お手数ですが、次のアドレス宛にご連絡下さい。" & vbCr & "from_user@sample-works.example")

            '-----------------------------------------------------------
            ' 以降の実行を中止する
            '-----------------------------------------------------------
            frm_Main.is_Error_Exist = True

        Finally
            ' Disposing the message also disposes its attachments and their file handles, so the
            ' next send can delete and recopy attached.txt.
            myMessage.Dispose()
            mySmtp.Dispose()
        End Try

    End Sub

    '------------------------------------------------
    ' 添付ファイル作成
    '------------------------------------------------
    Private Sub prc_Make_AttachedFile()
        ' The old copy is removed first because File.Copy without the overwrite flag throws when
        ' the target already exists.
        If System.IO.File.Exists(Attached_FileName) Then System.IO.File.Delete(Attached_FileName)
        ' Before any error (Ctrl+Backspace on a fresh install) there is no log yet: start it empty, as prc_Write_Exception does.
        If Not System.IO.File.Exists(cls_Main_Supplement.Exception_FileName) Then System.IO.File.Create(cls_Main_Supplement.Exception_FileName).Close()
        ' The mail attaches this snapshot, so the log file itself is never opened by the
        ' attachment.
        System.IO.File.Copy(cls_Main_Supplement.Exception_FileName, Attached_FileName)
    End Sub

    '------------------------------------------------
    ' キー操作処理
    '------------------------------------------------
    Private Sub frm_SendMail_KeyDown(sender As Object, e As KeyEventArgs)
        ' Enter moves focus forward and Shift+Enter moves it backward; marking the key handled
        ' keeps the focused control from also processing it.
        If e.KeyCode = Keys.Enter Then
            Me.ProcessTabKey(Not e.Shift)
            e.Handled = True
        End If
    End Sub
    '------------------------------------------------
    ' メールアドレスの1部目にスペースが入らないようにする
    '------------------------------------------------
    Private Sub txt_address_1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_address_1.KeyPress
        ' Only a typed space is blocked; text pasted into the box is not filtered here.
        If e.KeyChar = " " Then e.Handled = True
    End Sub
    '------------------------------------------------
    ' メールアドレスのドメイン1にスペースが入らないようにする
    '------------------------------------------------
    Private Sub txt_Domain_1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Domain_1.KeyPress
        ' Same typed-space block as the first local-part box.
        If e.KeyChar = " " Then e.Handled = True
    End Sub
    '------------------------------------------------
    ' メールアドレスの2部目にスペースが入らないようにする
    '------------------------------------------------
    Private Sub txt_Address_2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Address_2.KeyPress
        ' Same typed-space block, for the confirmation copy of the local part.
        If e.KeyChar = " " Then e.Handled = True
    End Sub
    '------------------------------------------------
    ' メールアドレスのドメイン2にスペースが入らないようにする
    '------------------------------------------------
    Private Sub txt_Domain_2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_Domain_2.KeyPress
        ' Same typed-space block, for the confirmation copy of the domain.
        If e.KeyChar = " " Then e.Handled = True
    End Sub

    '----------------------------------------------------------------------
    ' Button操作
    '----------------------------------------------------------------------
    Private Sub btn_Send_MouseEnter(sender As Object, e As EventArgs) Handles btn_Send.MouseEnter
        ' Yellow marks the send button while the pointer is over it.
        btn_Send.BackColor = Color.Yellow
    End Sub

    Private Sub btn_Send_MouseLeave(sender As Object, e As EventArgs) Handles btn_Send.MouseLeave
        ' Restores the resting colour shared by both buttons.
        btn_Send.BackColor = Color.WhiteSmoke
    End Sub

    Private Sub btn_Cancel_MouseEnter(sender As Object, e As EventArgs) Handles btn_Cancel.MouseEnter
        ' Pink marks the cancel button while hovered, distinct from the send button's yellow.
        btn_Cancel.BackColor = Color.Pink
    End Sub

    Private Sub btn_Cancel_MouseLeave(sender As Object, e As EventArgs) Handles btn_Cancel.MouseLeave
        ' Back to the shared WhiteSmoke resting colour.
        btn_Cancel.BackColor = Color.WhiteSmoke
    End Sub

End Class
