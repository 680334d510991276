<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogNewConn
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lbSourceName = New System.Windows.Forms.Label
        Me.lbTargetName = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.Label8 = New System.Windows.Forms.Label
        Me.Type = New System.Windows.Forms.TextBox
        Me.cbConnType = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbPortA = New System.Windows.Forms.ComboBox
        Me.cbPortB = New System.Windows.Forms.ComboBox
        Me.pbConnColor = New System.Windows.Forms.PictureBox
        Me.pbNewConnB = New System.Windows.Forms.PictureBox
        Me.pbNewConnA = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbStyle = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.tbPortALabel = New System.Windows.Forms.TextBox
        Me.tbPortBLabel = New System.Windows.Forms.TextBox
        Me.lblWidth = New System.Windows.Forms.Label
        Me.cbLineWidth = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.pbConnColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbNewConnB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbNewConnA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(167, 228)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "Cancel"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 35)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Interface Label:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(200, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Interface Label:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(136, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "<------------>"
        '
        'lbSourceName
        '
        Me.lbSourceName.Location = New System.Drawing.Point(9, 189)
        Me.lbSourceName.Name = "lbSourceName"
        Me.lbSourceName.Size = New System.Drawing.Size(100, 13)
        Me.lbSourceName.TabIndex = 14
        Me.lbSourceName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbTargetName
        '
        Me.lbTargetName.Location = New System.Drawing.Point(219, 189)
        Me.lbTargetName.Name = "lbTargetName"
        Me.lbTargetName.Size = New System.Drawing.Size(100, 13)
        Me.lbTargetName.TabIndex = 15
        Me.lbTargetName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ColorDialog1
        '
        Me.ColorDialog1.AnyColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(106, 162)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Color:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Type
        '
        Me.Type.Location = New System.Drawing.Point(123, 219)
        Me.Type.Name = "Type"
        Me.Type.Size = New System.Drawing.Size(20, 20)
        Me.Type.TabIndex = 18
        Me.Type.Text = "1"
        Me.Type.Visible = False
        '
        'cbConnType
        '
        Me.cbConnType.FormattingEnabled = True
        Me.cbConnType.Items.AddRange(New Object() {"UTP straight", "UTP cross-over", "UTP roll-over", "Serial back-to-back", "Wireless", "VPN"})
        Me.cbConnType.Location = New System.Drawing.Point(55, 6)
        Me.cbConnType.Name = "cbConnType"
        Me.cbConnType.Size = New System.Drawing.Size(258, 21)
        Me.cbConnType.TabIndex = 19
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Type:"
        '
        'cbPortA
        '
        Me.cbPortA.FormattingEnabled = True
        Me.cbPortA.Items.AddRange(New Object() {"Fa0/1", "Fa0/2", "Fa0/3", "Fa0/4", "Fa0/5", "Fa0/6", "Fa0/7", "Fa0/8", "Fa0/9", "Fa0/10", "Fa0/11", "Fa0/12", "Serial 1/0", "Serial 1/1", "Serial 1/2", "Serial 1/3", "Console", "Eth. NIC", "COM1"})
        Me.cbPortA.Location = New System.Drawing.Point(14, 51)
        Me.cbPortA.Name = "cbPortA"
        Me.cbPortA.Size = New System.Drawing.Size(116, 21)
        Me.cbPortA.TabIndex = 21
        '
        'cbPortB
        '
        Me.cbPortB.FormattingEnabled = True
        Me.cbPortB.Items.AddRange(New Object() {"Fa0/1", "Fa0/2", "Fa0/3", "Fa0/4", "Fa0/5", "Fa0/6", "Fa0/7", "Fa0/8", "Fa0/9", "Fa0/10", "Fa0/11", "Fa0/12", "Serial 1/0", "Serial 1/1", "Serial 1/2", "Serial 1/3", "Console", "Eth. NIC", "COM1"})
        Me.cbPortB.Location = New System.Drawing.Point(197, 51)
        Me.cbPortB.Name = "cbPortB"
        Me.cbPortB.Size = New System.Drawing.Size(116, 21)
        Me.cbPortB.TabIndex = 22
        '
        'pbConnColor
        '
        Me.pbConnColor.BackColor = System.Drawing.Color.Black
        Me.pbConnColor.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbConnColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbConnColor.Location = New System.Drawing.Point(159, 157)
        Me.pbConnColor.Name = "pbConnColor"
        Me.pbConnColor.Size = New System.Drawing.Size(40, 25)
        Me.pbConnColor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbConnColor.TabIndex = 16
        Me.pbConnColor.TabStop = False
        '
        'pbNewConnB
        '
        Me.pbNewConnB.BackColor = System.Drawing.Color.Transparent
        Me.pbNewConnB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbNewConnB.Location = New System.Drawing.Point(240, 125)
        Me.pbNewConnB.Name = "pbNewConnB"
        Me.pbNewConnB.Size = New System.Drawing.Size(64, 64)
        Me.pbNewConnB.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbNewConnB.TabIndex = 10
        Me.pbNewConnB.TabStop = False
        '
        'pbNewConnA
        '
        Me.pbNewConnA.BackColor = System.Drawing.Color.Transparent
        Me.pbNewConnA.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pbNewConnA.Location = New System.Drawing.Point(23, 125)
        Me.pbNewConnA.Name = "pbNewConnA"
        Me.pbNewConnA.Size = New System.Drawing.Size(64, 64)
        Me.pbNewConnA.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbNewConnA.TabIndex = 9
        Me.pbNewConnA.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(105, 131)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Style:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbStyle
        '
        Me.cbStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStyle.FormattingEnabled = True
        Me.cbStyle.Items.AddRange(New Object() {"Solid", "Dash", "Dot", "DashDot", "DashDotDot"})
        Me.cbStyle.Location = New System.Drawing.Point(141, 127)
        Me.cbStyle.Name = "cbStyle"
        Me.cbStyle.Size = New System.Drawing.Size(85, 21)
        Me.cbStyle.TabIndex = 24
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(200, 75)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 26
        Me.Label6.Text = "Sub Label:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 75)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 13)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Sub Label:"
        '
        'tbPortALabel
        '
        Me.tbPortALabel.Location = New System.Drawing.Point(14, 91)
        Me.tbPortALabel.MaxLength = 32
        Me.tbPortALabel.Name = "tbPortALabel"
        Me.tbPortALabel.Size = New System.Drawing.Size(135, 20)
        Me.tbPortALabel.TabIndex = 27
        '
        'tbPortBLabel
        '
        Me.tbPortBLabel.Location = New System.Drawing.Point(178, 91)
        Me.tbPortBLabel.MaxLength = 32
        Me.tbPortBLabel.Name = "tbPortBLabel"
        Me.tbPortBLabel.Size = New System.Drawing.Size(135, 20)
        Me.tbPortBLabel.TabIndex = 28
        '
        'lblWidth
        '
        Me.lblWidth.AutoSize = True
        Me.lblWidth.Location = New System.Drawing.Point(105, 191)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(38, 13)
        Me.lblWidth.TabIndex = 30
        Me.lblWidth.Text = "Width:"
        Me.lblWidth.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbLineWidth
        '
        Me.cbLineWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLineWidth.FormattingEnabled = True
        Me.cbLineWidth.Items.AddRange(New Object() {"2", "4", "6", "8"})
        Me.cbLineWidth.Location = New System.Drawing.Point(149, 188)
        Me.cbLineWidth.Name = "cbLineWidth"
        Me.cbLineWidth.Size = New System.Drawing.Size(58, 21)
        Me.cbLineWidth.TabIndex = 31
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(94, 113)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(139, 106)
        Me.GroupBox1.TabIndex = 32
        Me.GroupBox1.TabStop = False
        '
        'DialogNewConn
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(325, 267)
        Me.Controls.Add(Me.cbLineWidth)
        Me.Controls.Add(Me.lblWidth)
        Me.Controls.Add(Me.tbPortBLabel)
        Me.Controls.Add(Me.tbPortALabel)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cbStyle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cbPortB)
        Me.Controls.Add(Me.cbPortA)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbConnType)
        Me.Controls.Add(Me.Type)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.pbConnColor)
        Me.Controls.Add(Me.lbTargetName)
        Me.Controls.Add(Me.lbSourceName)
        Me.Controls.Add(Me.pbNewConnB)
        Me.Controls.Add(Me.pbNewConnA)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogNewConn"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connection"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.pbConnColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbNewConnB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbNewConnA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pbNewConnA As System.Windows.Forms.PictureBox
    Friend WithEvents pbNewConnB As System.Windows.Forms.PictureBox
    Friend WithEvents lbSourceName As System.Windows.Forms.Label
    Friend WithEvents lbTargetName As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents pbConnColor As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents [Type] As System.Windows.Forms.TextBox
    Friend WithEvents cbConnType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbPortA As System.Windows.Forms.ComboBox
    Friend WithEvents cbPortB As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbStyle As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tbPortALabel As System.Windows.Forms.TextBox
    Friend WithEvents tbPortBLabel As System.Windows.Forms.TextBox
    Friend WithEvents lblWidth As System.Windows.Forms.Label
    Friend WithEvents cbLineWidth As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

End Class
