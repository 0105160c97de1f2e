<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RecordForm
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RecordForm))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.RecordStatusLabel = New System.Windows.Forms.Label()
        Me.RecordStatusModeLabel = New System.Windows.Forms.Label()
        Me.DataGroupBox = New System.Windows.Forms.GroupBox()
        Me.TableSamplesLabel = New System.Windows.Forms.Label()
        Me.SampleCountTextBox = New System.Windows.Forms.TextBox()
        Me.DataGridView = New System.Windows.Forms.DataGridView()
        Me.Entry = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Speed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SpeedTextBox = New System.Windows.Forms.TextBox()
        Me.RecordTimeoutTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.ReceiveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.GraphDisplayCheckBox = New System.Windows.Forms.CheckBox()
        Me.TableDisplayCheckBox = New System.Windows.Forms.CheckBox()
        Me.SpeedoDisplayCheckBox = New System.Windows.Forms.CheckBox()
        Me.ATSIIGunControlsGroupBox = New System.Windows.Forms.GroupBox()
        Me.MemoryControlsGroupBox = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.NVMStopButton = New System.Windows.Forms.Button()
        Me.NVMOverWriteButton = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.OverWriteLabel = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SaveLabel = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SavePromptButton = New System.Windows.Forms.Button()
        Me.SaveAutoButton = New System.Windows.Forms.Button()
        Me.SaveOffButton = New System.Windows.Forms.Button()
        Me.TriggerControlGroupBox = New System.Windows.Forms.GroupBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TriggerStatusLabel = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TriggerOffButton = New System.Windows.Forms.Button()
        Me.TriggerOnButton = New System.Windows.Forms.Button()
        Me.Graph = New Gigasoft.ProEssentials.Pesgo()
        Me.Speedometer = New Teroid.NeedleGauge.NeedleGauge()
        Me.GraphGroupBox = New System.Windows.Forms.GroupBox()
        Me.SpeedoGroupBox = New System.Windows.Forms.GroupBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.StartDelayTimer = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.RefreshTSButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RecordTriggerTSButton = New System.Windows.Forms.ToolStripButton()
        Me.RecordKeyTSButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.StartRecordTSButton = New System.Windows.Forms.ToolStripButton()
        Me.StopRecordTSButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ClearTSButton = New System.Windows.Forms.ToolStripButton()
        Me.CancelTSButton = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.DataGroupBox.SuspendLayout()
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ATSIIGunControlsGroupBox.SuspendLayout()
        Me.MemoryControlsGroupBox.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TriggerControlGroupBox.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GraphGroupBox.SuspendLayout()
        Me.SpeedoGroupBox.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox12)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(636, 76)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.RecordStatusLabel)
        Me.GroupBox12.Controls.Add(Me.RecordStatusModeLabel)
        Me.GroupBox12.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(272, 60)
        Me.GroupBox12.TabIndex = 14
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Record Status"
        '
        'RecordStatusLabel
        '
        Me.RecordStatusLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.RecordStatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RecordStatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RecordStatusLabel.Location = New System.Drawing.Point(96, 16)
        Me.RecordStatusLabel.Name = "RecordStatusLabel"
        Me.RecordStatusLabel.Size = New System.Drawing.Size(160, 36)
        Me.RecordStatusLabel.TabIndex = 12
        Me.RecordStatusLabel.Text = "Record Mode"
        Me.RecordStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RecordStatusModeLabel
        '
        Me.RecordStatusModeLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.RecordStatusModeLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RecordStatusModeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RecordStatusModeLabel.Location = New System.Drawing.Point(16, 16)
        Me.RecordStatusModeLabel.Name = "RecordStatusModeLabel"
        Me.RecordStatusModeLabel.Size = New System.Drawing.Size(64, 36)
        Me.RecordStatusModeLabel.TabIndex = 11
        Me.RecordStatusModeLabel.Text = "Record Mode"
        Me.RecordStatusModeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataGroupBox
        '
        Me.DataGroupBox.BackColor = System.Drawing.SystemColors.ControlLight
        Me.DataGroupBox.Controls.Add(Me.TableSamplesLabel)
        Me.DataGroupBox.Controls.Add(Me.SampleCountTextBox)
        Me.DataGroupBox.Controls.Add(Me.DataGridView)
        Me.DataGroupBox.Enabled = False
        Me.DataGroupBox.Location = New System.Drawing.Point(480, 24)
        Me.DataGroupBox.Name = "DataGroupBox"
        Me.DataGroupBox.Size = New System.Drawing.Size(144, 192)
        Me.DataGroupBox.TabIndex = 11
        Me.DataGroupBox.TabStop = False
        '
        'TableSamplesLabel
        '
        Me.TableSamplesLabel.AutoSize = True
        Me.TableSamplesLabel.Location = New System.Drawing.Point(16, 24)
        Me.TableSamplesLabel.Name = "TableSamplesLabel"
        Me.TableSamplesLabel.Size = New System.Drawing.Size(50, 13)
        Me.TableSamplesLabel.TabIndex = 10
        Me.TableSamplesLabel.Text = "Samples:"
        '
        'SampleCountTextBox
        '
        Me.SampleCountTextBox.Location = New System.Drawing.Point(72, 24)
        Me.SampleCountTextBox.Name = "SampleCountTextBox"
        Me.SampleCountTextBox.Size = New System.Drawing.Size(44, 20)
        Me.SampleCountTextBox.TabIndex = 6
        '
        'DataGridView
        '
        Me.DataGridView.AllowUserToAddRows = False
        Me.DataGridView.AllowUserToDeleteRows = False
        Me.DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Entry, Me.Speed})
        Me.DataGridView.Location = New System.Drawing.Point(16, 56)
        Me.DataGridView.Name = "DataGridView"
        Me.DataGridView.ReadOnly = True
        Me.DataGridView.RowHeadersVisible = False
        Me.DataGridView.RowTemplate.Height = 18
        Me.DataGridView.Size = New System.Drawing.Size(110, 128)
        Me.DataGridView.TabIndex = 5
        '
        'Entry
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Entry.DefaultCellStyle = DataGridViewCellStyle1
        Me.Entry.HeaderText = "Entry"
        Me.Entry.Name = "Entry"
        Me.Entry.ReadOnly = True
        Me.Entry.Width = 40
        '
        'Speed
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Speed.DefaultCellStyle = DataGridViewCellStyle2
        Me.Speed.HeaderText = "Speed"
        Me.Speed.Name = "Speed"
        Me.Speed.ReadOnly = True
        Me.Speed.Width = 50
        '
        'SpeedTextBox
        '
        Me.SpeedTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.SpeedTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SpeedTextBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.SpeedTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpeedTextBox.ForeColor = System.Drawing.Color.Red
        Me.SpeedTextBox.Location = New System.Drawing.Point(76, 136)
        Me.SpeedTextBox.Name = "SpeedTextBox"
        Me.SpeedTextBox.ReadOnly = True
        Me.SpeedTextBox.Size = New System.Drawing.Size(36, 22)
        Me.SpeedTextBox.TabIndex = 11
        Me.SpeedTextBox.Text = "0"
        Me.SpeedTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RecordTimeoutTimer
        '
        Me.RecordTimeoutTimer.Interval = 1000
        '
        'SerialPort1
        '
        Me.SerialPort1.ReadTimeout = 10
        '
        'ReceiveTimer
        '
        '
        'GraphDisplayCheckBox
        '
        Me.GraphDisplayCheckBox.AutoSize = True
        Me.GraphDisplayCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GraphDisplayCheckBox.Location = New System.Drawing.Point(204, 220)
        Me.GraphDisplayCheckBox.Name = "GraphDisplayCheckBox"
        Me.GraphDisplayCheckBox.Size = New System.Drawing.Size(91, 17)
        Me.GraphDisplayCheckBox.TabIndex = 2
        Me.GraphDisplayCheckBox.Text = "Enable Graph"
        Me.GraphDisplayCheckBox.UseVisualStyleBackColor = True
        '
        'TableDisplayCheckBox
        '
        Me.TableDisplayCheckBox.AutoSize = True
        Me.TableDisplayCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableDisplayCheckBox.Location = New System.Drawing.Point(484, 220)
        Me.TableDisplayCheckBox.Name = "TableDisplayCheckBox"
        Me.TableDisplayCheckBox.Size = New System.Drawing.Size(87, 17)
        Me.TableDisplayCheckBox.TabIndex = 1
        Me.TableDisplayCheckBox.Text = "Enable Table"
        Me.TableDisplayCheckBox.UseVisualStyleBackColor = True
        '
        'SpeedoDisplayCheckBox
        '
        Me.SpeedoDisplayCheckBox.AutoSize = True
        Me.SpeedoDisplayCheckBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SpeedoDisplayCheckBox.Location = New System.Drawing.Point(8, 220)
        Me.SpeedoDisplayCheckBox.Name = "SpeedoDisplayCheckBox"
        Me.SpeedoDisplayCheckBox.Size = New System.Drawing.Size(125, 17)
        Me.SpeedoDisplayCheckBox.TabIndex = 0
        Me.SpeedoDisplayCheckBox.Text = "Enable Speedometer"
        Me.SpeedoDisplayCheckBox.UseVisualStyleBackColor = True
        '
        'ATSIIGunControlsGroupBox
        '
        Me.ATSIIGunControlsGroupBox.Controls.Add(Me.MemoryControlsGroupBox)
        Me.ATSIIGunControlsGroupBox.Controls.Add(Me.TriggerControlGroupBox)
        Me.ATSIIGunControlsGroupBox.Location = New System.Drawing.Point(4, 376)
        Me.ATSIIGunControlsGroupBox.Name = "ATSIIGunControlsGroupBox"
        Me.ATSIIGunControlsGroupBox.Size = New System.Drawing.Size(640, 156)
        Me.ATSIIGunControlsGroupBox.TabIndex = 16
        Me.ATSIIGunControlsGroupBox.TabStop = False
        Me.ATSIIGunControlsGroupBox.Text = "ATS II Radar Gun Controls"
        '
        'MemoryControlsGroupBox
        '
        Me.MemoryControlsGroupBox.Controls.Add(Me.GroupBox7)
        Me.MemoryControlsGroupBox.Controls.Add(Me.GroupBox6)
        Me.MemoryControlsGroupBox.Location = New System.Drawing.Point(216, 20)
        Me.MemoryControlsGroupBox.Name = "MemoryControlsGroupBox"
        Me.MemoryControlsGroupBox.Size = New System.Drawing.Size(416, 124)
        Me.MemoryControlsGroupBox.TabIndex = 1
        Me.MemoryControlsGroupBox.TabStop = False
        Me.MemoryControlsGroupBox.Text = "Memory Controls"
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox7.Controls.Add(Me.NVMStopButton)
        Me.GroupBox7.Controls.Add(Me.NVMOverWriteButton)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.OverWriteLabel)
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Location = New System.Drawing.Point(216, 16)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(184, 96)
        Me.GroupBox7.TabIndex = 11
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "NVM Over-Write Mode"
        '
        'NVMStopButton
        '
        Me.NVMStopButton.Location = New System.Drawing.Point(106, 37)
        Me.NVMStopButton.Name = "NVMStopButton"
        Me.NVMStopButton.Size = New System.Drawing.Size(52, 22)
        Me.NVMStopButton.TabIndex = 14
        Me.NVMStopButton.Text = "Off"
        Me.NVMStopButton.UseVisualStyleBackColor = True
        '
        'NVMOverWriteButton
        '
        Me.NVMOverWriteButton.Location = New System.Drawing.Point(30, 37)
        Me.NVMOverWriteButton.Name = "NVMOverWriteButton"
        Me.NVMOverWriteButton.Size = New System.Drawing.Size(52, 22)
        Me.NVMOverWriteButton.TabIndex = 13
        Me.NVMOverWriteButton.Text = "On"
        Me.NVMOverWriteButton.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(110, 13)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Set Over-Write Mode:"
        '
        'OverWriteLabel
        '
        Me.OverWriteLabel.AutoSize = True
        Me.OverWriteLabel.BackColor = System.Drawing.SystemColors.Control
        Me.OverWriteLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.OverWriteLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OverWriteLabel.Location = New System.Drawing.Point(80, 68)
        Me.OverWriteLabel.Name = "OverWriteLabel"
        Me.OverWriteLabel.Size = New System.Drawing.Size(29, 17)
        Me.OverWriteLabel.TabIndex = 11
        Me.OverWriteLabel.Text = "----"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(32, 72)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Status:"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.SaveLabel)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Controls.Add(Me.SavePromptButton)
        Me.GroupBox6.Controls.Add(Me.SaveAutoButton)
        Me.GroupBox6.Controls.Add(Me.SaveOffButton)
        Me.GroupBox6.Location = New System.Drawing.Point(20, 16)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(184, 96)
        Me.GroupBox6.TabIndex = 10
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "NVM Save Mode"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(84, 13)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Set Save Mode:"
        '
        'SaveLabel
        '
        Me.SaveLabel.AutoSize = True
        Me.SaveLabel.BackColor = System.Drawing.SystemColors.Control
        Me.SaveLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SaveLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveLabel.Location = New System.Drawing.Point(76, 68)
        Me.SaveLabel.Name = "SaveLabel"
        Me.SaveLabel.Size = New System.Drawing.Size(29, 17)
        Me.SaveLabel.TabIndex = 9
        Me.SaveLabel.Text = "----"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(28, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Status:"
        '
        'SavePromptButton
        '
        Me.SavePromptButton.Location = New System.Drawing.Point(128, 36)
        Me.SavePromptButton.Name = "SavePromptButton"
        Me.SavePromptButton.Size = New System.Drawing.Size(48, 22)
        Me.SavePromptButton.TabIndex = 5
        Me.SavePromptButton.Text = "Prompt"
        Me.SavePromptButton.UseVisualStyleBackColor = True
        '
        'SaveAutoButton
        '
        Me.SaveAutoButton.Location = New System.Drawing.Point(68, 36)
        Me.SaveAutoButton.Name = "SaveAutoButton"
        Me.SaveAutoButton.Size = New System.Drawing.Size(48, 22)
        Me.SaveAutoButton.TabIndex = 4
        Me.SaveAutoButton.Text = "Auto"
        Me.SaveAutoButton.UseVisualStyleBackColor = True
        '
        'SaveOffButton
        '
        Me.SaveOffButton.Location = New System.Drawing.Point(8, 36)
        Me.SaveOffButton.Name = "SaveOffButton"
        Me.SaveOffButton.Size = New System.Drawing.Size(48, 22)
        Me.SaveOffButton.TabIndex = 3
        Me.SaveOffButton.Text = "Off"
        Me.SaveOffButton.UseVisualStyleBackColor = True
        '
        'TriggerControlGroupBox
        '
        Me.TriggerControlGroupBox.Controls.Add(Me.GroupBox11)
        Me.TriggerControlGroupBox.Location = New System.Drawing.Point(12, 20)
        Me.TriggerControlGroupBox.Name = "TriggerControlGroupBox"
        Me.TriggerControlGroupBox.Size = New System.Drawing.Size(192, 124)
        Me.TriggerControlGroupBox.TabIndex = 0
        Me.TriggerControlGroupBox.TabStop = False
        Me.TriggerControlGroupBox.Text = "Trigger Control"
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox11.Controls.Add(Me.Label16)
        Me.GroupBox11.Controls.Add(Me.TriggerStatusLabel)
        Me.GroupBox11.Controls.Add(Me.Label8)
        Me.GroupBox11.Controls.Add(Me.TriggerOffButton)
        Me.GroupBox11.Controls.Add(Me.TriggerOnButton)
        Me.GroupBox11.Location = New System.Drawing.Point(12, 16)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(168, 96)
        Me.GroupBox11.TabIndex = 3
        Me.GroupBox11.TabStop = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(16, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(62, 13)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Set Trigger:"
        '
        'TriggerStatusLabel
        '
        Me.TriggerStatusLabel.AutoSize = True
        Me.TriggerStatusLabel.BackColor = System.Drawing.SystemColors.Control
        Me.TriggerStatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TriggerStatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TriggerStatusLabel.Location = New System.Drawing.Point(68, 68)
        Me.TriggerStatusLabel.Name = "TriggerStatusLabel"
        Me.TriggerStatusLabel.Size = New System.Drawing.Size(29, 17)
        Me.TriggerStatusLabel.TabIndex = 10
        Me.TriggerStatusLabel.Text = "----"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Status:"
        '
        'TriggerOffButton
        '
        Me.TriggerOffButton.Location = New System.Drawing.Point(96, 36)
        Me.TriggerOffButton.Name = "TriggerOffButton"
        Me.TriggerOffButton.Size = New System.Drawing.Size(52, 22)
        Me.TriggerOffButton.TabIndex = 2
        Me.TriggerOffButton.Text = "Off"
        Me.TriggerOffButton.UseVisualStyleBackColor = True
        '
        'TriggerOnButton
        '
        Me.TriggerOnButton.Location = New System.Drawing.Point(20, 36)
        Me.TriggerOnButton.Name = "TriggerOnButton"
        Me.TriggerOnButton.Size = New System.Drawing.Size(52, 22)
        Me.TriggerOnButton.TabIndex = 1
        Me.TriggerOnButton.Text = "On"
        Me.TriggerOnButton.UseVisualStyleBackColor = True
        '
        'Graph
        '
        Me.Graph.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Graph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Graph.Location = New System.Drawing.Point(3, 16)
        Me.Graph.Name = "Graph"
        Me.Graph.Size = New System.Drawing.Size(266, 173)
        Me.Graph.TabIndex = 17
        Me.Graph.Text = "Pesgo1"
        '
        'Speedometer
        '
        Me.Speedometer.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Speedometer.BackColorBottomRight = System.Drawing.Color.Transparent
        Me.Speedometer.BackColorTopLeft = System.Drawing.Color.Transparent
        Me.Speedometer.BackShadingOrigin = Teroid.NeedleGauge.BackShadingOrigins.Left
        Me.Speedometer.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Speedometer.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.Speedometer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Speedometer.HubColor = System.Drawing.Color.Black
        Me.Speedometer.IndexType = Teroid.NeedleGauge.IndexTypes.BlockIndexes
        Me.Speedometer.InnerArcColor = System.Drawing.Color.Red
        Me.Speedometer.InnerArcDiameterPct = 76
        Me.Speedometer.LicenceKey = "YOUR-LICENCE-KEY"
        Me.Speedometer.Location = New System.Drawing.Point(3, 16)
        Me.Speedometer.MajorIndexColor = System.Drawing.Color.Red
        Me.Speedometer.MajorIndexInterval = 20
        Me.Speedometer.MajorIndexTextColor = System.Drawing.Color.Black
        Me.Speedometer.MajorIndexTextDiameterPct = 64
        Me.Speedometer.MajorIndexTextFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Speedometer.Maximum = 200
        Me.Speedometer.MinorIndexColor = System.Drawing.Color.Black
        Me.Speedometer.Name = "Speedometer"
        Me.Speedometer.NeedleColor = System.Drawing.Color.Red
        Me.Speedometer.NeedleStyle = Teroid.NeedleGauge.NeedleStyles.Wide
        Me.Speedometer.NeedleThickness = 8
        Me.Speedometer.OuterArcColor = System.Drawing.Color.Red
        Me.Speedometer.OuterArcThickness = 2
        Me.Speedometer.Shape = Teroid.NeedleGauge.Shapes.Semicircle
        Me.Speedometer.Size = New System.Drawing.Size(182, 184)
        Me.Speedometer.TabIndex = 0
        Me.Speedometer.TitleText = "mph"
        Me.Speedometer.TitleTextColor = System.Drawing.Color.Black
        Me.Speedometer.TitleTextFont = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Speedometer.TitleTextVerticalLocationPct = 35
        '
        'GraphGroupBox
        '
        Me.GraphGroupBox.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GraphGroupBox.Controls.Add(Me.Graph)
        Me.GraphGroupBox.Enabled = False
        Me.GraphGroupBox.Location = New System.Drawing.Point(200, 24)
        Me.GraphGroupBox.Name = "GraphGroupBox"
        Me.GraphGroupBox.Size = New System.Drawing.Size(272, 192)
        Me.GraphGroupBox.TabIndex = 18
        Me.GraphGroupBox.TabStop = False
        '
        'SpeedoGroupBox
        '
        Me.SpeedoGroupBox.BackColor = System.Drawing.SystemColors.ControlLight
        Me.SpeedoGroupBox.Controls.Add(Me.SpeedTextBox)
        Me.SpeedoGroupBox.Controls.Add(Me.Speedometer)
        Me.SpeedoGroupBox.Enabled = False
        Me.SpeedoGroupBox.Location = New System.Drawing.Point(4, 24)
        Me.SpeedoGroupBox.Name = "SpeedoGroupBox"
        Me.SpeedoGroupBox.Size = New System.Drawing.Size(188, 192)
        Me.SpeedoGroupBox.TabIndex = 12
        Me.SpeedoGroupBox.TabStop = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.TableDisplayCheckBox)
        Me.GroupBox10.Controls.Add(Me.GraphDisplayCheckBox)
        Me.GroupBox10.Controls.Add(Me.GraphGroupBox)
        Me.GroupBox10.Controls.Add(Me.DataGroupBox)
        Me.GroupBox10.Controls.Add(Me.SpeedoDisplayCheckBox)
        Me.GroupBox10.Controls.Add(Me.SpeedoGroupBox)
        Me.GroupBox10.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(636, 248)
        Me.GroupBox10.TabIndex = 19
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Data Display"
        '
        'StartDelayTimer
        '
        Me.StartDelayTimer.Interval = 750
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.RefreshTSButton, Me.ToolStripSeparator1, Me.RecordTriggerTSButton, Me.RecordKeyTSButton, Me.ToolStripButton4, Me.StartRecordTSButton, Me.StopRecordTSButton, Me.ToolStripButton3, Me.ClearTSButton, Me.CancelTSButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(654, 25)
        Me.ToolStrip1.TabIndex = 20
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.AutoSize = False
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Enabled = False
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(10, 22)
        '
        'RefreshTSButton
        '
        Me.RefreshTSButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RefreshTSButton.Image = CType(resources.GetObject("RefreshTSButton.Image"), System.Drawing.Image)
        Me.RefreshTSButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.RefreshTSButton.Name = "RefreshTSButton"
        Me.RefreshTSButton.Size = New System.Drawing.Size(23, 22)
        Me.RefreshTSButton.Text = "ToolStripButton6"
        Me.RefreshTSButton.ToolTipText = "Refresh Gun Status"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.AutoSize = False
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(20, 25)
        '
        'RecordTriggerTSButton
        '
        Me.RecordTriggerTSButton.Image = CType(resources.GetObject("RecordTriggerTSButton.Image"), System.Drawing.Image)
        Me.RecordTriggerTSButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RecordTriggerTSButton.Name = "RecordTriggerTSButton"
        Me.RecordTriggerTSButton.Size = New System.Drawing.Size(45, 22)
        Me.RecordTriggerTSButton.Text = "Trig"
        Me.RecordTriggerTSButton.ToolTipText = "Restart Trigger Mode"
        '
        'RecordKeyTSButton
        '
        Me.RecordKeyTSButton.Image = CType(resources.GetObject("RecordKeyTSButton.Image"), System.Drawing.Image)
        Me.RecordKeyTSButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RecordKeyTSButton.Name = "RecordKeyTSButton"
        Me.RecordKeyTSButton.Size = New System.Drawing.Size(45, 22)
        Me.RecordKeyTSButton.Text = "Key"
        Me.RecordKeyTSButton.ToolTipText = "Restart Keyboard Mode"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.AutoSize = False
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Enabled = False
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(10, 22)
        '
        'StartRecordTSButton
        '
        Me.StartRecordTSButton.AutoSize = False
        Me.StartRecordTSButton.Image = CType(resources.GetObject("StartRecordTSButton.Image"), System.Drawing.Image)
        Me.StartRecordTSButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.StartRecordTSButton.Name = "StartRecordTSButton"
        Me.StartRecordTSButton.Size = New System.Drawing.Size(45, 22)
        Me.StartRecordTSButton.Text = "Rec"
        Me.StartRecordTSButton.ToolTipText = "Begin Recording"
        '
        'StopRecordTSButton
        '
        Me.StopRecordTSButton.AutoSize = False
        Me.StopRecordTSButton.Image = CType(resources.GetObject("StopRecordTSButton.Image"), System.Drawing.Image)
        Me.StopRecordTSButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StopRecordTSButton.Name = "StopRecordTSButton"
        Me.StopRecordTSButton.Size = New System.Drawing.Size(45, 22)
        Me.StopRecordTSButton.Text = "Stop"
        Me.StopRecordTSButton.ToolTipText = "Stop Recording"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.AutoSize = False
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Enabled = False
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(10, 22)
        '
        'ClearTSButton
        '
        Me.ClearTSButton.AutoSize = False
        Me.ClearTSButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ClearTSButton.Image = CType(resources.GetObject("ClearTSButton.Image"), System.Drawing.Image)
        Me.ClearTSButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.ClearTSButton.Name = "ClearTSButton"
        Me.ClearTSButton.Size = New System.Drawing.Size(40, 22)
        Me.ClearTSButton.Text = "Clear"
        Me.ClearTSButton.ToolTipText = "Reset"
        '
        'CancelTSButton
        '
        Me.CancelTSButton.AutoSize = False
        Me.CancelTSButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CancelTSButton.Image = CType(resources.GetObject("CancelTSButton.Image"), System.Drawing.Image)
        Me.CancelTSButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.CancelTSButton.Name = "CancelTSButton"
        Me.CancelTSButton.Size = New System.Drawing.Size(40, 22)
        Me.CancelTSButton.Text = "Cancel"
        Me.CancelTSButton.ToolTipText = "Cancel Recording"
        '
        'RecordForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(654, 544)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.ATSIIGunControlsGroupBox)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RecordForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Record Data"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.DataGroupBox.ResumeLayout(False)
        Me.DataGroupBox.PerformLayout()
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ATSIIGunControlsGroupBox.ResumeLayout(False)
        Me.MemoryControlsGroupBox.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TriggerControlGroupBox.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GraphGroupBox.ResumeLayout(False)
        Me.SpeedoGroupBox.ResumeLayout(False)
        Me.SpeedoGroupBox.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SampleCountTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents Entry As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Speed As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RecordTimeoutTimer As System.Windows.Forms.Timer
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents ReceiveTimer As System.Windows.Forms.Timer
    Friend WithEvents TableSamplesLabel As System.Windows.Forms.Label
    Friend WithEvents GraphDisplayCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TableDisplayCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SpeedoDisplayCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents ATSIIGunControlsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MemoryControlsGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TriggerControlGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents TriggerOffButton As System.Windows.Forms.Button
    Friend WithEvents TriggerOnButton As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents SavePromptButton As System.Windows.Forms.Button
    Friend WithEvents SaveAutoButton As System.Windows.Forms.Button
    Friend WithEvents SaveOffButton As System.Windows.Forms.Button
    Friend WithEvents SaveLabel As System.Windows.Forms.Label
    Friend WithEvents TriggerStatusLabel As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents OverWriteLabel As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Graph As Gigasoft.ProEssentials.Pesgo
    Friend WithEvents Speedometer As Teroid.NeedleGauge.NeedleGauge
    Friend WithEvents GraphGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents SpeedoGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents NVMStopButton As System.Windows.Forms.Button
    Friend WithEvents NVMOverWriteButton As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents RecordStatusModeLabel As System.Windows.Forms.Label
    Friend WithEvents StartDelayTimer As System.Windows.Forms.Timer
    Friend WithEvents SpeedTextBox As System.Windows.Forms.TextBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents RecordTriggerTSButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RecordKeyTSButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CancelTSButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StopRecordTSButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RefreshTSButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StartRecordTSButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ClearTSButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents RecordStatusLabel As System.Windows.Forms.Label

End Class
