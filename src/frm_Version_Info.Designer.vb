<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Version_Info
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Version_Info))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pct_CC = New System.Windows.Forms.PictureBox()
        Me.lbl_Version = New System.Windows.Forms.Label()
        Me.lbl_Copyright = New System.Windows.Forms.Label()
        Me.lbl_Edition = New System.Windows.Forms.Label()
        Me.lbl_OS_Name = New System.Windows.Forms.Label()
        Me.lbl_Excel_Name = New System.Windows.Forms.Label()
        Me.btn_Purchase_License = New System.Windows.Forms.Button()
        CType(Me.pct_CC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(101, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(178, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "CanChart（できる・簡単チャート）"
        '
        'pct_CC
        '
        Me.pct_CC.BackgroundImage = My.Resources.Resources.CC_Standard
        Me.pct_CC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.pct_CC.Location = New System.Drawing.Point(14, 18)
        Me.pct_CC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.pct_CC.Name = "pct_CC"
        Me.pct_CC.Size = New System.Drawing.Size(64, 64)
        Me.pct_CC.TabIndex = 1
        Me.pct_CC.TabStop = False
        '
        'lbl_Version
        '
        Me.lbl_Version.AutoSize = True
        Me.lbl_Version.ForeColor = System.Drawing.Color.Blue
        Me.lbl_Version.Location = New System.Drawing.Point(100, 46)
        Me.lbl_Version.Name = "lbl_Version"
        Me.lbl_Version.Size = New System.Drawing.Size(107, 15)
        Me.lbl_Version.TabIndex = 2
        Me.lbl_Version.Text = "Ver.  x.x.x (xxxx)"
        '
        'lbl_Copyright
        '
        Me.lbl_Copyright.AutoSize = True
        Me.lbl_Copyright.Location = New System.Drawing.Point(100, 76)
        Me.lbl_Copyright.Name = "lbl_Copyright"
        Me.lbl_Copyright.Size = New System.Drawing.Size(267, 15)
        Me.lbl_Copyright.TabIndex = 3
        Me.lbl_Copyright.Text = "ⓒ Copyright Bravelor（prilavo）2014-2015"
        '
        'lbl_Edition
        '
        Me.lbl_Edition.AutoSize = True
        Me.lbl_Edition.ForeColor = System.Drawing.Color.Blue
        Me.lbl_Edition.Location = New System.Drawing.Point(217, 46)
        Me.lbl_Edition.Name = "lbl_Edition"
        Me.lbl_Edition.Size = New System.Drawing.Size(142, 15)
        Me.lbl_Edition.TabIndex = 13
        Me.lbl_Edition.Text = "Standard / Professional"
        '
        'lbl_OS_Name
        '
        Me.lbl_OS_Name.AutoSize = True
        Me.lbl_OS_Name.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lbl_OS_Name.Location = New System.Drawing.Point(210, 117)
        Me.lbl_OS_Name.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl_OS_Name.Name = "lbl_OS_Name"
        Me.lbl_OS_Name.Size = New System.Drawing.Size(81, 15)
        Me.lbl_OS_Name.TabIndex = 15
        Me.lbl_OS_Name.Text = "Windows x.x"
        '
        'lbl_Excel_Name
        '
        Me.lbl_Excel_Name.AutoSize = True
        Me.lbl_Excel_Name.ForeColor = System.Drawing.Color.MidnightBlue
        Me.lbl_Excel_Name.Location = New System.Drawing.Point(210, 142)
        Me.lbl_Excel_Name.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl_Excel_Name.Name = "lbl_Excel_Name"
        Me.lbl_Excel_Name.Size = New System.Drawing.Size(69, 15)
        Me.lbl_Excel_Name.TabIndex = 16
        Me.lbl_Excel_Name.Text = "Excel 20xx"
        '
        'btn_Purchase_License
        '
        Me.btn_Purchase_License.Location = New System.Drawing.Point(178, 199)
        Me.btn_Purchase_License.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_Purchase_License.Name = "btn_Purchase_License"
        Me.btn_Purchase_License.Size = New System.Drawing.Size(176, 24)
        Me.btn_Purchase_License.TabIndex = 17
        Me.btn_Purchase_License.Text = "プロフェッショナル版の購入"
        Me.btn_Purchase_License.UseVisualStyleBackColor = True
        '
        'frm_Version_Info
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(386, 242)
        Me.Controls.Add(Me.btn_Purchase_License)
        Me.Controls.Add(Me.lbl_Excel_Name)
        Me.Controls.Add(Me.lbl_OS_Name)
        Me.Controls.Add(Me.lbl_Edition)
        Me.Controls.Add(Me.lbl_Copyright)
        Me.Controls.Add(Me.lbl_Version)
        Me.Controls.Add(Me.pct_CC)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Version_Info"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "バージョン情報"
        CType(Me.pct_CC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pct_CC As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Version As System.Windows.Forms.Label
    Friend WithEvents lbl_Copyright As System.Windows.Forms.Label
    Friend WithEvents lbl_Edition As System.Windows.Forms.Label
    Friend WithEvents lbl_OS_Name As System.Windows.Forms.Label
    Friend WithEvents lbl_Excel_Name As System.Windows.Forms.Label
    Friend WithEvents btn_Purchase_License As System.Windows.Forms.Button
End Class
