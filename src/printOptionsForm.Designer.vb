<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrintOptionsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintOptionsForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PrintSetupButton = New System.Windows.Forms.Button()
        Me.CancelButton1 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TitleTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.PageSetupInfoButton = New System.Windows.Forms.Button()
        Me.PreviewInfoButton = New System.Windows.Forms.Button()
        Me.StatisticsCheckBox = New System.Windows.Forms.CheckBox()
        Me.TrialsSummaryCheckBox = New System.Windows.Forms.CheckBox()
        Me.CommentsCheckBox = New System.Windows.Forms.CheckBox()
        Me.ClearSelectButton = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.DPIComboBox = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PageSetupGraphButton = New System.Windows.Forms.Button()
        Me.PreviewGraphButton = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GraphPrintSizeNumUpDown = New System.Windows.Forms.NumericUpDown()
        Me.GraphCheckBox = New System.Windows.Forms.CheckBox()
        Me.SelectAllButton = New System.Windows.Forms.Button()
        Me.PrintButton = New System.Windows.Forms.Button()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.GraphPrintSizeNumUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PrintSetupButton)
        Me.GroupBox1.Controls.Add(Me.CancelButton1)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.PrintButton)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(324, 396)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'PrintSetupButton
        '
        Me.PrintSetupButton.Location = New System.Drawing.Point(24, 356)
        Me.PrintSetupButton.Name = "PrintSetupButton"
        Me.PrintSetupButton.Size = New System.Drawing.Size(76, 24)
        Me.PrintSetupButton.TabIndex = 9
        Me.PrintSetupButton.Text = "Print Setup"
        Me.PrintSetupButton.UseVisualStyleBackColor = True
        Me.PrintSetupButton.Visible = False
        '
        'CancelButton1
        '
        Me.CancelButton1.Location = New System.Drawing.Point(232, 356)
        Me.CancelButton1.Name = "CancelButton1"
        Me.CancelButton1.Size = New System.Drawing.Size(60, 24)
        Me.CancelButton1.TabIndex = 8
        Me.CancelButton1.Text = "Cancel"
        Me.CancelButton1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox3.Controls.Add(Me.TitleTextBox)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(24, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(284, 64)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Info Items Title"
        '
        'TitleTextBox
        '
        Me.TitleTextBox.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleTextBox.Location = New System.Drawing.Point(16, 24)
        Me.TitleTextBox.Name = "TitleTextBox"
        Me.TitleTextBox.Size = New System.Drawing.Size(256, 26)
        Me.TitleTextBox.TabIndex = 6
        Me.TitleTextBox.Text = "TelteRex II"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.ClearSelectButton)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.SelectAllButton)
        Me.GroupBox2.Location = New System.Drawing.Point(24, 96)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(284, 248)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Select Items to Print"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox4.Controls.Add(Me.PageSetupInfoButton)
        Me.GroupBox4.Controls.Add(Me.PreviewInfoButton)
        Me.GroupBox4.Controls.Add(Me.StatisticsCheckBox)
        Me.GroupBox4.Controls.Add(Me.TrialsSummaryCheckBox)
        Me.GroupBox4.Controls.Add(Me.CommentsCheckBox)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 24)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(124, 168)
        Me.GroupBox4.TabIndex = 11
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Trial Info"
        '
        'PageSetupInfoButton
        '
        Me.PageSetupInfoButton.Location = New System.Drawing.Point(24, 100)
        Me.PageSetupInfoButton.Name = "PageSetupInfoButton"
        Me.PageSetupInfoButton.Size = New System.Drawing.Size(75, 23)
        Me.PageSetupInfoButton.TabIndex = 9
        Me.PageSetupInfoButton.Text = "Page Setup"
        Me.PageSetupInfoButton.UseVisualStyleBackColor = True
        '
        'PreviewInfoButton
        '
        Me.PreviewInfoButton.Location = New System.Drawing.Point(24, 132)
        Me.PreviewInfoButton.Name = "PreviewInfoButton"
        Me.PreviewInfoButton.Size = New System.Drawing.Size(75, 23)
        Me.PreviewInfoButton.TabIndex = 10
        Me.PreviewInfoButton.Text = "Preview"
        Me.PreviewInfoButton.UseVisualStyleBackColor = True
        '
        'StatisticsCheckBox
        '
        Me.StatisticsCheckBox.AutoSize = True
        Me.StatisticsCheckBox.Location = New System.Drawing.Point(12, 24)
        Me.StatisticsCheckBox.Name = "StatisticsCheckBox"
        Me.StatisticsCheckBox.Size = New System.Drawing.Size(68, 17)
        Me.StatisticsCheckBox.TabIndex = 3
        Me.StatisticsCheckBox.Text = "Statistics"
        Me.StatisticsCheckBox.UseVisualStyleBackColor = True
        '
        'TrialsSummaryCheckBox
        '
        Me.TrialsSummaryCheckBox.AutoSize = True
        Me.TrialsSummaryCheckBox.Location = New System.Drawing.Point(12, 48)
        Me.TrialsSummaryCheckBox.Name = "TrialsSummaryCheckBox"
        Me.TrialsSummaryCheckBox.Size = New System.Drawing.Size(106, 17)
        Me.TrialsSummaryCheckBox.TabIndex = 0
        Me.TrialsSummaryCheckBox.Text = "Trials Information"
        Me.TrialsSummaryCheckBox.UseVisualStyleBackColor = True
        '
        'CommentsCheckBox
        '
        Me.CommentsCheckBox.AutoSize = True
        Me.CommentsCheckBox.Location = New System.Drawing.Point(12, 72)
        Me.CommentsCheckBox.Name = "CommentsCheckBox"
        Me.CommentsCheckBox.Size = New System.Drawing.Size(75, 17)
        Me.CommentsCheckBox.TabIndex = 4
        Me.CommentsCheckBox.Text = "Comments"
        Me.CommentsCheckBox.UseVisualStyleBackColor = True
        '
        'ClearSelectButton
        '
        Me.ClearSelectButton.Location = New System.Drawing.Point(152, 208)
        Me.ClearSelectButton.Name = "ClearSelectButton"
        Me.ClearSelectButton.Size = New System.Drawing.Size(64, 24)
        Me.ClearSelectButton.TabIndex = 9
        Me.ClearSelectButton.Text = "Clear All"
        Me.ClearSelectButton.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox5.Controls.Add(Me.DPIComboBox)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.PageSetupGraphButton)
        Me.GroupBox5.Controls.Add(Me.PreviewGraphButton)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.GraphPrintSizeNumUpDown)
        Me.GroupBox5.Controls.Add(Me.GraphCheckBox)
        Me.GroupBox5.Location = New System.Drawing.Point(148, 24)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(124, 168)
        Me.GroupBox5.TabIndex = 10
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Graph"
        '
        'DPIComboBox
        '
        Me.DPIComboBox.FormattingEnabled = True
        Me.DPIComboBox.Items.AddRange(New Object() {"100", "200", "300", "400", "500", "600"})
        Me.DPIComboBox.Location = New System.Drawing.Point(48, 72)
        Me.DPIComboBox.Name = "DPIComboBox"
        Me.DPIComboBox.Size = New System.Drawing.Size(44, 21)
        Me.DPIComboBox.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "DPI"
        '
        'PageSetupGraphButton
        '
        Me.PageSetupGraphButton.Location = New System.Drawing.Point(20, 100)
        Me.PageSetupGraphButton.Name = "PageSetupGraphButton"
        Me.PageSetupGraphButton.Size = New System.Drawing.Size(75, 23)
        Me.PageSetupGraphButton.TabIndex = 12
        Me.PageSetupGraphButton.Text = "Page Setup"
        Me.PageSetupGraphButton.UseVisualStyleBackColor = True
        '
        'PreviewGraphButton
        '
        Me.PreviewGraphButton.Location = New System.Drawing.Point(20, 132)
        Me.PreviewGraphButton.Name = "PreviewGraphButton"
        Me.PreviewGraphButton.Size = New System.Drawing.Size(75, 23)
        Me.PreviewGraphButton.TabIndex = 11
        Me.PreviewGraphButton.Text = "Preview"
        Me.PreviewGraphButton.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Size"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(96, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(15, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "%"
        '
        'GraphPrintSizeNumUpDown
        '
        Me.GraphPrintSizeNumUpDown.Location = New System.Drawing.Point(48, 48)
        Me.GraphPrintSizeNumUpDown.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.GraphPrintSizeNumUpDown.Name = "GraphPrintSizeNumUpDown"
        Me.GraphPrintSizeNumUpDown.Size = New System.Drawing.Size(44, 20)
        Me.GraphPrintSizeNumUpDown.TabIndex = 3
        Me.GraphPrintSizeNumUpDown.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'GraphCheckBox
        '
        Me.GraphCheckBox.AutoSize = True
        Me.GraphCheckBox.Location = New System.Drawing.Point(12, 24)
        Me.GraphCheckBox.Name = "GraphCheckBox"
        Me.GraphCheckBox.Size = New System.Drawing.Size(55, 17)
        Me.GraphCheckBox.TabIndex = 2
        Me.GraphCheckBox.Text = "Graph"
        Me.GraphCheckBox.UseVisualStyleBackColor = True
        '
        'SelectAllButton
        '
        Me.SelectAllButton.Location = New System.Drawing.Point(68, 208)
        Me.SelectAllButton.Name = "SelectAllButton"
        Me.SelectAllButton.Size = New System.Drawing.Size(64, 24)
        Me.SelectAllButton.TabIndex = 8
        Me.SelectAllButton.Text = "Select All"
        Me.SelectAllButton.UseVisualStyleBackColor = True
        '
        'PrintButton
        '
        Me.PrintButton.Location = New System.Drawing.Point(148, 356)
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.Size = New System.Drawing.Size(64, 24)
        Me.PrintButton.TabIndex = 7
        Me.PrintButton.Text = "Print"
        Me.PrintButton.UseVisualStyleBackColor = True
        '
        'PrintOptionsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(354, 413)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(362, 447)
        Me.MinimumSize = New System.Drawing.Size(362, 447)
        Me.Name = "PrintOptionsForm"
        Me.Text = "Print Options"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.GraphPrintSizeNumUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TrialsSummaryCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CommentsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents StatisticsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PageSetupInfoButton As System.Windows.Forms.Button
    Friend WithEvents CancelButton1 As System.Windows.Forms.Button
    Friend WithEvents PrintButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GraphCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PreviewInfoButton As System.Windows.Forms.Button
    Friend WithEvents ClearSelectButton As System.Windows.Forms.Button
    Friend WithEvents SelectAllButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GraphPrintSizeNumUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PreviewGraphButton As System.Windows.Forms.Button
    Friend WithEvents PageSetupGraphButton As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DPIComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents PrintSetupButton As System.Windows.Forms.Button
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
