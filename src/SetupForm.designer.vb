Partial Class SetupForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetupForm))
        Me.OKButton1 = New System.Windows.Forms.Button
        Me.CancelButton1 = New System.Windows.Forms.Button
        Me.ApplyButton1 = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.ComboBox10 = New System.Windows.Forms.ComboBox
        Me.InputPortComboBox = New System.Windows.Forms.ComboBox
        Me.ComSearchButton = New System.Windows.Forms.Button
        Me.ComPortSetupButton = New System.Windows.Forms.Button
        Me.DisplayOptionsTabPage = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label64 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label66 = New System.Windows.Forms.Label
        Me.UploadTimeoutTimerNumUpDown = New System.Windows.Forms.NumericUpDown
        Me.UploadReceiveTimerNumUpDown = New System.Windows.Forms.NumericUpDown
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label74 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.MsgSendCountTextBox = New System.Windows.Forms.TextBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.MsgSendTimerTextBox = New System.Windows.Forms.TextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.MsgRespErrorTimerTextBox = New System.Windows.Forms.TextBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.MsgRespTimerTextBox = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.PackResponseTriesNumUpDown = New System.Windows.Forms.NumericUpDown
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label69 = New System.Windows.Forms.Label
        Me.PackResponseTimerTextBox = New System.Windows.Forms.TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.RecordEndTimerTextBox = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.DataReceiveTimerTextBox = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.DisplayUnitsComboBox = New System.Windows.Forms.ComboBox
        Me.RecordGraphicGroupBox = New System.Windows.Forms.GroupBox
        Me.TableGraphicCheckBox = New System.Windows.Forms.CheckBox
        Me.GraphGraphicCheckBox = New System.Windows.Forms.CheckBox
        Me.SpeedoGraphicCheckBox = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.RadarUnitsGroupBox = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.RadarUnitsComboBox = New System.Windows.Forms.ComboBox
        Me.GunTypeGroupBox = New System.Windows.Forms.GroupBox
        Me.TestGunDataButton = New System.Windows.Forms.Button
        Me.AutoGunSearchButton = New System.Windows.Forms.Button
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.ATSGunTypeRadioButton = New System.Windows.Forms.RadioButton
        Me.ATSIIGunTypeRadioButton = New System.Windows.Forms.RadioButton
        Me.DefaultTypeGroupBox = New System.Windows.Forms.GroupBox
        Me.Label63 = New System.Windows.Forms.Label
        Me.DefaultTrialTypeComboBox = New System.Windows.Forms.ComboBox
        Me.FilterSelectionGroupBox = New System.Windows.Forms.GroupBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.DefaultFilterComboBox = New System.Windows.Forms.ComboBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox16 = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.ComboBox5 = New System.Windows.Forms.ComboBox
        Me.ComboBox6 = New System.Windows.Forms.ComboBox
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox17 = New System.Windows.Forms.GroupBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.ComboBox7 = New System.Windows.Forms.ComboBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.RadioButton7 = New System.Windows.Forms.RadioButton
        Me.RadioButton8 = New System.Windows.Forms.RadioButton
        Me.RadioButton9 = New System.Windows.Forms.RadioButton
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.RadioButton10 = New System.Windows.Forms.RadioButton
        Me.Label31 = New System.Windows.Forms.Label
        Me.GroupBox20 = New System.Windows.Forms.GroupBox
        Me.RadioButton11 = New System.Windows.Forms.RadioButton
        Me.Label32 = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.GroupBox21 = New System.Windows.Forms.GroupBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.RadioButton12 = New System.Windows.Forms.RadioButton
        Me.RadioButton13 = New System.Windows.Forms.RadioButton
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.GroupBox22 = New System.Windows.Forms.GroupBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.ComboBox8 = New System.Windows.Forms.ComboBox
        Me.GroupBox23 = New System.Windows.Forms.GroupBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.ComboBox9 = New System.Windows.Forms.ComboBox
        Me.GroupBox24 = New System.Windows.Forms.GroupBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.GroupBox25 = New System.Windows.Forms.GroupBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.ComboBox11 = New System.Windows.Forms.ComboBox
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.GroupBox26 = New System.Windows.Forms.GroupBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.ComboBox12 = New System.Windows.Forms.ComboBox
        Me.ComboBox13 = New System.Windows.Forms.ComboBox
        Me.RadioButton14 = New System.Windows.Forms.RadioButton
        Me.RadioButton15 = New System.Windows.Forms.RadioButton
        Me.RadioButton16 = New System.Windows.Forms.RadioButton
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.GroupBox27 = New System.Windows.Forms.GroupBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.ComboBox14 = New System.Windows.Forms.ComboBox
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.GroupBox28 = New System.Windows.Forms.GroupBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.RadioButton17 = New System.Windows.Forms.RadioButton
        Me.RadioButton18 = New System.Windows.Forms.RadioButton
        Me.RadioButton19 = New System.Windows.Forms.RadioButton
        Me.TabPage11 = New System.Windows.Forms.TabPage
        Me.GroupBox29 = New System.Windows.Forms.GroupBox
        Me.RadioButton20 = New System.Windows.Forms.RadioButton
        Me.Label46 = New System.Windows.Forms.Label
        Me.GroupBox30 = New System.Windows.Forms.GroupBox
        Me.RadioButton21 = New System.Windows.Forms.RadioButton
        Me.Label47 = New System.Windows.Forms.Label
        Me.TabPage12 = New System.Windows.Forms.TabPage
        Me.GroupBox31 = New System.Windows.Forms.GroupBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.RadioButton22 = New System.Windows.Forms.RadioButton
        Me.RadioButton23 = New System.Windows.Forms.RadioButton
        Me.RecordOptionsTabPage = New System.Windows.Forms.TabPage
        Me.GroupBox37 = New System.Windows.Forms.GroupBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.QuickSaveRadioButton = New System.Windows.Forms.RadioButton
        Me.AutoSaveRadioButton = New System.Windows.Forms.RadioButton
        Me.ManualSaveRadioButton = New System.Windows.Forms.RadioButton
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.AutoCommentRadioButton = New System.Windows.Forms.RadioButton
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.AutoEditRadioButton = New System.Windows.Forms.RadioButton
        Me.Label14 = New System.Windows.Forms.Label
        Me.InputOptionsTabPage = New System.Windows.Forms.TabPage
        Me.InputPortGroupBox = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.SetupTabControl = New System.Windows.Forms.TabControl
        Me.ProcessOptionsTabPage = New System.Windows.Forms.TabPage
        Me.GroupBox34 = New System.Windows.Forms.GroupBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.RadioButton24 = New System.Windows.Forms.RadioButton
        Me.RadioButton25 = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.FilterExternalRadioButton = New System.Windows.Forms.RadioButton
        Me.SetupContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.LoadSetupFileMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveSetupFileMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.LoadUserDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LoadUserDefaultMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveUserDefaultMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.LoadFactoryDefaultMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisplayOptionsTabPage.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.UploadTimeoutTimerNumUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UploadReceiveTimerNumUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PackResponseTriesNumUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.RecordGraphicGroupBox.SuspendLayout()
        Me.RadarUnitsGroupBox.SuspendLayout()
        Me.GunTypeGroupBox.SuspendLayout()
        Me.DefaultTypeGroupBox.SuspendLayout()
        Me.FilterSelectionGroupBox.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.RecordOptionsTabPage.SuspendLayout()
        Me.GroupBox37.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.InputOptionsTabPage.SuspendLayout()
        Me.InputPortGroupBox.SuspendLayout()
        Me.SetupTabControl.SuspendLayout()
        Me.ProcessOptionsTabPage.SuspendLayout()
        Me.GroupBox34.SuspendLayout()
        Me.SetupContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'OKButton1
        '
        Me.OKButton1.Location = New System.Drawing.Point(392, 384)
        Me.OKButton1.Name = "OKButton1"
        Me.OKButton1.Size = New System.Drawing.Size(64, 24)
        Me.OKButton1.TabIndex = 2
        Me.OKButton1.Text = "OK"
        Me.OKButton1.UseVisualStyleBackColor = True
        '
        'CancelButton1
        '
        Me.CancelButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CancelButton1.Location = New System.Drawing.Point(464, 384)
        Me.CancelButton1.Name = "CancelButton1"
        Me.CancelButton1.Size = New System.Drawing.Size(64, 24)
        Me.CancelButton1.TabIndex = 0
        Me.CancelButton1.Text = "Cancel"
        Me.CancelButton1.UseVisualStyleBackColor = True
        '
        'ApplyButton1
        '
        Me.ApplyButton1.Enabled = False
        Me.ApplyButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ApplyButton1.Location = New System.Drawing.Point(536, 384)
        Me.ApplyButton1.Name = "ApplyButton1"
        Me.ApplyButton1.Size = New System.Drawing.Size(64, 24)
        Me.ApplyButton1.TabIndex = 1
        Me.ApplyButton1.Text = "Apply"
        Me.ApplyButton1.UseVisualStyleBackColor = True
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.ComboBox3, resources.GetString("ComboBox3.HelpString"))
        Me.ComboBox3.Location = New System.Drawing.Point(96, 52)
        Me.ComboBox3.Name = "ComboBox3"
        Me.HelpProvider1.SetShowHelp(Me.ComboBox3, True)
        Me.ComboBox3.Size = New System.Drawing.Size(112, 21)
        Me.ComboBox3.TabIndex = 0
        '
        'Button5
        '
        Me.HelpProvider1.SetHelpString(Me.Button5, "Click to update the list with installed ports.  This can be useful if port status" & _
                " has changed such as connecting USB-related ports.")
        Me.Button5.Location = New System.Drawing.Point(220, 52)
        Me.Button5.Name = "Button5"
        Me.HelpProvider1.SetShowHelp(Me.Button5, True)
        Me.Button5.Size = New System.Drawing.Size(44, 20)
        Me.Button5.TabIndex = 4
        Me.Button5.Text = "Setup"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.HelpProvider1.SetHelpString(Me.Button6, "Click to update the list with installed ports.  This can be useful if port status" & _
                " has changed such as connecting USB-related ports.")
        Me.Button6.Location = New System.Drawing.Point(28, 52)
        Me.Button6.Name = "Button6"
        Me.HelpProvider1.SetShowHelp(Me.Button6, True)
        Me.Button6.Size = New System.Drawing.Size(52, 24)
        Me.Button6.TabIndex = 2
        Me.Button6.Text = "Search"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'ComboBox10
        '
        Me.ComboBox10.FormattingEnabled = True
        Me.HelpProvider1.SetHelpString(Me.ComboBox10, resources.GetString("ComboBox10.HelpString"))
        Me.ComboBox10.Location = New System.Drawing.Point(96, 52)
        Me.ComboBox10.Name = "ComboBox10"
        Me.HelpProvider1.SetShowHelp(Me.ComboBox10, True)
        Me.ComboBox10.Size = New System.Drawing.Size(112, 21)
        Me.ComboBox10.TabIndex = 0
        '
        'InputPortComboBox
        '
        Me.InputPortComboBox.FormattingEnabled = True
        Me.HelpProvider1.SetHelpKeyword(Me.InputPortComboBox, "")
        Me.HelpProvider1.SetHelpString(Me.InputPortComboBox, resources.GetString("InputPortComboBox.HelpString"))
        Me.InputPortComboBox.Location = New System.Drawing.Point(96, 52)
        Me.InputPortComboBox.Name = "InputPortComboBox"
        Me.HelpProvider1.SetShowHelp(Me.InputPortComboBox, True)
        Me.InputPortComboBox.Size = New System.Drawing.Size(112, 21)
        Me.InputPortComboBox.TabIndex = 0
        '
        'ComSearchButton
        '
        Me.HelpProvider1.SetHelpString(Me.ComSearchButton, "Click to update the list with installed ports.  This can be useful if port status" & _
                " has changed such as connecting USB-related ports.")
        Me.ComSearchButton.Location = New System.Drawing.Point(28, 52)
        Me.ComSearchButton.Name = "ComSearchButton"
        Me.HelpProvider1.SetShowHelp(Me.ComSearchButton, True)
        Me.ComSearchButton.Size = New System.Drawing.Size(52, 24)
        Me.ComSearchButton.TabIndex = 2
        Me.ComSearchButton.Text = "Search"
        Me.ComSearchButton.UseVisualStyleBackColor = True
        '
        'ComPortSetupButton
        '
        Me.HelpProvider1.SetHelpString(Me.ComPortSetupButton, "Click to update the list with installed ports.  This can be useful if port status" & _
                " has changed such as connecting USB-related ports.")
        Me.ComPortSetupButton.Location = New System.Drawing.Point(220, 52)
        Me.ComPortSetupButton.Name = "ComPortSetupButton"
        Me.HelpProvider1.SetShowHelp(Me.ComPortSetupButton, True)
        Me.ComPortSetupButton.Size = New System.Drawing.Size(44, 20)
        Me.ComPortSetupButton.TabIndex = 4
        Me.ComPortSetupButton.Text = "Setup"
        Me.ComPortSetupButton.UseVisualStyleBackColor = True
        '
        'DisplayOptionsTabPage
        '
        Me.DisplayOptionsTabPage.BackColor = System.Drawing.SystemColors.Control
        Me.DisplayOptionsTabPage.Controls.Add(Me.GroupBox1)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label66)
        Me.DisplayOptionsTabPage.Controls.Add(Me.UploadTimeoutTimerNumUpDown)
        Me.DisplayOptionsTabPage.Controls.Add(Me.UploadReceiveTimerNumUpDown)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label73)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label74)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label75)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label76)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label67)
        Me.DisplayOptionsTabPage.Controls.Add(Me.MsgSendCountTextBox)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label68)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label61)
        Me.DisplayOptionsTabPage.Controls.Add(Me.MsgSendTimerTextBox)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label62)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label22)
        Me.DisplayOptionsTabPage.Controls.Add(Me.MsgRespErrorTimerTextBox)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label60)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label7)
        Me.DisplayOptionsTabPage.Controls.Add(Me.MsgRespTimerTextBox)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label6)
        Me.DisplayOptionsTabPage.Controls.Add(Me.PackResponseTriesNumUpDown)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label71)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label72)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label69)
        Me.DisplayOptionsTabPage.Controls.Add(Me.PackResponseTimerTextBox)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label70)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label12)
        Me.DisplayOptionsTabPage.Controls.Add(Me.RecordEndTimerTextBox)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label19)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label9)
        Me.DisplayOptionsTabPage.Controls.Add(Me.DataReceiveTimerTextBox)
        Me.DisplayOptionsTabPage.Controls.Add(Me.Label11)
        Me.DisplayOptionsTabPage.Controls.Add(Me.GroupBox6)
        Me.HelpProvider1.SetHelpKeyword(Me.DisplayOptionsTabPage, "html\SetupDisplay.htm")
        Me.HelpProvider1.SetHelpNavigator(Me.DisplayOptionsTabPage, System.Windows.Forms.HelpNavigator.Topic)
        Me.DisplayOptionsTabPage.Location = New System.Drawing.Point(4, 22)
        Me.DisplayOptionsTabPage.Name = "DisplayOptionsTabPage"
        Me.DisplayOptionsTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.HelpProvider1.SetShowHelp(Me.DisplayOptionsTabPage, True)
        Me.DisplayOptionsTabPage.Size = New System.Drawing.Size(601, 291)
        Me.DisplayOptionsTabPage.TabIndex = 2
        Me.DisplayOptionsTabPage.Text = "Display Options"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Controls.Add(Me.Label64)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Location = New System.Drawing.Point(64, 184)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(192, 88)
        Me.GroupBox1.TabIndex = 59
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.ForeColor = System.Drawing.Color.White
        Me.Label64.Location = New System.Drawing.Point(28, 48)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(129, 26)
        Me.Label64.TabIndex = 15
        Me.Label64.Text = "* Used only for testing will" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "    not be in released load."
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(16, 20)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(156, 23)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "Data Processing Profile"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.BackColor = System.Drawing.Color.Blue
        Me.Label66.Enabled = False
        Me.Label66.ForeColor = System.Drawing.Color.White
        Me.Label66.Location = New System.Drawing.Point(288, 272)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(303, 13)
        Me.Label66.TabIndex = 58
        Me.Label66.Text = "*Timer settings used only for testing will not be in released load."
        Me.Label66.Visible = False
        '
        'UploadTimeoutTimerNumUpDown
        '
        Me.UploadTimeoutTimerNumUpDown.Enabled = False
        Me.UploadTimeoutTimerNumUpDown.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.UploadTimeoutTimerNumUpDown.Location = New System.Drawing.Point(504, 184)
        Me.UploadTimeoutTimerNumUpDown.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.UploadTimeoutTimerNumUpDown.Minimum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.UploadTimeoutTimerNumUpDown.Name = "UploadTimeoutTimerNumUpDown"
        Me.UploadTimeoutTimerNumUpDown.Size = New System.Drawing.Size(52, 20)
        Me.UploadTimeoutTimerNumUpDown.TabIndex = 57
        Me.UploadTimeoutTimerNumUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.UploadTimeoutTimerNumUpDown.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.UploadTimeoutTimerNumUpDown.Visible = False
        '
        'UploadReceiveTimerNumUpDown
        '
        Me.UploadReceiveTimerNumUpDown.Enabled = False
        Me.UploadReceiveTimerNumUpDown.Location = New System.Drawing.Point(504, 160)
        Me.UploadReceiveTimerNumUpDown.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.UploadReceiveTimerNumUpDown.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.UploadReceiveTimerNumUpDown.Name = "UploadReceiveTimerNumUpDown"
        Me.UploadReceiveTimerNumUpDown.Size = New System.Drawing.Size(52, 20)
        Me.UploadReceiveTimerNumUpDown.TabIndex = 56
        Me.UploadReceiveTimerNumUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.UploadReceiveTimerNumUpDown.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.UploadReceiveTimerNumUpDown.Visible = False
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Enabled = False
        Me.Label73.Location = New System.Drawing.Point(564, 188)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(20, 13)
        Me.Label73.TabIndex = 55
        Me.Label73.Text = "ms"
        Me.Label73.Visible = False
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Enabled = False
        Me.Label74.Location = New System.Drawing.Point(376, 188)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(111, 13)
        Me.Label74.TabIndex = 54
        Me.Label74.Text = "Upload Timeout Timer"
        Me.Label74.Visible = False
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Enabled = False
        Me.Label75.Location = New System.Drawing.Point(564, 164)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(20, 13)
        Me.Label75.TabIndex = 53
        Me.Label75.Text = "ms"
        Me.Label75.Visible = False
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Enabled = False
        Me.Label76.Location = New System.Drawing.Point(376, 164)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(113, 13)
        Me.Label76.TabIndex = 52
        Me.Label76.Text = "Upload Receive Timer"
        Me.Label76.Visible = False
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Enabled = False
        Me.Label67.Location = New System.Drawing.Point(564, 92)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(32, 13)
        Me.Label67.TabIndex = 51
        Me.Label67.Text = "bytes"
        Me.Label67.Visible = False
        '
        'MsgSendCountTextBox
        '
        Me.MsgSendCountTextBox.Enabled = False
        Me.MsgSendCountTextBox.Location = New System.Drawing.Point(520, 88)
        Me.MsgSendCountTextBox.Name = "MsgSendCountTextBox"
        Me.MsgSendCountTextBox.Size = New System.Drawing.Size(36, 20)
        Me.MsgSendCountTextBox.TabIndex = 50
        Me.MsgSendCountTextBox.Text = "50"
        Me.MsgSendCountTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MsgSendCountTextBox.Visible = False
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Enabled = False
        Me.Label68.Location = New System.Drawing.Point(376, 92)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(109, 13)
        Me.Label68.TabIndex = 49
        Me.Label68.Text = "Message Send Count"
        Me.Label68.Visible = False
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Enabled = False
        Me.Label61.Location = New System.Drawing.Point(564, 68)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(20, 13)
        Me.Label61.TabIndex = 48
        Me.Label61.Text = "ms"
        Me.Label61.Visible = False
        '
        'MsgSendTimerTextBox
        '
        Me.MsgSendTimerTextBox.Enabled = False
        Me.MsgSendTimerTextBox.Location = New System.Drawing.Point(520, 64)
        Me.MsgSendTimerTextBox.Name = "MsgSendTimerTextBox"
        Me.MsgSendTimerTextBox.Size = New System.Drawing.Size(36, 20)
        Me.MsgSendTimerTextBox.TabIndex = 47
        Me.MsgSendTimerTextBox.Text = "100"
        Me.MsgSendTimerTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MsgSendTimerTextBox.Visible = False
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Enabled = False
        Me.Label62.Location = New System.Drawing.Point(376, 68)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(107, 13)
        Me.Label62.TabIndex = 46
        Me.Label62.Text = "Message Send Timer"
        Me.Label62.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Enabled = False
        Me.Label22.Location = New System.Drawing.Point(564, 44)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(20, 13)
        Me.Label22.TabIndex = 45
        Me.Label22.Text = "ms"
        Me.Label22.Visible = False
        '
        'MsgRespErrorTimerTextBox
        '
        Me.MsgRespErrorTimerTextBox.Enabled = False
        Me.MsgRespErrorTimerTextBox.Location = New System.Drawing.Point(520, 40)
        Me.MsgRespErrorTimerTextBox.Name = "MsgRespErrorTimerTextBox"
        Me.MsgRespErrorTimerTextBox.Size = New System.Drawing.Size(36, 20)
        Me.MsgRespErrorTimerTextBox.TabIndex = 44
        Me.MsgRespErrorTimerTextBox.Text = "1000"
        Me.MsgRespErrorTimerTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MsgRespErrorTimerTextBox.Visible = False
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Enabled = False
        Me.Label60.Location = New System.Drawing.Point(376, 44)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(120, 13)
        Me.Label60.TabIndex = 43
        Me.Label60.Text = "Message Timeout Timer"
        Me.Label60.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.Location = New System.Drawing.Point(564, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "ms"
        Me.Label7.Visible = False
        '
        'MsgRespTimerTextBox
        '
        Me.MsgRespTimerTextBox.Enabled = False
        Me.MsgRespTimerTextBox.Location = New System.Drawing.Point(520, 16)
        Me.MsgRespTimerTextBox.Name = "MsgRespTimerTextBox"
        Me.MsgRespTimerTextBox.Size = New System.Drawing.Size(36, 20)
        Me.MsgRespTimerTextBox.TabIndex = 41
        Me.MsgRespTimerTextBox.Text = "100"
        Me.MsgRespTimerTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.MsgRespTimerTextBox.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Enabled = False
        Me.Label6.Location = New System.Drawing.Point(376, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(122, 13)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "Message Receive Timer"
        Me.Label6.Visible = False
        '
        'PackResponseTriesNumUpDown
        '
        Me.PackResponseTriesNumUpDown.Enabled = False
        Me.PackResponseTriesNumUpDown.Location = New System.Drawing.Point(504, 240)
        Me.PackResponseTriesNumUpDown.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.PackResponseTriesNumUpDown.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.PackResponseTriesNumUpDown.Name = "PackResponseTriesNumUpDown"
        Me.PackResponseTriesNumUpDown.Size = New System.Drawing.Size(52, 20)
        Me.PackResponseTriesNumUpDown.TabIndex = 39
        Me.PackResponseTriesNumUpDown.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PackResponseTriesNumUpDown.Value = New Decimal(New Integer() {100, 0, 0, 0})
        Me.PackResponseTriesNumUpDown.Visible = False
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Enabled = False
        Me.Label71.Location = New System.Drawing.Point(564, 240)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(26, 13)
        Me.Label71.TabIndex = 38
        Me.Label71.Text = "tries"
        Me.Label71.Visible = False
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Enabled = False
        Me.Label72.Location = New System.Drawing.Point(376, 240)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(109, 13)
        Me.Label72.TabIndex = 36
        Me.Label72.Text = "Pack Response Tries"
        Me.Label72.Visible = False
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Enabled = False
        Me.Label69.Location = New System.Drawing.Point(564, 212)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(20, 13)
        Me.Label69.TabIndex = 35
        Me.Label69.Text = "ms"
        Me.Label69.Visible = False
        '
        'PackResponseTimerTextBox
        '
        Me.PackResponseTimerTextBox.Enabled = False
        Me.PackResponseTimerTextBox.Location = New System.Drawing.Point(520, 208)
        Me.PackResponseTimerTextBox.Name = "PackResponseTimerTextBox"
        Me.PackResponseTimerTextBox.Size = New System.Drawing.Size(36, 20)
        Me.PackResponseTimerTextBox.TabIndex = 34
        Me.PackResponseTimerTextBox.Text = "100"
        Me.PackResponseTimerTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.PackResponseTimerTextBox.Visible = False
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Enabled = False
        Me.Label70.Location = New System.Drawing.Point(376, 212)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(112, 13)
        Me.Label70.TabIndex = 33
        Me.Label70.Text = "Pack Response Timer"
        Me.Label70.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Enabled = False
        Me.Label12.Location = New System.Drawing.Point(564, 140)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 13)
        Me.Label12.TabIndex = 32
        Me.Label12.Text = "ms"
        Me.Label12.Visible = False
        '
        'RecordEndTimerTextBox
        '
        Me.RecordEndTimerTextBox.Enabled = False
        Me.RecordEndTimerTextBox.Location = New System.Drawing.Point(520, 136)
        Me.RecordEndTimerTextBox.Name = "RecordEndTimerTextBox"
        Me.RecordEndTimerTextBox.Size = New System.Drawing.Size(36, 20)
        Me.RecordEndTimerTextBox.TabIndex = 31
        Me.RecordEndTimerTextBox.Text = "1000"
        Me.RecordEndTimerTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RecordEndTimerTextBox.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Enabled = False
        Me.Label19.Location = New System.Drawing.Point(376, 140)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(93, 13)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "Record End Timer"
        Me.Label19.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Enabled = False
        Me.Label9.Location = New System.Drawing.Point(564, 116)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 13)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "ms"
        Me.Label9.Visible = False
        '
        'DataReceiveTimerTextBox
        '
        Me.DataReceiveTimerTextBox.Enabled = False
        Me.DataReceiveTimerTextBox.Location = New System.Drawing.Point(520, 112)
        Me.DataReceiveTimerTextBox.Name = "DataReceiveTimerTextBox"
        Me.DataReceiveTimerTextBox.Size = New System.Drawing.Size(36, 20)
        Me.DataReceiveTimerTextBox.TabIndex = 28
        Me.DataReceiveTimerTextBox.Text = "100"
        Me.DataReceiveTimerTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataReceiveTimerTextBox.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Enabled = False
        Me.Label11.Location = New System.Drawing.Point(376, 116)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(102, 13)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "Data Receive Timer"
        Me.Label11.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.DisplayUnitsComboBox)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(288, 148)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Display Units"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(251, 65)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Select the units used when displaying data." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This is separate from th" & _
            "e units used by the Radar" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "gun during recordings.  Unit conversion is automatic" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "fro" & _
            "m Radar gun to display."
        '
        'DisplayUnitsComboBox
        '
        Me.DisplayUnitsComboBox.FormattingEnabled = True
        Me.DisplayUnitsComboBox.Location = New System.Drawing.Point(84, 104)
        Me.DisplayUnitsComboBox.Name = "DisplayUnitsComboBox"
        Me.DisplayUnitsComboBox.Size = New System.Drawing.Size(121, 21)
        Me.DisplayUnitsComboBox.TabIndex = 3
        '
        'RecordGraphicGroupBox
        '
        Me.RecordGraphicGroupBox.BackColor = System.Drawing.SystemColors.ControlLight
        Me.RecordGraphicGroupBox.Controls.Add(Me.TableGraphicCheckBox)
        Me.RecordGraphicGroupBox.Controls.Add(Me.GraphGraphicCheckBox)
        Me.RecordGraphicGroupBox.Controls.Add(Me.SpeedoGraphicCheckBox)
        Me.RecordGraphicGroupBox.Controls.Add(Me.Label3)
        Me.HelpProvider1.SetHelpKeyword(Me.RecordGraphicGroupBox, "")
        Me.HelpProvider1.SetHelpNavigator(Me.RecordGraphicGroupBox, System.Windows.Forms.HelpNavigator.Topic)
        Me.RecordGraphicGroupBox.Location = New System.Drawing.Point(8, 192)
        Me.RecordGraphicGroupBox.Name = "RecordGraphicGroupBox"
        Me.HelpProvider1.SetShowHelp(Me.RecordGraphicGroupBox, True)
        Me.RecordGraphicGroupBox.Size = New System.Drawing.Size(280, 80)
        Me.RecordGraphicGroupBox.TabIndex = 15
        Me.RecordGraphicGroupBox.TabStop = False
        Me.RecordGraphicGroupBox.Text = "Graphic during Recording"
        '
        'TableGraphicCheckBox
        '
        Me.TableGraphicCheckBox.AutoSize = True
        Me.TableGraphicCheckBox.Location = New System.Drawing.Point(192, 40)
        Me.TableGraphicCheckBox.Name = "TableGraphicCheckBox"
        Me.TableGraphicCheckBox.Size = New System.Drawing.Size(53, 17)
        Me.TableGraphicCheckBox.TabIndex = 9
        Me.TableGraphicCheckBox.Text = "Table"
        Me.TableGraphicCheckBox.UseVisualStyleBackColor = True
        '
        'GraphGraphicCheckBox
        '
        Me.GraphGraphicCheckBox.AutoSize = True
        Me.GraphGraphicCheckBox.Location = New System.Drawing.Point(120, 40)
        Me.GraphGraphicCheckBox.Name = "GraphGraphicCheckBox"
        Me.GraphGraphicCheckBox.Size = New System.Drawing.Size(55, 17)
        Me.GraphGraphicCheckBox.TabIndex = 8
        Me.GraphGraphicCheckBox.Text = "Graph"
        Me.GraphGraphicCheckBox.UseVisualStyleBackColor = True
        '
        'SpeedoGraphicCheckBox
        '
        Me.SpeedoGraphicCheckBox.AutoSize = True
        Me.HelpProvider1.SetHelpKeyword(Me.SpeedoGraphicCheckBox, "")
        Me.HelpProvider1.SetHelpNavigator(Me.SpeedoGraphicCheckBox, System.Windows.Forms.HelpNavigator.Topic)
        Me.SpeedoGraphicCheckBox.Location = New System.Drawing.Point(20, 40)
        Me.SpeedoGraphicCheckBox.Name = "SpeedoGraphicCheckBox"
        Me.HelpProvider1.SetShowHelp(Me.SpeedoGraphicCheckBox, True)
        Me.SpeedoGraphicCheckBox.Size = New System.Drawing.Size(89, 17)
        Me.SpeedoGraphicCheckBox.TabIndex = 7
        Me.SpeedoGraphicCheckBox.Text = "Speedometer"
        Me.SpeedoGraphicCheckBox.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(225, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Select which graphics to use during recording."
        '
        'RadarUnitsGroupBox
        '
        Me.RadarUnitsGroupBox.BackColor = System.Drawing.SystemColors.ControlLight
        Me.RadarUnitsGroupBox.Controls.Add(Me.Label1)
        Me.RadarUnitsGroupBox.Controls.Add(Me.RadarUnitsComboBox)
        Me.HelpProvider1.SetHelpKeyword(Me.RadarUnitsGroupBox, "html\SetupRadarInput.htm")
        Me.HelpProvider1.SetHelpNavigator(Me.RadarUnitsGroupBox, System.Windows.Forms.HelpNavigator.Topic)
        Me.RadarUnitsGroupBox.Location = New System.Drawing.Point(8, 112)
        Me.RadarUnitsGroupBox.Name = "RadarUnitsGroupBox"
        Me.HelpProvider1.SetShowHelp(Me.RadarUnitsGroupBox, True)
        Me.RadarUnitsGroupBox.Size = New System.Drawing.Size(280, 64)
        Me.RadarUnitsGroupBox.TabIndex = 14
        Me.RadarUnitsGroupBox.TabStop = False
        Me.RadarUnitsGroupBox.Text = "Units used by Radar"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(249, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Select the Units that match those in the Radar gun."
        '
        'RadarUnitsComboBox
        '
        Me.RadarUnitsComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RadarUnitsComboBox.FormattingEnabled = True
        Me.HelpProvider1.SetHelpKeyword(Me.RadarUnitsComboBox, "")
        Me.RadarUnitsComboBox.Location = New System.Drawing.Point(96, 36)
        Me.RadarUnitsComboBox.Name = "RadarUnitsComboBox"
        Me.HelpProvider1.SetShowHelp(Me.RadarUnitsComboBox, True)
        Me.RadarUnitsComboBox.Size = New System.Drawing.Size(112, 21)
        Me.RadarUnitsComboBox.TabIndex = 1
        '
        'GunTypeGroupBox
        '
        Me.GunTypeGroupBox.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GunTypeGroupBox.Controls.Add(Me.TestGunDataButton)
        Me.GunTypeGroupBox.Controls.Add(Me.AutoGunSearchButton)
        Me.GunTypeGroupBox.Controls.Add(Me.Label52)
        Me.GunTypeGroupBox.Controls.Add(Me.Label53)
        Me.GunTypeGroupBox.Controls.Add(Me.ATSGunTypeRadioButton)
        Me.GunTypeGroupBox.Controls.Add(Me.ATSIIGunTypeRadioButton)
        Me.HelpProvider1.SetHelpKeyword(Me.GunTypeGroupBox, "html\menufile.htm")
        Me.HelpProvider1.SetHelpNavigator(Me.GunTypeGroupBox, System.Windows.Forms.HelpNavigator.Topic)
        Me.GunTypeGroupBox.Location = New System.Drawing.Point(308, 16)
        Me.GunTypeGroupBox.Name = "GunTypeGroupBox"
        Me.HelpProvider1.SetShowHelp(Me.GunTypeGroupBox, True)
        Me.GunTypeGroupBox.Size = New System.Drawing.Size(280, 256)
        Me.GunTypeGroupBox.TabIndex = 16
        Me.GunTypeGroupBox.TabStop = False
        Me.GunTypeGroupBox.Text = "Gun Type Selection"
        '
        'TestGunDataButton
        '
        Me.TestGunDataButton.Location = New System.Drawing.Point(168, 164)
        Me.TestGunDataButton.Name = "TestGunDataButton"
        Me.TestGunDataButton.Size = New System.Drawing.Size(88, 24)
        Me.TestGunDataButton.TabIndex = 10
        Me.TestGunDataButton.Text = "Gun Data Test"
        Me.TestGunDataButton.UseVisualStyleBackColor = True
        '
        'AutoGunSearchButton
        '
        Me.HelpProvider1.SetHelpKeyword(Me.AutoGunSearchButton, "")
        Me.AutoGunSearchButton.Location = New System.Drawing.Point(40, 164)
        Me.AutoGunSearchButton.Name = "AutoGunSearchButton"
        Me.HelpProvider1.SetShowHelp(Me.AutoGunSearchButton, True)
        Me.AutoGunSearchButton.Size = New System.Drawing.Size(104, 24)
        Me.AutoGunSearchButton.TabIndex = 9
        Me.AutoGunSearchButton.Text = "Search for ATS II"
        Me.AutoGunSearchButton.UseVisualStyleBackColor = True
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(20, 212)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(243, 26)
        Me.Label52.TabIndex = 8
        Me.Label52.Text = "Incorrectly setting the type of gun used will" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "cause the speed data" & _
            " to be calculated incorrectly."
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(16, 32)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(233, 13)
        Me.Label53.TabIndex = 5
        Me.Label53.Text = "Select the type of Radar Gun used for captures."
        '
        'ATSGunTypeRadioButton
        '
        Me.ATSGunTypeRadioButton.AutoSize = True
        Me.ATSGunTypeRadioButton.Location = New System.Drawing.Point(48, 120)
        Me.ATSGunTypeRadioButton.Name = "ATSGunTypeRadioButton"
        Me.ATSGunTypeRadioButton.Size = New System.Drawing.Size(101, 17)
        Me.ATSGunTypeRadioButton.TabIndex = 1
        Me.ATSGunTypeRadioButton.TabStop = True
        Me.ATSGunTypeRadioButton.Text = "ATS Radar Gun"
        Me.ATSGunTypeRadioButton.UseVisualStyleBackColor = True
        '
        'ATSIIGunTypeRadioButton
        '
        Me.ATSIIGunTypeRadioButton.AutoSize = True
        Me.ATSIIGunTypeRadioButton.Location = New System.Drawing.Point(48, 76)
        Me.ATSIIGunTypeRadioButton.Name = "ATSIIGunTypeRadioButton"
        Me.ATSIIGunTypeRadioButton.Size = New System.Drawing.Size(110, 17)
        Me.ATSIIGunTypeRadioButton.TabIndex = 0
        Me.ATSIIGunTypeRadioButton.TabStop = True
        Me.ATSIIGunTypeRadioButton.Text = "ATS II Radar Gun"
        Me.ATSIIGunTypeRadioButton.UseVisualStyleBackColor = True
        '
        'DefaultTypeGroupBox
        '
        Me.DefaultTypeGroupBox.BackColor = System.Drawing.SystemColors.ControlLight
        Me.DefaultTypeGroupBox.Controls.Add(Me.Label63)
        Me.DefaultTypeGroupBox.Controls.Add(Me.DefaultTrialTypeComboBox)
        Me.HelpProvider1.SetHelpKeyword(Me.DefaultTypeGroupBox, "html\SetupRecordOpts.htm")
        Me.HelpProvider1.SetHelpNavigator(Me.DefaultTypeGroupBox, System.Windows.Forms.HelpNavigator.Topic)
        Me.DefaultTypeGroupBox.Location = New System.Drawing.Point(8, 16)
        Me.DefaultTypeGroupBox.Name = "DefaultTypeGroupBox"
        Me.HelpProvider1.SetShowHelp(Me.DefaultTypeGroupBox, True)
        Me.DefaultTypeGroupBox.Size = New System.Drawing.Size(280, 120)
        Me.DefaultTypeGroupBox.TabIndex = 13
        Me.DefaultTypeGroupBox.TabStop = False
        Me.DefaultTypeGroupBox.Text = "Default Trial Type"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(16, 20)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(254, 26)
        Me.Label63.TabIndex = 7
        Me.Label63.Text = "Select the default trial type used for processing data." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This can be changed later when " & _
            "editing data."
        '
        'DefaultTrialTypeComboBox
        '
        Me.DefaultTrialTypeComboBox.FormattingEnabled = True
        Me.DefaultTrialTypeComboBox.Location = New System.Drawing.Point(64, 64)
        Me.DefaultTrialTypeComboBox.Name = "DefaultTrialTypeComboBox"
        Me.DefaultTrialTypeComboBox.Size = New System.Drawing.Size(144, 21)
        Me.DefaultTrialTypeComboBox.TabIndex = 10
        '
        'FilterSelectionGroupBox
        '
        Me.FilterSelectionGroupBox.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.FilterSelectionGroupBox.BackColor = System.Drawing.SystemColors.ControlLight
        Me.FilterSelectionGroupBox.Controls.Add(Me.Label65)
        Me.FilterSelectionGroupBox.Controls.Add(Me.DefaultFilterComboBox)
        Me.HelpProvider1.SetHelpKeyword(Me.FilterSelectionGroupBox, "html\SetupFilter.htm")
        Me.HelpProvider1.SetHelpNavigator(Me.FilterSelectionGroupBox, System.Windows.Forms.HelpNavigator.Topic)
        Me.FilterSelectionGroupBox.Location = New System.Drawing.Point(12, 148)
        Me.FilterSelectionGroupBox.Name = "FilterSelectionGroupBox"
        Me.HelpProvider1.SetShowHelp(Me.FilterSelectionGroupBox, True)
        Me.FilterSelectionGroupBox.Size = New System.Drawing.Size(280, 124)
        Me.FilterSelectionGroupBox.TabIndex = 1
        Me.FilterSelectionGroupBox.TabStop = False
        Me.FilterSelectionGroupBox.Text = "Filter Selection"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(16, 20)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(234, 26)
        Me.Label65.TabIndex = 5
        Me.Label65.Text = "Select the default filter used for processing data." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This can be changed lat" & _
            "er when editing data."
        '
        'DefaultFilterComboBox
        '
        Me.DefaultFilterComboBox.FormattingEnabled = True
        Me.DefaultFilterComboBox.Location = New System.Drawing.Point(64, 64)
        Me.DefaultFilterComboBox.Name = "DefaultFilterComboBox"
        Me.DefaultFilterComboBox.Size = New System.Drawing.Size(148, 21)
        Me.DefaultFilterComboBox.TabIndex = 11
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(0, 0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(0, 0)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 4
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label15)
        Me.GroupBox11.Controls.Add(Me.Label16)
        Me.GroupBox11.Controls.Add(Me.Label17)
        Me.GroupBox11.Controls.Add(Me.Label18)
        Me.GroupBox11.Controls.Add(Me.RadioButton1)
        Me.GroupBox11.Controls.Add(Me.RadioButton2)
        Me.GroupBox11.Controls.Add(Me.RadioButton3)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(280, 288)
        Me.GroupBox11.TabIndex = 1
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Save Options"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(64, 220)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(188, 26)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "Captures will be automatically saved" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "with a date / time generated file n" & _
            "ame."
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(64, 156)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(175, 26)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "Automatically prompting for a file" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "name for saving after each captu" & _
            "re."
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(64, 96)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(151, 13)
        Me.Label17.TabIndex = 6
        Me.Label17.Text = "Trials must be manually saved."
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(16, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(210, 13)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "Select the action taken after each capture."
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(48, 200)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(81, 17)
        Me.RadioButton1.TabIndex = 2
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Quick Save"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(48, 136)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(75, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Auto Save"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(48, 76)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton3.TabIndex = 0
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Manual Save"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        Me.TabPage1.Controls.Add(Me.GroupBox13)
        Me.TabPage1.Controls.Add(Me.GroupBox14)
        Me.TabPage1.Controls.Add(Me.GroupBox15)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(615, 302)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Radar Input"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.ComboBox1)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 240)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(280, 56)
        Me.GroupBox7.TabIndex = 15
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Graphic during Capture"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(217, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Select which graphic to use during captures."
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(96, 32)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(112, 21)
        Me.ComboBox1.TabIndex = 5
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label20)
        Me.GroupBox13.Controls.Add(Me.ComboBox2)
        Me.GroupBox13.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(280, 64)
        Me.GroupBox13.TabIndex = 14
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Units used by Radar"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(16, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(228, 13)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Select the Units that match those in the Radar."
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(96, 36)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(112, 21)
        Me.ComboBox2.TabIndex = 1
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Button2)
        Me.GroupBox14.Controls.Add(Me.Label21)
        Me.GroupBox14.Controls.Add(Me.Button3)
        Me.GroupBox14.Controls.Add(Me.ComboBox3)
        Me.GroupBox14.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(280, 80)
        Me.GroupBox14.TabIndex = 13
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Input Port"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(16, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(244, 26)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "Select the COM port connected to the Radar unit." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click 'Search' to update the lis" & _
            "t with installed ports."
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label23)
        Me.GroupBox15.Controls.Add(Me.ComboBox4)
        Me.GroupBox15.Location = New System.Drawing.Point(8, 168)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(280, 64)
        Me.GroupBox15.TabIndex = 12
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Default Data Type"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(16, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(225, 13)
        Me.Label23.TabIndex = 7
        Me.Label23.Text = "Select the default data type used for captures."
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(96, 36)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(112, 21)
        Me.ComboBox4.TabIndex = 4
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage2.Controls.Add(Me.GroupBox16)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(615, 302)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Filter"
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label24)
        Me.GroupBox16.Controls.Add(Me.Label25)
        Me.GroupBox16.Controls.Add(Me.ComboBox5)
        Me.GroupBox16.Controls.Add(Me.ComboBox6)
        Me.GroupBox16.Controls.Add(Me.RadioButton4)
        Me.GroupBox16.Controls.Add(Me.RadioButton5)
        Me.GroupBox16.Controls.Add(Me.RadioButton6)
        Me.GroupBox16.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(280, 288)
        Me.GroupBox16.TabIndex = 0
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Filter Selection"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(16, 56)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(230, 26)
        Me.Label24.TabIndex = 6
        Me.Label24.Text = "If selecting Digital Filtering or Moving Average," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "also select the specific filter o" & _
            "r average desired."
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(16, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(231, 26)
        Me.Label25.TabIndex = 5
        Me.Label25.Text = "Select the filter used by default during captures." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This can be changed la" & _
            "ter when editing data."
        '
        'ComboBox5
        '
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(88, 240)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox5.TabIndex = 4
        '
        'ComboBox6
        '
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(88, 176)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox6.TabIndex = 3
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(68, 216)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton4.TabIndex = 2
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Moving Average"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(68, 152)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(79, 17)
        Me.RadioButton5.TabIndex = 1
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "Digital Filter"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(68, 108)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton6.TabIndex = 0
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "None"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage3.Controls.Add(Me.GroupBox17)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(615, 302)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Display"
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.Label26)
        Me.GroupBox17.Controls.Add(Me.ComboBox7)
        Me.GroupBox17.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(280, 136)
        Me.GroupBox17.TabIndex = 1
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Display Units"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(16, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(211, 65)
        Me.Label26.TabIndex = 5
        Me.Label26.Text = "Select the units used when displaying data." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Keep in mind this is separa" & _
            "te from the units" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "used by the Radar gun.  Unit conversion is" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "automatic fro" & _
            "m Radar gun to display."
        '
        'ComboBox7
        '
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(80, 104)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox7.TabIndex = 3
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage4.Controls.Add(Me.GroupBox18)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(615, 302)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Save Options"
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Label27)
        Me.GroupBox18.Controls.Add(Me.Label28)
        Me.GroupBox18.Controls.Add(Me.Label29)
        Me.GroupBox18.Controls.Add(Me.Label30)
        Me.GroupBox18.Controls.Add(Me.RadioButton7)
        Me.GroupBox18.Controls.Add(Me.RadioButton8)
        Me.GroupBox18.Controls.Add(Me.RadioButton9)
        Me.GroupBox18.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(280, 288)
        Me.GroupBox18.TabIndex = 1
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Save Options"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(64, 220)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(188, 26)
        Me.Label27.TabIndex = 8
        Me.Label27.Text = "Captures will be automatically saved" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "with a date / time generated file n" & _
            "ame."
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(64, 156)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(175, 26)
        Me.Label28.TabIndex = 7
        Me.Label28.Text = "Automatically prompting for a file" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "name for saving after each captu" & _
            "re."
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(64, 96)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(151, 13)
        Me.Label29.TabIndex = 6
        Me.Label29.Text = "Trials must be manually saved."
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(16, 32)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(210, 13)
        Me.Label30.TabIndex = 5
        Me.Label30.Text = "Select the action taken after each capture."
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(48, 200)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(81, 17)
        Me.RadioButton7.TabIndex = 2
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Text = "Quick Save"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(48, 136)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(75, 17)
        Me.RadioButton8.TabIndex = 1
        Me.RadioButton8.TabStop = True
        Me.RadioButton8.Text = "Auto Save"
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(48, 76)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton9.TabIndex = 0
        Me.RadioButton9.TabStop = True
        Me.RadioButton9.Text = "Manual Save"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage5.Controls.Add(Me.GroupBox19)
        Me.TabPage5.Controls.Add(Me.GroupBox20)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(615, 302)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Record Options"
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.RadioButton10)
        Me.GroupBox19.Controls.Add(Me.Label31)
        Me.GroupBox19.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(280, 144)
        Me.GroupBox19.TabIndex = 4
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Auto Comment"
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoCheck = False
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Location = New System.Drawing.Point(48, 36)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(121, 17)
        Me.RadioButton10.TabIndex = 7
        Me.RadioButton10.TabStop = True
        Me.RadioButton10.Text = "Auto Comment Entry"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(64, 60)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(170, 26)
        Me.Label31.TabIndex = 6
        Me.Label31.Text = "Automatically prompt for comments" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "after radar data is captured."
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.RadioButton11)
        Me.GroupBox20.Controls.Add(Me.Label32)
        Me.GroupBox20.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(280, 136)
        Me.GroupBox20.TabIndex = 3
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Auto Edit"
        '
        'RadioButton11
        '
        Me.RadioButton11.AutoCheck = False
        Me.RadioButton11.AutoSize = True
        Me.RadioButton11.Location = New System.Drawing.Point(48, 36)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(119, 17)
        Me.RadioButton11.TabIndex = 6
        Me.RadioButton11.TabStop = True
        Me.RadioButton11.Text = "Auto Edit Raw Data"
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(64, 60)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(183, 26)
        Me.Label32.TabIndex = 5
        Me.Label32.Text = "Automatically open the Editor window" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "after radar data is captured."
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage6.Controls.Add(Me.GroupBox21)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(615, 302)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "Gun Type"
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.Button4)
        Me.GroupBox21.Controls.Add(Me.Label33)
        Me.GroupBox21.Controls.Add(Me.Label34)
        Me.GroupBox21.Controls.Add(Me.RadioButton12)
        Me.GroupBox21.Controls.Add(Me.RadioButton13)
        Me.GroupBox21.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(280, 288)
        Me.GroupBox21.TabIndex = 1
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Gun Type Selection"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(72, 164)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 9
        Me.Button4.Text = "Auto Detect"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(20, 220)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(243, 26)
        Me.Label33.TabIndex = 8
        Me.Label33.Text = "Incorrectly setting the type of gun used will" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "cause the speed data" & _
            " to be calculated incorrectly."
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(16, 32)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(233, 13)
        Me.Label34.TabIndex = 5
        Me.Label34.Text = "Select the type of Radar Gun used for captures."
        '
        'RadioButton12
        '
        Me.RadioButton12.AutoSize = True
        Me.RadioButton12.Location = New System.Drawing.Point(48, 120)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton12.TabIndex = 1
        Me.RadioButton12.TabStop = True
        Me.RadioButton12.Text = "ATS Radar Gun"
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'RadioButton13
        '
        Me.RadioButton13.AutoSize = True
        Me.RadioButton13.Location = New System.Drawing.Point(48, 76)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(110, 17)
        Me.RadioButton13.TabIndex = 0
        Me.RadioButton13.TabStop = True
        Me.RadioButton13.Text = "ATS II Radar Gun"
        Me.RadioButton13.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage7.Controls.Add(Me.GroupBox22)
        Me.TabPage7.Controls.Add(Me.GroupBox23)
        Me.TabPage7.Controls.Add(Me.GroupBox24)
        Me.TabPage7.Controls.Add(Me.GroupBox25)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(615, 302)
        Me.TabPage7.TabIndex = 0
        Me.TabPage7.Text = "Radar Input"
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.Label35)
        Me.GroupBox22.Controls.Add(Me.ComboBox8)
        Me.GroupBox22.Location = New System.Drawing.Point(8, 240)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(280, 56)
        Me.GroupBox22.TabIndex = 15
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Graphic during Capture"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(16, 16)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(217, 13)
        Me.Label35.TabIndex = 6
        Me.Label35.Text = "Select which graphic to use during captures."
        '
        'ComboBox8
        '
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(96, 32)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(112, 21)
        Me.ComboBox8.TabIndex = 5
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.Label36)
        Me.GroupBox23.Controls.Add(Me.ComboBox9)
        Me.GroupBox23.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(280, 64)
        Me.GroupBox23.TabIndex = 14
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "Units used by Radar"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(16, 16)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(228, 13)
        Me.Label36.TabIndex = 2
        Me.Label36.Text = "Select the Units that match those in the Radar."
        '
        'ComboBox9
        '
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Location = New System.Drawing.Point(96, 36)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(112, 21)
        Me.ComboBox9.TabIndex = 1
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.Button5)
        Me.GroupBox24.Controls.Add(Me.Label37)
        Me.GroupBox24.Controls.Add(Me.Button6)
        Me.GroupBox24.Controls.Add(Me.ComboBox10)
        Me.GroupBox24.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(280, 80)
        Me.GroupBox24.TabIndex = 13
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Input Port"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(16, 16)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(244, 26)
        Me.Label37.TabIndex = 3
        Me.Label37.Text = "Select the COM port connected to the Radar unit." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click 'Search' to update the lis" & _
            "t with installed ports."
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.Label38)
        Me.GroupBox25.Controls.Add(Me.ComboBox11)
        Me.GroupBox25.Location = New System.Drawing.Point(8, 168)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(280, 64)
        Me.GroupBox25.TabIndex = 12
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Default Data Type"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(16, 16)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(225, 13)
        Me.Label38.TabIndex = 7
        Me.Label38.Text = "Select the default data type used for captures."
        '
        'ComboBox11
        '
        Me.ComboBox11.FormattingEnabled = True
        Me.ComboBox11.Location = New System.Drawing.Point(96, 36)
        Me.ComboBox11.Name = "ComboBox11"
        Me.ComboBox11.Size = New System.Drawing.Size(112, 21)
        Me.ComboBox11.TabIndex = 4
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage8.Controls.Add(Me.GroupBox26)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(615, 302)
        Me.TabPage8.TabIndex = 1
        Me.TabPage8.Text = "Filter"
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.Label39)
        Me.GroupBox26.Controls.Add(Me.Label40)
        Me.GroupBox26.Controls.Add(Me.ComboBox12)
        Me.GroupBox26.Controls.Add(Me.ComboBox13)
        Me.GroupBox26.Controls.Add(Me.RadioButton14)
        Me.GroupBox26.Controls.Add(Me.RadioButton15)
        Me.GroupBox26.Controls.Add(Me.RadioButton16)
        Me.GroupBox26.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(280, 288)
        Me.GroupBox26.TabIndex = 0
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "Filter Selection"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(16, 56)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(230, 26)
        Me.Label39.TabIndex = 6
        Me.Label39.Text = "If selecting Digital Filtering or Moving Average," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "also select the specific filter o" & _
            "r average desired."
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(16, 16)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(231, 26)
        Me.Label40.TabIndex = 5
        Me.Label40.Text = "Select the filter used by default during captures." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This can be changed la" & _
            "ter when editing data."
        '
        'ComboBox12
        '
        Me.ComboBox12.FormattingEnabled = True
        Me.ComboBox12.Location = New System.Drawing.Point(88, 240)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox12.TabIndex = 4
        '
        'ComboBox13
        '
        Me.ComboBox13.FormattingEnabled = True
        Me.ComboBox13.Location = New System.Drawing.Point(88, 176)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox13.TabIndex = 3
        '
        'RadioButton14
        '
        Me.RadioButton14.AutoSize = True
        Me.RadioButton14.Location = New System.Drawing.Point(68, 216)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton14.TabIndex = 2
        Me.RadioButton14.TabStop = True
        Me.RadioButton14.Text = "Moving Average"
        Me.RadioButton14.UseVisualStyleBackColor = True
        '
        'RadioButton15
        '
        Me.RadioButton15.AutoSize = True
        Me.RadioButton15.Location = New System.Drawing.Point(68, 152)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(79, 17)
        Me.RadioButton15.TabIndex = 1
        Me.RadioButton15.TabStop = True
        Me.RadioButton15.Text = "Digital Filter"
        Me.RadioButton15.UseVisualStyleBackColor = True
        '
        'RadioButton16
        '
        Me.RadioButton16.AutoSize = True
        Me.RadioButton16.Location = New System.Drawing.Point(68, 108)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton16.TabIndex = 0
        Me.RadioButton16.TabStop = True
        Me.RadioButton16.Text = "None"
        Me.RadioButton16.UseVisualStyleBackColor = True
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage9.Controls.Add(Me.GroupBox27)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(615, 302)
        Me.TabPage9.TabIndex = 2
        Me.TabPage9.Text = "Display"
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.Label41)
        Me.GroupBox27.Controls.Add(Me.ComboBox14)
        Me.GroupBox27.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(280, 136)
        Me.GroupBox27.TabIndex = 1
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "Display Units"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(16, 16)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(211, 65)
        Me.Label41.TabIndex = 5
        Me.Label41.Text = "Select the units used when displaying data." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Keep in mind this is separa" & _
            "te from the units" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "used by the Radar gun.  Unit conversion is" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "automatic fro" & _
            "m Radar gun to display."
        '
        'ComboBox14
        '
        Me.ComboBox14.FormattingEnabled = True
        Me.ComboBox14.Location = New System.Drawing.Point(80, 104)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox14.TabIndex = 3
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage10.Controls.Add(Me.GroupBox28)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(615, 302)
        Me.TabPage10.TabIndex = 3
        Me.TabPage10.Text = "Save Options"
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.Label42)
        Me.GroupBox28.Controls.Add(Me.Label43)
        Me.GroupBox28.Controls.Add(Me.Label44)
        Me.GroupBox28.Controls.Add(Me.Label45)
        Me.GroupBox28.Controls.Add(Me.RadioButton17)
        Me.GroupBox28.Controls.Add(Me.RadioButton18)
        Me.GroupBox28.Controls.Add(Me.RadioButton19)
        Me.GroupBox28.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(280, 288)
        Me.GroupBox28.TabIndex = 1
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "Save Options"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(64, 220)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(188, 26)
        Me.Label42.TabIndex = 8
        Me.Label42.Text = "Captures will be automatically saved" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "with a date / time generated file n" & _
            "ame."
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(64, 156)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(175, 26)
        Me.Label43.TabIndex = 7
        Me.Label43.Text = "Automatically prompting for a file" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "name for saving after each captu" & _
            "re."
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(64, 96)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(151, 13)
        Me.Label44.TabIndex = 6
        Me.Label44.Text = "Trials must be manually saved."
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(16, 32)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(210, 13)
        Me.Label45.TabIndex = 5
        Me.Label45.Text = "Select the action taken after each capture."
        '
        'RadioButton17
        '
        Me.RadioButton17.AutoSize = True
        Me.RadioButton17.Location = New System.Drawing.Point(48, 200)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(81, 17)
        Me.RadioButton17.TabIndex = 2
        Me.RadioButton17.TabStop = True
        Me.RadioButton17.Text = "Quick Save"
        Me.RadioButton17.UseVisualStyleBackColor = True
        '
        'RadioButton18
        '
        Me.RadioButton18.AutoSize = True
        Me.RadioButton18.Location = New System.Drawing.Point(48, 136)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(75, 17)
        Me.RadioButton18.TabIndex = 1
        Me.RadioButton18.TabStop = True
        Me.RadioButton18.Text = "Auto Save"
        Me.RadioButton18.UseVisualStyleBackColor = True
        '
        'RadioButton19
        '
        Me.RadioButton19.AutoSize = True
        Me.RadioButton19.Location = New System.Drawing.Point(48, 76)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(88, 17)
        Me.RadioButton19.TabIndex = 0
        Me.RadioButton19.TabStop = True
        Me.RadioButton19.Text = "Manual Save"
        Me.RadioButton19.UseVisualStyleBackColor = True
        '
        'TabPage11
        '
        Me.TabPage11.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage11.Controls.Add(Me.GroupBox29)
        Me.TabPage11.Controls.Add(Me.GroupBox30)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(615, 302)
        Me.TabPage11.TabIndex = 4
        Me.TabPage11.Text = "Record Options"
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.RadioButton20)
        Me.GroupBox29.Controls.Add(Me.Label46)
        Me.GroupBox29.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(280, 144)
        Me.GroupBox29.TabIndex = 4
        Me.GroupBox29.TabStop = False
        Me.GroupBox29.Text = "Auto Comment"
        '
        'RadioButton20
        '
        Me.RadioButton20.AutoCheck = False
        Me.RadioButton20.AutoSize = True
        Me.RadioButton20.Location = New System.Drawing.Point(48, 36)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(121, 17)
        Me.RadioButton20.TabIndex = 7
        Me.RadioButton20.TabStop = True
        Me.RadioButton20.Text = "Auto Comment Entry"
        Me.RadioButton20.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(64, 60)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(170, 26)
        Me.Label46.TabIndex = 6
        Me.Label46.Text = "Automatically prompt for comments" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "after radar data is captured."
        '
        'GroupBox30
        '
        Me.GroupBox30.Controls.Add(Me.RadioButton21)
        Me.GroupBox30.Controls.Add(Me.Label47)
        Me.GroupBox30.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(280, 136)
        Me.GroupBox30.TabIndex = 3
        Me.GroupBox30.TabStop = False
        Me.GroupBox30.Text = "Auto Edit"
        '
        'RadioButton21
        '
        Me.RadioButton21.AutoCheck = False
        Me.RadioButton21.AutoSize = True
        Me.RadioButton21.Location = New System.Drawing.Point(48, 36)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(119, 17)
        Me.RadioButton21.TabIndex = 6
        Me.RadioButton21.TabStop = True
        Me.RadioButton21.Text = "Auto Edit Raw Data"
        Me.RadioButton21.UseVisualStyleBackColor = True
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(64, 60)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(183, 26)
        Me.Label47.TabIndex = 5
        Me.Label47.Text = "Automatically open the Editor window" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "after radar data is captured."
        '
        'TabPage12
        '
        Me.TabPage12.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TabPage12.Controls.Add(Me.GroupBox31)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(615, 302)
        Me.TabPage12.TabIndex = 6
        Me.TabPage12.Text = "Gun Type"
        '
        'GroupBox31
        '
        Me.GroupBox31.Controls.Add(Me.Button7)
        Me.GroupBox31.Controls.Add(Me.Label48)
        Me.GroupBox31.Controls.Add(Me.Label49)
        Me.GroupBox31.Controls.Add(Me.RadioButton22)
        Me.GroupBox31.Controls.Add(Me.RadioButton23)
        Me.GroupBox31.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(280, 288)
        Me.GroupBox31.TabIndex = 1
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "Gun Type Selection"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(72, 164)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(75, 23)
        Me.Button7.TabIndex = 9
        Me.Button7.Text = "Auto Detect"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(20, 220)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(243, 26)
        Me.Label48.TabIndex = 8
        Me.Label48.Text = "Incorrectly setting the type of gun used will" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "cause the speed data" & _
            " to be calculated incorrectly."
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(16, 32)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(233, 13)
        Me.Label49.TabIndex = 5
        Me.Label49.Text = "Select the type of Radar Gun used for captures."
        '
        'RadioButton22
        '
        Me.RadioButton22.AutoSize = True
        Me.RadioButton22.Location = New System.Drawing.Point(48, 120)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton22.TabIndex = 1
        Me.RadioButton22.TabStop = True
        Me.RadioButton22.Text = "ATS Radar Gun"
        Me.RadioButton22.UseVisualStyleBackColor = True
        '
        'RadioButton23
        '
        Me.RadioButton23.AutoSize = True
        Me.RadioButton23.Location = New System.Drawing.Point(48, 76)
        Me.RadioButton23.Name = "RadioButton23"
        Me.RadioButton23.Size = New System.Drawing.Size(110, 17)
        Me.RadioButton23.TabIndex = 0
        Me.RadioButton23.TabStop = True
        Me.RadioButton23.Text = "ATS II Radar Gun"
        Me.RadioButton23.UseVisualStyleBackColor = True
        '
        'RecordOptionsTabPage
        '
        Me.RecordOptionsTabPage.BackColor = System.Drawing.SystemColors.Control
        Me.RecordOptionsTabPage.Controls.Add(Me.GroupBox37)
        Me.RecordOptionsTabPage.Controls.Add(Me.GroupBox9)
        Me.RecordOptionsTabPage.Controls.Add(Me.GroupBox10)
        Me.RecordOptionsTabPage.Location = New System.Drawing.Point(4, 22)
        Me.RecordOptionsTabPage.Name = "RecordOptionsTabPage"
        Me.RecordOptionsTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.RecordOptionsTabPage.Size = New System.Drawing.Size(601, 291)
        Me.RecordOptionsTabPage.TabIndex = 4
        Me.RecordOptionsTabPage.Text = "Record Options"
        '
        'GroupBox37
        '
        Me.GroupBox37.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox37.Controls.Add(Me.Label56)
        Me.GroupBox37.Controls.Add(Me.Label57)
        Me.GroupBox37.Controls.Add(Me.Label58)
        Me.GroupBox37.Controls.Add(Me.Label59)
        Me.GroupBox37.Controls.Add(Me.QuickSaveRadioButton)
        Me.GroupBox37.Controls.Add(Me.AutoSaveRadioButton)
        Me.GroupBox37.Controls.Add(Me.ManualSaveRadioButton)
        Me.GroupBox37.Location = New System.Drawing.Point(308, 16)
        Me.GroupBox37.Name = "GroupBox37"
        Me.GroupBox37.Size = New System.Drawing.Size(272, 256)
        Me.GroupBox37.TabIndex = 5
        Me.GroupBox37.TabStop = False
        Me.GroupBox37.Text = "Save Options"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(64, 204)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(178, 26)
        Me.Label56.TabIndex = 8
        Me.Label56.Text = "Automatically save recordings with a" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "date / time generated file name."
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(64, 140)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(173, 26)
        Me.Label57.TabIndex = 7
        Me.Label57.Text = "Automatically prompt for a file name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for saving after each recor" & _
            "ding."
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(64, 80)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(151, 13)
        Me.Label58.TabIndex = 6
        Me.Label58.Text = "Trials must be manually saved."
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(16, 28)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(218, 13)
        Me.Label59.TabIndex = 5
        Me.Label59.Text = "Select the action taken after each recording."
        '
        'QuickSaveRadioButton
        '
        Me.QuickSaveRadioButton.AutoSize = True
        Me.QuickSaveRadioButton.Location = New System.Drawing.Point(48, 184)
        Me.QuickSaveRadioButton.Name = "QuickSaveRadioButton"
        Me.QuickSaveRadioButton.Size = New System.Drawing.Size(81, 17)
        Me.QuickSaveRadioButton.TabIndex = 2
        Me.QuickSaveRadioButton.TabStop = True
        Me.QuickSaveRadioButton.Text = "Quick Save"
        Me.QuickSaveRadioButton.UseVisualStyleBackColor = True
        '
        'AutoSaveRadioButton
        '
        Me.AutoSaveRadioButton.AutoSize = True
        Me.AutoSaveRadioButton.Location = New System.Drawing.Point(48, 120)
        Me.AutoSaveRadioButton.Name = "AutoSaveRadioButton"
        Me.AutoSaveRadioButton.Size = New System.Drawing.Size(75, 17)
        Me.AutoSaveRadioButton.TabIndex = 1
        Me.AutoSaveRadioButton.TabStop = True
        Me.AutoSaveRadioButton.Text = "Auto Save"
        Me.AutoSaveRadioButton.UseVisualStyleBackColor = True
        '
        'ManualSaveRadioButton
        '
        Me.ManualSaveRadioButton.AutoSize = True
        Me.ManualSaveRadioButton.Location = New System.Drawing.Point(48, 60)
        Me.ManualSaveRadioButton.Name = "ManualSaveRadioButton"
        Me.ManualSaveRadioButton.Size = New System.Drawing.Size(88, 17)
        Me.ManualSaveRadioButton.TabIndex = 0
        Me.ManualSaveRadioButton.TabStop = True
        Me.ManualSaveRadioButton.Text = "Manual Save"
        Me.ManualSaveRadioButton.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox9.Controls.Add(Me.AutoCommentRadioButton)
        Me.GroupBox9.Controls.Add(Me.Label13)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(280, 120)
        Me.GroupBox9.TabIndex = 4
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Auto Comment"
        '
        'AutoCommentRadioButton
        '
        Me.AutoCommentRadioButton.AutoCheck = False
        Me.AutoCommentRadioButton.AutoSize = True
        Me.AutoCommentRadioButton.Location = New System.Drawing.Point(48, 32)
        Me.AutoCommentRadioButton.Name = "AutoCommentRadioButton"
        Me.AutoCommentRadioButton.Size = New System.Drawing.Size(121, 17)
        Me.AutoCommentRadioButton.TabIndex = 7
        Me.AutoCommentRadioButton.TabStop = True
        Me.AutoCommentRadioButton.Text = "Auto Comment Entry"
        Me.AutoCommentRadioButton.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(64, 56)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(170, 26)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Automatically prompt for comments" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "after radar data is recorded."
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox10.Controls.Add(Me.AutoEditRadioButton)
        Me.GroupBox10.Controls.Add(Me.Label14)
        Me.GroupBox10.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(280, 120)
        Me.GroupBox10.TabIndex = 3
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Auto Edit"
        '
        'AutoEditRadioButton
        '
        Me.AutoEditRadioButton.AutoCheck = False
        Me.AutoEditRadioButton.AutoSize = True
        Me.AutoEditRadioButton.Location = New System.Drawing.Point(48, 28)
        Me.AutoEditRadioButton.Name = "AutoEditRadioButton"
        Me.AutoEditRadioButton.Size = New System.Drawing.Size(119, 17)
        Me.AutoEditRadioButton.TabIndex = 6
        Me.AutoEditRadioButton.TabStop = True
        Me.AutoEditRadioButton.Text = "Auto Edit Raw Data"
        Me.AutoEditRadioButton.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(64, 52)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(183, 26)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Automatically open the Editor window" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "after radar data is recorded."
        '
        'InputOptionsTabPage
        '
        Me.InputOptionsTabPage.BackColor = System.Drawing.SystemColors.Control
        Me.InputOptionsTabPage.Controls.Add(Me.GunTypeGroupBox)
        Me.InputOptionsTabPage.Controls.Add(Me.RecordGraphicGroupBox)
        Me.InputOptionsTabPage.Controls.Add(Me.RadarUnitsGroupBox)
        Me.InputOptionsTabPage.Controls.Add(Me.InputPortGroupBox)
        Me.InputOptionsTabPage.Location = New System.Drawing.Point(4, 22)
        Me.InputOptionsTabPage.Name = "InputOptionsTabPage"
        Me.InputOptionsTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.InputOptionsTabPage.Size = New System.Drawing.Size(601, 291)
        Me.InputOptionsTabPage.TabIndex = 0
        Me.InputOptionsTabPage.Text = "Input Options"
        '
        'InputPortGroupBox
        '
        Me.InputPortGroupBox.BackColor = System.Drawing.SystemColors.ControlLight
        Me.InputPortGroupBox.Controls.Add(Me.ComPortSetupButton)
        Me.InputPortGroupBox.Controls.Add(Me.Label2)
        Me.InputPortGroupBox.Controls.Add(Me.ComSearchButton)
        Me.InputPortGroupBox.Controls.Add(Me.InputPortComboBox)
        Me.InputPortGroupBox.Location = New System.Drawing.Point(8, 16)
        Me.InputPortGroupBox.Name = "InputPortGroupBox"
        Me.InputPortGroupBox.Size = New System.Drawing.Size(280, 80)
        Me.InputPortGroupBox.TabIndex = 13
        Me.InputPortGroupBox.TabStop = False
        Me.InputPortGroupBox.Text = "Input Port"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(244, 26)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Select the COM port connected to the Radar unit." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click 'Search' to update the lis" & _
            "t with installed ports."
        '
        'SetupTabControl
        '
        Me.SetupTabControl.Controls.Add(Me.InputOptionsTabPage)
        Me.SetupTabControl.Controls.Add(Me.RecordOptionsTabPage)
        Me.SetupTabControl.Controls.Add(Me.ProcessOptionsTabPage)
        Me.SetupTabControl.Controls.Add(Me.DisplayOptionsTabPage)
        Me.SetupTabControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.SetupTabControl.Location = New System.Drawing.Point(7, 7)
        Me.SetupTabControl.Name = "SetupTabControl"
        Me.SetupTabControl.SelectedIndex = 0
        Me.SetupTabControl.Size = New System.Drawing.Size(609, 317)
        Me.SetupTabControl.TabIndex = 20
        '
        'ProcessOptionsTabPage
        '
        Me.ProcessOptionsTabPage.BackColor = System.Drawing.SystemColors.Control
        Me.ProcessOptionsTabPage.Controls.Add(Me.DefaultTypeGroupBox)
        Me.ProcessOptionsTabPage.Controls.Add(Me.FilterSelectionGroupBox)
        Me.ProcessOptionsTabPage.Location = New System.Drawing.Point(4, 22)
        Me.ProcessOptionsTabPage.Name = "ProcessOptionsTabPage"
        Me.ProcessOptionsTabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.ProcessOptionsTabPage.Size = New System.Drawing.Size(601, 291)
        Me.ProcessOptionsTabPage.TabIndex = 8
        Me.ProcessOptionsTabPage.Text = "Process Options"
        '
        'GroupBox34
        '
        Me.GroupBox34.Controls.Add(Me.Button8)
        Me.GroupBox34.Controls.Add(Me.Label50)
        Me.GroupBox34.Controls.Add(Me.Label51)
        Me.GroupBox34.Controls.Add(Me.RadioButton24)
        Me.GroupBox34.Controls.Add(Me.RadioButton25)
        Me.GroupBox34.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Size = New System.Drawing.Size(280, 288)
        Me.GroupBox34.TabIndex = 1
        Me.GroupBox34.TabStop = False
        Me.GroupBox34.Text = "Gun Type Selection"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(72, 164)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(75, 23)
        Me.Button8.TabIndex = 9
        Me.Button8.Text = "Auto Detect"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(20, 220)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(243, 26)
        Me.Label50.TabIndex = 8
        Me.Label50.Text = "Incorrectly setting the type of gun used will" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "cause the speed data" & _
            " to be calculated incorrectly."
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(16, 32)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(233, 13)
        Me.Label51.TabIndex = 5
        Me.Label51.Text = "Select the type of Radar Gun used for captures."
        '
        'RadioButton24
        '
        Me.RadioButton24.AutoSize = True
        Me.RadioButton24.Location = New System.Drawing.Point(48, 120)
        Me.RadioButton24.Name = "RadioButton24"
        Me.RadioButton24.Size = New System.Drawing.Size(101, 17)
        Me.RadioButton24.TabIndex = 1
        Me.RadioButton24.TabStop = True
        Me.RadioButton24.Text = "ATS Radar Gun"
        Me.RadioButton24.UseVisualStyleBackColor = True
        '
        'RadioButton25
        '
        Me.RadioButton25.AutoSize = True
        Me.RadioButton25.Location = New System.Drawing.Point(48, 76)
        Me.RadioButton25.Name = "RadioButton25"
        Me.RadioButton25.Size = New System.Drawing.Size(110, 17)
        Me.RadioButton25.TabIndex = 0
        Me.RadioButton25.TabStop = True
        Me.RadioButton25.Text = "ATS II Radar Gun"
        Me.RadioButton25.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(324, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(216, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(228, 13)
        Me.Label4.TabIndex = 7
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(16, 16)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(234, 26)
        Me.Label55.TabIndex = 5
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(284, 20)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(230, 26)
        Me.Label54.TabIndex = 6
        '
        'FilterExternalRadioButton
        '
        Me.FilterExternalRadioButton.AutoSize = True
        Me.FilterExternalRadioButton.Location = New System.Drawing.Point(468, 68)
        Me.FilterExternalRadioButton.Name = "FilterExternalRadioButton"
        Me.FilterExternalRadioButton.Size = New System.Drawing.Size(63, 17)
        Me.FilterExternalRadioButton.TabIndex = 7
        Me.FilterExternalRadioButton.TabStop = True
        Me.FilterExternalRadioButton.Text = "External"
        Me.FilterExternalRadioButton.UseVisualStyleBackColor = True
        '
        'SetupContextMenuStrip
        '
        Me.SetupContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadSetupFileMenuItem, Me.SaveSetupFileMenuItem, Me.ToolStripSeparator1, Me.LoadUserDefaultToolStripMenuItem, Me.ToolStripSeparator2, Me.LoadFactoryDefaultMenuItem})
        Me.SetupContextMenuStrip.Name = "SetupContextMenuStrip"
        Me.SetupContextMenuStrip.Size = New System.Drawing.Size(192, 104)
        '
        'LoadSetupFileMenuItem
        '
        Me.LoadSetupFileMenuItem.Name = "LoadSetupFileMenuItem"
        Me.LoadSetupFileMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.LoadSetupFileMenuItem.Text = "Load Setup from File"
        '
        'SaveSetupFileMenuItem
        '
        Me.SaveSetupFileMenuItem.Name = "SaveSetupFileMenuItem"
        Me.SaveSetupFileMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SaveSetupFileMenuItem.Text = "Save Setup to File"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(188, 6)
        '
        'LoadUserDefaultToolStripMenuItem
        '
        Me.LoadUserDefaultToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadUserDefaultMenuItem1, Me.SaveUserDefaultMenuItem})
        Me.LoadUserDefaultToolStripMenuItem.Name = "LoadUserDefaultToolStripMenuItem"
        Me.LoadUserDefaultToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.LoadUserDefaultToolStripMenuItem.Text = "User Defaults"
        '
        'LoadUserDefaultMenuItem1
        '
        Me.LoadUserDefaultMenuItem1.Name = "LoadUserDefaultMenuItem1"
        Me.LoadUserDefaultMenuItem1.Size = New System.Drawing.Size(191, 22)
        Me.LoadUserDefaultMenuItem1.Text = "Load User Defaults"
        '
        'SaveUserDefaultMenuItem
        '
        Me.SaveUserDefaultMenuItem.Name = "SaveUserDefaultMenuItem"
        Me.SaveUserDefaultMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SaveUserDefaultMenuItem.Text = "Save as User Defaults"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(188, 6)
        '
        'LoadFactoryDefaultMenuItem
        '
        Me.LoadFactoryDefaultMenuItem.Name = "LoadFactoryDefaultMenuItem"
        Me.LoadFactoryDefaultMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.LoadFactoryDefaultMenuItem.Text = "Load Factory Defaults"
        '
        'SetupForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(623, 420)
        Me.ContextMenuStrip = Me.SetupContextMenuStrip
        Me.Controls.Add(Me.ApplyButton1)
        Me.Controls.Add(Me.SetupTabControl)
        Me.Controls.Add(Me.OKButton1)
        Me.Controls.Add(Me.CancelButton1)
        Me.HelpProvider1.SetHelpKeyword(Me, "")
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(631, 454)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(8, 437)
        Me.Name = "SetupForm"
        Me.Padding = New System.Windows.Forms.Padding(7)
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " "
        Me.DisplayOptionsTabPage.ResumeLayout(False)
        Me.DisplayOptionsTabPage.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.UploadTimeoutTimerNumUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UploadReceiveTimerNumUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PackResponseTriesNumUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.RecordGraphicGroupBox.ResumeLayout(False)
        Me.RecordGraphicGroupBox.PerformLayout()
        Me.RadarUnitsGroupBox.ResumeLayout(False)
        Me.RadarUnitsGroupBox.PerformLayout()
        Me.GunTypeGroupBox.ResumeLayout(False)
        Me.GunTypeGroupBox.PerformLayout()
        Me.DefaultTypeGroupBox.ResumeLayout(False)
        Me.DefaultTypeGroupBox.PerformLayout()
        Me.FilterSelectionGroupBox.ResumeLayout(False)
        Me.FilterSelectionGroupBox.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox26.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox28.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.GroupBox29.ResumeLayout(False)
        Me.GroupBox29.PerformLayout()
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        Me.TabPage12.ResumeLayout(False)
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox31.PerformLayout()
        Me.RecordOptionsTabPage.ResumeLayout(False)
        Me.GroupBox37.ResumeLayout(False)
        Me.GroupBox37.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.InputOptionsTabPage.ResumeLayout(False)
        Me.InputPortGroupBox.ResumeLayout(False)
        Me.InputPortGroupBox.PerformLayout()
        Me.SetupTabControl.ResumeLayout(False)
        Me.ProcessOptionsTabPage.ResumeLayout(False)
        Me.GroupBox34.ResumeLayout(False)
        Me.GroupBox34.PerformLayout()
        Me.SetupContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    End Class
