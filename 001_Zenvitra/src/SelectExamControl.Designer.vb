<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectExamControl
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Title = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IsParent = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.IsSelected = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ExamPackID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ExamID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn1, Me.Title, Me.IsParent, Me.IsSelected, Me.ExamPackID, Me.ExamID})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.GridColor = System.Drawing.Color.White
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.MidnightBlue
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(378, 191)
        Me.DataGridView1.TabIndex = 0
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.FillWeight = 16.0!
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Width = 16
        '
        'Title
        '
        Me.Title.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Title.FillWeight = 250.0!
        Me.Title.HeaderText = "Title"
        Me.Title.Name = "Title"
        Me.Title.ReadOnly = True
        '
        'IsParent
        '
        Me.IsParent.HeaderText = "IsParent"
        Me.IsParent.Name = "IsParent"
        Me.IsParent.ReadOnly = True
        Me.IsParent.Visible = False
        '
        'IsSelected
        '
        Me.IsSelected.HeaderText = "IsSelected"
        Me.IsSelected.Name = "IsSelected"
        Me.IsSelected.ReadOnly = True
        Me.IsSelected.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.IsSelected.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.IsSelected.Visible = False
        '
        'ExamPackID
        '
        Me.ExamPackID.HeaderText = "ExamPackID"
        Me.ExamPackID.Name = "ExamPackID"
        Me.ExamPackID.ReadOnly = True
        Me.ExamPackID.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ExamPackID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ExamPackID.Visible = False
        '
        'ExamID
        '
        Me.ExamID.HeaderText = "ExamID"
        Me.ExamID.Name = "ExamID"
        Me.ExamID.ReadOnly = True
        Me.ExamID.Visible = False
        '
        'SelectExamControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.DataGridView1)
        Me.DoubleBuffered = True
        Me.Name = "SelectExamControl"
        Me.Size = New System.Drawing.Size(378, 191)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents Title As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IsParent As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IsSelected As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ExamPackID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExamID As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
