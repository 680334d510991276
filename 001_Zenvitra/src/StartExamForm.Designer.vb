<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartExamForm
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.StartExamButton = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PracticeModeRadioButton = New System.Windows.Forms.RadioButton()
        Me.ExamModeRadioButton = New System.Windows.Forms.RadioButton()
        Me.SelectanExamLabel = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SelectExamModeLabel = New System.Windows.Forms.Label()
        Me.CustomizeExamLabel = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TimerCheckBox = New System.Windows.Forms.CheckBox()
        Me.NrofQuestionsNumericDropDown = New System.Windows.Forms.NumericUpDown()
        Me.MinutesNumericDropDown = New System.Windows.Forms.NumericUpDown()
        Me.LabelNrOfQuestions = New System.Windows.Forms.Label()
        Me.LabelMinutes = New System.Windows.Forms.Label()
        Me.ShowAnswerCheckBox = New System.Windows.Forms.CheckBox()
        Me.MarkQuestionCheckBox = New System.Windows.Forms.CheckBox()
        Me.RandomizeQuestionsCheckBox = New System.Windows.Forms.CheckBox()
        Me.RandomizeAnswersCheckBox = New System.Windows.Forms.CheckBox()
        Me.SelectDomainsDataGridView = New System.Windows.Forms.DataGridView()
        Me.SelectedColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.NameColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.NrofQuestionsNumericDropDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinutesNumericDropDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelectDomainsDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StartExamButton
        '
        Me.StartExamButton.Location = New System.Drawing.Point(539, 285)
        Me.StartExamButton.Name = "StartExamButton"
        Me.StartExamButton.Size = New System.Drawing.Size(92, 30)
        Me.StartExamButton.TabIndex = 1
        Me.StartExamButton.Text = "Start Exam"
        Me.StartExamButton.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label4.Location = New System.Drawing.Point(15, 226)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(243, 26)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Customize exam options, number of questions, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "enable the Show Answer button, d" & _
            "isable the timer."
        '
        'PracticeModeRadioButton
        '
        Me.PracticeModeRadioButton.AutoSize = True
        Me.PracticeModeRadioButton.BackColor = System.Drawing.Color.Transparent
        Me.PracticeModeRadioButton.Checked = True
        Me.PracticeModeRadioButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PracticeModeRadioButton.ForeColor = System.Drawing.Color.MidnightBlue
        Me.PracticeModeRadioButton.Location = New System.Drawing.Point(15, 203)
        Me.PracticeModeRadioButton.Name = "PracticeModeRadioButton"
        Me.PracticeModeRadioButton.Size = New System.Drawing.Size(109, 19)
        Me.PracticeModeRadioButton.TabIndex = 1
        Me.PracticeModeRadioButton.TabStop = True
        Me.PracticeModeRadioButton.Text = "Learning Mode"
        Me.PracticeModeRadioButton.UseVisualStyleBackColor = False
        '
        'ExamModeRadioButton
        '
        Me.ExamModeRadioButton.AutoSize = True
        Me.ExamModeRadioButton.BackColor = System.Drawing.Color.Transparent
        Me.ExamModeRadioButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExamModeRadioButton.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ExamModeRadioButton.Location = New System.Drawing.Point(15, 264)
        Me.ExamModeRadioButton.Name = "ExamModeRadioButton"
        Me.ExamModeRadioButton.Size = New System.Drawing.Size(154, 19)
        Me.ExamModeRadioButton.TabIndex = 2
        Me.ExamModeRadioButton.Text = "Exam Simulation Mode"
        Me.ExamModeRadioButton.UseVisualStyleBackColor = False
        '
        'SelectanExamLabel
        '
        Me.SelectanExamLabel.AutoSize = True
        Me.SelectanExamLabel.BackColor = System.Drawing.Color.Transparent
        Me.SelectanExamLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectanExamLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.SelectanExamLabel.Location = New System.Drawing.Point(12, 9)
        Me.SelectanExamLabel.Name = "SelectanExamLabel"
        Me.SelectanExamLabel.Size = New System.Drawing.Size(123, 15)
        Me.SelectanExamLabel.TabIndex = 4
        Me.SelectanExamLabel.Text = "1. Select an Exam"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label2.Location = New System.Drawing.Point(415, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "2. Select Domains"
        '
        'SelectExamModeLabel
        '
        Me.SelectExamModeLabel.AutoSize = True
        Me.SelectExamModeLabel.BackColor = System.Drawing.Color.Transparent
        Me.SelectExamModeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SelectExamModeLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.SelectExamModeLabel.Location = New System.Drawing.Point(12, 177)
        Me.SelectExamModeLabel.Name = "SelectExamModeLabel"
        Me.SelectExamModeLabel.Size = New System.Drawing.Size(143, 15)
        Me.SelectExamModeLabel.TabIndex = 4
        Me.SelectExamModeLabel.Text = "3. Select Exam Mode"
        '
        'CustomizeExamLabel
        '
        Me.CustomizeExamLabel.AutoSize = True
        Me.CustomizeExamLabel.BackColor = System.Drawing.Color.Transparent
        Me.CustomizeExamLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CustomizeExamLabel.ForeColor = System.Drawing.Color.MidnightBlue
        Me.CustomizeExamLabel.Location = New System.Drawing.Point(315, 177)
        Me.CustomizeExamLabel.Name = "CustomizeExamLabel"
        Me.CustomizeExamLabel.Size = New System.Drawing.Size(130, 15)
        Me.CustomizeExamLabel.TabIndex = 4
        Me.CustomizeExamLabel.Text = "4. Customize Exam"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.Label6.Location = New System.Drawing.Point(15, 285)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(270, 26)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Simulate the actual exam environment by practicing one" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "full exam, timed an" & _
            "d without the Show Answer button."
        '
        'TimerCheckBox
        '
        Me.TimerCheckBox.AutoSize = True
        Me.TimerCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.TimerCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimerCheckBox.ForeColor = System.Drawing.Color.MidnightBlue
        Me.TimerCheckBox.Location = New System.Drawing.Point(318, 250)
        Me.TimerCheckBox.Name = "TimerCheckBox"
        Me.TimerCheckBox.Size = New System.Drawing.Size(100, 19)
        Me.TimerCheckBox.TabIndex = 3
        Me.TimerCheckBox.Text = "Enable Timer"
        Me.TimerCheckBox.UseVisualStyleBackColor = False
        '
        'NrofQuestionsNumericDropDown
        '
        Me.NrofQuestionsNumericDropDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NrofQuestionsNumericDropDown.Location = New System.Drawing.Point(447, 201)
        Me.NrofQuestionsNumericDropDown.Maximum = New Decimal(New Integer() {250, 0, 0, 0})
        Me.NrofQuestionsNumericDropDown.Name = "NrofQuestionsNumericDropDown"
        Me.NrofQuestionsNumericDropDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NrofQuestionsNumericDropDown.Size = New System.Drawing.Size(45, 21)
        Me.NrofQuestionsNumericDropDown.TabIndex = 4
        Me.NrofQuestionsNumericDropDown.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'MinutesNumericDropDown
        '
        Me.MinutesNumericDropDown.Enabled = False
        Me.MinutesNumericDropDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinutesNumericDropDown.Location = New System.Drawing.Point(422, 249)
        Me.MinutesNumericDropDown.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.MinutesNumericDropDown.Minimum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.MinutesNumericDropDown.Name = "MinutesNumericDropDown"
        Me.MinutesNumericDropDown.Size = New System.Drawing.Size(44, 21)
        Me.MinutesNumericDropDown.TabIndex = 4
        Me.MinutesNumericDropDown.Value = New Decimal(New Integer() {15, 0, 0, 0})
        '
        'LabelNrOfQuestions
        '
        Me.LabelNrOfQuestions.AutoSize = True
        Me.LabelNrOfQuestions.BackColor = System.Drawing.Color.Transparent
        Me.LabelNrOfQuestions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNrOfQuestions.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelNrOfQuestions.Location = New System.Drawing.Point(315, 203)
        Me.LabelNrOfQuestions.Name = "LabelNrOfQuestions"
        Me.LabelNrOfQuestions.Size = New System.Drawing.Size(126, 15)
        Me.LabelNrOfQuestions.TabIndex = 9
        Me.LabelNrOfQuestions.Text = "Number of Questions:"
        '
        'LabelMinutes
        '
        Me.LabelMinutes.AutoSize = True
        Me.LabelMinutes.BackColor = System.Drawing.Color.Transparent
        Me.LabelMinutes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMinutes.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LabelMinutes.Location = New System.Drawing.Point(466, 251)
        Me.LabelMinutes.Name = "LabelMinutes"
        Me.LabelMinutes.Size = New System.Drawing.Size(51, 15)
        Me.LabelMinutes.TabIndex = 9
        Me.LabelMinutes.Text = "minutes"
        '
        'ShowAnswerCheckBox
        '
        Me.ShowAnswerCheckBox.AutoSize = True
        Me.ShowAnswerCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.ShowAnswerCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowAnswerCheckBox.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ShowAnswerCheckBox.Location = New System.Drawing.Point(318, 273)
        Me.ShowAnswerCheckBox.Name = "ShowAnswerCheckBox"
        Me.ShowAnswerCheckBox.Size = New System.Drawing.Size(179, 19)
        Me.ShowAnswerCheckBox.TabIndex = 10
        Me.ShowAnswerCheckBox.Text = "Enable Show Answer button"
        Me.ShowAnswerCheckBox.UseVisualStyleBackColor = False
        '
        'MarkQuestionCheckBox
        '
        Me.MarkQuestionCheckBox.AutoSize = True
        Me.MarkQuestionCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.MarkQuestionCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MarkQuestionCheckBox.ForeColor = System.Drawing.Color.MidnightBlue
        Me.MarkQuestionCheckBox.Location = New System.Drawing.Point(318, 296)
        Me.MarkQuestionCheckBox.Name = "MarkQuestionCheckBox"
        Me.MarkQuestionCheckBox.Size = New System.Drawing.Size(185, 19)
        Me.MarkQuestionCheckBox.TabIndex = 11
        Me.MarkQuestionCheckBox.Text = "Enable Mark Question option"
        Me.MarkQuestionCheckBox.UseVisualStyleBackColor = False
        '
        'RandomizeQuestionsCheckBox
        '
        Me.RandomizeQuestionsCheckBox.AutoSize = True
        Me.RandomizeQuestionsCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.RandomizeQuestionsCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RandomizeQuestionsCheckBox.ForeColor = System.Drawing.Color.MidnightBlue
        Me.RandomizeQuestionsCheckBox.Location = New System.Drawing.Point(318, 227)
        Me.RandomizeQuestionsCheckBox.Name = "RandomizeQuestionsCheckBox"
        Me.RandomizeQuestionsCheckBox.Size = New System.Drawing.Size(148, 19)
        Me.RandomizeQuestionsCheckBox.TabIndex = 12
        Me.RandomizeQuestionsCheckBox.Text = "Randomize Questions"
        Me.RandomizeQuestionsCheckBox.UseVisualStyleBackColor = False
        '
        'RandomizeAnswersCheckBox
        '
        Me.RandomizeAnswersCheckBox.AutoSize = True
        Me.RandomizeAnswersCheckBox.BackColor = System.Drawing.Color.Transparent
        Me.RandomizeAnswersCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RandomizeAnswersCheckBox.ForeColor = System.Drawing.Color.MidnightBlue
        Me.RandomizeAnswersCheckBox.Location = New System.Drawing.Point(472, 227)
        Me.RandomizeAnswersCheckBox.Name = "RandomizeAnswersCheckBox"
        Me.RandomizeAnswersCheckBox.Size = New System.Drawing.Size(139, 19)
        Me.RandomizeAnswersCheckBox.TabIndex = 12
        Me.RandomizeAnswersCheckBox.Text = "Randomize Answers"
        Me.RandomizeAnswersCheckBox.UseVisualStyleBackColor = False
        '
        'SelectDomainsDataGridView
        '
        Me.SelectDomainsDataGridView.AllowUserToAddRows = False
        Me.SelectDomainsDataGridView.AllowUserToDeleteRows = False
        Me.SelectDomainsDataGridView.AllowUserToResizeColumns = False
        Me.SelectDomainsDataGridView.AllowUserToResizeRows = False
        Me.SelectDomainsDataGridView.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.SelectDomainsDataGridView.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SelectDomainsDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SelectDomainsDataGridView.ColumnHeadersVisible = False
        Me.SelectDomainsDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SelectedColumn, Me.NameColumn})
        Me.SelectDomainsDataGridView.GridColor = System.Drawing.Color.White
        Me.SelectDomainsDataGridView.Location = New System.Drawing.Point(413, 27)
        Me.SelectDomainsDataGridView.Name = "SelectDomainsDataGridView"
        Me.SelectDomainsDataGridView.RowHeadersVisible = False
        Me.SelectDomainsDataGridView.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.White
        Me.SelectDomainsDataGridView.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.MidnightBlue
        Me.SelectDomainsDataGridView.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.White
        Me.SelectDomainsDataGridView.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.MidnightBlue
        Me.SelectDomainsDataGridView.Size = New System.Drawing.Size(218, 137)
        Me.SelectDomainsDataGridView.TabIndex = 14
        '
        'SelectedColumn
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle1.NullValue = False
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.MidnightBlue
        Me.SelectedColumn.DefaultCellStyle = DataGridViewCellStyle1
        Me.SelectedColumn.FillWeight = 25.0!
        Me.SelectedColumn.HeaderText = "Selected"
        Me.SelectedColumn.Name = "SelectedColumn"
        Me.SelectedColumn.Width = 25
        '
        'NameColumn
        '
        Me.NameColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.MidnightBlue
        Me.NameColumn.DefaultCellStyle = DataGridViewCellStyle2
        Me.NameColumn.HeaderText = "Name"
        Me.NameColumn.Name = "NameColumn"
        Me.NameColumn.ReadOnly = True
        '
        'StartExamForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(641, 344)
        Me.ControlBox = False
        Me.Controls.Add(Me.SelectDomainsDataGridView)
        Me.Controls.Add(Me.StartExamButton)
        Me.Controls.Add(Me.RandomizeAnswersCheckBox)
        Me.Controls.Add(Me.RandomizeQuestionsCheckBox)
        Me.Controls.Add(Me.SelectanExamLabel)
        Me.Controls.Add(Me.MarkQuestionCheckBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ShowAnswerCheckBox)
        Me.Controls.Add(Me.PracticeModeRadioButton)
        Me.Controls.Add(Me.LabelMinutes)
        Me.Controls.Add(Me.ExamModeRadioButton)
        Me.Controls.Add(Me.LabelNrOfQuestions)
        Me.Controls.Add(Me.MinutesNumericDropDown)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NrofQuestionsNumericDropDown)
        Me.Controls.Add(Me.SelectExamModeLabel)
        Me.Controls.Add(Me.TimerCheckBox)
        Me.Controls.Add(Me.CustomizeExamLabel)
        Me.Controls.Add(Me.Label6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StartExamForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.NrofQuestionsNumericDropDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinutesNumericDropDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelectDomainsDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StartExamButton As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PracticeModeRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ExamModeRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents SelectanExamLabel As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SelectExamModeLabel As System.Windows.Forms.Label
    Friend WithEvents CustomizeExamLabel As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TimerCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NrofQuestionsNumericDropDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents MinutesNumericDropDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelNrOfQuestions As System.Windows.Forms.Label
    Friend WithEvents LabelMinutes As System.Windows.Forms.Label
    Friend WithEvents ShowAnswerCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MarkQuestionCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RandomizeQuestionsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RandomizeAnswersCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SelectDomainsDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents SelectedColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents NameColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
