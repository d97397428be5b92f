<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SendMail
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_SendMail))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_address_1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_Domain_1 = New System.Windows.Forms.TextBox()
        Me.txt_Domain_2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_Address_2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btn_Send = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_UserName = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txt_Memo = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chk_Attach_Excel = New System.Windows.Forms.CheckBox()
        Me.lbl_Msg = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(22, 14)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 68)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "不具合が発生しました。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "報告のため、CanChart の作者（サンプル工房）にメールを送信します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "送信し" &
    "ていただいたメールはあなたにも届きます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "品質向上にご協力くださるよう、よろしくお願いいたします。"
        '
        'txt_address_1
        '
        Me.txt_address_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_address_1.Location = New System.Drawing.Point(40, 150)
        Me.txt_address_1.Margin = New System.Windows.Forms.Padding(2)
        Me.txt_address_1.Name = "txt_address_1"
        Me.txt_address_1.Size = New System.Drawing.Size(130, 23)
        Me.txt_address_1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txt_address_1, "メールアドレス（＠の前まで）を入力して下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "携帯などではなく、パソコン用のメールアドレスでお願いいたします。")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(171, 154)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(19, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "@"
        '
        'txt_Domain_1
        '
        Me.txt_Domain_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_Domain_1.Location = New System.Drawing.Point(193, 150)
        Me.txt_Domain_1.Margin = New System.Windows.Forms.Padding(2)
        Me.txt_Domain_1.Name = "txt_Domain_1"
        Me.txt_Domain_1.Size = New System.Drawing.Size(134, 23)
        Me.txt_Domain_1.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txt_Domain_1, "メールアドレス（＠の後の部分）を入力して下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "携帯などではな" &
        "く、パソコン用のメールアドレスでお願いいたします。")
        '
        'txt_Domain_2
        '
        Me.txt_Domain_2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_Domain_2.Location = New System.Drawing.Point(193, 195)
        Me.txt_Domain_2.Margin = New System.Windows.Forms.Padding(2)
        Me.txt_Domain_2.Name = "txt_Domain_2"
        Me.txt_Domain_2.Size = New System.Drawing.Size(134, 23)
        Me.txt_Domain_2.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txt_Domain_2, "確認のため、再度、メールアドレス（＠の後の部分）を入力して下さい。")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(171, 198)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(19, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "@"
        '
        'txt_Address_2
        '
        Me.txt_Address_2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_Address_2.Location = New System.Drawing.Point(40, 195)
        Me.txt_Address_2.Margin = New System.Windows.Forms.Padding(2)
        Me.txt_Address_2.Name = "txt_Address_2"
        Me.txt_Address_2.Size = New System.Drawing.Size(130, 23)
        Me.txt_Address_2.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txt_Address_2, "確認のため、再度、メールアドレス（＠の前の部分）を入力して下さい。")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(40, 178)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "確認（再入力）"
        '
        'btn_Send
        '
        Me.btn_Send.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Send.Location = New System.Drawing.Point(148, 409)
        Me.btn_Send.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_Send.Name = "btn_Send"
        Me.btn_Send.Size = New System.Drawing.Size(79, 22)
        Me.btn_Send.TabIndex = 6
        Me.btn_Send.Text = "送信する"
        Me.ToolTip1.SetToolTip(Me.btn_Send, "メールを送信します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "数日以内にサンプル工房からご返事を差し上げます。")
        Me.btn_Send.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btn_Cancel.Location = New System.Drawing.Point(249, 409)
        Me.btn_Cancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(79, 22)
        Me.btn_Cancel.TabIndex = 7
        Me.btn_Cancel.Text = "キャンセル"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(39, 103)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 18)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "お名前"
        '
        'txt_UserName
        '
        Me.txt_UserName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txt_UserName.Location = New System.Drawing.Point(82, 99)
        Me.txt_UserName.Margin = New System.Windows.Forms.Padding(2)
        Me.txt_UserName.Name = "txt_UserName"
        Me.txt_UserName.Size = New System.Drawing.Size(169, 23)
        Me.txt_UserName.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txt_UserName, "お名前を入力して下さい。")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(40, 133)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 18)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "メールアドレス"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(250, 102)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(19, 15)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "様"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(21, 442)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(327, 68)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "【個人情報保護】" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　お送り頂いた情報は、CanChar" &
    "t の品質向上を目的として" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　使用いたします。それ以外の目的では使用いたしません。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　また、情報を第三者に渡すこともありません。　（サンプル工房）"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(40, 259)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 18)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "連絡事項"
        '
        'txt_Memo
        '
        Me.txt_Memo.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_Memo.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txt_Memo.Location = New System.Drawing.Point(40, 276)
        Me.txt_Memo.Margin = New System.Windows.Forms.Padding(2)
        Me.txt_Memo.Multiline = True
        Me.txt_Memo.Name = "txt_Memo"
        Me.txt_Memo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txt_Memo.Size = New System.Drawing.Size(314, 120)
        Me.txt_Memo.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txt_Memo, "サンプル工房への連絡事項などを入力して下さい。")
        '
        'chk_Attach_Excel
        '
        Me.chk_Attach_Excel.AutoSize = True
        Me.chk_Attach_Excel.Checked = True
        Me.chk_Attach_Excel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_Attach_Excel.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chk_Attach_Excel.Location = New System.Drawing.Point(40, 231)
        Me.chk_Attach_Excel.Margin = New System.Windows.Forms.Padding(2)
        Me.chk_Attach_Excel.Name = "chk_Attach_Excel"
        Me.chk_Attach_Excel.Size = New System.Drawing.Size(169, 22)
        Me.chk_Attach_Excel.TabIndex = 6
        Me.chk_Attach_Excel.Text = "Excel ファイルを添付する"
        Me.ToolTip1.SetToolTip(Me.chk_Attach_Excel, "［選択］されたファイルを添付します。")
        Me.chk_Attach_Excel.UseVisualStyleBackColor = True
        '
        'lbl_Msg
        '
        Me.lbl_Msg.AutoSize = True
        Me.lbl_Msg.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.lbl_Msg.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_Msg.ForeColor = System.Drawing.Color.Red
        Me.lbl_Msg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_Msg.Location = New System.Drawing.Point(60, 383)
        Me.lbl_Msg.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl_Msg.Name = "lbl_Msg"
        Me.lbl_Msg.Size = New System.Drawing.Size(274, 18)
        Me.lbl_Msg.TabIndex = 13
        Me.lbl_Msg.Text = "メールを送信中です。10秒ほどお待ちください。"
        Me.lbl_Msg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_SendMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(387, 529)
        Me.Controls.Add(Me.chk_Attach_Excel)
        Me.Controls.Add(Me.lbl_Msg)
        Me.Controls.Add(Me.txt_Address_2)
        Me.Controls.Add(Me.txt_UserName)
        Me.Controls.Add(Me.txt_Domain_2)
        Me.Controls.Add(Me.txt_Domain_1)
        Me.Controls.Add(Me.txt_address_1)
        Me.Controls.Add(Me.txt_Memo)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_Send)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(403, 568)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(403, 568)
        Me.Name = "frm_SendMail"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "不具合報告（メール送信）"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_address_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_Domain_1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_Domain_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_Address_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btn_Send As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_UserName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txt_Memo As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lbl_Msg As System.Windows.Forms.Label
    Friend WithEvents chk_Attach_Excel As System.Windows.Forms.CheckBox
End Class
