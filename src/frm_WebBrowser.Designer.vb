<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_WebBrowser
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_WebBrowser))
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TrackBar_Browser = New System.Windows.Forms.TrackBar()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lbl_Please_Wait = New System.Windows.Forms.Label()
        Me.lbl_URI = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.TrackBar_Browser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 27)
        Me.WebBrowser1.Margin = New System.Windows.Forms.Padding(2)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(19, 16)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(884, 594)
        Me.WebBrowser1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGreen
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.TrackBar_Browser)
        Me.Panel1.Controls.Add(Me.StatusStrip1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 621)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(884, 40)
        Me.Panel1.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(216, 11)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(311, 15)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "［Ctrl］+［+］で拡大表示、［Ctrl］+［－］で縮小表示"
        '
        'TrackBar_Browser
        '
        Me.TrackBar_Browser.AutoSize = False
        Me.TrackBar_Browser.BackColor = System.Drawing.Color.SeaGreen
        Me.TrackBar_Browser.LargeChange = 10
        Me.TrackBar_Browser.Location = New System.Drawing.Point(20, 6)
        Me.TrackBar_Browser.Margin = New System.Windows.Forms.Padding(2)
        Me.TrackBar_Browser.Maximum = 150
        Me.TrackBar_Browser.Minimum = 50
        Me.TrackBar_Browser.Name = "TrackBar_Browser"
        Me.TrackBar_Browser.Size = New System.Drawing.Size(187, 24)
        Me.TrackBar_Browser.SmallChange = 5
        Me.TrackBar_Browser.TabIndex = 5
        Me.TrackBar_Browser.TickFrequency = 10
        Me.ToolTip1.SetToolTip(Me.TrackBar_Browser, "表示を拡大／縮小します。")
        Me.TrackBar_Browser.Value = 100
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 0)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(884, 40)
        Me.StatusStrip1.TabIndex = 8
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.LightGreen
        Me.Panel2.Controls.Add(Me.lbl_Please_Wait)
        Me.Panel2.Controls.Add(Me.lbl_URI)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(884, 27)
        Me.Panel2.TabIndex = 2
        '
        'lbl_Please_Wait
        '
        Me.lbl_Please_Wait.AutoSize = True
        Me.lbl_Please_Wait.BackColor = System.Drawing.Color.Yellow
        Me.lbl_Please_Wait.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_Please_Wait.Location = New System.Drawing.Point(11, 2)
        Me.lbl_Please_Wait.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl_Please_Wait.Name = "lbl_Please_Wait"
        Me.lbl_Please_Wait.Size = New System.Drawing.Size(170, 24)
        Me.lbl_Please_Wait.TabIndex = 3
        Me.lbl_Please_Wait.Text = "お待ちください・・・"
        '
        'lbl_URI
        '
        Me.lbl_URI.AutoSize = True
        Me.lbl_URI.Location = New System.Drawing.Point(19, 6)
        Me.lbl_URI.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl_URI.Name = "lbl_URI"
        Me.lbl_URI.Size = New System.Drawing.Size(29, 15)
        Me.lbl_URI.TabIndex = 0
        Me.lbl_URI.Text = "URI"
        Me.lbl_URI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frm_WebBrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(884, 661)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(900, 700)
        Me.Name = "frm_WebBrowser"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "CanChart"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.TrackBar_Browser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TrackBar_Browser As System.Windows.Forms.TrackBar
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lbl_URI As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lbl_Please_Wait As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
End Class
