<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FilterConfigForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FilterConfigForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ProfileNotesTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ProfileNameLabel = New System.Windows.Forms.Label()
        Me.GroupBox36 = New System.Windows.Forms.GroupBox()
        Me.DataGridView = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.InterpQuadRadioButton = New System.Windows.Forms.RadioButton()
        Me.InterpDiffRadioButton = New System.Windows.Forms.RadioButton()
        Me.InterpLinearRadioButton = New System.Windows.Forms.RadioButton()
        Me.ProcessDropoutsCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.RangeLimitLabel = New System.Windows.Forms.Label()
        Me.RangeLimitTextBox = New System.Windows.Forms.TextBox()
        Me.TrimZerosCheckBox = New System.Windows.Forms.CheckBox()
        Me.TrimRepeatedCheckBox = New System.Windows.Forms.CheckBox()
        Me.TrimRangeCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.StatInterpQuadRadioButton = New System.Windows.Forms.RadioButton()
        Me.StatInterpDiffRadioButton = New System.Windows.Forms.RadioButton()
        Me.StatInterpLinearRadioButton = New System.Windows.Forms.RadioButton()
        Me.OKButton1 = New System.Windows.Forms.Button()
        Me.SaveButton1 = New System.Windows.Forms.Button()
        Me.CancelButton1 = New System.Windows.Forms.Button()
        Me.LoadButton1 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.LoadFactoryDefaultButton = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox36.SuspendLayout()
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox33.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Profile:"
        '
        'ProfileNotesTextBox
        '
        Me.ProfileNotesTextBox.Location = New System.Drawing.Point(220, 16)
        Me.ProfileNotesTextBox.Multiline = True
        Me.ProfileNotesTextBox.Name = "ProfileNotesTextBox"
        Me.ProfileNotesTextBox.Size = New System.Drawing.Size(336, 40)
        Me.ProfileNotesTextBox.TabIndex = 3
        Me.ProfileNotesTextBox.Text = "- Enter notes here -"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(176, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Notes:"
        '
        'ProfileNameLabel
        '
        Me.ProfileNameLabel.AutoSize = True
        Me.ProfileNameLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileNameLabel.Location = New System.Drawing.Point(40, 28)
        Me.ProfileNameLabel.Name = "ProfileNameLabel"
        Me.ProfileNameLabel.Size = New System.Drawing.Size(55, 17)
        Me.ProfileNameLabel.TabIndex = 4
        Me.ProfileNameLabel.Text = "Profile"
        '
        'GroupBox36
        '
        Me.GroupBox36.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox36.Controls.Add(Me.DataGridView)
        Me.GroupBox36.Location = New System.Drawing.Point(12, 160)
        Me.GroupBox36.Name = "GroupBox36"
        Me.GroupBox36.Size = New System.Drawing.Size(552, 116)
        Me.GroupBox36.TabIndex = 25
        Me.GroupBox36.TabStop = False
        Me.GroupBox36.Text = "External Setup"
        '
        'DataGridView
        '
        Me.DataGridView.AllowUserToAddRows = False
        Me.DataGridView.AllowUserToDeleteRows = False
        Me.DataGridView.AllowUserToResizeRows = False
        Me.DataGridView.BackgroundColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column6, Me.Column2, Me.Column3, Me.Column5})
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView.Location = New System.Drawing.Point(3, 16)
        Me.DataGridView.MultiSelect = False
        Me.DataGridView.Name = "DataGridView"
        Me.DataGridView.RowHeadersVisible = False
        Me.DataGridView.RowTemplate.Height = 20
        Me.DataGridView.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView.Size = New System.Drawing.Size(546, 97)
        Me.DataGridView.TabIndex = 2
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column1.FillWeight = 121.8274!
        Me.Column1.HeaderText = "Num"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 30
        '
        'Column6
        '
        Me.Column6.HeaderText = "Filter Name"
        Me.Column6.Name = "Column6"
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column2.HeaderText = "Process Name"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.ToolTipText = "Command line name"
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column3.FillWeight = 60.0!
        Me.Column3.HeaderText = "Switches"
        Me.Column3.Name = "Column3"
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.ToolTipText = "Command line options"
        '
        'Column5
        '
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle8.NullValue = False
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column5.FillWeight = 91.16321!
        Me.Column5.HeaderText = "Use D-Out"
        Me.Column5.Name = "Column5"
        Me.Column5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column5.ToolTipText = "Set to use this process"
        Me.Column5.Width = 45
        '
        'GroupBox33
        '
        Me.GroupBox33.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox33.Controls.Add(Me.InterpQuadRadioButton)
        Me.GroupBox33.Controls.Add(Me.InterpDiffRadioButton)
        Me.GroupBox33.Controls.Add(Me.InterpLinearRadioButton)
        Me.GroupBox33.Location = New System.Drawing.Point(112, 52)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(432, 56)
        Me.GroupBox33.TabIndex = 24
        Me.GroupBox33.TabStop = False
        Me.GroupBox33.Text = "Interpolation Method"
        '
        'InterpQuadRadioButton
        '
        Me.InterpQuadRadioButton.AutoSize = True
        Me.InterpQuadRadioButton.Location = New System.Drawing.Point(172, 20)
        Me.InterpQuadRadioButton.Name = "InterpQuadRadioButton"
        Me.InterpQuadRadioButton.Size = New System.Drawing.Size(71, 17)
        Me.InterpQuadRadioButton.TabIndex = 3
        Me.InterpQuadRadioButton.TabStop = True
        Me.InterpQuadRadioButton.Text = "Quadratic"
        Me.InterpQuadRadioButton.UseVisualStyleBackColor = True
        '
        'InterpDiffRadioButton
        '
        Me.InterpDiffRadioButton.AutoSize = True
        Me.InterpDiffRadioButton.Location = New System.Drawing.Point(296, 20)
        Me.InterpDiffRadioButton.Name = "InterpDiffRadioButton"
        Me.InterpDiffRadioButton.Size = New System.Drawing.Size(79, 17)
        Me.InterpDiffRadioButton.TabIndex = 2
        Me.InterpDiffRadioButton.TabStop = True
        Me.InterpDiffRadioButton.Text = "Differences"
        Me.InterpDiffRadioButton.UseVisualStyleBackColor = True
        '
        'InterpLinearRadioButton
        '
        Me.InterpLinearRadioButton.AutoSize = True
        Me.InterpLinearRadioButton.Location = New System.Drawing.Point(44, 20)
        Me.InterpLinearRadioButton.Name = "InterpLinearRadioButton"
        Me.InterpLinearRadioButton.Size = New System.Drawing.Size(54, 17)
        Me.InterpLinearRadioButton.TabIndex = 1
        Me.InterpLinearRadioButton.TabStop = True
        Me.InterpLinearRadioButton.Text = "Linear"
        Me.InterpLinearRadioButton.UseVisualStyleBackColor = True
        '
        'ProcessDropoutsCheckBox
        '
        Me.ProcessDropoutsCheckBox.AutoSize = True
        Me.ProcessDropoutsCheckBox.Location = New System.Drawing.Point(20, 28)
        Me.ProcessDropoutsCheckBox.Name = "ProcessDropoutsCheckBox"
        Me.ProcessDropoutsCheckBox.Size = New System.Drawing.Size(88, 17)
        Me.ProcessDropoutsCheckBox.TabIndex = 6
        Me.ProcessDropoutsCheckBox.Text = "Proc Drpouts"
        Me.ProcessDropoutsCheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox32
        '
        Me.GroupBox32.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox32.Controls.Add(Me.ProcessDropoutsCheckBox)
        Me.GroupBox32.Controls.Add(Me.GroupBox33)
        Me.GroupBox32.Controls.Add(Me.RangeLimitLabel)
        Me.GroupBox32.Controls.Add(Me.RangeLimitTextBox)
        Me.GroupBox32.Controls.Add(Me.TrimZerosCheckBox)
        Me.GroupBox32.Controls.Add(Me.TrimRepeatedCheckBox)
        Me.GroupBox32.Controls.Add(Me.TrimRangeCheckBox)
        Me.GroupBox32.Location = New System.Drawing.Point(12, 24)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(548, 116)
        Me.GroupBox32.TabIndex = 23
        Me.GroupBox32.TabStop = False
        Me.GroupBox32.Text = "Data Trimming Options"
        '
        'RangeLimitLabel
        '
        Me.RangeLimitLabel.AutoSize = True
        Me.RangeLimitLabel.Location = New System.Drawing.Point(444, 28)
        Me.RangeLimitLabel.Name = "RangeLimitLabel"
        Me.RangeLimitLabel.Size = New System.Drawing.Size(63, 13)
        Me.RangeLimitLabel.TabIndex = 4
        Me.RangeLimitLabel.Text = "Range Limit"
        '
        'RangeLimitTextBox
        '
        Me.RangeLimitTextBox.Location = New System.Drawing.Point(512, 24)
        Me.RangeLimitTextBox.Name = "RangeLimitTextBox"
        Me.RangeLimitTextBox.Size = New System.Drawing.Size(28, 20)
        Me.RangeLimitTextBox.TabIndex = 3
        '
        'TrimZerosCheckBox
        '
        Me.TrimZerosCheckBox.AutoSize = True
        Me.TrimZerosCheckBox.Location = New System.Drawing.Point(224, 28)
        Me.TrimZerosCheckBox.Name = "TrimZerosCheckBox"
        Me.TrimZerosCheckBox.Size = New System.Drawing.Size(76, 17)
        Me.TrimZerosCheckBox.TabIndex = 2
        Me.TrimZerosCheckBox.Text = "Trim Zeros"
        Me.TrimZerosCheckBox.UseVisualStyleBackColor = True
        '
        'TrimRepeatedCheckBox
        '
        Me.TrimRepeatedCheckBox.AutoSize = True
        Me.TrimRepeatedCheckBox.Location = New System.Drawing.Point(116, 28)
        Me.TrimRepeatedCheckBox.Name = "TrimRepeatedCheckBox"
        Me.TrimRepeatedCheckBox.Size = New System.Drawing.Size(96, 17)
        Me.TrimRepeatedCheckBox.TabIndex = 1
        Me.TrimRepeatedCheckBox.Text = "Trim Repeated"
        Me.TrimRepeatedCheckBox.UseVisualStyleBackColor = True
        '
        'TrimRangeCheckBox
        '
        Me.TrimRangeCheckBox.AutoSize = True
        Me.TrimRangeCheckBox.Location = New System.Drawing.Point(316, 28)
        Me.TrimRangeCheckBox.Name = "TrimRangeCheckBox"
        Me.TrimRangeCheckBox.Size = New System.Drawing.Size(113, 17)
        Me.TrimRangeCheckBox.TabIndex = 0
        Me.TrimRangeCheckBox.Text = "Trim Out of Range"
        Me.TrimRangeCheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.StatInterpQuadRadioButton)
        Me.GroupBox1.Controls.Add(Me.StatInterpDiffRadioButton)
        Me.GroupBox1.Controls.Add(Me.StatInterpLinearRadioButton)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 368)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(568, 56)
        Me.GroupBox1.TabIndex = 26
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Statistics Interpolation Method"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(268, 26)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "This selected method will be used when necessary for" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "calculating statistics and will n" &
    "ot affect data processing."
        '
        'StatInterpQuadRadioButton
        '
        Me.StatInterpQuadRadioButton.AutoSize = True
        Me.StatInterpQuadRadioButton.Location = New System.Drawing.Point(396, 24)
        Me.StatInterpQuadRadioButton.Name = "StatInterpQuadRadioButton"
        Me.StatInterpQuadRadioButton.Size = New System.Drawing.Size(71, 17)
        Me.StatInterpQuadRadioButton.TabIndex = 3
        Me.StatInterpQuadRadioButton.TabStop = True
        Me.StatInterpQuadRadioButton.Text = "Quadratic"
        Me.StatInterpQuadRadioButton.UseVisualStyleBackColor = True
        '
        'StatInterpDiffRadioButton
        '
        Me.StatInterpDiffRadioButton.AutoSize = True
        Me.StatInterpDiffRadioButton.Location = New System.Drawing.Point(476, 24)
        Me.StatInterpDiffRadioButton.Name = "StatInterpDiffRadioButton"
        Me.StatInterpDiffRadioButton.Size = New System.Drawing.Size(79, 17)
        Me.StatInterpDiffRadioButton.TabIndex = 2
        Me.StatInterpDiffRadioButton.TabStop = True
        Me.StatInterpDiffRadioButton.Text = "Differences"
        Me.StatInterpDiffRadioButton.UseVisualStyleBackColor = True
        '
        'StatInterpLinearRadioButton
        '
        Me.StatInterpLinearRadioButton.AutoSize = True
        Me.StatInterpLinearRadioButton.Location = New System.Drawing.Point(332, 24)
        Me.StatInterpLinearRadioButton.Name = "StatInterpLinearRadioButton"
        Me.StatInterpLinearRadioButton.Size = New System.Drawing.Size(54, 17)
        Me.StatInterpLinearRadioButton.TabIndex = 1
        Me.StatInterpLinearRadioButton.TabStop = True
        Me.StatInterpLinearRadioButton.Text = "Linear"
        Me.StatInterpLinearRadioButton.UseVisualStyleBackColor = True
        '
        'OKButton1
        '
        Me.OKButton1.Location = New System.Drawing.Point(408, 32)
        Me.OKButton1.Name = "OKButton1"
        Me.OKButton1.Size = New System.Drawing.Size(64, 24)
        Me.OKButton1.TabIndex = 27
        Me.OKButton1.Text = "OK"
        Me.OKButton1.UseVisualStyleBackColor = True
        '
        'SaveButton1
        '
        Me.SaveButton1.Enabled = False
        Me.SaveButton1.Location = New System.Drawing.Point(124, 20)
        Me.SaveButton1.Name = "SaveButton1"
        Me.SaveButton1.Size = New System.Drawing.Size(68, 40)
        Me.SaveButton1.TabIndex = 30
        Me.SaveButton1.Text = "Save Profile"
        Me.SaveButton1.UseVisualStyleBackColor = True
        '
        'CancelButton1
        '
        Me.CancelButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CancelButton1.Location = New System.Drawing.Point(480, 32)
        Me.CancelButton1.Name = "CancelButton1"
        Me.CancelButton1.Size = New System.Drawing.Size(64, 24)
        Me.CancelButton1.TabIndex = 28
        Me.CancelButton1.Text = "Cancel"
        Me.CancelButton1.UseVisualStyleBackColor = True
        '
        'LoadButton1
        '
        Me.LoadButton1.Location = New System.Drawing.Point(40, 20)
        Me.LoadButton1.Name = "LoadButton1"
        Me.LoadButton1.Size = New System.Drawing.Size(68, 40)
        Me.LoadButton1.TabIndex = 29
        Me.LoadButton1.Text = "Load Profile"
        Me.LoadButton1.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GroupBox32)
        Me.GroupBox3.Controls.Add(Me.GroupBox36)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 76)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(568, 280)
        Me.GroupBox3.TabIndex = 36
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Filter Processing Options"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.LoadFactoryDefaultButton)
        Me.GroupBox4.Controls.Add(Me.CancelButton1)
        Me.GroupBox4.Controls.Add(Me.OKButton1)
        Me.GroupBox4.Controls.Add(Me.SaveButton1)
        Me.GroupBox4.Controls.Add(Me.LoadButton1)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 436)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(568, 76)
        Me.GroupBox4.TabIndex = 37
        Me.GroupBox4.TabStop = False
        '
        'LoadFactoryDefaultButton
        '
        Me.LoadFactoryDefaultButton.Location = New System.Drawing.Point(212, 20)
        Me.LoadFactoryDefaultButton.Name = "LoadFactoryDefaultButton"
        Me.LoadFactoryDefaultButton.Size = New System.Drawing.Size(80, 40)
        Me.LoadFactoryDefaultButton.TabIndex = 35
        Me.LoadFactoryDefaultButton.Text = "Load Factory Default"
        Me.LoadFactoryDefaultButton.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.ProfileNotesTextBox)
        Me.GroupBox5.Controls.Add(Me.ProfileNameLabel)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(568, 64)
        Me.GroupBox5.TabIndex = 38
        Me.GroupBox5.TabStop = False
        '
        'SystemConfigForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(591, 523)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "SystemConfigForm"
        Me.Text = "Data Processing Profile"
        Me.GroupBox36.ResumeLayout(False)
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox33.PerformLayout()
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox32.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProfileNotesTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ProfileNameLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox36 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox33 As System.Windows.Forms.GroupBox
    Friend WithEvents InterpQuadRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents InterpDiffRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents InterpLinearRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox32 As System.Windows.Forms.GroupBox
    Friend WithEvents RangeLimitLabel As System.Windows.Forms.Label
    Friend WithEvents RangeLimitTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TrimZerosCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TrimRepeatedCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TrimRangeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents StatInterpQuadRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents StatInterpDiffRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents StatInterpLinearRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents ProcessDropoutsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents OKButton1 As System.Windows.Forms.Button
    Friend WithEvents SaveButton1 As System.Windows.Forms.Button
    Friend WithEvents CancelButton1 As System.Windows.Forms.Button
    Friend WithEvents LoadButton1 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents LoadFactoryDefaultButton As System.Windows.Forms.Button
    Friend WithEvents DataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
