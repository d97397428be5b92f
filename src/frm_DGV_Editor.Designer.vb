<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_DGV_Editor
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

    'Windows フォーム デザイナーで必要です
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_DGV_Editor))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn_Save = New System.Windows.Forms.Button()
        Me.btn_Delete = New System.Windows.Forms.Button()
        Me.dgv_Edit = New System.Windows.Forms.DataGridView()
        Me.btn_Change_Data_to_Header = New System.Windows.Forms.Button()
        Me.btn_Add_Row = New System.Windows.Forms.Button()
        Me.btn_Modify_ColumnHeader = New System.Windows.Forms.Button()
        Me.btn_Change_Header_to_Data = New System.Windows.Forms.Button()
        Me.pnt_Top = New System.Windows.Forms.Panel()
        Me.lbl_Msg = New System.Windows.Forms.Label()
        Me.pnl_Bottom = New System.Windows.Forms.Panel()
        CType(Me.dgv_Edit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnt_Top.SuspendLayout()
        Me.pnl_Bottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_Save
        '
        Me.btn_Save.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.btn_Save.Image = CType(resources.GetObject("btn_Save.Image"), System.Drawing.Image)
        Me.btn_Save.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Save.Location = New System.Drawing.Point(592, 3)
        Me.btn_Save.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_Save.Name = "btn_Save"
        Me.btn_Save.Size = New System.Drawing.Size(88, 26)
        Me.btn_Save.TabIndex = 0
        Me.btn_Save.Text = "　保存"
        Me.ToolTip1.SetToolTip(Me.btn_Save, "編集結果を保存します。")
        Me.btn_Save.UseVisualStyleBackColor = False
        '
        'btn_Delete
        '
        Me.btn_Delete.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.btn_Delete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_Delete.Image = CType(resources.GetObject("btn_Delete.Image"), System.Drawing.Image)
        Me.btn_Delete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Delete.Location = New System.Drawing.Point(24, 2)
        Me.btn_Delete.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_Delete.Name = "btn_Delete"
        Me.btn_Delete.Size = New System.Drawing.Size(126, 26)
        Me.btn_Delete.TabIndex = 0
        Me.btn_Delete.Text = "　　行／列の削除"
        Me.ToolTip1.SetToolTip(Me.btn_Delete, "選択されている「行」または「列」を削除します。")
        Me.btn_Delete.UseVisualStyleBackColor = False
        '
        'dgv_Edit
        '
        Me.dgv_Edit.AllowUserToAddRows = False
        Me.dgv_Edit.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.PaleTurquoise
        Me.dgv_Edit.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgv_Edit.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_Edit.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgv_Edit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_Edit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_Edit.EnableHeadersVisualStyles = False
        Me.dgv_Edit.Location = New System.Drawing.Point(0, 61)
        Me.dgv_Edit.Margin = New System.Windows.Forms.Padding(2)
        Me.dgv_Edit.MultiSelect = False
        Me.dgv_Edit.Name = "dgv_Edit"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgv_Edit.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgv_Edit.RowTemplate.Height = 24
        Me.dgv_Edit.Size = New System.Drawing.Size(691, 372)
        Me.dgv_Edit.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dgv_Edit, "［行］または［列］を削除できます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "行見出し（左端）または列見出し（上端）をクリックします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "［行］の追加、セルの編集なども可能です。")
        '
        'btn_Change_Data_to_Header
        '
        Me.btn_Change_Data_to_Header.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.btn_Change_Data_to_Header.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_Change_Data_to_Header.Image = CType(resources.GetObject("btn_Change_Data_to_Header.Image"), System.Drawing.Image)
        Me.btn_Change_Data_to_Header.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Change_Data_to_Header.Location = New System.Drawing.Point(168, 2)
        Me.btn_Change_Data_to_Header.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_Change_Data_to_Header.Name = "btn_Change_Data_to_Header"
        Me.btn_Change_Data_to_Header.Size = New System.Drawing.Size(180, 26)
        Me.btn_Change_Data_to_Header.TabIndex = 2
        Me.btn_Change_Data_to_Header.Text = "　1行目を列見出しにする"
        Me.ToolTip1.SetToolTip(Me.btn_Change_Data_to_Header, "表の１行目を「列見出し」にします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１行目は削除されます。")
        Me.btn_Change_Data_to_Header.UseVisualStyleBackColor = False
        '
        'btn_Add_Row
        '
        Me.btn_Add_Row.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.btn_Add_Row.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_Add_Row.Image = CType(resources.GetObject("btn_Add_Row.Image"), System.Drawing.Image)
        Me.btn_Add_Row.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Add_Row.Location = New System.Drawing.Point(24, 31)
        Me.btn_Add_Row.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_Add_Row.Name = "btn_Add_Row"
        Me.btn_Add_Row.Size = New System.Drawing.Size(126, 25)
        Me.btn_Add_Row.TabIndex = 1
        Me.btn_Add_Row.Text = "　行の追加"
        Me.ToolTip1.SetToolTip(Me.btn_Add_Row, "末尾に「新しい行」を追加します。")
        Me.btn_Add_Row.UseVisualStyleBackColor = False
        '
        'btn_Modify_ColumnHeader
        '
        Me.btn_Modify_ColumnHeader.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.btn_Modify_ColumnHeader.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_Modify_ColumnHeader.Image = CType(resources.GetObject("btn_Modify_ColumnHeader.Image"), System.Drawing.Image)
        Me.btn_Modify_ColumnHeader.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Modify_ColumnHeader.Location = New System.Drawing.Point(376, 2)
        Me.btn_Modify_ColumnHeader.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_Modify_ColumnHeader.Name = "btn_Modify_ColumnHeader"
        Me.btn_Modify_ColumnHeader.Size = New System.Drawing.Size(130, 26)
        Me.btn_Modify_ColumnHeader.TabIndex = 4
        Me.btn_Modify_ColumnHeader.Text = "　 列見出しの編集"
        Me.ToolTip1.SetToolTip(Me.btn_Modify_ColumnHeader, "「列名」を編集します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "あらかじめ編集したい「列見出し」をクリックしておきます。")
        Me.btn_Modify_ColumnHeader.UseVisualStyleBackColor = False
        '
        'btn_Change_Header_to_Data
        '
        Me.btn_Change_Header_to_Data.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.btn_Change_Header_to_Data.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_Change_Header_to_Data.Image = CType(resources.GetObject("btn_Change_Header_to_Data.Image"), System.Drawing.Image)
        Me.btn_Change_Header_to_Data.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Change_Header_to_Data.Location = New System.Drawing.Point(168, 31)
        Me.btn_Change_Header_to_Data.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_Change_Header_to_Data.Name = "btn_Change_Header_to_Data"
        Me.btn_Change_Header_to_Data.Size = New System.Drawing.Size(180, 24)
        Me.btn_Change_Header_to_Data.TabIndex = 3
        Me.btn_Change_Header_to_Data.Text = "　 列見出しをデータ行にする"
        Me.ToolTip1.SetToolTip(Me.btn_Change_Header_to_Data, "「列見出し」をデータ行にします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「列見出し」（列名）はそのまま残るので、［列見出しの編集］で列名を変更します。")
        Me.btn_Change_Header_to_Data.UseVisualStyleBackColor = False
        '
        'pnt_Top
        '
        Me.pnt_Top.Controls.Add(Me.btn_Change_Header_to_Data)
        Me.pnt_Top.Controls.Add(Me.btn_Delete)
        Me.pnt_Top.Controls.Add(Me.btn_Add_Row)
        Me.pnt_Top.Controls.Add(Me.btn_Modify_ColumnHeader)
        Me.pnt_Top.Controls.Add(Me.btn_Change_Data_to_Header)
        Me.pnt_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnt_Top.Location = New System.Drawing.Point(0, 0)
        Me.pnt_Top.Margin = New System.Windows.Forms.Padding(2)
        Me.pnt_Top.Name = "pnt_Top"
        Me.pnt_Top.Size = New System.Drawing.Size(691, 61)
        Me.pnt_Top.TabIndex = 0
        '
        'lbl_Msg
        '
        Me.lbl_Msg.AutoSize = True
        Me.lbl_Msg.ForeColor = System.Drawing.Color.Blue
        Me.lbl_Msg.Location = New System.Drawing.Point(21, 8)
        Me.lbl_Msg.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl_Msg.Name = "lbl_Msg"
        Me.lbl_Msg.Size = New System.Drawing.Size(32, 15)
        Me.lbl_Msg.TabIndex = 0
        Me.lbl_Msg.Text = "msg"
        '
        'pnl_Bottom
        '
        Me.pnl_Bottom.Controls.Add(Me.btn_Save)
        Me.pnl_Bottom.Controls.Add(Me.lbl_Msg)
        Me.pnl_Bottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl_Bottom.Location = New System.Drawing.Point(0, 433)
        Me.pnl_Bottom.Margin = New System.Windows.Forms.Padding(2)
        Me.pnl_Bottom.Name = "pnl_Bottom"
        Me.pnl_Bottom.Size = New System.Drawing.Size(691, 32)
        Me.pnl_Bottom.TabIndex = 1
        '
        'frm_DGV_Editor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(691, 465)
        Me.Controls.Add(Me.dgv_Edit)
        Me.Controls.Add(Me.pnl_Bottom)
        Me.Controls.Add(Me.pnt_Top)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(707, 504)
        Me.Name = "frm_DGV_Editor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DGV エディター"
        CType(Me.dgv_Edit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnt_Top.ResumeLayout(False)
        Me.pnl_Bottom.ResumeLayout(False)
        Me.pnl_Bottom.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents pnt_Top As Panel
    Friend WithEvents pnl_Bottom As Panel
    Friend WithEvents dgv_Edit As DataGridView
    Friend WithEvents btn_Save As Button
    Friend WithEvents lbl_Msg As Label
    Friend WithEvents btn_Delete As Button
    Friend WithEvents btn_Change_Data_to_Header As Button
    Friend WithEvents btn_Modify_ColumnHeader As Button
    Friend WithEvents btn_Add_Row As Button
    Friend WithEvents btn_Change_Header_to_Data As Button
End Class
