<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Chart_Data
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Chart_Data))
        Me.dgv_Chart_Data = New System.Windows.Forms.DataGridView()
        CType(Me.dgv_Chart_Data, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgv_Chart_Data
        '
        Me.dgv_Chart_Data.BackgroundColor = System.Drawing.Color.Gainsboro
        Me.dgv_Chart_Data.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_Chart_Data.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_Chart_Data.Location = New System.Drawing.Point(0, 0)
        Me.dgv_Chart_Data.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.dgv_Chart_Data.Name = "dgv_Chart_Data"
        Me.dgv_Chart_Data.RowTemplate.Height = 21
        Me.dgv_Chart_Data.Size = New System.Drawing.Size(243, 228)
        Me.dgv_Chart_Data.TabIndex = 0
        '
        'frm_Chart_Data
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(243, 228)
        Me.Controls.Add(Me.dgv_Chart_Data)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Chart_Data"
        Me.ShowInTaskbar = False
        Me.Text = "チャート データ"
        CType(Me.dgv_Chart_Data, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgv_Chart_Data As DataGridView
End Class
