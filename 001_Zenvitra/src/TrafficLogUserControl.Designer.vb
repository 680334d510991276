<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrafficLogUserControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.DeviceComboBox = New System.Windows.Forms.ComboBox
        Me.DeviceLabel1 = New System.Windows.Forms.Label
        Me.TopPanel1 = New System.Windows.Forms.Panel
        Me.LabelProtocols = New System.Windows.Forms.Label
        Me.detailPB = New System.Windows.Forms.PictureBox
        Me.ProtocolsComboBox = New System.Windows.Forms.ComboBox
        Me.BotPanel2 = New System.Windows.Forms.Panel
        Me.TrafficLogDataGridView1 = New System.Windows.Forms.DataGridView
        Me.IDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DeviceDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TypeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DirectionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FromTo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Time = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DtTrafficLogBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsTables = New Zenvitra.dsTables
        Me.TopPanel1.SuspendLayout()
        CType(Me.detailPB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BotPanel2.SuspendLayout()
        CType(Me.TrafficLogDataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DtTrafficLogBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsTables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DeviceComboBox
        '
        Me.DeviceComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DeviceComboBox.FormattingEnabled = True
        Me.DeviceComboBox.Location = New System.Drawing.Point(89, 7)
        Me.DeviceComboBox.Name = "DeviceComboBox"
        Me.DeviceComboBox.Size = New System.Drawing.Size(129, 21)
        Me.DeviceComboBox.Sorted = True
        Me.DeviceComboBox.TabIndex = 0
        '
        'DeviceLabel1
        '
        Me.DeviceLabel1.AutoSize = True
        Me.DeviceLabel1.Location = New System.Drawing.Point(6, 10)
        Me.DeviceLabel1.Name = "DeviceLabel1"
        Me.DeviceLabel1.Size = New System.Drawing.Size(77, 13)
        Me.DeviceLabel1.TabIndex = 1
        Me.DeviceLabel1.Text = "Select Device:"
        '
        'TopPanel1
        '
        Me.TopPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TopPanel1.Controls.Add(Me.LabelProtocols)
        Me.TopPanel1.Controls.Add(Me.detailPB)
        Me.TopPanel1.Controls.Add(Me.ProtocolsComboBox)
        Me.TopPanel1.Controls.Add(Me.DeviceComboBox)
        Me.TopPanel1.Controls.Add(Me.DeviceLabel1)
        Me.TopPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TopPanel1.Name = "TopPanel1"
        Me.TopPanel1.Size = New System.Drawing.Size(227, 62)
        Me.TopPanel1.TabIndex = 3
        '
        'LabelProtocols
        '
        Me.LabelProtocols.AutoSize = True
        Me.LabelProtocols.Location = New System.Drawing.Point(29, 37)
        Me.LabelProtocols.Name = "LabelProtocols"
        Me.LabelProtocols.Size = New System.Drawing.Size(54, 13)
        Me.LabelProtocols.TabIndex = 3
        Me.LabelProtocols.Text = "Protocols:"
        '
        'detailPB
        '
        Me.detailPB.Image = Global.Zenvitra.My.Resources.Resources.detail
        Me.detailPB.Location = New System.Drawing.Point(198, 35)
        Me.detailPB.Name = "detailPB"
        Me.detailPB.Size = New System.Drawing.Size(20, 20)
        Me.detailPB.TabIndex = 2
        Me.detailPB.TabStop = False
        Me.detailPB.Visible = False
        '
        'ProtocolsComboBox
        '
        Me.ProtocolsComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ProtocolsComboBox.FormattingEnabled = True
        Me.ProtocolsComboBox.Location = New System.Drawing.Point(89, 34)
        Me.ProtocolsComboBox.Name = "ProtocolsComboBox"
        Me.ProtocolsComboBox.Size = New System.Drawing.Size(129, 21)
        Me.ProtocolsComboBox.Sorted = True
        Me.ProtocolsComboBox.TabIndex = 0
        '
        'BotPanel2
        '
        Me.BotPanel2.Controls.Add(Me.TrafficLogDataGridView1)
        Me.BotPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BotPanel2.Location = New System.Drawing.Point(0, 62)
        Me.BotPanel2.Name = "BotPanel2"
        Me.BotPanel2.Size = New System.Drawing.Size(227, 248)
        Me.BotPanel2.TabIndex = 4
        '
        'TrafficLogDataGridView1
        '
        Me.TrafficLogDataGridView1.AllowUserToAddRows = False
        Me.TrafficLogDataGridView1.AllowUserToDeleteRows = False
        Me.TrafficLogDataGridView1.AllowUserToResizeRows = False
        Me.TrafficLogDataGridView1.AutoGenerateColumns = False
        Me.TrafficLogDataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.TrafficLogDataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TrafficLogDataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TrafficLogDataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IDDataGridViewTextBoxColumn, Me.DeviceDataGridViewTextBoxColumn, Me.TypeDataGridViewTextBoxColumn, Me.DirectionDataGridViewTextBoxColumn, Me.FromTo, Me.Time})
        Me.TrafficLogDataGridView1.DataSource = Me.DtTrafficLogBindingSource
        Me.TrafficLogDataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrafficLogDataGridView1.GridColor = System.Drawing.Color.SlateGray
        Me.TrafficLogDataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.TrafficLogDataGridView1.MultiSelect = False
        Me.TrafficLogDataGridView1.Name = "TrafficLogDataGridView1"
        Me.TrafficLogDataGridView1.ReadOnly = True
        Me.TrafficLogDataGridView1.RowHeadersVisible = False
        Me.TrafficLogDataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.TrafficLogDataGridView1.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Lavender
        Me.TrafficLogDataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TrafficLogDataGridView1.Size = New System.Drawing.Size(227, 248)
        Me.TrafficLogDataGridView1.TabIndex = 3
        '
        'IDDataGridViewTextBoxColumn
        '
        Me.IDDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.IDDataGridViewTextBoxColumn.DataPropertyName = "ID"
        Me.IDDataGridViewTextBoxColumn.FillWeight = 35.0!
        Me.IDDataGridViewTextBoxColumn.HeaderText = "ID"
        Me.IDDataGridViewTextBoxColumn.MinimumWidth = 35
        Me.IDDataGridViewTextBoxColumn.Name = "IDDataGridViewTextBoxColumn"
        Me.IDDataGridViewTextBoxColumn.ReadOnly = True
        Me.IDDataGridViewTextBoxColumn.Width = 35
        '
        'DeviceDataGridViewTextBoxColumn
        '
        Me.DeviceDataGridViewTextBoxColumn.DataPropertyName = "Device"
        Me.DeviceDataGridViewTextBoxColumn.HeaderText = "Device"
        Me.DeviceDataGridViewTextBoxColumn.Name = "DeviceDataGridViewTextBoxColumn"
        Me.DeviceDataGridViewTextBoxColumn.ReadOnly = True
        Me.DeviceDataGridViewTextBoxColumn.Width = 55
        '
        'TypeDataGridViewTextBoxColumn
        '
        Me.TypeDataGridViewTextBoxColumn.DataPropertyName = "Type"
        Me.TypeDataGridViewTextBoxColumn.HeaderText = "Type"
        Me.TypeDataGridViewTextBoxColumn.Name = "TypeDataGridViewTextBoxColumn"
        Me.TypeDataGridViewTextBoxColumn.ReadOnly = True
        Me.TypeDataGridViewTextBoxColumn.Width = 55
        '
        'DirectionDataGridViewTextBoxColumn
        '
        Me.DirectionDataGridViewTextBoxColumn.DataPropertyName = "Direction"
        Me.DirectionDataGridViewTextBoxColumn.HeaderText = "Direction"
        Me.DirectionDataGridViewTextBoxColumn.Name = "DirectionDataGridViewTextBoxColumn"
        Me.DirectionDataGridViewTextBoxColumn.ReadOnly = True
        Me.DirectionDataGridViewTextBoxColumn.Width = 40
        '
        'FromTo
        '
        Me.FromTo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.FromTo.DataPropertyName = "FromTo"
        Me.FromTo.HeaderText = "From/To"
        Me.FromTo.MinimumWidth = 70
        Me.FromTo.Name = "FromTo"
        Me.FromTo.ReadOnly = True
        Me.FromTo.Width = 73
        '
        'Time
        '
        Me.Time.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCellsExceptHeader
        Me.Time.DataPropertyName = "Time"
        Me.Time.FillWeight = 70.0!
        Me.Time.HeaderText = "Time"
        Me.Time.Name = "Time"
        Me.Time.ReadOnly = True
        Me.Time.Width = 5
        '
        'DtTrafficLogBindingSource
        '
        Me.DtTrafficLogBindingSource.DataMember = "dtTrafficLog"
        Me.DtTrafficLogBindingSource.DataSource = Me.DsTables
        '
        'DsTables
        '
        Me.DsTables.DataSetName = "dsTables"
        Me.DsTables.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'TrafficLogUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.BotPanel2)
        Me.Controls.Add(Me.TopPanel1)
        Me.Name = "TrafficLogUserControl"
        Me.Size = New System.Drawing.Size(227, 310)
        Me.TopPanel1.ResumeLayout(False)
        Me.TopPanel1.PerformLayout()
        CType(Me.detailPB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BotPanel2.ResumeLayout(False)
        CType(Me.TrafficLogDataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DtTrafficLogBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsTables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DeviceComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DeviceLabel1 As System.Windows.Forms.Label
    Friend WithEvents TopPanel1 As System.Windows.Forms.Panel
    Friend WithEvents BotPanel2 As System.Windows.Forms.Panel
    Friend WithEvents TrafficLogDataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DtTrafficLogBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DsTables As Zenvitra.dsTables
    Friend WithEvents FromToDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents detailPB As System.Windows.Forms.PictureBox
    Friend WithEvents LabelProtocols As System.Windows.Forms.Label
    Friend WithEvents ProtocolsComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents IDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeviceDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TypeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DirectionDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FromTo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Time As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
