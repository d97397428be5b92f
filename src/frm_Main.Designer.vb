<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Main
    Inherits System.Windows.Forms.Form

    'Form がコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Main))
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MenuItem_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem_File_Open = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem_File_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem_Option = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem_Option_Manual = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem_Option_About = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem_Option_Purchase = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem_Option_LiveUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton_File_Open = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Option_Manual = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Option_About = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_Option_LiveUpdate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_Option_License = New System.Windows.Forms.ToolStripButton()
        Me.Tab_Main = New System.Windows.Forms.TabControl()
        Me.TabPage_SelectData = New System.Windows.Forms.TabPage()
        Me.dgv_Chart = New System.Windows.Forms.DataGridView()
        Me.pnl_SelectFile_Bottom = New System.Windows.Forms.Panel()
        Me.btn_Export_Excel = New System.Windows.Forms.Button()
        Me.lbl_RowCol_Cnt = New System.Windows.Forms.Label()
        Me.chk_IsSecondKey = New System.Windows.Forms.CheckBox()
        Me.btn_Summary = New System.Windows.Forms.Button()
        Me.btn_Convert_XY = New System.Windows.Forms.Button()
        Me.pnl_SelectFile_Top = New System.Windows.Forms.Panel()
        Me.lbl_Message = New System.Windows.Forms.Label()
        Me.cmb_SheetName = New System.Windows.Forms.ComboBox()
        Me.btn_Paste = New System.Windows.Forms.Button()
        Me.btn_DGV_Editor = New System.Windows.Forms.Button()
        Me.btn_Create_Chart = New System.Windows.Forms.Button()
        Me.btn_Open_File = New System.Windows.Forms.Button()
        Me.txt_InputFileName = New System.Windows.Forms.TextBox()
        Me.lbl_SheetName = New System.Windows.Forms.Label()
        Me.TabPage_Chart = New System.Windows.Forms.TabPage()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel_Chart_Top = New System.Windows.Forms.Panel()
        Me.txt_SheetName_Chart = New System.Windows.Forms.TextBox()
        Me.txt_InputFileName_Chart = New System.Windows.Forms.TextBox()
        Me.lbl_SheetName_Chart = New System.Windows.Forms.Label()
        Me.Panel_Chart_Bottom = New System.Windows.Forms.Panel()
        Me.Panel_Chart_Bottom_Buttons = New System.Windows.Forms.Panel()
        Me.btn_CopyChart = New System.Windows.Forms.Button()
        Me.btn_PrintChart = New System.Windows.Forms.Button()
        Me.btn_SaveChart = New System.Windows.Forms.Button()
        Me.btn_Show_ChartData = New System.Windows.Forms.Button()
        Me.btn_Show_ChartSettings = New System.Windows.Forms.Button()
        Me.TabPage_Manual = New System.Windows.Forms.TabPage()
        Me.lbl_WebManual_Msg = New System.Windows.Forms.Label()
        Me.WebBrowser_Manual = New System.Windows.Forms.WebBrowser()
        Me.pnl_Manual_Bottom = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TrackBar_Manual = New System.Windows.Forms.TrackBar()
        Me.TabPage_Guide = New System.Windows.Forms.TabPage()
        Me.lbl_WebGuide_Msg = New System.Windows.Forms.Label()
        Me.WebBrowser_Guide = New System.Windows.Forms.WebBrowser()
        Me.pnl_Guiede_Bottom = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TrackBar_Guide = New System.Windows.Forms.TrackBar()
        Me.TabPage_Purchase = New System.Windows.Forms.TabPage()
        Me.lbl_WebPurchase_Msg = New System.Windows.Forms.Label()
        Me.WebBrowser_Purchase = New System.Windows.Forms.WebBrowser()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TrackBar_Purchase = New System.Windows.Forms.TrackBar()
        Me.TabPage_Settings = New System.Windows.Forms.TabPage()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_TodaysTips = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Process1 = New System.Diagnostics.Process()
        Me.BackgroundWorker3 = New System.ComponentModel.BackgroundWorker()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Tab_Main.SuspendLayout()
        Me.TabPage_SelectData.SuspendLayout()
        CType(Me.dgv_Chart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_SelectFile_Bottom.SuspendLayout()
        Me.pnl_SelectFile_Top.SuspendLayout()
        Me.TabPage_Chart.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_Chart_Top.SuspendLayout()
        Me.Panel_Chart_Bottom.SuspendLayout()
        Me.Panel_Chart_Bottom_Buttons.SuspendLayout()
        Me.TabPage_Manual.SuspendLayout()
        Me.pnl_Manual_Bottom.SuspendLayout()
        CType(Me.TrackBar_Manual, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Guide.SuspendLayout()
        Me.pnl_Guiede_Bottom.SuspendLayout()
        CType(Me.TrackBar_Guide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage_Purchase.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.TrackBar_Purchase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AutoSize = False
        Me.MenuStrip1.BackColor = System.Drawing.Color.Gainsboro
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem_File, Me.MenuItem_Option})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(1055, 35)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MenuItem_File
        '
        Me.MenuItem_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem_File_Open, Me.MenuItem_File_Exit})
        Me.MenuItem_File.Name = "MenuItem_File"
        Me.MenuItem_File.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.MenuItem_File.Size = New System.Drawing.Size(79, 31)
        Me.MenuItem_File.Text = "ファイル(&F)"
        '
        'MenuItem_File_Open
        '
        Me.MenuItem_File_Open.Image = CType(resources.GetObject("MenuItem_File_Open.Image"), System.Drawing.Image)
        Me.MenuItem_File_Open.Name = "MenuItem_File_Open"
        Me.MenuItem_File_Open.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.MenuItem_File_Open.Size = New System.Drawing.Size(180, 26)
        Me.MenuItem_File_Open.Text = "開く(&O)"
        Me.MenuItem_File_Open.ToolTipText = "ファイルを開きます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Excel 2007 以降の xlsx 形式が対象です。"
        '
        'MenuItem_File_Exit
        '
        Me.MenuItem_File_Exit.Image = CType(resources.GetObject("MenuItem_File_Exit.Image"), System.Drawing.Image)
        Me.MenuItem_File_Exit.Name = "MenuItem_File_Exit"
        Me.MenuItem_File_Exit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.MenuItem_File_Exit.Size = New System.Drawing.Size(180, 26)
        Me.MenuItem_File_Exit.Text = "終了(&X)"
        Me.MenuItem_File_Exit.ToolTipText = "本ソフトを終了します。"
        '
        'MenuItem_Option
        '
        Me.MenuItem_Option.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem_Option_Manual, Me.MenuItem_Option_About, Me.MenuItem_Option_Purchase, Me.MenuItem_Option_LiveUpdate})
        Me.MenuItem_Option.Name = "MenuItem_Option"
        Me.MenuItem_Option.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.MenuItem_Option.Size = New System.Drawing.Size(92, 31)
        Me.MenuItem_Option.Text = "オプション(&P)"
        '
        'MenuItem_Option_Manual
        '
        Me.MenuItem_Option_Manual.Image = CType(resources.GetObject("MenuItem_Option_Manual.Image"), System.Drawing.Image)
        Me.MenuItem_Option_Manual.Name = "MenuItem_Option_Manual"
        Me.MenuItem_Option_Manual.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.MenuItem_Option_Manual.Size = New System.Drawing.Size(247, 26)
        Me.MenuItem_Option_Manual.Text = "操作マニュアル(&H)"
        Me.MenuItem_Option_Manual.ToolTipText = "操作マニュアルを開きます。"
        '
        'MenuItem_Option_About
        '
        Me.MenuItem_Option_About.Image = CType(resources.GetObject("MenuItem_Option_About.Image"), System.Drawing.Image)
        Me.MenuItem_Option_About.Name = "MenuItem_Option_About"
        Me.MenuItem_Option_About.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.MenuItem_Option_About.Size = New System.Drawing.Size(247, 26)
        Me.MenuItem_Option_About.Text = "バージョン情報(&A)"
        Me.MenuItem_Option_About.ToolTipText = "バージョン情報を表示します。"
        '
        'MenuItem_Option_Purchase
        '
        Me.MenuItem_Option_Purchase.Image = CType(resources.GetObject("MenuItem_Option_Purchase.Image"), System.Drawing.Image)
        Me.MenuItem_Option_Purchase.Name = "MenuItem_Option_Purchase"
        Me.MenuItem_Option_Purchase.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.MenuItem_Option_Purchase.Size = New System.Drawing.Size(247, 26)
        Me.MenuItem_Option_Purchase.Text = "ライセンス登録(&L)"
        Me.MenuItem_Option_Purchase.ToolTipText = "プロフェッショナル版の購入、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ライセンス登録を行います。"
        '
        'MenuItem_Option_LiveUpdate
        '
        Me.MenuItem_Option_LiveUpdate.Image = CType(resources.GetObject("MenuItem_Option_LiveUpdate.Image"), System.Drawing.Image)
        Me.MenuItem_Option_LiveUpdate.Name = "MenuItem_Option_LiveUpdate"
        Me.MenuItem_Option_LiveUpdate.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.MenuItem_Option_LiveUpdate.Size = New System.Drawing.Size(247, 26)
        Me.MenuItem_Option_LiveUpdate.Text = "ライブアップデート(&U)"
        Me.MenuItem_Option_LiveUpdate.ToolTipText = "ライブアップデート（最新版への自動バージョンアップ）を実行します。"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_File_Open, Me.ToolStripSeparator1, Me.ToolStripButton_Option_Manual, Me.ToolStripButton_Option_About, Me.ToolStripSeparator2, Me.ToolStripButton_Option_LiveUpdate, Me.ToolStripButton_Option_License})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 35)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(8, 0, 1, 0)
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(1055, 38)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton_File_Open
        '
        Me.ToolStripButton_File_Open.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton_File_Open.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_File_Open.Image = CType(resources.GetObject("ToolStripButton_File_Open.Image"), System.Drawing.Image)
        Me.ToolStripButton_File_Open.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_File_Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_File_Open.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton_File_Open.Name = "ToolStripButton_File_Open"
        Me.ToolStripButton_File_Open.Size = New System.Drawing.Size(28, 38)
        Me.ToolStripButton_File_Open.Text = "ファイルを開く"
        Me.ToolStripButton_File_Open.ToolTipText = "ファイルを開きます。"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 38)
        '
        'ToolStripButton_Option_Manual
        '
        Me.ToolStripButton_Option_Manual.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton_Option_Manual.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Option_Manual.Image = CType(resources.GetObject("ToolStripButton_Option_Manual.Image"), System.Drawing.Image)
        Me.ToolStripButton_Option_Manual.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_Option_Manual.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Option_Manual.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton_Option_Manual.Name = "ToolStripButton_Option_Manual"
        Me.ToolStripButton_Option_Manual.Size = New System.Drawing.Size(27, 38)
        Me.ToolStripButton_Option_Manual.Text = "操作マニュアルを開く"
        Me.ToolStripButton_Option_Manual.ToolTipText = "操作マニュアルを開きます。"
        '
        'ToolStripButton_Option_About
        '
        Me.ToolStripButton_Option_About.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButton_Option_About.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Option_About.Image = CType(resources.GetObject("ToolStripButton_Option_About.Image"), System.Drawing.Image)
        Me.ToolStripButton_Option_About.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_Option_About.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Option_About.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton_Option_About.Name = "ToolStripButton_Option_About"
        Me.ToolStripButton_Option_About.Size = New System.Drawing.Size(27, 38)
        Me.ToolStripButton_Option_About.Text = "本ソフトのバージョン情報"
        Me.ToolStripButton_Option_About.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.ToolStripButton_Option_About.ToolTipText = "バージョン情報を表示します。"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 38)
        '
        'ToolStripButton_Option_LiveUpdate
        '
        Me.ToolStripButton_Option_LiveUpdate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Option_LiveUpdate.Image = CType(resources.GetObject("ToolStripButton_Option_LiveUpdate.Image"), System.Drawing.Image)
        Me.ToolStripButton_Option_LiveUpdate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_Option_LiveUpdate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Option_LiveUpdate.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton_Option_LiveUpdate.Name = "ToolStripButton_Option_LiveUpdate"
        Me.ToolStripButton_Option_LiveUpdate.Size = New System.Drawing.Size(28, 38)
        Me.ToolStripButton_Option_LiveUpdate.Text = "ライブアップデート"
        Me.ToolStripButton_Option_LiveUpdate.ToolTipText = "ライブアップデート（最新版への自動バージョンアップ）を実行します。"
        '
        'ToolStripButton_Option_License
        '
        Me.ToolStripButton_Option_License.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton_Option_License.Image = CType(resources.GetObject("ToolStripButton_Option_License.Image"), System.Drawing.Image)
        Me.ToolStripButton_Option_License.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_Option_License.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_Option_License.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ToolStripButton_Option_License.Name = "ToolStripButton_Option_License"
        Me.ToolStripButton_Option_License.Size = New System.Drawing.Size(28, 38)
        Me.ToolStripButton_Option_License.Text = "プロフェッショナル版の購入・ライセンス登録"
        Me.ToolStripButton_Option_License.ToolTipText = "プロフェッショナル版の購入、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ライセンスの登録を行います。"
        '
        'Tab_Main
        '
        Me.Tab_Main.Controls.Add(Me.TabPage_SelectData)
        Me.Tab_Main.Controls.Add(Me.TabPage_Chart)
        Me.Tab_Main.Controls.Add(Me.TabPage_Manual)
        Me.Tab_Main.Controls.Add(Me.TabPage_Guide)
        Me.Tab_Main.Controls.Add(Me.TabPage_Purchase)
        Me.Tab_Main.Controls.Add(Me.TabPage_Settings)
        Me.Tab_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab_Main.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Tab_Main.ItemSize = New System.Drawing.Size(96, 24)
        Me.Tab_Main.Location = New System.Drawing.Point(0, 73)
        Me.Tab_Main.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.Tab_Main.Multiline = True
        Me.Tab_Main.Name = "Tab_Main"
        Me.Tab_Main.SelectedIndex = 0
        Me.Tab_Main.Size = New System.Drawing.Size(1055, 646)
        Me.Tab_Main.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.Tab_Main.TabIndex = 3
        '
        'TabPage_SelectData
        '
        Me.TabPage_SelectData.BackColor = System.Drawing.Color.Ivory
        Me.TabPage_SelectData.Controls.Add(Me.dgv_Chart)
        Me.TabPage_SelectData.Controls.Add(Me.pnl_SelectFile_Bottom)
        Me.TabPage_SelectData.Controls.Add(Me.pnl_SelectFile_Top)
        Me.TabPage_SelectData.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage_SelectData.Location = New System.Drawing.Point(4, 28)
        Me.TabPage_SelectData.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.TabPage_SelectData.Name = "TabPage_SelectData"
        Me.TabPage_SelectData.Size = New System.Drawing.Size(1047, 614)
        Me.TabPage_SelectData.TabIndex = 1
        Me.TabPage_SelectData.Text = "データ選択"
        '
        'dgv_Chart
        '
        Me.dgv_Chart.AllowUserToAddRows = False
        Me.dgv_Chart.AllowUserToDeleteRows = False
        Me.dgv_Chart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgv_Chart.Location = New System.Drawing.Point(0, 80)
        Me.dgv_Chart.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.dgv_Chart.Name = "dgv_Chart"
        Me.dgv_Chart.ReadOnly = True
        Me.dgv_Chart.RowTemplate.Height = 21
        Me.dgv_Chart.Size = New System.Drawing.Size(1047, 492)
        Me.dgv_Chart.TabIndex = 3
        '
        'pnl_SelectFile_Bottom
        '
        Me.pnl_SelectFile_Bottom.Controls.Add(Me.btn_Export_Excel)
        Me.pnl_SelectFile_Bottom.Controls.Add(Me.lbl_RowCol_Cnt)
        Me.pnl_SelectFile_Bottom.Controls.Add(Me.chk_IsSecondKey)
        Me.pnl_SelectFile_Bottom.Controls.Add(Me.btn_Summary)
        Me.pnl_SelectFile_Bottom.Controls.Add(Me.btn_Convert_XY)
        Me.pnl_SelectFile_Bottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl_SelectFile_Bottom.Location = New System.Drawing.Point(0, 572)
        Me.pnl_SelectFile_Bottom.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.pnl_SelectFile_Bottom.Name = "pnl_SelectFile_Bottom"
        Me.pnl_SelectFile_Bottom.Size = New System.Drawing.Size(1047, 42)
        Me.pnl_SelectFile_Bottom.TabIndex = 1
        '
        'btn_Export_Excel
        '
        Me.btn_Export_Excel.BackColor = System.Drawing.Color.YellowGreen
        Me.btn_Export_Excel.Location = New System.Drawing.Point(613, 4)
        Me.btn_Export_Excel.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.btn_Export_Excel.Name = "btn_Export_Excel"
        Me.btn_Export_Excel.Size = New System.Drawing.Size(116, 32)
        Me.btn_Export_Excel.TabIndex = 3
        Me.btn_Export_Excel.Text = "Excel 出力"
        Me.ToolTip1.SetToolTip(Me.btn_Export_Excel, "表示されている内容を Excel に出力します。")
        Me.btn_Export_Excel.UseVisualStyleBackColor = False
        '
        'lbl_RowCol_Cnt
        '
        Me.lbl_RowCol_Cnt.AutoSize = True
        Me.lbl_RowCol_Cnt.Location = New System.Drawing.Point(9, 11)
        Me.lbl_RowCol_Cnt.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_RowCol_Cnt.Name = "lbl_RowCol_Cnt"
        Me.lbl_RowCol_Cnt.Size = New System.Drawing.Size(173, 19)
        Me.lbl_RowCol_Cnt.TabIndex = 4
        Me.lbl_RowCol_Cnt.Text = "行数:9,999  列数:9,999"
        Me.lbl_RowCol_Cnt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chk_IsSecondKey
        '
        Me.chk_IsSecondKey.AutoSize = True
        Me.chk_IsSecondKey.Location = New System.Drawing.Point(378, 9)
        Me.chk_IsSecondKey.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.chk_IsSecondKey.Name = "chk_IsSecondKey"
        Me.chk_IsSecondKey.Size = New System.Drawing.Size(200, 23)
        Me.chk_IsSecondKey.TabIndex = 2
        Me.chk_IsSecondKey.Text = "２列目を集計サブキーにする"
        Me.ToolTip1.SetToolTip(Me.chk_IsSecondKey, "チェックを入れると、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１列目を第１キー、２列目を第２キー（サブキー）として集計します。")
        Me.chk_IsSecondKey.UseVisualStyleBackColor = True
        '
        'btn_Summary
        '
        Me.btn_Summary.BackColor = System.Drawing.Color.YellowGreen
        Me.btn_Summary.Location = New System.Drawing.Point(311, 4)
        Me.btn_Summary.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.btn_Summary.Name = "btn_Summary"
        Me.btn_Summary.Size = New System.Drawing.Size(60, 32)
        Me.btn_Summary.TabIndex = 1
        Me.btn_Summary.Text = "集計"
        Me.ToolTip1.SetToolTip(Me.btn_Summary, "先頭列（１列目）をキーにして集計します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「２列目を集計サブキーにする」にチェックが入っている場合は、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "１列目・２列目をキーにして集計します。")
        Me.btn_Summary.UseVisualStyleBackColor = False
        '
        'btn_Convert_XY
        '
        Me.btn_Convert_XY.BackColor = System.Drawing.Color.YellowGreen
        Me.btn_Convert_XY.Location = New System.Drawing.Point(187, 4)
        Me.btn_Convert_XY.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.btn_Convert_XY.Name = "btn_Convert_XY"
        Me.btn_Convert_XY.Size = New System.Drawing.Size(108, 32)
        Me.btn_Convert_XY.TabIndex = 0
        Me.btn_Convert_XY.Text = "行列入れ替え"
        Me.ToolTip1.SetToolTip(Me.btn_Convert_XY, "表の行と列を入れ替えます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（縦横変換）")
        Me.btn_Convert_XY.UseVisualStyleBackColor = False
        '
        'pnl_SelectFile_Top
        '
        Me.pnl_SelectFile_Top.Controls.Add(Me.lbl_Message)
        Me.pnl_SelectFile_Top.Controls.Add(Me.cmb_SheetName)
        Me.pnl_SelectFile_Top.Controls.Add(Me.btn_Paste)
        Me.pnl_SelectFile_Top.Controls.Add(Me.btn_DGV_Editor)
        Me.pnl_SelectFile_Top.Controls.Add(Me.btn_Create_Chart)
        Me.pnl_SelectFile_Top.Controls.Add(Me.btn_Open_File)
        Me.pnl_SelectFile_Top.Controls.Add(Me.txt_InputFileName)
        Me.pnl_SelectFile_Top.Controls.Add(Me.lbl_SheetName)
        Me.pnl_SelectFile_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_SelectFile_Top.Location = New System.Drawing.Point(0, 0)
        Me.pnl_SelectFile_Top.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.pnl_SelectFile_Top.Name = "pnl_SelectFile_Top"
        Me.pnl_SelectFile_Top.Size = New System.Drawing.Size(1047, 80)
        Me.pnl_SelectFile_Top.TabIndex = 0
        '
        'lbl_Message
        '
        Me.lbl_Message.AutoSize = True
        Me.lbl_Message.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Message.ForeColor = System.Drawing.Color.Blue
        Me.lbl_Message.Location = New System.Drawing.Point(90, 11)
        Me.lbl_Message.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_Message.Name = "lbl_Message"
        Me.lbl_Message.Size = New System.Drawing.Size(300, 19)
        Me.lbl_Message.TabIndex = 4
        Me.lbl_Message.Text = "［ファイル］または［貼り付け］でデータ読み込み"
        Me.lbl_Message.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmb_SheetName
        '
        Me.cmb_SheetName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SheetName.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmb_SheetName.FormattingEnabled = True
        Me.cmb_SheetName.Location = New System.Drawing.Point(710, 45)
        Me.cmb_SheetName.Margin = New System.Windows.Forms.Padding(2)
        Me.cmb_SheetName.Name = "cmb_SheetName"
        Me.cmb_SheetName.Size = New System.Drawing.Size(170, 27)
        Me.cmb_SheetName.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmb_SheetName, "複数シートがある場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "別のシートを選択することができます。")
        '
        'btn_Paste
        '
        Me.btn_Paste.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.btn_Paste.Location = New System.Drawing.Point(10, 42)
        Me.btn_Paste.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.btn_Paste.Name = "btn_Paste"
        Me.btn_Paste.Size = New System.Drawing.Size(75, 32)
        Me.btn_Paste.TabIndex = 1
        Me.btn_Paste.Text = "貼り付け"
        Me.ToolTip1.SetToolTip(Me.btn_Paste, "Excel でコピーされた範囲を貼り付けます。")
        Me.btn_Paste.UseVisualStyleBackColor = False
        '
        'btn_DGV_Editor
        '
        Me.btn_DGV_Editor.BackColor = System.Drawing.Color.YellowGreen
        Me.btn_DGV_Editor.Location = New System.Drawing.Point(580, 6)
        Me.btn_DGV_Editor.Margin = New System.Windows.Forms.Padding(2)
        Me.btn_DGV_Editor.Name = "btn_DGV_Editor"
        Me.btn_DGV_Editor.Size = New System.Drawing.Size(124, 32)
        Me.btn_DGV_Editor.TabIndex = 3
        Me.btn_DGV_Editor.Text = "DGV エディター"
        Me.ToolTip1.SetToolTip(Me.btn_DGV_Editor, "DGV エディターを起動します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "DGV エディターでは、表の行・列を削除できます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "セル単位でのデータ修正ができます。")
        Me.btn_DGV_Editor.UseVisualStyleBackColor = False
        '
        'btn_Create_Chart
        '
        Me.btn_Create_Chart.BackColor = System.Drawing.Color.YellowGreen
        Me.btn_Create_Chart.Location = New System.Drawing.Point(710, 6)
        Me.btn_Create_Chart.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.btn_Create_Chart.Name = "btn_Create_Chart"
        Me.btn_Create_Chart.Size = New System.Drawing.Size(116, 32)
        Me.btn_Create_Chart.TabIndex = 4
        Me.btn_Create_Chart.Text = "チャート作成"
        Me.ToolTip1.SetToolTip(Me.btn_Create_Chart, "チャートを作成します。")
        Me.btn_Create_Chart.UseVisualStyleBackColor = False
        '
        'btn_Open_File
        '
        Me.btn_Open_File.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.btn_Open_File.Location = New System.Drawing.Point(10, 8)
        Me.btn_Open_File.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.btn_Open_File.Name = "btn_Open_File"
        Me.btn_Open_File.Size = New System.Drawing.Size(75, 32)
        Me.btn_Open_File.TabIndex = 0
        Me.btn_Open_File.Text = "ファイル"
        Me.ToolTip1.SetToolTip(Me.btn_Open_File, "チャートの元になるファイルを選択します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Excel 2007 以降の xlsx 形式に対応しています。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（Excel 2003 以前の xls 形式には対応していません）")
        Me.btn_Open_File.UseVisualStyleBackColor = False
        '
        'txt_InputFileName
        '
        Me.txt_InputFileName.BackColor = System.Drawing.Color.White
        Me.txt_InputFileName.Enabled = False
        Me.txt_InputFileName.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_InputFileName.Location = New System.Drawing.Point(90, 45)
        Me.txt_InputFileName.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.txt_InputFileName.Name = "txt_InputFileName"
        Me.txt_InputFileName.ReadOnly = True
        Me.txt_InputFileName.Size = New System.Drawing.Size(540, 27)
        Me.txt_InputFileName.TabIndex = 2
        Me.txt_InputFileName.Text = "［貼り付け］を行うには、あらかじめ Excel でグラフデータの範囲をコピーしておいてください。"
        '
        'lbl_SheetName
        '
        Me.lbl_SheetName.AutoSize = True
        Me.lbl_SheetName.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_SheetName.Location = New System.Drawing.Point(661, 49)
        Me.lbl_SheetName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl_SheetName.Name = "lbl_SheetName"
        Me.lbl_SheetName.Size = New System.Drawing.Size(40, 18)
        Me.lbl_SheetName.TabIndex = 5
        Me.lbl_SheetName.Text = "シート"
        Me.lbl_SheetName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage_Chart
        '
        Me.TabPage_Chart.Controls.Add(Me.Chart1)
        Me.TabPage_Chart.Controls.Add(Me.Panel_Chart_Top)
        Me.TabPage_Chart.Controls.Add(Me.Panel_Chart_Bottom)
        Me.TabPage_Chart.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage_Chart.Location = New System.Drawing.Point(4, 28)
        Me.TabPage_Chart.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.TabPage_Chart.Name = "TabPage_Chart"
        Me.TabPage_Chart.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.TabPage_Chart.Size = New System.Drawing.Size(1047, 614)
        Me.TabPage_Chart.TabIndex = 0
        Me.TabPage_Chart.Text = "チャート"
        Me.TabPage_Chart.UseVisualStyleBackColor = True
        '
        'Chart1
        '
        Me.Chart1.BackColor = System.Drawing.Color.WhiteSmoke
        ChartArea2.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea2)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Legend2.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend2)
        Me.Chart1.Location = New System.Drawing.Point(4, 34)
        Me.Chart1.Margin = New System.Windows.Forms.Padding(0)
        Me.Chart1.Name = "Chart1"
        Series2.ChartArea = "ChartArea1"
        Series2.Legend = "Legend1"
        Series2.Name = "Series1"
        Me.Chart1.Series.Add(Series2)
        Me.Chart1.Size = New System.Drawing.Size(1039, 538)
        Me.Chart1.TabIndex = 8
        Me.Chart1.Text = "Chart1"
        '
        'Panel_Chart_Top
        '
        Me.Panel_Chart_Top.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel_Chart_Top.Controls.Add(Me.txt_SheetName_Chart)
        Me.Panel_Chart_Top.Controls.Add(Me.txt_InputFileName_Chart)
        Me.Panel_Chart_Top.Controls.Add(Me.lbl_SheetName_Chart)
        Me.Panel_Chart_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Chart_Top.Location = New System.Drawing.Point(4, 2)
        Me.Panel_Chart_Top.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.Panel_Chart_Top.Name = "Panel_Chart_Top"
        Me.Panel_Chart_Top.Size = New System.Drawing.Size(1039, 32)
        Me.Panel_Chart_Top.TabIndex = 9
        '
        'txt_SheetName_Chart
        '
        Me.txt_SheetName_Chart.Enabled = False
        Me.txt_SheetName_Chart.Font = New System.Drawing.Font("メイリオ", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txt_SheetName_Chart.Location = New System.Drawing.Point(550, 2)
        Me.txt_SheetName_Chart.Margin = New System.Windows.Forms.Padding(2)
        Me.txt_SheetName_Chart.Name = "txt_SheetName_Chart"
        Me.txt_SheetName_Chart.ReadOnly = True
        Me.txt_SheetName_Chart.Size = New System.Drawing.Size(170, 27)
        Me.txt_SheetName_Chart.TabIndex = 1
        '
        'txt_InputFileName_Chart
        '
        Me.txt_InputFileName_Chart.BackColor = System.Drawing.Color.White
        Me.txt_InputFileName_Chart.Enabled = False
        Me.txt_InputFileName_Chart.Location = New System.Drawing.Point(10, 2)
        Me.txt_InputFileName_Chart.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.txt_InputFileName_Chart.Name = "txt_InputFileName_Chart"
        Me.txt_InputFileName_Chart.ReadOnly = True
        Me.txt_InputFileName_Chart.Size = New System.Drawing.Size(460, 27)
        Me.txt_InputFileName_Chart.TabIndex = 0
        '
        'lbl_SheetName_Chart
        '
        Me.lbl_SheetName_Chart.AutoSize = True
        Me.lbl_SheetName_Chart.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_SheetName_Chart.Location = New System.Drawing.Point(506, 9)
        Me.lbl_SheetName_Chart.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lbl_SheetName_Chart.Name = "lbl_SheetName_Chart"
        Me.lbl_SheetName_Chart.Size = New System.Drawing.Size(44, 19)
        Me.lbl_SheetName_Chart.TabIndex = 6
        Me.lbl_SheetName_Chart.Text = "シート"
        Me.lbl_SheetName_Chart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel_Chart_Bottom
        '
        Me.Panel_Chart_Bottom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel_Chart_Bottom.Controls.Add(Me.Panel_Chart_Bottom_Buttons)
        Me.Panel_Chart_Bottom.Controls.Add(Me.btn_Show_ChartData)
        Me.Panel_Chart_Bottom.Controls.Add(Me.btn_Show_ChartSettings)
        Me.Panel_Chart_Bottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel_Chart_Bottom.Location = New System.Drawing.Point(4, 572)
        Me.Panel_Chart_Bottom.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.Panel_Chart_Bottom.Name = "Panel_Chart_Bottom"
        Me.Panel_Chart_Bottom.Size = New System.Drawing.Size(1039, 40)
        Me.Panel_Chart_Bottom.TabIndex = 7
        '
        'Panel_Chart_Bottom_Buttons
        '
        Me.Panel_Chart_Bottom_Buttons.Controls.Add(Me.btn_CopyChart)
        Me.Panel_Chart_Bottom_Buttons.Controls.Add(Me.btn_PrintChart)
        Me.Panel_Chart_Bottom_Buttons.Controls.Add(Me.btn_SaveChart)
        Me.Panel_Chart_Bottom_Buttons.Location = New System.Drawing.Point(648, 0)
        Me.Panel_Chart_Bottom_Buttons.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel_Chart_Bottom_Buttons.Name = "Panel_Chart_Bottom_Buttons"
        Me.Panel_Chart_Bottom_Buttons.Size = New System.Drawing.Size(362, 38)
        Me.Panel_Chart_Bottom_Buttons.TabIndex = 10
        '
        'btn_CopyChart
        '
        Me.btn_CopyChart.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_CopyChart.Image = CType(resources.GetObject("btn_CopyChart.Image"), System.Drawing.Image)
        Me.btn_CopyChart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_CopyChart.Location = New System.Drawing.Point(8, 1)
        Me.btn_CopyChart.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.btn_CopyChart.Name = "btn_CopyChart"
        Me.btn_CopyChart.Size = New System.Drawing.Size(100, 38)
        Me.btn_CopyChart.TabIndex = 6
        Me.btn_CopyChart.Text = "コピー "
        Me.btn_CopyChart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btn_CopyChart, "チャートをクリップボードにコピーします。")
        Me.btn_CopyChart.UseVisualStyleBackColor = False
        '
        'btn_PrintChart
        '
        Me.btn_PrintChart.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_PrintChart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_PrintChart.Image = CType(resources.GetObject("btn_PrintChart.Image"), System.Drawing.Image)
        Me.btn_PrintChart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_PrintChart.Location = New System.Drawing.Point(220, 1)
        Me.btn_PrintChart.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.btn_PrintChart.Name = "btn_PrintChart"
        Me.btn_PrintChart.Size = New System.Drawing.Size(92, 38)
        Me.btn_PrintChart.TabIndex = 8
        Me.btn_PrintChart.Text = "印刷 "
        Me.btn_PrintChart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btn_PrintChart, "チャート（画像）を印刷します。")
        Me.btn_PrintChart.UseVisualStyleBackColor = False
        '
        'btn_SaveChart
        '
        Me.btn_SaveChart.BackColor = System.Drawing.Color.PaleGreen
        Me.btn_SaveChart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btn_SaveChart.Image = CType(resources.GetObject("btn_SaveChart.Image"), System.Drawing.Image)
        Me.btn_SaveChart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_SaveChart.Location = New System.Drawing.Point(118, 1)
        Me.btn_SaveChart.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.btn_SaveChart.Name = "btn_SaveChart"
        Me.btn_SaveChart.Size = New System.Drawing.Size(92, 38)
        Me.btn_SaveChart.TabIndex = 7
        Me.btn_SaveChart.Text = "保存 "
        Me.btn_SaveChart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btn_SaveChart, "チャートを画像としてファイルに保存します。")
        Me.btn_SaveChart.UseVisualStyleBackColor = False
        '
        'btn_Show_ChartData
        '
        Me.btn_Show_ChartData.BackColor = System.Drawing.Color.LightGray
        Me.btn_Show_ChartData.Image = CType(resources.GetObject("btn_Show_ChartData.Image"), System.Drawing.Image)
        Me.btn_Show_ChartData.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Show_ChartData.Location = New System.Drawing.Point(190, 2)
        Me.btn_Show_ChartData.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.btn_Show_ChartData.Name = "btn_Show_ChartData"
        Me.btn_Show_ChartData.Size = New System.Drawing.Size(178, 35)
        Me.btn_Show_ChartData.TabIndex = 9
        Me.btn_Show_ChartData.Text = "チャートデータ 表示"
        Me.btn_Show_ChartData.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btn_Show_ChartData, "「チャート データ」画面を表示します。")
        Me.btn_Show_ChartData.UseVisualStyleBackColor = False
        '
        'btn_Show_ChartSettings
        '
        Me.btn_Show_ChartSettings.BackColor = System.Drawing.Color.LightGray
        Me.btn_Show_ChartSettings.Image = CType(resources.GetObject("btn_Show_ChartSettings.Image"), System.Drawing.Image)
        Me.btn_Show_ChartSettings.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Show_ChartSettings.Location = New System.Drawing.Point(10, 2)
        Me.btn_Show_ChartSettings.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.btn_Show_ChartSettings.Name = "btn_Show_ChartSettings"
        Me.btn_Show_ChartSettings.Size = New System.Drawing.Size(162, 35)
        Me.btn_Show_ChartSettings.TabIndex = 5
        Me.btn_Show_ChartSettings.Text = "チャート設定 表示"
        Me.btn_Show_ChartSettings.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btn_Show_ChartSettings, "「チャート 設定」画面を表示します。")
        Me.btn_Show_ChartSettings.UseVisualStyleBackColor = False
        '
        'TabPage_Manual
        '
        Me.TabPage_Manual.Controls.Add(Me.lbl_WebManual_Msg)
        Me.TabPage_Manual.Controls.Add(Me.WebBrowser_Manual)
        Me.TabPage_Manual.Controls.Add(Me.pnl_Manual_Bottom)
        Me.TabPage_Manual.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage_Manual.Location = New System.Drawing.Point(4, 28)
        Me.TabPage_Manual.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.TabPage_Manual.Name = "TabPage_Manual"
        Me.TabPage_Manual.Size = New System.Drawing.Size(1047, 614)
        Me.TabPage_Manual.TabIndex = 3
        Me.TabPage_Manual.Text = "操作マニュアル"
        Me.TabPage_Manual.UseVisualStyleBackColor = True
        '
        'lbl_WebManual_Msg
        '
        Me.lbl_WebManual_Msg.AutoSize = True
        Me.lbl_WebManual_Msg.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_WebManual_Msg.Location = New System.Drawing.Point(111, 22)
        Me.lbl_WebManual_Msg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_WebManual_Msg.Name = "lbl_WebManual_Msg"
        Me.lbl_WebManual_Msg.Size = New System.Drawing.Size(150, 19)
        Me.lbl_WebManual_Msg.TabIndex = 3
        Me.lbl_WebManual_Msg.Text = "しばらくお待ち下さい・・・"
        '
        'WebBrowser_Manual
        '
        Me.WebBrowser_Manual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser_Manual.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser_Manual.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.WebBrowser_Manual.MinimumSize = New System.Drawing.Size(22, 22)
        Me.WebBrowser_Manual.Name = "WebBrowser_Manual"
        Me.WebBrowser_Manual.Size = New System.Drawing.Size(1047, 582)
        Me.WebBrowser_Manual.TabIndex = 2
        '
        'pnl_Manual_Bottom
        '
        Me.pnl_Manual_Bottom.BackColor = System.Drawing.Color.Gainsboro
        Me.pnl_Manual_Bottom.Controls.Add(Me.Label4)
        Me.pnl_Manual_Bottom.Controls.Add(Me.TrackBar_Manual)
        Me.pnl_Manual_Bottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl_Manual_Bottom.Location = New System.Drawing.Point(0, 582)
        Me.pnl_Manual_Bottom.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.pnl_Manual_Bottom.Name = "pnl_Manual_Bottom"
        Me.pnl_Manual_Bottom.Size = New System.Drawing.Size(1047, 32)
        Me.pnl_Manual_Bottom.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(240, 8)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(386, 19)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "［Ctrl］+［+］で拡大表示、［Ctrl］+［－］で縮小表示"
        '
        'TrackBar_Manual
        '
        Me.TrackBar_Manual.AutoSize = False
        Me.TrackBar_Manual.BackColor = System.Drawing.Color.SeaGreen
        Me.TrackBar_Manual.LargeChange = 10
        Me.TrackBar_Manual.Location = New System.Drawing.Point(44, 8)
        Me.TrackBar_Manual.Margin = New System.Windows.Forms.Padding(2)
        Me.TrackBar_Manual.Maximum = 150
        Me.TrackBar_Manual.Minimum = 50
        Me.TrackBar_Manual.Name = "TrackBar_Manual"
        Me.TrackBar_Manual.Size = New System.Drawing.Size(178, 21)
        Me.TrackBar_Manual.SmallChange = 5
        Me.TrackBar_Manual.TabIndex = 1
        Me.TrackBar_Manual.TickFrequency = 10
        Me.ToolTip1.SetToolTip(Me.TrackBar_Manual, "ズーム：表示を拡大・縮小します。")
        Me.TrackBar_Manual.Value = 100
        '
        'TabPage_Guide
        '
        Me.TabPage_Guide.Controls.Add(Me.lbl_WebGuide_Msg)
        Me.TabPage_Guide.Controls.Add(Me.WebBrowser_Guide)
        Me.TabPage_Guide.Controls.Add(Me.pnl_Guiede_Bottom)
        Me.TabPage_Guide.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage_Guide.Location = New System.Drawing.Point(4, 28)
        Me.TabPage_Guide.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.TabPage_Guide.Name = "TabPage_Guide"
        Me.TabPage_Guide.Size = New System.Drawing.Size(1047, 614)
        Me.TabPage_Guide.TabIndex = 2
        Me.TabPage_Guide.Text = "ご案内"
        Me.TabPage_Guide.UseVisualStyleBackColor = True
        '
        'lbl_WebGuide_Msg
        '
        Me.lbl_WebGuide_Msg.AutoSize = True
        Me.lbl_WebGuide_Msg.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_WebGuide_Msg.Location = New System.Drawing.Point(111, 22)
        Me.lbl_WebGuide_Msg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_WebGuide_Msg.Name = "lbl_WebGuide_Msg"
        Me.lbl_WebGuide_Msg.Size = New System.Drawing.Size(150, 19)
        Me.lbl_WebGuide_Msg.TabIndex = 2
        Me.lbl_WebGuide_Msg.Text = "しばらくお待ち下さい・・・"
        '
        'WebBrowser_Guide
        '
        Me.WebBrowser_Guide.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser_Guide.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser_Guide.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.WebBrowser_Guide.MinimumSize = New System.Drawing.Size(22, 22)
        Me.WebBrowser_Guide.Name = "WebBrowser_Guide"
        Me.WebBrowser_Guide.Size = New System.Drawing.Size(1047, 579)
        Me.WebBrowser_Guide.TabIndex = 1
        '
        'pnl_Guiede_Bottom
        '
        Me.pnl_Guiede_Bottom.BackColor = System.Drawing.Color.Gainsboro
        Me.pnl_Guiede_Bottom.Controls.Add(Me.Label5)
        Me.pnl_Guiede_Bottom.Controls.Add(Me.TrackBar_Guide)
        Me.pnl_Guiede_Bottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnl_Guiede_Bottom.Location = New System.Drawing.Point(0, 579)
        Me.pnl_Guiede_Bottom.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.pnl_Guiede_Bottom.Name = "pnl_Guiede_Bottom"
        Me.pnl_Guiede_Bottom.Size = New System.Drawing.Size(1047, 35)
        Me.pnl_Guiede_Bottom.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(240, 8)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(386, 19)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "［Ctrl］+［+］で拡大表示、［Ctrl］+［－］で縮小表示"
        '
        'TrackBar_Guide
        '
        Me.TrackBar_Guide.AutoSize = False
        Me.TrackBar_Guide.BackColor = System.Drawing.Color.SeaGreen
        Me.TrackBar_Guide.LargeChange = 10
        Me.TrackBar_Guide.Location = New System.Drawing.Point(44, 8)
        Me.TrackBar_Guide.Margin = New System.Windows.Forms.Padding(2)
        Me.TrackBar_Guide.Maximum = 150
        Me.TrackBar_Guide.Minimum = 50
        Me.TrackBar_Guide.Name = "TrackBar_Guide"
        Me.TrackBar_Guide.Size = New System.Drawing.Size(178, 21)
        Me.TrackBar_Guide.SmallChange = 5
        Me.TrackBar_Guide.TabIndex = 2
        Me.TrackBar_Guide.TickFrequency = 10
        Me.ToolTip1.SetToolTip(Me.TrackBar_Guide, "ズーム：表示を拡大・縮小します。")
        Me.TrackBar_Guide.Value = 100
        '
        'TabPage_Purchase
        '
        Me.TabPage_Purchase.Controls.Add(Me.lbl_WebPurchase_Msg)
        Me.TabPage_Purchase.Controls.Add(Me.WebBrowser_Purchase)
        Me.TabPage_Purchase.Controls.Add(Me.Panel2)
        Me.TabPage_Purchase.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage_Purchase.Location = New System.Drawing.Point(4, 28)
        Me.TabPage_Purchase.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage_Purchase.Name = "TabPage_Purchase"
        Me.TabPage_Purchase.Size = New System.Drawing.Size(1047, 614)
        Me.TabPage_Purchase.TabIndex = 4
        Me.TabPage_Purchase.Text = "ライセンス購入"
        Me.TabPage_Purchase.UseVisualStyleBackColor = True
        '
        'lbl_WebPurchase_Msg
        '
        Me.lbl_WebPurchase_Msg.AutoSize = True
        Me.lbl_WebPurchase_Msg.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_WebPurchase_Msg.Location = New System.Drawing.Point(111, 22)
        Me.lbl_WebPurchase_Msg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_WebPurchase_Msg.Name = "lbl_WebPurchase_Msg"
        Me.lbl_WebPurchase_Msg.Size = New System.Drawing.Size(150, 19)
        Me.lbl_WebPurchase_Msg.TabIndex = 5
        Me.lbl_WebPurchase_Msg.Text = "しばらくお待ち下さい・・・"
        '
        'WebBrowser_Purchase
        '
        Me.WebBrowser_Purchase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser_Purchase.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser_Purchase.Margin = New System.Windows.Forms.Padding(2)
        Me.WebBrowser_Purchase.MinimumSize = New System.Drawing.Size(18, 18)
        Me.WebBrowser_Purchase.Name = "WebBrowser_Purchase"
        Me.WebBrowser_Purchase.Size = New System.Drawing.Size(1047, 582)
        Me.WebBrowser_Purchase.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.TrackBar_Purchase)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 582)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1047, 32)
        Me.Panel2.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(240, 8)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(386, 19)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "［Ctrl］+［+］で拡大表示、［Ctrl］+［－］で縮小表示"
        '
        'TrackBar_Purchase
        '
        Me.TrackBar_Purchase.AutoSize = False
        Me.TrackBar_Purchase.BackColor = System.Drawing.Color.SeaGreen
        Me.TrackBar_Purchase.LargeChange = 10
        Me.TrackBar_Purchase.Location = New System.Drawing.Point(44, 8)
        Me.TrackBar_Purchase.Margin = New System.Windows.Forms.Padding(2)
        Me.TrackBar_Purchase.Maximum = 150
        Me.TrackBar_Purchase.Minimum = 50
        Me.TrackBar_Purchase.Name = "TrackBar_Purchase"
        Me.TrackBar_Purchase.Size = New System.Drawing.Size(178, 21)
        Me.TrackBar_Purchase.SmallChange = 5
        Me.TrackBar_Purchase.TabIndex = 2
        Me.TrackBar_Purchase.TickFrequency = 10
        Me.ToolTip1.SetToolTip(Me.TrackBar_Purchase, "ズーム：表示を拡大・縮小します。")
        Me.TrackBar_Purchase.Value = 100
        '
        'TabPage_Settings
        '
        Me.TabPage_Settings.Location = New System.Drawing.Point(4, 28)
        Me.TabPage_Settings.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage_Settings.Name = "TabPage_Settings"
        Me.TabPage_Settings.Size = New System.Drawing.Size(1047, 614)
        Me.TabPage_Settings.TabIndex = 5
        Me.TabPage_Settings.Text = "設定"
        Me.TabPage_Settings.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lbl_TodaysTips)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.StatusStrip1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.ForeColor = System.Drawing.Color.Blue
        Me.Panel1.Location = New System.Drawing.Point(0, 719)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1055, 32)
        Me.Panel1.TabIndex = 2
        '
        'lbl_TodaysTips
        '
        Me.lbl_TodaysTips.AutoSize = True
        Me.lbl_TodaysTips.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_TodaysTips.Location = New System.Drawing.Point(62, 6)
        Me.lbl_TodaysTips.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_TodaysTips.Name = "lbl_TodaysTips"
        Me.lbl_TodaysTips.Size = New System.Drawing.Size(323, 19)
        Me.lbl_TodaysTips.TabIndex = 0
        Me.lbl_TodaysTips.Text = "タブの選択が変わったら乱数を発生させ、Tips を表示"
        Me.lbl_TodaysTips.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(5, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 19)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "【Tips】"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.BackColor = System.Drawing.Color.Transparent
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Location = New System.Drawing.Point(0, -3)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 18, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1055, 35)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'Process1
        '
        Me.Process1.StartInfo.Domain = ""
        Me.Process1.StartInfo.LoadUserProfile = False
        Me.Process1.StartInfo.Password = Nothing
        Me.Process1.StartInfo.StandardErrorEncoding = Nothing
        Me.Process1.StartInfo.StandardOutputEncoding = Nothing
        Me.Process1.StartInfo.UserName = ""
        Me.Process1.SynchronizingObject = Me
        '
        'frm_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1055, 751)
        Me.Controls.Add(Me.Tab_Main)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(1070, 788)
        Me.Name = "frm_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "CanChart"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Tab_Main.ResumeLayout(False)
        Me.TabPage_SelectData.ResumeLayout(False)
        CType(Me.dgv_Chart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_SelectFile_Bottom.ResumeLayout(False)
        Me.pnl_SelectFile_Bottom.PerformLayout()
        Me.pnl_SelectFile_Top.ResumeLayout(False)
        Me.pnl_SelectFile_Top.PerformLayout()
        Me.TabPage_Chart.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_Chart_Top.ResumeLayout(False)
        Me.Panel_Chart_Top.PerformLayout()
        Me.Panel_Chart_Bottom.ResumeLayout(False)
        Me.Panel_Chart_Bottom_Buttons.ResumeLayout(False)
        Me.TabPage_Manual.ResumeLayout(False)
        Me.TabPage_Manual.PerformLayout()
        Me.pnl_Manual_Bottom.ResumeLayout(False)
        Me.pnl_Manual_Bottom.PerformLayout()
        CType(Me.TrackBar_Manual, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Guide.ResumeLayout(False)
        Me.TabPage_Guide.PerformLayout()
        Me.pnl_Guiede_Bottom.ResumeLayout(False)
        Me.pnl_Guiede_Bottom.PerformLayout()
        CType(Me.TrackBar_Guide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage_Purchase.ResumeLayout(False)
        Me.TabPage_Purchase.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.TrackBar_Purchase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents Tab_Main As TabControl
    Friend WithEvents TabPage_Chart As TabPage
    Friend WithEvents Panel_Chart_Bottom As Panel
    Friend WithEvents btn_CopyChart As Button
    Friend WithEvents btn_SaveChart As Button
    Friend WithEvents btn_Show_ChartSettings As Button
    Friend WithEvents btn_PrintChart As Button
    Friend WithEvents TabPage_SelectData As TabPage
    Friend WithEvents pnl_SelectFile_Bottom As Panel
    Friend WithEvents pnl_SelectFile_Top As Panel
    Friend WithEvents txt_InputFileName As TextBox
    Friend WithEvents btn_Open_File As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents dgv_Chart As DataGridView
    Friend WithEvents btn_Create_Chart As Button
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Panel_Chart_Top As Panel
    Friend WithEvents txt_InputFileName_Chart As TextBox
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents MenuItem_File As ToolStripMenuItem
    Friend WithEvents MenuItem_File_Open As ToolStripMenuItem
    Friend WithEvents MenuItem_File_Exit As ToolStripMenuItem
    Friend WithEvents MenuItem_Option As ToolStripMenuItem
    Friend WithEvents MenuItem_Option_Manual As ToolStripMenuItem
    Friend WithEvents MenuItem_Option_About As ToolStripMenuItem
    Friend WithEvents MenuItem_Option_Purchase As ToolStripMenuItem
    Friend WithEvents MenuItem_Option_LiveUpdate As ToolStripMenuItem
    Friend WithEvents ToolStripButton_File_Open As ToolStripButton
    Friend WithEvents ToolStripButton_Option_Manual As ToolStripButton
    Friend WithEvents ToolStripButton_Option_About As ToolStripButton
    Friend WithEvents ToolStripButton_Option_License As ToolStripButton
    Friend WithEvents ToolStripButton_Option_LiveUpdate As ToolStripButton
    Friend WithEvents TabPage_Guide As TabPage
    Friend WithEvents btn_Convert_XY As Button
    Friend WithEvents btn_Summary As Button
    Friend WithEvents chk_IsSecondKey As CheckBox
    Friend WithEvents lbl_Message As Label
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents WebBrowser_Guide As WebBrowser
    Friend WithEvents TabPage_Manual As TabPage
    Friend WithEvents pnl_Manual_Bottom As Panel
    Friend WithEvents pnl_Guiede_Bottom As Panel
    Friend WithEvents WebBrowser_Manual As WebBrowser
    Friend WithEvents lbl_WebManual_Msg As Label
    Friend WithEvents lbl_WebGuide_Msg As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lbl_TodaysTips As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents lbl_RowCol_Cnt As Label
    Friend WithEvents btn_Show_ChartData As Button
    Friend WithEvents TrackBar_Manual As TrackBar
    Friend WithEvents TrackBar_Guide As TrackBar
    Friend WithEvents Process1 As Process
    Friend WithEvents btn_Export_Excel As Button
    Friend WithEvents btn_DGV_Editor As Button
    Friend WithEvents btn_Paste As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TabPage_Purchase As TabPage
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents TrackBar_Purchase As TrackBar
    Friend WithEvents WebBrowser_Purchase As WebBrowser
    Friend WithEvents lbl_WebPurchase_Msg As Label
    Friend WithEvents cmb_SheetName As ComboBox
    Friend WithEvents txt_SheetName_Chart As TextBox
    Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents BackgroundWorker3 As System.ComponentModel.BackgroundWorker
    Friend WithEvents lbl_SheetName As Label
    Friend WithEvents lbl_SheetName_Chart As Label
    Friend WithEvents Panel_Chart_Bottom_Buttons As Panel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TabPage_Settings As System.Windows.Forms.TabPage
End Class
