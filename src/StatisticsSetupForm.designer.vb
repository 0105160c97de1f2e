<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StatisticsSetupForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StatisticsSetupForm))
        Me.StatsContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClearAllMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvertSelectionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteSelectedStatsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.RestoreUserMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestoreFactoryMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.LoadListMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveListMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewListMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveUserMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteUserMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.StatsListBox = New System.Windows.Forms.ListBox()
        Me.ListNameTextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.FormatRowsCheckBox = New System.Windows.Forms.CheckBox()
        Me.FormatColumnsCheckBox = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ReCalcStatsButton = New System.Windows.Forms.Button()
        Me.RolloutDistanceNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.RolloutUnitsComboBox = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RolloutYesRadioButton = New System.Windows.Forms.RadioButton()
        Me.RolloutNoRadioButton = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.StatMeasurementGroupBox = New System.Windows.Forms.GroupBox()
        Me.EndMeasLabel = New System.Windows.Forms.Label()
        Me.StartMeasLabel = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.EndMeasNumUpDown = New System.Windows.Forms.NumericUpDown()
        Me.StartMeasNumUpDown = New System.Windows.Forms.NumericUpDown()
        Me.AddListButton = New System.Windows.Forms.Button()
        Me.ActivateCheckBox = New System.Windows.Forms.CheckBox()
        Me.ReplaceSelectionRadioButton = New System.Windows.Forms.RadioButton()
        Me.AddListRadioButton = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.StatTypeComboBox = New System.Windows.Forms.ComboBox()
        Me.CloseButton1 = New System.Windows.Forms.Button()
        Me.LoadListButton = New System.Windows.Forms.Button()
        Me.SaveListButton = New System.Windows.Forms.Button()
        Me.NewListButton = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.StatsContextMenuStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.RolloutDistanceNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.StatMeasurementGroupBox.SuspendLayout()
        CType(Me.EndMeasNumUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartMeasNumUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatsContextMenuStrip
        '
        Me.StatsContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearAllMenuItem, Me.SelectAllMenuItem, Me.InvertSelectionMenuItem, Me.ToolStripSeparator5, Me.DeleteSelectedStatsMenuItem, Me.ToolStripSeparator2, Me.RestoreUserMenuItem, Me.RestoreFactoryMenuItem, Me.ToolStripSeparator3, Me.LoadListMenuItem, Me.SaveListMenuItem, Me.NewListMenuItem, Me.ToolStripSeparator6, Me.SaveUserMenuItem, Me.ToolStripSeparator4, Me.DeleteUserMenuItem})
        Me.StatsContextMenuStrip.Name = "StatsContextMenuStrip"
        Me.StatsContextMenuStrip.ShowImageMargin = False
        Me.StatsContextMenuStrip.Size = New System.Drawing.Size(177, 276)
        '
        'ClearAllMenuItem
        '
        Me.ClearAllMenuItem.Name = "ClearAllMenuItem"
        Me.ClearAllMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ClearAllMenuItem.Text = "Clear All"
        '
        'SelectAllMenuItem
        '
        Me.SelectAllMenuItem.Name = "SelectAllMenuItem"
        Me.SelectAllMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.SelectAllMenuItem.Text = "Select All"
        '
        'InvertSelectionMenuItem
        '
        Me.InvertSelectionMenuItem.Name = "InvertSelectionMenuItem"
        Me.InvertSelectionMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.InvertSelectionMenuItem.Text = "Invert Selection"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(173, 6)
        '
        'DeleteSelectedStatsMenuItem
        '
        Me.DeleteSelectedStatsMenuItem.Name = "DeleteSelectedStatsMenuItem"
        Me.DeleteSelectedStatsMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.DeleteSelectedStatsMenuItem.Text = "Delete Selected Stats"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(173, 6)
        '
        'RestoreUserMenuItem
        '
        Me.RestoreUserMenuItem.Name = "RestoreUserMenuItem"
        Me.RestoreUserMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.RestoreUserMenuItem.Text = "Restore User Default"
        '
        'RestoreFactoryMenuItem
        '
        Me.RestoreFactoryMenuItem.Name = "RestoreFactoryMenuItem"
        Me.RestoreFactoryMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.RestoreFactoryMenuItem.Text = "Restore Factory Default"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(173, 6)
        '
        'LoadListMenuItem
        '
        Me.LoadListMenuItem.Name = "LoadListMenuItem"
        Me.LoadListMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.LoadListMenuItem.Text = "Load List"
        '
        'SaveListMenuItem
        '
        Me.SaveListMenuItem.Name = "SaveListMenuItem"
        Me.SaveListMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.SaveListMenuItem.Text = "Save List"
        '
        'NewListMenuItem
        '
        Me.NewListMenuItem.Name = "NewListMenuItem"
        Me.NewListMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.NewListMenuItem.Text = "New List"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(173, 6)
        '
        'SaveUserMenuItem
        '
        Me.SaveUserMenuItem.Name = "SaveUserMenuItem"
        Me.SaveUserMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.SaveUserMenuItem.Text = "Save as User Default"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(173, 6)
        '
        'DeleteUserMenuItem
        '
        Me.DeleteUserMenuItem.Name = "DeleteUserMenuItem"
        Me.DeleteUserMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.DeleteUserMenuItem.Text = "Delete User Default"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.StatsListBox)
        Me.GroupBox1.Controls.Add(Me.ListNameTextBox)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(192, 368)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Statistics List"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 328)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 32)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Right-Click in the list box for more options"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 32)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Check the Statistics to be calculated and displayed"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatsListBox
        '
        Me.StatsListBox.FormattingEnabled = True
        Me.StatsListBox.ItemHeight = 15
        Me.StatsListBox.Location = New System.Drawing.Point(8, 112)
        Me.StatsListBox.Name = "StatsListBox"
        Me.StatsListBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.StatsListBox.Size = New System.Drawing.Size(176, 214)
        Me.StatsListBox.TabIndex = 19
        '
        'ListNameTextBox
        '
        Me.ListNameTextBox.Location = New System.Drawing.Point(32, 80)
        Me.ListNameTextBox.Name = "ListNameTextBox"
        Me.ListNameTextBox.Size = New System.Drawing.Size(128, 21)
        Me.ListNameTextBox.TabIndex = 18
        Me.ListNameTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(64, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "List Name"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(208, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(376, 256)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(368, 230)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Format"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox2.Controls.Add(Me.PictureBox2)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Controls.Add(Me.FormatRowsCheckBox)
        Me.GroupBox2.Controls.Add(Me.FormatColumnsCheckBox)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(368, 232)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(80, 112)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(272, 84)
        Me.PictureBox2.TabIndex = 3
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(80, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(272, 88)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'FormatRowsCheckBox
        '
        Me.FormatRowsCheckBox.AutoSize = True
        Me.FormatRowsCheckBox.Location = New System.Drawing.Point(8, 144)
        Me.FormatRowsCheckBox.Name = "FormatRowsCheckBox"
        Me.FormatRowsCheckBox.Size = New System.Drawing.Size(57, 19)
        Me.FormatRowsCheckBox.TabIndex = 5
        Me.FormatRowsCheckBox.Text = "Rows"
        Me.FormatRowsCheckBox.UseVisualStyleBackColor = True
        '
        'FormatColumnsCheckBox
        '
        Me.FormatColumnsCheckBox.AutoSize = True
        Me.FormatColumnsCheckBox.Location = New System.Drawing.Point(8, 48)
        Me.FormatColumnsCheckBox.Name = "FormatColumnsCheckBox"
        Me.FormatColumnsCheckBox.Size = New System.Drawing.Size(75, 19)
        Me.FormatColumnsCheckBox.TabIndex = 4
        Me.FormatColumnsCheckBox.Text = "Columns"
        Me.FormatColumnsCheckBox.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(368, 230)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Rollout"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox3.Controls.Add(Me.ReCalcStatsButton)
        Me.GroupBox3.Controls.Add(Me.RolloutDistanceNumericUpDown)
        Me.GroupBox3.Controls.Add(Me.RolloutUnitsComboBox)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.RolloutYesRadioButton)
        Me.GroupBox3.Controls.Add(Me.RolloutNoRadioButton)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(368, 232)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        '
        'ReCalcStatsButton
        '
        Me.ReCalcStatsButton.Enabled = False
        Me.ReCalcStatsButton.Location = New System.Drawing.Point(272, 160)
        Me.ReCalcStatsButton.Name = "ReCalcStatsButton"
        Me.ReCalcStatsButton.Size = New System.Drawing.Size(80, 40)
        Me.ReCalcStatsButton.TabIndex = 10
        Me.ReCalcStatsButton.Text = "ReCalc" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Stats"
        Me.ReCalcStatsButton.UseVisualStyleBackColor = True
        '
        'RolloutDistanceNumericUpDown
        '
        Me.RolloutDistanceNumericUpDown.DecimalPlaces = 1
        Me.RolloutDistanceNumericUpDown.Location = New System.Drawing.Point(56, 176)
        Me.RolloutDistanceNumericUpDown.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.RolloutDistanceNumericUpDown.Name = "RolloutDistanceNumericUpDown"
        Me.RolloutDistanceNumericUpDown.Size = New System.Drawing.Size(72, 21)
        Me.RolloutDistanceNumericUpDown.TabIndex = 8
        '
        'RolloutUnitsComboBox
        '
        Me.RolloutUnitsComboBox.FormattingEnabled = True
        Me.RolloutUnitsComboBox.Items.AddRange(New Object() {"Feet", "Yards", "Meters"})
        Me.RolloutUnitsComboBox.Location = New System.Drawing.Point(160, 176)
        Me.RolloutUnitsComboBox.Name = "RolloutUnitsComboBox"
        Me.RolloutUnitsComboBox.Size = New System.Drawing.Size(88, 23)
        Me.RolloutUnitsComboBox.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(176, 152)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 15)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Units"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(40, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 15)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Rollout Distance"
        '
        'RolloutYesRadioButton
        '
        Me.RolloutYesRadioButton.Location = New System.Drawing.Point(40, 96)
        Me.RolloutYesRadioButton.Name = "RolloutYesRadioButton"
        Me.RolloutYesRadioButton.Size = New System.Drawing.Size(152, 48)
        Me.RolloutYesRadioButton.TabIndex = 7
        Me.RolloutYesRadioButton.TabStop = True
        Me.RolloutYesRadioButton.Text = "Yes, calculate statistics after a fixed distance"
        Me.RolloutYesRadioButton.UseVisualStyleBackColor = True
        '
        'RolloutNoRadioButton
        '
        Me.RolloutNoRadioButton.AutoSize = True
        Me.RolloutNoRadioButton.Location = New System.Drawing.Point(40, 64)
        Me.RolloutNoRadioButton.Name = "RolloutNoRadioButton"
        Me.RolloutNoRadioButton.Size = New System.Drawing.Size(158, 19)
        Me.RolloutNoRadioButton.TabIndex = 6
        Me.RolloutNoRadioButton.TabStop = True
        Me.RolloutNoRadioButton.Text = "No, use actual distances"
        Me.RolloutNoRadioButton.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(224, 32)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Do you want the time statistics to be calculated after a roll-out distance?"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(368, 230)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "New Statistic"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox4.Controls.Add(Me.StatMeasurementGroupBox)
        Me.GroupBox4.Controls.Add(Me.AddListButton)
        Me.GroupBox4.Controls.Add(Me.ActivateCheckBox)
        Me.GroupBox4.Controls.Add(Me.ReplaceSelectionRadioButton)
        Me.GroupBox4.Controls.Add(Me.AddListRadioButton)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.StatTypeComboBox)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(368, 232)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        '
        'StatMeasurementGroupBox
        '
        Me.StatMeasurementGroupBox.Controls.Add(Me.EndMeasLabel)
        Me.StatMeasurementGroupBox.Controls.Add(Me.StartMeasLabel)
        Me.StatMeasurementGroupBox.Controls.Add(Me.Label9)
        Me.StatMeasurementGroupBox.Controls.Add(Me.Label8)
        Me.StatMeasurementGroupBox.Controls.Add(Me.EndMeasNumUpDown)
        Me.StatMeasurementGroupBox.Controls.Add(Me.StartMeasNumUpDown)
        Me.StatMeasurementGroupBox.Location = New System.Drawing.Point(8, 80)
        Me.StatMeasurementGroupBox.Name = "StatMeasurementGroupBox"
        Me.StatMeasurementGroupBox.Size = New System.Drawing.Size(160, 128)
        Me.StatMeasurementGroupBox.TabIndex = 12
        Me.StatMeasurementGroupBox.TabStop = False
        '
        'EndMeasLabel
        '
        Me.EndMeasLabel.AutoSize = True
        Me.EndMeasLabel.Location = New System.Drawing.Point(120, 96)
        Me.EndMeasLabel.Name = "EndMeasLabel"
        Me.EndMeasLabel.Size = New System.Drawing.Size(27, 15)
        Me.EndMeasLabel.TabIndex = 11
        Me.EndMeasLabel.Text = "feet"
        '
        'StartMeasLabel
        '
        Me.StartMeasLabel.AutoSize = True
        Me.StartMeasLabel.Location = New System.Drawing.Point(120, 40)
        Me.StartMeasLabel.Name = "StartMeasLabel"
        Me.StartMeasLabel.Size = New System.Drawing.Size(27, 15)
        Me.StartMeasLabel.TabIndex = 10
        Me.StartMeasLabel.Text = "feet"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(125, 15)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "End measurement at:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 15)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Start measurement at:"
        '
        'EndMeasNumUpDown
        '
        Me.EndMeasNumUpDown.DecimalPlaces = 1
        Me.EndMeasNumUpDown.Location = New System.Drawing.Point(8, 92)
        Me.EndMeasNumUpDown.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.EndMeasNumUpDown.Name = "EndMeasNumUpDown"
        Me.EndMeasNumUpDown.Size = New System.Drawing.Size(108, 21)
        Me.EndMeasNumUpDown.TabIndex = 6
        Me.EndMeasNumUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.EndMeasNumUpDown.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'StartMeasNumUpDown
        '
        Me.StartMeasNumUpDown.DecimalPlaces = 1
        Me.StartMeasNumUpDown.Location = New System.Drawing.Point(8, 36)
        Me.StartMeasNumUpDown.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.StartMeasNumUpDown.Name = "StartMeasNumUpDown"
        Me.StartMeasNumUpDown.Size = New System.Drawing.Size(108, 21)
        Me.StartMeasNumUpDown.TabIndex = 5
        Me.StartMeasNumUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'AddListButton
        '
        Me.AddListButton.Location = New System.Drawing.Point(208, 160)
        Me.AddListButton.Name = "AddListButton"
        Me.AddListButton.Size = New System.Drawing.Size(80, 32)
        Me.AddListButton.TabIndex = 10
        Me.AddListButton.Text = "Add To List"
        Me.AddListButton.UseVisualStyleBackColor = True
        '
        'ActivateCheckBox
        '
        Me.ActivateCheckBox.AutoSize = True
        Me.ActivateCheckBox.Location = New System.Drawing.Point(216, 112)
        Me.ActivateCheckBox.Name = "ActivateCheckBox"
        Me.ActivateCheckBox.Size = New System.Drawing.Size(67, 19)
        Me.ActivateCheckBox.TabIndex = 9
        Me.ActivateCheckBox.Text = "Activate"
        Me.ActivateCheckBox.UseVisualStyleBackColor = True
        '
        'ReplaceSelectionRadioButton
        '
        Me.ReplaceSelectionRadioButton.AutoSize = True
        Me.ReplaceSelectionRadioButton.Location = New System.Drawing.Point(216, 64)
        Me.ReplaceSelectionRadioButton.Name = "ReplaceSelectionRadioButton"
        Me.ReplaceSelectionRadioButton.Size = New System.Drawing.Size(125, 19)
        Me.ReplaceSelectionRadioButton.TabIndex = 8
        Me.ReplaceSelectionRadioButton.TabStop = True
        Me.ReplaceSelectionRadioButton.Text = "Replace Selection"
        Me.ReplaceSelectionRadioButton.UseVisualStyleBackColor = True
        '
        'AddListRadioButton
        '
        Me.AddListRadioButton.AutoSize = True
        Me.AddListRadioButton.Location = New System.Drawing.Point(216, 40)
        Me.AddListRadioButton.Name = "AddListRadioButton"
        Me.AddListRadioButton.Size = New System.Drawing.Size(81, 19)
        Me.AddListRadioButton.TabIndex = 7
        Me.AddListRadioButton.TabStop = True
        Me.AddListRadioButton.Text = "Add to List"
        Me.AddListRadioButton.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(115, 15)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Select Statistic Type"
        '
        'StatTypeComboBox
        '
        Me.StatTypeComboBox.FormattingEnabled = True
        Me.StatTypeComboBox.Location = New System.Drawing.Point(8, 44)
        Me.StatTypeComboBox.Name = "StatTypeComboBox"
        Me.StatTypeComboBox.Size = New System.Drawing.Size(152, 23)
        Me.StatTypeComboBox.TabIndex = 4
        '
        'CloseButton1
        '
        Me.CloseButton1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton1.Location = New System.Drawing.Point(488, 344)
        Me.CloseButton1.Name = "CloseButton1"
        Me.CloseButton1.Size = New System.Drawing.Size(72, 26)
        Me.CloseButton1.TabIndex = 0
        Me.CloseButton1.Text = "Close"
        Me.CloseButton1.UseVisualStyleBackColor = True
        '
        'LoadListButton
        '
        Me.LoadListButton.Location = New System.Drawing.Point(24, 16)
        Me.LoadListButton.Name = "LoadListButton"
        Me.LoadListButton.Size = New System.Drawing.Size(76, 26)
        Me.LoadListButton.TabIndex = 1
        Me.LoadListButton.Text = "Load List"
        Me.LoadListButton.UseVisualStyleBackColor = True
        '
        'SaveListButton
        '
        Me.SaveListButton.Location = New System.Drawing.Point(152, 16)
        Me.SaveListButton.Name = "SaveListButton"
        Me.SaveListButton.Size = New System.Drawing.Size(76, 26)
        Me.SaveListButton.TabIndex = 2
        Me.SaveListButton.Text = "Save List"
        Me.SaveListButton.UseVisualStyleBackColor = True
        '
        'NewListButton
        '
        Me.NewListButton.Location = New System.Drawing.Point(280, 16)
        Me.NewListButton.Name = "NewListButton"
        Me.NewListButton.Size = New System.Drawing.Size(76, 26)
        Me.NewListButton.TabIndex = 3
        Me.NewListButton.Text = "New List"
        Me.NewListButton.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox5.Controls.Add(Me.LoadListButton)
        Me.GroupBox5.Controls.Add(Me.SaveListButton)
        Me.GroupBox5.Controls.Add(Me.NewListButton)
        Me.GroupBox5.Location = New System.Drawing.Point(208, 272)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(376, 56)
        Me.GroupBox5.TabIndex = 14
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "List Selection"
        '
        'StatisticsSetupForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 388)
        Me.ContextMenuStrip = Me.StatsContextMenuStrip
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.CloseButton1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "StatisticsSetupForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Choose Statistics"
        Me.StatsContextMenuStrip.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.RolloutDistanceNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.StatMeasurementGroupBox.ResumeLayout(False)
        Me.StatMeasurementGroupBox.PerformLayout()
        CType(Me.EndMeasNumUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartMeasNumUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ListNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents StatsContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RestoreUserMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestoreFactoryMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InvertSelectionMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteSelectedStatsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveUserMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NewListMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FormatRowsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents FormatColumnsCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RolloutYesRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents RolloutNoRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RolloutUnitsComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RolloutDistanceNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents EndMeasNumUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents StartMeasNumUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents StatTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents AddListButton As System.Windows.Forms.Button
    Friend WithEvents ActivateCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ReplaceSelectionRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents AddListRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents EndMeasLabel As System.Windows.Forms.Label
    Friend WithEvents StartMeasLabel As System.Windows.Forms.Label
    Friend WithEvents CloseButton1 As System.Windows.Forms.Button
    Friend WithEvents LoadListButton As System.Windows.Forms.Button
    Friend WithEvents SaveListButton As System.Windows.Forms.Button
    Friend WithEvents NewListButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents LoadListMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveListMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatMeasurementGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents ReCalcStatsButton As System.Windows.Forms.Button
    Friend WithEvents StatsListBox As System.Windows.Forms.ListBox
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteUserMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
