<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_License_Regist
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントをクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_License_Regist))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_Regist = New System.Windows.Forms.Button()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.txt_UserName_JP = New System.Windows.Forms.TextBox()
        Me.txt_Key_1 = New System.Windows.Forms.TextBox()
        Me.txt_Key_2 = New System.Windows.Forms.TextBox()
        Me.txt_Key_3 = New System.Windows.Forms.TextBox()
        Me.pct_Check = New System.Windows.Forms.PictureBox()
        Me.lbl_Hyphen = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbl_msg = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txt_MailAddress_1 = New System.Windows.Forms.TextBox()
        Me.txt_MailAddress_2_A = New System.Windows.Forms.TextBox()
        Me.txt_MailAddress_2_B = New System.Windows.Forms.TextBox()
        Me.lbl_License_Status = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btn_Help = New System.Windows.Forms.Button()
        Me.cmb_Birth_DD = New System.Windows.Forms.ComboBox()
        Me.cmb_Birth_MM = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        CType(Me.pct_Check, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(47, 163)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 18)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "ライセンスキー："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(23, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 18)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ユーザー名（漢字）："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btn_Regist
        '
        Me.btn_Regist.BackColor = System.Drawing.Color.GreenYellow
        Me.btn_Regist.ForeColor = System.Drawing.Color.Black
        Me.btn_Regist.Location = New System.Drawing.Point(179, 238)
        Me.btn_Regist.Name = "btn_Regist"
        Me.btn_Regist.Size = New System.Drawing.Size(80, 26)
        Me.btn_Regist.TabIndex = 9
        Me.btn_Regist.Text = "登録する"
        Me.btn_Regist.UseVisualStyleBackColor = False
        '
        'btn_Cancel
        '
        Me.btn_Cancel.BackColor = System.Drawing.Color.LightGray
        Me.btn_Cancel.ForeColor = System.Drawing.Color.Black
        Me.btn_Cancel.Location = New System.Drawing.Point(274, 238)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.btn_Cancel.TabIndex = 10
        Me.btn_Cancel.Text = "キャンセル"
        Me.btn_Cancel.UseVisualStyleBackColor = False
        '
        'txt_UserName_JP
        '
        Me.txt_UserName_JP.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_UserName_JP.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txt_UserName_JP.Location = New System.Drawing.Point(151, 16)
        Me.txt_UserName_JP.MaxLength = 50
        Me.txt_UserName_JP.Name = "txt_UserName_JP"
        Me.txt_UserName_JP.Size = New System.Drawing.Size(154, 25)
        Me.txt_UserName_JP.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txt_UserName_JP, "ライセンス購入者のお名前（姓・名）を入力して下さい。")
        '
        'txt_Key_1
        '
        Me.txt_Key_1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_Key_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_Key_1.Location = New System.Drawing.Point(151, 160)
        Me.txt_Key_1.MaxLength = 4
        Me.txt_Key_1.Name = "txt_Key_1"
        Me.txt_Key_1.Size = New System.Drawing.Size(55, 25)
        Me.txt_Key_1.TabIndex = 6
        Me.txt_Key_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txt_Key_1, "英数字のキーを４桁ずつ入力します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "小文字は自動的に大文字に変換されます。")
        '
        'txt_Key_2
        '
        Me.txt_Key_2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_Key_2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_Key_2.Location = New System.Drawing.Point(226, 160)
        Me.txt_Key_2.MaxLength = 4
        Me.txt_Key_2.Name = "txt_Key_2"
        Me.txt_Key_2.Size = New System.Drawing.Size(55, 25)
        Me.txt_Key_2.TabIndex = 7
        Me.txt_Key_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txt_Key_2, "英数字のキーを４桁ずつ入力します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "小文字は自動的に大文字に変換されます。")
        '
        'txt_Key_3
        '
        Me.txt_Key_3.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_Key_3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_Key_3.Location = New System.Drawing.Point(302, 160)
        Me.txt_Key_3.MaxLength = 4
        Me.txt_Key_3.Name = "txt_Key_3"
        Me.txt_Key_3.Size = New System.Drawing.Size(55, 25)
        Me.txt_Key_3.TabIndex = 8
        Me.txt_Key_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txt_Key_3, "英数字のキーを４桁ずつ入力します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "小文字は自動的に大文字に変換されます。")
        '
        'pct_Check
        '
        Me.pct_Check.BackgroundImage = CType(resources.GetObject("pct_Check.BackgroundImage"), System.Drawing.Image)
        Me.pct_Check.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pct_Check.ErrorImage = Nothing
        Me.pct_Check.InitialImage = Nothing
        Me.pct_Check.Location = New System.Drawing.Point(148, 238)
        Me.pct_Check.Name = "pct_Check"
        Me.pct_Check.Size = New System.Drawing.Size(26, 26)
        Me.pct_Check.TabIndex = 19
        Me.pct_Check.TabStop = False
        '
        'lbl_Hyphen
        '
        Me.lbl_Hyphen.AutoSize = True
        Me.lbl_Hyphen.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_Hyphen.Location = New System.Drawing.Point(207, 164)
        Me.lbl_Hyphen.Name = "lbl_Hyphen"
        Me.lbl_Hyphen.Size = New System.Drawing.Size(19, 17)
        Me.lbl_Hyphen.TabIndex = 20
        Me.lbl_Hyphen.Text = "－"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(282, 164)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(19, 17)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "－"
        '
        'lbl_msg
        '
        Me.lbl_msg.AutoSize = True
        Me.lbl_msg.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_msg.Location = New System.Drawing.Point(55, 195)
        Me.lbl_msg.Name = "lbl_msg"
        Me.lbl_msg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_msg.Size = New System.Drawing.Size(33, 18)
        Me.lbl_msg.TabIndex = 23
        Me.lbl_msg.Text = "msg"
        Me.lbl_msg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_MailAddress_1
        '
        Me.txt_MailAddress_1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_MailAddress_1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_MailAddress_1.Location = New System.Drawing.Point(151, 52)
        Me.txt_MailAddress_1.MaxLength = 50
        Me.txt_MailAddress_1.Name = "txt_MailAddress_1"
        Me.txt_MailAddress_1.Size = New System.Drawing.Size(289, 25)
        Me.txt_MailAddress_1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txt_MailAddress_1, "ライセンス購入者のメールアドレスを入力して下さい。")
        '
        'txt_MailAddress_2_A
        '
        Me.txt_MailAddress_2_A.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_MailAddress_2_A.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_MailAddress_2_A.Location = New System.Drawing.Point(151, 78)
        Me.txt_MailAddress_2_A.MaxLength = 30
        Me.txt_MailAddress_2_A.Name = "txt_MailAddress_2_A"
        Me.txt_MailAddress_2_A.ShortcutsEnabled = False
        Me.txt_MailAddress_2_A.Size = New System.Drawing.Size(130, 25)
        Me.txt_MailAddress_2_A.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txt_MailAddress_2_A, "メールアドレスの前半（「＠」の前まで）を入力して下さい。")
        '
        'txt_MailAddress_2_B
        '
        Me.txt_MailAddress_2_B.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_MailAddress_2_B.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txt_MailAddress_2_B.Location = New System.Drawing.Point(302, 78)
        Me.txt_MailAddress_2_B.MaxLength = 30
        Me.txt_MailAddress_2_B.Name = "txt_MailAddress_2_B"
        Me.txt_MailAddress_2_B.ShortcutsEnabled = False
        Me.txt_MailAddress_2_B.Size = New System.Drawing.Size(138, 25)
        Me.txt_MailAddress_2_B.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txt_MailAddress_2_B, "メールアドレスの後半（「＠」の後）を入力して下さい。")
        '
        'lbl_License_Status
        '
        Me.lbl_License_Status.AutoSize = True
        Me.lbl_License_Status.Location = New System.Drawing.Point(26, 246)
        Me.lbl_License_Status.Name = "lbl_License_Status"
        Me.lbl_License_Status.Size = New System.Drawing.Size(92, 15)
        Me.lbl_License_Status.TabIndex = 24
        Me.lbl_License_Status.Text = "License Status"
        Me.lbl_License_Status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 226)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 15)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "【ライセンス状態】"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(47, 54)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(104, 18)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "メールアドレス："
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(95, 83)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 18)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "（確認）"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(282, 83)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 18)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "＠"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.DimGray
        Me.Label9.Location = New System.Drawing.Point(305, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 18)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "（山田 太郎）"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_Help
        '
        Me.btn_Help.BackColor = System.Drawing.Color.LightGreen
        Me.btn_Help.ForeColor = System.Drawing.Color.Black
        Me.btn_Help.Location = New System.Drawing.Point(390, 238)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(56, 26)
        Me.btn_Help.TabIndex = 11
        Me.btn_Help.Text = "説明"
        Me.btn_Help.UseVisualStyleBackColor = False
        '
        'cmb_Birth_DD
        '
        Me.cmb_Birth_DD.BackColor = System.Drawing.Color.White
        Me.cmb_Birth_DD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Birth_DD.FormattingEnabled = True
        Me.cmb_Birth_DD.Location = New System.Drawing.Point(226, 116)
        Me.cmb_Birth_DD.Margin = New System.Windows.Forms.Padding(2)
        Me.cmb_Birth_DD.MaxDropDownItems = 12
        Me.cmb_Birth_DD.Name = "cmb_Birth_DD"
        Me.cmb_Birth_DD.Size = New System.Drawing.Size(49, 23)
        Me.cmb_Birth_DD.TabIndex = 5
        '
        'cmb_Birth_MM
        '
        Me.cmb_Birth_MM.BackColor = System.Drawing.Color.White
        Me.cmb_Birth_MM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Birth_MM.FormattingEnabled = True
        Me.cmb_Birth_MM.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cmb_Birth_MM.Location = New System.Drawing.Point(151, 116)
        Me.cmb_Birth_MM.Margin = New System.Windows.Forms.Padding(2)
        Me.cmb_Birth_MM.MaxDropDownItems = 12
        Me.cmb_Birth_MM.Name = "cmb_Birth_MM"
        Me.cmb_Birth_MM.Size = New System.Drawing.Size(49, 23)
        Me.cmb_Birth_MM.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(95, 119)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(56, 18)
        Me.Label12.TabIndex = 53
        Me.Label12.Text = "誕生日："
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(275, 119)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(20, 18)
        Me.Label14.TabIndex = 55
        Me.Label14.Text = "日"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(201, 119)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 18)
        Me.Label13.TabIndex = 54
        Me.Label13.Text = "月"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frm_License_Regist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Snow
        Me.ClientSize = New System.Drawing.Size(466, 278)
        Me.Controls.Add(Me.cmb_Birth_DD)
        Me.Controls.Add(Me.cmb_Birth_MM)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.btn_Help)
        Me.Controls.Add(Me.lbl_License_Status)
        Me.Controls.Add(Me.txt_MailAddress_2_B)
        Me.Controls.Add(Me.txt_MailAddress_2_A)
        Me.Controls.Add(Me.txt_MailAddress_1)
        Me.Controls.Add(Me.txt_Key_3)
        Me.Controls.Add(Me.txt_Key_2)
        Me.Controls.Add(Me.txt_Key_1)
        Me.Controls.Add(Me.txt_UserName_JP)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lbl_msg)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lbl_Hyphen)
        Me.Controls.Add(Me.pct_Check)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.btn_Regist)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_License_Regist"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CanChart　プロフェッショナル版　ライセンス登録"
        CType(Me.pct_Check, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btn_Regist As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents txt_UserName_JP As System.Windows.Forms.TextBox
    Friend WithEvents txt_Key_1 As System.Windows.Forms.TextBox
    Friend WithEvents txt_Key_2 As System.Windows.Forms.TextBox
    Friend WithEvents txt_Key_3 As System.Windows.Forms.TextBox
    Friend WithEvents pct_Check As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Hyphen As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl_msg As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lbl_License_Status As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_MailAddress_1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt_MailAddress_2_A As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txt_MailAddress_2_B As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btn_Help As System.Windows.Forms.Button
    Friend WithEvents cmb_Birth_DD As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_Birth_MM As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
End Class
