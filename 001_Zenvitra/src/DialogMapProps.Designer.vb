<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogMapProps
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbMapCompany = New System.Windows.Forms.TextBox()
        Me.tbMapDescr = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbMapTitle = New System.Windows.Forms.TextBox()
        Me.lbMapTitle = New System.Windows.Forms.Label()
        Me.lbSize = New System.Windows.Forms.Label()
        Me.cbNewSize = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbMapVersion = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbMapAuthor = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbBgColor = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(151, 129)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(224, 129)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(12, 127)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Company:"
        Me.Label3.Visible = False
        '
        'tbMapCompany
        '
        Me.tbMapCompany.Location = New System.Drawing.Point(81, 124)
        Me.tbMapCompany.Name = "tbMapCompany"
        Me.tbMapCompany.Size = New System.Drawing.Size(210, 20)
        Me.tbMapCompany.TabIndex = 11
        Me.tbMapCompany.Visible = False
        '
        'tbMapDescr
        '
        Me.tbMapDescr.Location = New System.Drawing.Point(81, 32)
        Me.tbMapDescr.Multiline = True
        Me.tbMapDescr.Name = "tbMapDescr"
        Me.tbMapDescr.Size = New System.Drawing.Size(210, 59)
        Me.tbMapDescr.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(12, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Description:"
        '
        'tbMapTitle
        '
        Me.tbMapTitle.Location = New System.Drawing.Point(81, 6)
        Me.tbMapTitle.Name = "tbMapTitle"
        Me.tbMapTitle.Size = New System.Drawing.Size(210, 20)
        Me.tbMapTitle.TabIndex = 8
        '
        'lbMapTitle
        '
        Me.lbMapTitle.AutoSize = True
        Me.lbMapTitle.BackColor = System.Drawing.Color.Transparent
        Me.lbMapTitle.Location = New System.Drawing.Point(12, 9)
        Me.lbMapTitle.Name = "lbMapTitle"
        Me.lbMapTitle.Size = New System.Drawing.Size(30, 13)
        Me.lbMapTitle.TabIndex = 7
        Me.lbMapTitle.Text = "Title:"
        '
        'lbSize
        '
        Me.lbSize.AutoSize = True
        Me.lbSize.BackColor = System.Drawing.Color.Transparent
        Me.lbSize.Location = New System.Drawing.Point(12, 100)
        Me.lbSize.Name = "lbSize"
        Me.lbSize.Size = New System.Drawing.Size(30, 13)
        Me.lbSize.TabIndex = 13
        Me.lbSize.Text = "Size:"
        '
        'cbNewSize
        '
        Me.cbNewSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNewSize.FormattingEnabled = True
        Me.cbNewSize.Items.AddRange(New Object() {"640x480", "800x600", "1024x768", "1280x1024", "1600x1200"})
        Me.cbNewSize.Location = New System.Drawing.Point(81, 97)
        Me.cbNewSize.Name = "cbNewSize"
        Me.cbNewSize.Size = New System.Drawing.Size(81, 21)
        Me.cbNewSize.TabIndex = 14
        Me.cbNewSize.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 153)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Version:"
        Me.Label1.Visible = False
        '
        'tbMapVersion
        '
        Me.tbMapVersion.Location = New System.Drawing.Point(81, 150)
        Me.tbMapVersion.Name = "tbMapVersion"
        Me.tbMapVersion.Size = New System.Drawing.Size(61, 20)
        Me.tbMapVersion.TabIndex = 15
        Me.tbMapVersion.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(152, 153)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Author:"
        Me.Label4.Visible = False
        '
        'tbMapAuthor
        '
        Me.tbMapAuthor.Location = New System.Drawing.Point(199, 150)
        Me.tbMapAuthor.Name = "tbMapAuthor"
        Me.tbMapAuthor.Size = New System.Drawing.Size(92, 20)
        Me.tbMapAuthor.TabIndex = 17
        Me.tbMapAuthor.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(174, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 13)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Background:"
        '
        'lbBgColor
        '
        Me.lbBgColor.BackColor = System.Drawing.Color.White
        Me.lbBgColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbBgColor.Location = New System.Drawing.Point(248, 97)
        Me.lbBgColor.Name = "lbBgColor"
        Me.lbBgColor.Size = New System.Drawing.Size(43, 21)
        Me.lbBgColor.TabIndex = 20
        Me.lbBgColor.Text = "    "
        Me.lbBgColor.Visible = False
        '
        'PropertyGrid1
        '
        Me.PropertyGrid1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PropertyGrid1.HelpVisible = False
        Me.PropertyGrid1.LineColor = System.Drawing.SystemColors.Control
        Me.PropertyGrid1.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGrid1.Name = "PropertyGrid1"
        Me.PropertyGrid1.PropertySort = System.Windows.Forms.PropertySort.Alphabetical
        Me.PropertyGrid1.Size = New System.Drawing.Size(303, 115)
        Me.PropertyGrid1.TabIndex = 21
        Me.PropertyGrid1.ToolbarVisible = False
        Me.PropertyGrid1.ViewBackColor = System.Drawing.Color.White
        '
        'DialogMapProps
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(303, 161)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.PropertyGrid1)
        Me.Controls.Add(Me.lbBgColor)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.tbMapAuthor)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbMapVersion)
        Me.Controls.Add(Me.cbNewSize)
        Me.Controls.Add(Me.lbSize)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tbMapCompany)
        Me.Controls.Add(Me.tbMapDescr)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbMapTitle)
        Me.Controls.Add(Me.lbMapTitle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogMapProps"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Map Properties"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbMapCompany As System.Windows.Forms.TextBox
    Friend WithEvents tbMapDescr As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbMapTitle As System.Windows.Forms.TextBox
    Friend WithEvents lbMapTitle As System.Windows.Forms.Label
    Friend WithEvents lbSize As System.Windows.Forms.Label
    Friend WithEvents cbNewSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbMapVersion As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tbMapAuthor As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbBgColor As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
End Class
