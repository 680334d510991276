Partial Public Class Form1
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel
        Me.ContentPanel = New System.Windows.Forms.ToolStripContentPanel
        Me.PanelMaster = New System.Windows.Forms.Panel
        Me.MainRightPanel = New System.Windows.Forms.Panel
        Me.TableLayoutPanelMain = New System.Windows.Forms.TableLayoutPanel
        Me.PanelMainrightsub = New System.Windows.Forms.Panel
        Me.panMap = New System.Windows.Forms.Panel
        Me.pbMap = New System.Windows.Forms.PictureBox
        Me.TableLayoutPanelConsoles = New System.Windows.Forms.TableLayoutPanel
        Me.PanelConsoles = New System.Windows.Forms.Panel
        Me.StatusStripConsoles = New System.Windows.Forms.StatusStrip
        Me.TSSBDevice = New System.Windows.Forms.ToolStripSplitButton
        Me.ToolStripStatusLabelSpacer = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabelCloseConsole = New System.Windows.Forms.ToolStripStatusLabel
        Me.PanelSide = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.tableLayoutPan = New System.Windows.Forms.TableLayoutPanel
        Me.PanelBottom = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.ButtonDevs = New System.Windows.Forms.Button
        Me.contextMenuDock = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DockRightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PanelDevs = New System.Windows.Forms.Panel
        Me.Label20 = New System.Windows.Forms.Label
        Me.PictureBox20 = New System.Windows.Forms.PictureBox
        Me.PictureBox17 = New System.Windows.Forms.PictureBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.PictureBox18 = New System.Windows.Forms.PictureBox
        Me.PictureBox19 = New System.Windows.Forms.PictureBox
        Me.PictureBox14 = New System.Windows.Forms.PictureBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.PictureBox15 = New System.Windows.Forms.PictureBox
        Me.PictureBox16 = New System.Windows.Forms.PictureBox
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.PictureBox12 = New System.Windows.Forms.PictureBox
        Me.PictureBox13 = New System.Windows.Forms.PictureBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelMasterSub = New System.Windows.Forms.Panel
        Me.ContextMenuDevice = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiConfigure = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.tsmiFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MapProps = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.TSMI_Close = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiPortScan = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiDevice = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutTSMI = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton
        Me.tsmiSaveImage = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox
        Me.tsbPortScan = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.ExpertTSMI = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmiHelpicon = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton
        Me.tsbEditIconProps = New System.Windows.Forms.ToolStripButton
        Me.ContextMenuConn = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem
        Me.DsTables = New Zenvitra.dsTables
        Me.DtTrafficLogBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PanelMaster.SuspendLayout()
        Me.MainRightPanel.SuspendLayout()
        Me.TableLayoutPanelMain.SuspendLayout()
        Me.PanelMainrightsub.SuspendLayout()
        Me.panMap.SuspendLayout()
        CType(Me.pbMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanelConsoles.SuspendLayout()
        Me.PanelConsoles.SuspendLayout()
        Me.StatusStripConsoles.SuspendLayout()
        Me.PanelSide.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.tableLayoutPan.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.contextMenuDock.SuspendLayout()
        Me.PanelDevs.SuspendLayout()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMasterSub.SuspendLayout()
        Me.ContextMenuDevice.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuConn.SuspendLayout()
        CType(Me.DsTables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DtTrafficLogBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'BottomToolStripPanel
        '
        Me.BottomToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
        Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.BottomToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BottomToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'TopToolStripPanel
        '
        Me.TopToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopToolStripPanel.Name = "TopToolStripPanel"
        Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TopToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TopToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'RightToolStripPanel
        '
        Me.RightToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.RightToolStripPanel.Name = "RightToolStripPanel"
        Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RightToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RightToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'LeftToolStripPanel
        '
        Me.LeftToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
        Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.LeftToolStripPanel.Padding = New System.Windows.Forms.Padding(0, 0, 25, 0)
        Me.LeftToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LeftToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'ContentPanel
        '
        Me.ContentPanel.Size = New System.Drawing.Size(747, 497)
        '
        'PanelMaster
        '
        Me.PanelMaster.BackColor = System.Drawing.Color.Transparent
        Me.PanelMaster.Controls.Add(Me.MainRightPanel)
        Me.PanelMaster.Controls.Add(Me.PanelSide)
        Me.PanelMaster.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMaster.Location = New System.Drawing.Point(0, 0)
        Me.PanelMaster.Name = "PanelMaster"
        Me.PanelMaster.Size = New System.Drawing.Size(1008, 614)
        Me.PanelMaster.TabIndex = 3
        '
        'MainRightPanel
        '
        Me.MainRightPanel.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.MainRightPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MainRightPanel.Controls.Add(Me.TableLayoutPanelMain)
        Me.MainRightPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainRightPanel.Location = New System.Drawing.Point(194, 0)
        Me.MainRightPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.MainRightPanel.Name = "MainRightPanel"
        Me.MainRightPanel.Size = New System.Drawing.Size(814, 614)
        Me.MainRightPanel.TabIndex = 2
        '
        'TableLayoutPanelMain
        '
        Me.TableLayoutPanelMain.AutoSize = True
        Me.TableLayoutPanelMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanelMain.ColumnCount = 1
        Me.TableLayoutPanelMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelMain.Controls.Add(Me.PanelMainrightsub, 0, 0)
        Me.TableLayoutPanelMain.Controls.Add(Me.TableLayoutPanelConsoles, 0, 1)
        Me.TableLayoutPanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelMain.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanelMain.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanelMain.Name = "TableLayoutPanelMain"
        Me.TableLayoutPanelMain.RowCount = 3
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanelMain.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanelMain.Size = New System.Drawing.Size(814, 614)
        Me.TableLayoutPanelMain.TabIndex = 1
        '
        'PanelMainrightsub
        '
        Me.PanelMainrightsub.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelMainrightsub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelMainrightsub.Controls.Add(Me.panMap)
        Me.PanelMainrightsub.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMainrightsub.Location = New System.Drawing.Point(3, 3)
        Me.PanelMainrightsub.Name = "PanelMainrightsub"
        Me.PanelMainrightsub.Size = New System.Drawing.Size(808, 607)
        Me.PanelMainrightsub.TabIndex = 0
        '
        'panMap
        '
        Me.panMap.AllowDrop = True
        Me.panMap.AutoScroll = True
        Me.panMap.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.panMap.BackColor = System.Drawing.Color.Lavender
        Me.panMap.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.panMap.Controls.Add(Me.pbMap)
        Me.panMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMap.Location = New System.Drawing.Point(0, 0)
        Me.panMap.MinimumSize = New System.Drawing.Size(640, 100)
        Me.panMap.Name = "panMap"
        Me.panMap.Padding = New System.Windows.Forms.Padding(3)
        Me.panMap.Size = New System.Drawing.Size(806, 605)
        Me.panMap.TabIndex = 0
        '
        'pbMap
        '
        Me.pbMap.BackColor = System.Drawing.Color.White
        Me.pbMap.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbMap.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbMap.Location = New System.Drawing.Point(3, 3)
        Me.pbMap.MaximumSize = New System.Drawing.Size(1024, 786)
        Me.pbMap.MinimumSize = New System.Drawing.Size(640, 480)
        Me.pbMap.Name = "pbMap"
        Me.pbMap.Padding = New System.Windows.Forms.Padding(3)
        Me.pbMap.Size = New System.Drawing.Size(800, 600)
        Me.pbMap.TabIndex = 0
        Me.pbMap.TabStop = False
        '
        'TableLayoutPanelConsoles
        '
        Me.TableLayoutPanelConsoles.ColumnCount = 1
        Me.TableLayoutPanelConsoles.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelConsoles.Controls.Add(Me.PanelConsoles, 0, 0)
        Me.TableLayoutPanelConsoles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelConsoles.Location = New System.Drawing.Point(0, 613)
        Me.TableLayoutPanelConsoles.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanelConsoles.Name = "TableLayoutPanelConsoles"
        Me.TableLayoutPanelConsoles.RowCount = 1
        Me.TableLayoutPanelConsoles.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanelConsoles.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.TableLayoutPanelConsoles.Size = New System.Drawing.Size(814, 1)
        Me.TableLayoutPanelConsoles.TabIndex = 2
        '
        'PanelConsoles
        '
        Me.PanelConsoles.BackColor = System.Drawing.Color.WhiteSmoke
        Me.PanelConsoles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelConsoles.Controls.Add(Me.StatusStripConsoles)
        Me.PanelConsoles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelConsoles.Location = New System.Drawing.Point(3, 3)
        Me.PanelConsoles.Name = "PanelConsoles"
        Me.PanelConsoles.Size = New System.Drawing.Size(808, 1)
        Me.PanelConsoles.TabIndex = 2
        '
        'StatusStripConsoles
        '
        Me.StatusStripConsoles.BackColor = System.Drawing.Color.Silver
        Me.StatusStripConsoles.BackgroundImage = My.Resources.Resources.botgrad1
        Me.StatusStripConsoles.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.StatusStripConsoles.Dock = System.Windows.Forms.DockStyle.Top
        Me.StatusStripConsoles.GripMargin = New System.Windows.Forms.Padding(0)
        Me.StatusStripConsoles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSSBDevice, Me.ToolStripStatusLabelSpacer, Me.ToolStripStatusLabelCloseConsole})
        Me.StatusStripConsoles.Location = New System.Drawing.Point(0, 0)
        Me.StatusStripConsoles.Name = "StatusStripConsoles"
        Me.StatusStripConsoles.Size = New System.Drawing.Size(806, 22)
        Me.StatusStripConsoles.SizingGrip = False
        Me.StatusStripConsoles.TabIndex = 1
        Me.StatusStripConsoles.Text = "StatusStripConsoles"
        '
        'TSSBDevice
        '
        Me.TSSBDevice.BackColor = System.Drawing.Color.Transparent
        Me.TSSBDevice.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TSSBDevice.Margin = New System.Windows.Forms.Padding(0)
        Me.TSSBDevice.Name = "TSSBDevice"
        Me.TSSBDevice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TSSBDevice.Size = New System.Drawing.Size(61, 22)
        Me.TSSBDevice.Text = "Device:"
        '
        'ToolStripStatusLabelSpacer
        '
        Me.ToolStripStatusLabelSpacer.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabelSpacer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabelSpacer.Name = "ToolStripStatusLabelSpacer"
        Me.ToolStripStatusLabelSpacer.Size = New System.Drawing.Size(725, 17)
        Me.ToolStripStatusLabelSpacer.Spring = True
        '
        'ToolStripStatusLabelCloseConsole
        '
        Me.ToolStripStatusLabelCloseConsole.AutoSize = False
        Me.ToolStripStatusLabelCloseConsole.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabelCloseConsole.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabelCloseConsole.Font = New System.Drawing.Font("Arial Black", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabelCloseConsole.Margin = New System.Windows.Forms.Padding(0, 3, -11, 0)
        Me.ToolStripStatusLabelCloseConsole.Name = "ToolStripStatusLabelCloseConsole"
        Me.ToolStripStatusLabelCloseConsole.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ToolStripStatusLabelCloseConsole.Size = New System.Drawing.Size(16, 19)
        Me.ToolStripStatusLabelCloseConsole.Text = "X"
        Me.ToolStripStatusLabelCloseConsole.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolStripStatusLabelCloseConsole.ToolTipText = "Close Console"
        '
        'PanelSide
        '
        Me.PanelSide.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.PanelSide.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelSide.Controls.Add(Me.Panel3)
        Me.PanelSide.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelSide.Location = New System.Drawing.Point(0, 0)
        Me.PanelSide.Name = "PanelSide"
        Me.PanelSide.Padding = New System.Windows.Forms.Padding(3)
        Me.PanelSide.Size = New System.Drawing.Size(194, 614)
        Me.PanelSide.TabIndex = 1
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.tableLayoutPan)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(3, 3)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(188, 608)
        Me.Panel3.TabIndex = 2
        '
        'tableLayoutPan
        '
        Me.tableLayoutPan.AutoSize = True
        Me.tableLayoutPan.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.tableLayoutPan.BackColor = System.Drawing.Color.White
        Me.tableLayoutPan.ColumnCount = 1
        Me.tableLayoutPan.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.tableLayoutPan.Controls.Add(Me.PanelBottom, 0, 2)
        Me.tableLayoutPan.Controls.Add(Me.ButtonDevs, 0, 0)
        Me.tableLayoutPan.Controls.Add(Me.PanelDevs, 0, 1)
        Me.tableLayoutPan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tableLayoutPan.Location = New System.Drawing.Point(0, 0)
        Me.tableLayoutPan.Margin = New System.Windows.Forms.Padding(0)
        Me.tableLayoutPan.Name = "tableLayoutPan"
        Me.tableLayoutPan.RowCount = 3
        Me.tableLayoutPan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tableLayoutPan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tableLayoutPan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.tableLayoutPan.Size = New System.Drawing.Size(186, 606)
        Me.tableLayoutPan.TabIndex = 0
        '
        'PanelBottom
        '
        Me.PanelBottom.BackgroundImage = My.Resources.Resources.botgrad
        Me.PanelBottom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelBottom.Controls.Add(Me.Label1)
        Me.PanelBottom.Controls.Add(Me.PictureBox2)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelBottom.Location = New System.Drawing.Point(0, 565)
        Me.PanelBottom.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelBottom.MaximumSize = New System.Drawing.Size(0, 41)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(186, 41)
        Me.PanelBottom.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.SlateGray
        Me.Label1.Location = New System.Drawing.Point(158, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 12)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "v. a1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.AccessibleName = "Notebook"
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.BackgroundImage = My.Resources.Resources.logo
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox2.Location = New System.Drawing.Point(3, 1)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(180, 38)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Tag = "8"
        '
        'ButtonDevs
        '
        Me.ButtonDevs.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.ButtonDevs.BackgroundImage = CType(resources.GetObject("ButtonDevs.BackgroundImage"), System.Drawing.Image)
        Me.ButtonDevs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonDevs.ContextMenuStrip = Me.contextMenuDock
        Me.ButtonDevs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonDevs.FlatAppearance.BorderColor = System.Drawing.Color.Lavender
        Me.ButtonDevs.FlatAppearance.BorderSize = 0
        Me.ButtonDevs.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ButtonDevs.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonDevs.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.ButtonDevs.Location = New System.Drawing.Point(0, 0)
        Me.ButtonDevs.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonDevs.Name = "ButtonDevs"
        Me.ButtonDevs.Size = New System.Drawing.Size(186, 22)
        Me.ButtonDevs.TabIndex = 4
        Me.ButtonDevs.Text = "Icons"
        Me.ButtonDevs.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonDevs.UseVisualStyleBackColor = False
        '
        'contextMenuDock
        '
        Me.contextMenuDock.AutoSize = False
        Me.contextMenuDock.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DockRightToolStripMenuItem})
        Me.contextMenuDock.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.contextMenuDock.Name = "contextMenu"
        Me.contextMenuDock.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.contextMenuDock.ShowImageMargin = False
        Me.contextMenuDock.ShowItemToolTips = False
        Me.contextMenuDock.Size = New System.Drawing.Size(71, 26)
        '
        'DockRightToolStripMenuItem
        '
        Me.DockRightToolStripMenuItem.AutoSize = False
        Me.DockRightToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.DockRightToolStripMenuItem.Name = "DockRightToolStripMenuItem"
        Me.DockRightToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.DockRightToolStripMenuItem.ShowShortcutKeys = False
        Me.DockRightToolStripMenuItem.Size = New System.Drawing.Size(70, 22)
        Me.DockRightToolStripMenuItem.Text = "Dock Left"
        '
        'PanelDevs
        '
        Me.PanelDevs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelDevs.Controls.Add(Me.Label20)
        Me.PanelDevs.Controls.Add(Me.PictureBox20)
        Me.PanelDevs.Controls.Add(Me.PictureBox17)
        Me.PanelDevs.Controls.Add(Me.Label17)
        Me.PanelDevs.Controls.Add(Me.Label18)
        Me.PanelDevs.Controls.Add(Me.Label19)
        Me.PanelDevs.Controls.Add(Me.PictureBox18)
        Me.PanelDevs.Controls.Add(Me.PictureBox19)
        Me.PanelDevs.Controls.Add(Me.PictureBox14)
        Me.PanelDevs.Controls.Add(Me.Label14)
        Me.PanelDevs.Controls.Add(Me.Label15)
        Me.PanelDevs.Controls.Add(Me.Label16)
        Me.PanelDevs.Controls.Add(Me.PictureBox15)
        Me.PanelDevs.Controls.Add(Me.PictureBox16)
        Me.PanelDevs.Controls.Add(Me.PictureBox10)
        Me.PanelDevs.Controls.Add(Me.PictureBox11)
        Me.PanelDevs.Controls.Add(Me.Label11)
        Me.PanelDevs.Controls.Add(Me.Label12)
        Me.PanelDevs.Controls.Add(Me.Label13)
        Me.PanelDevs.Controls.Add(Me.PictureBox12)
        Me.PanelDevs.Controls.Add(Me.PictureBox13)
        Me.PanelDevs.Controls.Add(Me.Label9)
        Me.PanelDevs.Controls.Add(Me.Label10)
        Me.PanelDevs.Controls.Add(Me.PictureBox9)
        Me.PanelDevs.Controls.Add(Me.Label8)
        Me.PanelDevs.Controls.Add(Me.PictureBox8)
        Me.PanelDevs.Controls.Add(Me.Label5)
        Me.PanelDevs.Controls.Add(Me.Label6)
        Me.PanelDevs.Controls.Add(Me.Label7)
        Me.PanelDevs.Controls.Add(Me.PictureBox3)
        Me.PanelDevs.Controls.Add(Me.PictureBox6)
        Me.PanelDevs.Controls.Add(Me.PictureBox7)
        Me.PanelDevs.Controls.Add(Me.Label4)
        Me.PanelDevs.Controls.Add(Me.Label3)
        Me.PanelDevs.Controls.Add(Me.Label2)
        Me.PanelDevs.Controls.Add(Me.PictureBox5)
        Me.PanelDevs.Controls.Add(Me.PictureBox4)
        Me.PanelDevs.Controls.Add(Me.PictureBox1)
        Me.PanelDevs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDevs.Location = New System.Drawing.Point(0, 22)
        Me.PanelDevs.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelDevs.Name = "PanelDevs"
        Me.PanelDevs.Size = New System.Drawing.Size(186, 543)
        Me.PanelDevs.TabIndex = 9
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(18, 407)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(32, 13)
        Me.Label20.TabIndex = 43
        Me.Label20.Text = "Zone"
        '
        'PictureBox20
        '
        Me.PictureBox20.AccessibleName = "Laptop"
        Me.PictureBox20.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox20.Image = My.Resources.Resources.zone
        Me.PictureBox20.Location = New System.Drawing.Point(12, 366)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox20.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox20.TabIndex = 42
        Me.PictureBox20.TabStop = False
        Me.PictureBox20.Tag = "18"
        Me.ToolTip1.SetToolTip(Me.PictureBox20, "Zone")
        '
        'PictureBox17
        '
        Me.PictureBox17.AccessibleName = "Server"
        Me.PictureBox17.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox17.Image = My.Resources.Resources.alice
        Me.PictureBox17.Location = New System.Drawing.Point(12, 306)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox17.TabIndex = 38
        Me.PictureBox17.TabStop = False
        Me.PictureBox17.Tag = "15"
        Me.ToolTip1.SetToolTip(Me.PictureBox17, "Alice")
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(136, 348)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(36, 13)
        Me.Label17.TabIndex = 41
        Me.Label17.Text = "Linker"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(80, 348)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(26, 13)
        Me.Label18.TabIndex = 40
        Me.Label18.Text = "Bob"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label19.Location = New System.Drawing.Point(17, 348)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(30, 13)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "Alice"
        '
        'PictureBox18
        '
        Me.PictureBox18.AccessibleName = "Firewall"
        Me.PictureBox18.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox18.Image = My.Resources.Resources.bob
        Me.PictureBox18.Location = New System.Drawing.Point(74, 306)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox18.TabIndex = 37
        Me.PictureBox18.TabStop = False
        Me.PictureBox18.Tag = "16"
        Me.ToolTip1.SetToolTip(Me.PictureBox18, "Bob")
        '
        'PictureBox19
        '
        Me.PictureBox19.AccessibleName = "Laptop"
        Me.PictureBox19.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox19.Image = My.Resources.Resources.interconnect
        Me.PictureBox19.Location = New System.Drawing.Point(134, 307)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox19.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox19.TabIndex = 36
        Me.PictureBox19.TabStop = False
        Me.PictureBox19.Tag = "17"
        Me.ToolTip1.SetToolTip(Me.PictureBox19, "Linker")
        '
        'PictureBox14
        '
        Me.PictureBox14.AccessibleName = "Server"
        Me.PictureBox14.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox14.Image = My.Resources.Resources.cablemodem
        Me.PictureBox14.Location = New System.Drawing.Point(12, 244)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox14.TabIndex = 32
        Me.PictureBox14.TabStop = False
        Me.PictureBox14.Tag = "12"
        Me.ToolTip1.SetToolTip(Me.PictureBox14, "Cable Modem")
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(142, 286)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(25, 13)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = "Key"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(79, 286)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(31, 13)
        Me.Label15.TabIndex = 34
        Me.Label15.Text = "Lock"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label16.Location = New System.Drawing.Point(0, 286)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(71, 13)
        Me.Label16.TabIndex = 33
        Me.Label16.Text = "Cable modem"
        '
        'PictureBox15
        '
        Me.PictureBox15.AccessibleName = "Firewall"
        Me.PictureBox15.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox15.Image = My.Resources.Resources.lock
        Me.PictureBox15.Location = New System.Drawing.Point(74, 244)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox15.TabIndex = 31
        Me.PictureBox15.TabStop = False
        Me.PictureBox15.Tag = "13"
        Me.ToolTip1.SetToolTip(Me.PictureBox15, "Lock")
        '
        'PictureBox16
        '
        Me.PictureBox16.AccessibleName = "Laptop"
        Me.PictureBox16.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox16.Image = My.Resources.Resources.key
        Me.PictureBox16.Location = New System.Drawing.Point(134, 245)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox16.TabIndex = 30
        Me.PictureBox16.TabStop = False
        Me.PictureBox16.Tag = "14"
        Me.ToolTip1.SetToolTip(Me.PictureBox16, "Key")
        '
        'PictureBox10
        '
        Me.PictureBox10.AccessibleName = "Laptop"
        Me.PictureBox10.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox10.Image = My.Resources.Resources.layer_3_switch
        Me.PictureBox10.Location = New System.Drawing.Point(133, 125)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox10.TabIndex = 20
        Me.PictureBox10.TabStop = False
        Me.PictureBox10.Tag = "8"
        Me.ToolTip1.SetToolTip(Me.PictureBox10, "L3 Switch")
        '
        'PictureBox11
        '
        Me.PictureBox11.AccessibleName = "Server"
        Me.PictureBox11.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox11.Image = My.Resources.Resources.wireless_router
        Me.PictureBox11.Location = New System.Drawing.Point(12, 183)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox11.TabIndex = 26
        Me.PictureBox11.TabStop = False
        Me.PictureBox11.Tag = "9"
        Me.ToolTip1.SetToolTip(Me.PictureBox11, "Wireless Router")
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(146, 225)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(13, 13)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "?"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(68, 225)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 13)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "IP Phone"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label13.Location = New System.Drawing.Point(9, 225)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(47, 13)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "Wireless"
        '
        'PictureBox12
        '
        Me.PictureBox12.AccessibleName = "Firewall"
        Me.PictureBox12.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox12.Image = My.Resources.Resources.ip_phone
        Me.PictureBox12.Location = New System.Drawing.Point(74, 188)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox12.TabIndex = 25
        Me.PictureBox12.TabStop = False
        Me.PictureBox12.Tag = "10"
        Me.ToolTip1.SetToolTip(Me.PictureBox12, "IP Phone")
        '
        'PictureBox13
        '
        Me.PictureBox13.AccessibleName = "Laptop"
        Me.PictureBox13.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox13.Image = My.Resources.Resources.anything
        Me.PictureBox13.Location = New System.Drawing.Point(134, 188)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox13.TabIndex = 24
        Me.PictureBox13.TabStop = False
        Me.PictureBox13.Tag = "11"
        Me.ToolTip1.SetToolTip(Me.PictureBox13, "Anything you want")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(126, 163)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(54, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "L3 Switch"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(79, 163)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 13)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Hub"
        '
        'PictureBox9
        '
        Me.PictureBox9.AccessibleName = "Firewall"
        Me.PictureBox9.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox9.Image = My.Resources.Resources.hub
        Me.PictureBox9.Location = New System.Drawing.Point(73, 125)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox9.TabIndex = 21
        Me.PictureBox9.TabStop = False
        Me.PictureBox9.Tag = "7"
        Me.ToolTip1.SetToolTip(Me.PictureBox9, "Hub")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label8.Location = New System.Drawing.Point(15, 163)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 13)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Cloud"
        '
        'PictureBox8
        '
        Me.PictureBox8.AccessibleName = "Cloud"
        Me.PictureBox8.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox8.Image = My.Resources.Resources.cloud
        Me.PictureBox8.Location = New System.Drawing.Point(12, 125)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox8.TabIndex = 18
        Me.PictureBox8.TabStop = False
        Me.PictureBox8.Tag = "6"
        Me.ToolTip1.SetToolTip(Me.PictureBox8, "Cloud")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(134, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Laptop"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(73, 105)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Firewall"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label7.Location = New System.Drawing.Point(13, 105)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Server"
        '
        'PictureBox3
        '
        Me.PictureBox3.AccessibleName = "Server"
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Image = My.Resources.Resources.server
        Me.PictureBox3.Location = New System.Drawing.Point(12, 67)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox3.TabIndex = 14
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Tag = "3"
        Me.ToolTip1.SetToolTip(Me.PictureBox3, "Server")
        '
        'PictureBox6
        '
        Me.PictureBox6.AccessibleName = "Firewall"
        Me.PictureBox6.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox6.Image = My.Resources.Resources.firewall
        Me.PictureBox6.Location = New System.Drawing.Point(74, 67)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox6.TabIndex = 13
        Me.PictureBox6.TabStop = False
        Me.PictureBox6.Tag = "4"
        Me.ToolTip1.SetToolTip(Me.PictureBox6, "Cisco Pix Firewall")
        '
        'PictureBox7
        '
        Me.PictureBox7.AccessibleName = "Laptop"
        Me.PictureBox7.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox7.Image = My.Resources.Resources.notebook
        Me.PictureBox7.Location = New System.Drawing.Point(134, 67)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox7.TabIndex = 12
        Me.PictureBox7.TabStop = False
        Me.PictureBox7.Tag = "5"
        Me.ToolTip1.SetToolTip(Me.PictureBox7, "Laptop")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(144, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(21, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "PC"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(74, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Switch"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Label2.Location = New System.Drawing.Point(13, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Router"
        '
        'PictureBox5
        '
        Me.PictureBox5.AccessibleName = "Router"
        Me.PictureBox5.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox5.Image = My.Resources.Resources.router
        Me.PictureBox5.Location = New System.Drawing.Point(12, 6)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox5.TabIndex = 8
        Me.PictureBox5.TabStop = False
        Me.PictureBox5.Tag = "0"
        Me.ToolTip1.SetToolTip(Me.PictureBox5, "Cisco Router")
        '
        'PictureBox4
        '
        Me.PictureBox4.AccessibleName = "Switch"
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.Image = My.Resources.Resources.switch
        Me.PictureBox4.Location = New System.Drawing.Point(69, 2)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox4.TabIndex = 7
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.Tag = "1"
        Me.ToolTip1.SetToolTip(Me.PictureBox4, "Cisco Workgroup Switch")
        '
        'PictureBox1
        '
        Me.PictureBox1.AccessibleName = "PC"
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.pc
        Me.PictureBox1.Location = New System.Drawing.Point(134, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Tag = "2"
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Client PC" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- 1 Ethernet NIC")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 400
        Me.ToolTip1.ReshowDelay = 100
        '
        'PanelMasterSub
        '
        Me.PanelMasterSub.AutoScroll = True
        Me.PanelMasterSub.BackColor = System.Drawing.Color.Lavender
        Me.PanelMasterSub.Controls.Add(Me.PanelMaster)
        Me.PanelMasterSub.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMasterSub.Location = New System.Drawing.Point(0, 27)
        Me.PanelMasterSub.Name = "PanelMasterSub"
        Me.PanelMasterSub.Size = New System.Drawing.Size(1008, 614)
        Me.PanelMasterSub.TabIndex = 5
        '
        'ContextMenuDevice
        '
        Me.ContextMenuDevice.AutoSize = False
        Me.ContextMenuDevice.BackColor = System.Drawing.Color.Lavender
        Me.ContextMenuDevice.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiConfigure})
        Me.ContextMenuDevice.Name = "ContextMenuPC"
        Me.ContextMenuDevice.ShowImageMargin = False
        Me.ContextMenuDevice.ShowItemToolTips = False
        Me.ContextMenuDevice.Size = New System.Drawing.Size(75, 48)
        '
        'tsmiConfigure
        '
        Me.tsmiConfigure.AutoSize = False
        Me.tsmiConfigure.Name = "tsmiConfigure"
        Me.tsmiConfigure.Size = New System.Drawing.Size(54, 22)
        Me.tsmiConfigure.Text = "Edit"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AutoSize = False
        Me.MenuStrip1.BackgroundImage = My.Resources.Resources.topgrad
        Me.MenuStrip1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFile, Me.ToolStripMenuItem3, Me.tsmiDevice, Me.tsmiHelp, Me.ToolStripButton1, Me.ToolStripButton6, Me.ToolStripButton8, Me.tsmiSaveImage, Me.ToolStripButton9, Me.ToolStripSeparator5, Me.ToolStripButton10, Me.ToolStripTextBox1, Me.tsbPortScan, Me.ToolStripSeparator10, Me.ExpertTSMI, Me.ToolStripButton3, Me.ToolStripSeparator7, Me.ToolStripSeparator11, Me.tsmiHelpicon, Me.ToolStripButton12, Me.tsbEditIconProps})
        Me.MenuStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 27)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'tsmiFile
        '
        Me.tsmiFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.ToolStripMenuItem4, Me.ToolStripMenuItem9, Me.ToolStripMenuItem15, Me.ToolStripSeparator1, Me.MapProps, Me.ToolStripSeparator2, Me.TSMI_Close})
        Me.tsmiFile.Name = "tsmiFile"
        Me.tsmiFile.Size = New System.Drawing.Size(37, 19)
        Me.tsmiFile.Text = "&File"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Image = My.Resources.Resources.newmap2
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(162, 24)
        Me.ToolStripMenuItem5.Text = "&New Network"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Image = My.Resources.Resources.openmap
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(162, 24)
        Me.ToolStripMenuItem4.Text = "&Open Network..."
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Image = My.Resources.Resources.save1
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(162, 24)
        Me.ToolStripMenuItem9.Text = "&Save Network"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Image = My.Resources.Resources.export
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(162, 24)
        Me.ToolStripMenuItem15.Text = "E&xport as Image"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(159, 6)
        '
        'MapProps
        '
        Me.MapProps.Image = My.Resources.Resources.props
        Me.MapProps.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MapProps.Name = "MapProps"
        Me.MapProps.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter), System.Windows.Forms.Keys)
        Me.MapProps.ShowShortcutKeys = False
        Me.MapProps.Size = New System.Drawing.Size(162, 24)
        Me.MapProps.Text = "Map Properties"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(159, 6)
        '
        'TSMI_Close
        '
        Me.TSMI_Close.Name = "TSMI_Close"
        Me.TSMI_Close.Size = New System.Drawing.Size(162, 24)
        Me.TSMI_Close.Text = "E&xit"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiEdit, Me.ToolStripMenuItem7, Me.ToolStripSeparator3, Me.tsmiPortScan})
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(67, 19)
        Me.ToolStripMenuItem3.Text = "&Selection"
        '
        'tsmiEdit
        '
        Me.tsmiEdit.Image = My.Resources.Resources.props
        Me.tsmiEdit.Name = "tsmiEdit"
        Me.tsmiEdit.Size = New System.Drawing.Size(120, 22)
        Me.tsmiEdit.Text = "&Edit"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Image = My.Resources.Resources.deldev1
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(120, 22)
        Me.ToolStripMenuItem7.Text = "&Delete"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(117, 6)
        Me.ToolStripSeparator3.Visible = False
        '
        'tsmiPortScan
        '
        Me.tsmiPortScan.Image = My.Resources.Resources.scanicon
        Me.tsmiPortScan.Name = "tsmiPortScan"
        Me.tsmiPortScan.Size = New System.Drawing.Size(120, 22)
        Me.tsmiPortScan.Text = "Port&scan"
        Me.tsmiPortScan.Visible = False
        '
        'tsmiDevice
        '
        Me.tsmiDevice.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem8, Me.ToolStripMenuItem14})
        Me.tsmiDevice.Name = "tsmiDevice"
        Me.tsmiDevice.Size = New System.Drawing.Size(70, 19)
        Me.tsmiDevice.Text = "&Discovery"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Image = My.Resources.Resources.detail
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(169, 22)
        Me.ToolStripMenuItem8.Text = "&Ping Subnet Scan "
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Image = My.Resources.Resources.pingicon
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(169, 22)
        Me.ToolStripMenuItem14.Text = "&Traceroute Scan"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem20, Me.ToolStripSeparator4, Me.ToolStripMenuItem6, Me.ToolStripMenuItem1, Me.ToolStripSeparator6, Me.AboutTSMI})
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(44, 19)
        Me.tsmiHelp.Text = "&Help"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Image = My.Resources.Resources.help
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(171, 22)
        Me.ToolStripMenuItem20.Text = "User &Manual"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(168, 6)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Image = My.Resources.Resources.website
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(171, 22)
        Me.ToolStripMenuItem6.Text = "Online &Support"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Image = My.Resources.Resources.updates
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.ToolStripMenuItem1.Text = "Check for &Updates"
        Me.ToolStripMenuItem1.Visible = False
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(168, 6)
        '
        'AboutTSMI
        '
        Me.AboutTSMI.Name = "AboutTSMI"
        Me.AboutTSMI.Size = New System.Drawing.Size(171, 22)
        Me.AboutTSMI.Text = "&About VNT"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AutoSize = False
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = My.Resources.Resources.newmap2
        Me.ToolStripButton1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Margin = New System.Windows.Forms.Padding(64, -1, 0, 2)
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(26, 24)
        Me.ToolStripButton1.Text = "New Map"
        Me.ToolStripButton1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.AutoSize = False
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = My.Resources.Resources.openmap
        Me.ToolStripButton6.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolStripButton6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Margin = New System.Windows.Forms.Padding(0, -2, 0, 2)
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(26, 24)
        Me.ToolStripButton6.Text = "Open Map"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.AutoSize = False
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = My.Resources.Resources.save1
        Me.ToolStripButton8.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolStripButton8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Margin = New System.Windows.Forms.Padding(0, -1, 0, 2)
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(26, 24)
        Me.ToolStripButton8.Text = "Save Map"
        '
        'tsmiSaveImage
        '
        Me.tsmiSaveImage.AutoSize = False
        Me.tsmiSaveImage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmiSaveImage.Image = My.Resources.Resources.export
        Me.tsmiSaveImage.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.tsmiSaveImage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiSaveImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiSaveImage.Margin = New System.Windows.Forms.Padding(0, -1, 0, 2)
        Me.tsmiSaveImage.Name = "tsmiSaveImage"
        Me.tsmiSaveImage.Size = New System.Drawing.Size(26, 24)
        Me.tsmiSaveImage.Text = "Save Map as Image"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.AutoSize = False
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Image = My.Resources.Resources.props
        Me.ToolStripButton9.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolStripButton9.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Margin = New System.Windows.Forms.Padding(1, -1, 0, 2)
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(24, 24)
        Me.ToolStripButton9.Text = "Map Properties"
        Me.ToolStripButton9.ToolTipText = "Map Properties"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripSeparator5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ToolStripSeparator5.Margin = New System.Windows.Forms.Padding(0, -1, 0, 0)
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.AutoSize = False
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton10.Image = My.Resources.Resources.deldev1
        Me.ToolStripButton10.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Margin = New System.Windows.Forms.Padding(0, -1, 0, 2)
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(26, 24)
        Me.ToolStripButton10.Text = "Delete Device or Connection"
        Me.ToolStripButton10.ToolTipText = "Delete"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.AutoSize = False
        Me.ToolStripTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ToolStripTextBox1.Margin = New System.Windows.Forms.Padding(6, -2, 6, 0)
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(25, 24)
        Me.ToolStripTextBox1.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolStripTextBox1.Visible = False
        '
        'tsbPortScan
        '
        Me.tsbPortScan.AutoSize = False
        Me.tsbPortScan.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPortScan.Image = My.Resources.Resources.scanicon
        Me.tsbPortScan.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.tsbPortScan.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPortScan.Margin = New System.Windows.Forms.Padding(0, -1, 0, 2)
        Me.tsbPortScan.Name = "tsbPortScan"
        Me.tsbPortScan.Size = New System.Drawing.Size(26, 24)
        Me.tsbPortScan.Text = "Portscan"
        Me.tsbPortScan.ToolTipText = "Portscan selected device"
        Me.tsbPortScan.Visible = False
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Margin = New System.Windows.Forms.Padding(0, -1, 0, 0)
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 23)
        '
        'ExpertTSMI
        '
        Me.ExpertTSMI.AutoSize = False
        Me.ExpertTSMI.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExpertTSMI.Image = My.Resources.Resources.detail
        Me.ExpertTSMI.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ExpertTSMI.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ExpertTSMI.Margin = New System.Windows.Forms.Padding(0, -1, 0, 2)
        Me.ExpertTSMI.Name = "ExpertTSMI"
        Me.ExpertTSMI.Size = New System.Drawing.Size(26, 24)
        Me.ExpertTSMI.Text = "Ping Scan Subnet"
        Me.ExpertTSMI.ToolTipText = "Scan Subnet"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.AutoSize = False
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = My.Resources.Resources.pingicon
        Me.ToolStripButton3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Margin = New System.Windows.Forms.Padding(0, -1, 0, 2)
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(26, 24)
        Me.ToolStripButton3.Text = "Visual Tracert"
        Me.ToolStripButton3.ToolTipText = "Visual Tracert"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Margin = New System.Windows.Forms.Padding(0, -1, 0, 0)
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 23)
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Margin = New System.Windows.Forms.Padding(0, -1, 0, 0)
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 23)
        Me.ToolStripSeparator11.Visible = False
        '
        'tsmiHelpicon
        '
        Me.tsmiHelpicon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsmiHelpicon.Image = My.Resources.Resources.helpicon
        Me.tsmiHelpicon.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.tsmiHelpicon.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmiHelpicon.Margin = New System.Windows.Forms.Padding(2, -1, 0, 2)
        Me.tsmiHelpicon.Name = "tsmiHelpicon"
        Me.tsmiHelpicon.Size = New System.Drawing.Size(23, 20)
        Me.tsmiHelpicon.Text = "Help"
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton12.Image = My.Resources.Resources.website
        Me.ToolStripButton12.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolStripButton12.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Margin = New System.Windows.Forms.Padding(2, -1, 0, 2)
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton12.Text = "Online Support"
        '
        'tsbEditIconProps
        '
        Me.tsbEditIconProps.AutoSize = False
        Me.tsbEditIconProps.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEditIconProps.Image = My.Resources.Resources.detail
        Me.tsbEditIconProps.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.tsbEditIconProps.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEditIconProps.Margin = New System.Windows.Forms.Padding(0, -1, 0, 2)
        Me.tsbEditIconProps.Name = "tsbEditIconProps"
        Me.tsbEditIconProps.Size = New System.Drawing.Size(26, 24)
        Me.tsbEditIconProps.Text = "Edit Icon Props"
        Me.tsbEditIconProps.ToolTipText = "Edit Icon Props"
        Me.tsbEditIconProps.Visible = False
        '
        'ContextMenuConn
        '
        Me.ContextMenuConn.AllowMerge = False
        Me.ContextMenuConn.AutoSize = False
        Me.ContextMenuConn.BackColor = System.Drawing.Color.Lavender
        Me.ContextMenuConn.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem16})
        Me.ContextMenuConn.Name = "ContextMenuPC"
        Me.ContextMenuConn.ShowImageMargin = False
        Me.ContextMenuConn.ShowItemToolTips = False
        Me.ContextMenuConn.Size = New System.Drawing.Size(55, 25)
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.AutoSize = False
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(54, 22)
        Me.ToolStripMenuItem16.Text = "Edit"
        '
        'DsTables
        '
        Me.DsTables.DataSetName = "dsTables"
        Me.DsTables.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DtTrafficLogBindingSource
        '
        Me.DtTrafficLogBindingSource.DataMember = "dtTrafficLog"
        Me.DtTrafficLogBindingSource.DataSource = Me.DsTables
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(1008, 641)
        Me.Controls.Add(Me.PanelMasterSub)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(970, 430)
        Me.Name = "Form1"
        Me.Text = "Zenvitra"
        Me.PanelMaster.ResumeLayout(False)
        Me.MainRightPanel.ResumeLayout(False)
        Me.MainRightPanel.PerformLayout()
        Me.TableLayoutPanelMain.ResumeLayout(False)
        Me.PanelMainrightsub.ResumeLayout(False)
        Me.panMap.ResumeLayout(False)
        CType(Me.pbMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanelConsoles.ResumeLayout(False)
        Me.PanelConsoles.ResumeLayout(False)
        Me.PanelConsoles.PerformLayout()
        Me.StatusStripConsoles.ResumeLayout(False)
        Me.StatusStripConsoles.PerformLayout()
        Me.PanelSide.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.tableLayoutPan.ResumeLayout(False)
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelBottom.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.contextMenuDock.ResumeLayout(False)
        Me.PanelDevs.ResumeLayout(False)
        Me.PanelDevs.PerformLayout()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMasterSub.ResumeLayout(False)
        Me.ContextMenuDevice.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuConn.ResumeLayout(False)
        CType(Me.DsTables, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DtTrafficLogBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
