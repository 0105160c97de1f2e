<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphTitleDialog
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.MainTitleTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.LabelColorButton = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LabelSizeNumUpDown = New System.Windows.Forms.NumericUpDown()
        Me.LabelFontFamilyComboBox = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.LabelBoldCheckBox = New System.Windows.Forms.CheckBox()
        Me.LabelItalicCheckBox = New System.Windows.Forms.CheckBox()
        Me.LabelUnderlineCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.MainFontFamilyComboBox = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.MainUnderlineCheckBox = New System.Windows.Forms.CheckBox()
        Me.MainItalicCheckBox = New System.Windows.Forms.CheckBox()
        Me.MainBoldCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.TextColorButton = New System.Windows.Forms.Button()
        Me.GenTextSizeNumUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.SubTopSizeNumUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RightSubTitleTextBox = New System.Windows.Forms.TextBox()
        Me.LeftSubTitleTextBox = New System.Windows.Forms.TextBox()
        Me.CenterSubTitleTextBox = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.SubFontFamilyComboBox = New System.Windows.Forms.ComboBox()
        Me.ClearSubTitlesButton = New System.Windows.Forms.Button()
        Me.SubBoldCheckBox = New System.Windows.Forms.CheckBox()
        Me.SubItalicCheckBox = New System.Windows.Forms.CheckBox()
        Me.SubUnderlineCheckBox = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.SubBottomSizeNumUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RightBottomTitleTextBox = New System.Windows.Forms.TextBox()
        Me.LeftBottomTitleTextBox = New System.Windows.Forms.TextBox()
        Me.CenterBottomTitleTextBox = New System.Windows.Forms.TextBox()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ClearAllTitlesButton = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.LabelSizeNumUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.GenTextSizeNumUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.SubTopSizeNumUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.SubBottomSizeNumUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(334, 527)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(196, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(67, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(58, 23)
        Me.Cancel_Button.TabIndex = 28
        Me.Cancel_Button.Text = "Cancel"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(58, 23)
        Me.OK_Button.TabIndex = 27
        Me.OK_Button.Text = "OK"
        '
        'MainTitleTextBox
        '
        Me.MainTitleTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainTitleTextBox.Location = New System.Drawing.Point(96, 28)
        Me.MainTitleTextBox.Name = "MainTitleTextBox"
        Me.MainTitleTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MainTitleTextBox.Size = New System.Drawing.Size(208, 23)
        Me.MainTitleTextBox.TabIndex = 0
        Me.MainTitleTextBox.Text = "Main Title"
        Me.MainTitleTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.GroupBox10)
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(556, 512)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.GroupBox9)
        Me.GroupBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox10.Location = New System.Drawing.Point(8, 428)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(540, 76)
        Me.GroupBox10.TabIndex = 27
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "LABELS"
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox9.Controls.Add(Me.LabelColorButton)
        Me.GroupBox9.Controls.Add(Me.Label8)
        Me.GroupBox9.Controls.Add(Me.LabelSizeNumUpDown)
        Me.GroupBox9.Controls.Add(Me.LabelFontFamilyComboBox)
        Me.GroupBox9.Controls.Add(Me.Label18)
        Me.GroupBox9.Controls.Add(Me.Label19)
        Me.GroupBox9.Controls.Add(Me.LabelBoldCheckBox)
        Me.GroupBox9.Controls.Add(Me.LabelItalicCheckBox)
        Me.GroupBox9.Controls.Add(Me.LabelUnderlineCheckBox)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(4, 16)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(520, 52)
        Me.GroupBox9.TabIndex = 19
        Me.GroupBox9.TabStop = False
        '
        'LabelColorButton
        '
        Me.LabelColorButton.BackColor = System.Drawing.SystemColors.Window
        Me.LabelColorButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabelColorButton.Location = New System.Drawing.Point(476, 28)
        Me.LabelColorButton.Name = "LabelColorButton"
        Me.LabelColorButton.Size = New System.Drawing.Size(24, 20)
        Me.LabelColorButton.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.LabelColorButton, "Click to change label color")
        Me.LabelColorButton.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(472, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 13)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "Color"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelSizeNumUpDown
        '
        Me.LabelSizeNumUpDown.Location = New System.Drawing.Point(416, 28)
        Me.LabelSizeNumUpDown.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.LabelSizeNumUpDown.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.LabelSizeNumUpDown.Name = "LabelSizeNumUpDown"
        Me.LabelSizeNumUpDown.Size = New System.Drawing.Size(40, 20)
        Me.LabelSizeNumUpDown.TabIndex = 24
        Me.LabelSizeNumUpDown.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'LabelFontFamilyComboBox
        '
        Me.LabelFontFamilyComboBox.FormattingEnabled = True
        Me.LabelFontFamilyComboBox.Location = New System.Drawing.Point(272, 20)
        Me.LabelFontFamilyComboBox.Name = "LabelFontFamilyComboBox"
        Me.LabelFontFamilyComboBox.Size = New System.Drawing.Size(121, 21)
        Me.LabelFontFamilyComboBox.TabIndex = 23
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(440, 12)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(15, 13)
        Me.Label18.TabIndex = 23
        Me.Label18.Text = "%"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(412, 12)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(27, 13)
        Me.Label19.TabIndex = 22
        Me.Label19.Text = "Size"
        '
        'LabelBoldCheckBox
        '
        Me.LabelBoldCheckBox.AutoSize = True
        Me.LabelBoldCheckBox.Location = New System.Drawing.Point(32, 20)
        Me.LabelBoldCheckBox.Name = "LabelBoldCheckBox"
        Me.LabelBoldCheckBox.Size = New System.Drawing.Size(47, 17)
        Me.LabelBoldCheckBox.TabIndex = 20
        Me.LabelBoldCheckBox.Text = "Bold"
        Me.LabelBoldCheckBox.UseVisualStyleBackColor = True
        '
        'LabelItalicCheckBox
        '
        Me.LabelItalicCheckBox.AutoSize = True
        Me.LabelItalicCheckBox.Location = New System.Drawing.Point(96, 20)
        Me.LabelItalicCheckBox.Name = "LabelItalicCheckBox"
        Me.LabelItalicCheckBox.Size = New System.Drawing.Size(48, 17)
        Me.LabelItalicCheckBox.TabIndex = 21
        Me.LabelItalicCheckBox.Text = "Italic"
        Me.LabelItalicCheckBox.UseVisualStyleBackColor = True
        '
        'LabelUnderlineCheckBox
        '
        Me.LabelUnderlineCheckBox.AutoSize = True
        Me.LabelUnderlineCheckBox.Location = New System.Drawing.Point(164, 20)
        Me.LabelUnderlineCheckBox.Name = "LabelUnderlineCheckBox"
        Me.LabelUnderlineCheckBox.Size = New System.Drawing.Size(71, 17)
        Me.LabelUnderlineCheckBox.TabIndex = 22
        Me.LabelUnderlineCheckBox.Text = "Underline"
        Me.LabelUnderlineCheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.GroupBox2)
        Me.GroupBox8.Controls.Add(Me.GroupBox7)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(8, 20)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(540, 120)
        Me.GroupBox8.TabIndex = 26
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "MAIN TITLE"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox2.Controls.Add(Me.MainFontFamilyComboBox)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.MainUnderlineCheckBox)
        Me.GroupBox2.Controls.Add(Me.MainItalicCheckBox)
        Me.GroupBox2.Controls.Add(Me.MainBoldCheckBox)
        Me.GroupBox2.Controls.Add(Me.MainTitleTextBox)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(4, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(388, 96)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'MainFontFamilyComboBox
        '
        Me.MainFontFamilyComboBox.FormattingEnabled = True
        Me.MainFontFamilyComboBox.Location = New System.Drawing.Point(248, 64)
        Me.MainFontFamilyComboBox.Name = "MainFontFamilyComboBox"
        Me.MainFontFamilyComboBox.Size = New System.Drawing.Size(121, 21)
        Me.MainFontFamilyComboBox.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(180, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 13)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Centered"
        '
        'MainUnderlineCheckBox
        '
        Me.MainUnderlineCheckBox.AutoSize = True
        Me.MainUnderlineCheckBox.Location = New System.Drawing.Point(160, 64)
        Me.MainUnderlineCheckBox.Name = "MainUnderlineCheckBox"
        Me.MainUnderlineCheckBox.Size = New System.Drawing.Size(71, 17)
        Me.MainUnderlineCheckBox.TabIndex = 3
        Me.MainUnderlineCheckBox.Text = "Underline"
        Me.MainUnderlineCheckBox.UseVisualStyleBackColor = True
        '
        'MainItalicCheckBox
        '
        Me.MainItalicCheckBox.AutoSize = True
        Me.MainItalicCheckBox.Location = New System.Drawing.Point(92, 64)
        Me.MainItalicCheckBox.Name = "MainItalicCheckBox"
        Me.MainItalicCheckBox.Size = New System.Drawing.Size(48, 17)
        Me.MainItalicCheckBox.TabIndex = 2
        Me.MainItalicCheckBox.Text = "Italic"
        Me.MainItalicCheckBox.UseVisualStyleBackColor = True
        '
        'MainBoldCheckBox
        '
        Me.MainBoldCheckBox.AutoSize = True
        Me.MainBoldCheckBox.Location = New System.Drawing.Point(28, 64)
        Me.MainBoldCheckBox.Name = "MainBoldCheckBox"
        Me.MainBoldCheckBox.Size = New System.Drawing.Size(47, 17)
        Me.MainBoldCheckBox.TabIndex = 1
        Me.MainBoldCheckBox.Text = "Bold"
        Me.MainBoldCheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox7.Controls.Add(Me.TextColorButton)
        Me.GroupBox7.Controls.Add(Me.GenTextSizeNumUpDown)
        Me.GroupBox7.Controls.Add(Me.Label14)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(400, 16)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(132, 96)
        Me.GroupBox7.TabIndex = 25
        Me.GroupBox7.TabStop = False
        '
        'TextColorButton
        '
        Me.TextColorButton.BackColor = System.Drawing.SystemColors.Window
        Me.TextColorButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.TextColorButton.Location = New System.Drawing.Point(88, 60)
        Me.TextColorButton.Name = "TextColorButton"
        Me.TextColorButton.Size = New System.Drawing.Size(24, 20)
        Me.TextColorButton.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.TextColorButton, "Click to change text color")
        Me.TextColorButton.UseVisualStyleBackColor = False
        '
        'GenTextSizeNumUpDown
        '
        Me.GenTextSizeNumUpDown.Location = New System.Drawing.Point(12, 60)
        Me.GenTextSizeNumUpDown.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.GenTextSizeNumUpDown.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.GenTextSizeNumUpDown.Name = "GenTextSizeNumUpDown"
        Me.GenTextSizeNumUpDown.Size = New System.Drawing.Size(40, 20)
        Me.GenTextSizeNumUpDown.TabIndex = 5
        Me.GenTextSizeNumUpDown.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(56, 64)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(15, 13)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "%"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(44, 39)
        Me.Label15.TabIndex = 22
        Me.Label15.Text = "General" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Text" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Size"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(84, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(31, 26)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "Text" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Color"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.GroupBox3)
        Me.GroupBox6.Controls.Add(Me.GroupBox5)
        Me.GroupBox6.Controls.Add(Me.GroupBox4)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(8, 160)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(540, 248)
        Me.GroupBox6.TabIndex = 24
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "SUB TITLES"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox3.Controls.Add(Me.SubTopSizeNumUpDown)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.RightSubTitleTextBox)
        Me.GroupBox3.Controls.Add(Me.LeftSubTitleTextBox)
        Me.GroupBox3.Controls.Add(Me.CenterSubTitleTextBox)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(4, 20)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(528, 72)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Top Sub Titles"
        '
        'SubTopSizeNumUpDown
        '
        Me.SubTopSizeNumUpDown.Location = New System.Drawing.Point(452, 36)
        Me.SubTopSizeNumUpDown.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.SubTopSizeNumUpDown.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.SubTopSizeNumUpDown.Name = "SubTopSizeNumUpDown"
        Me.SubTopSizeNumUpDown.Size = New System.Drawing.Size(40, 20)
        Me.SubTopSizeNumUpDown.TabIndex = 10
        Me.SubTopSizeNumUpDown.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(496, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(15, 13)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "%"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(424, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(27, 13)
        Me.Label13.TabIndex = 17
        Me.Label13.Text = "Size"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(340, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Right"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(56, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Left"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(196, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Center"
        '
        'RightSubTitleTextBox
        '
        Me.RightSubTitleTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RightSubTitleTextBox.Location = New System.Drawing.Point(296, 36)
        Me.RightSubTitleTextBox.Name = "RightSubTitleTextBox"
        Me.RightSubTitleTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RightSubTitleTextBox.Size = New System.Drawing.Size(124, 21)
        Me.RightSubTitleTextBox.TabIndex = 9
        Me.RightSubTitleTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LeftSubTitleTextBox
        '
        Me.LeftSubTitleTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LeftSubTitleTextBox.Location = New System.Drawing.Point(16, 36)
        Me.LeftSubTitleTextBox.Name = "LeftSubTitleTextBox"
        Me.LeftSubTitleTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.LeftSubTitleTextBox.Size = New System.Drawing.Size(124, 21)
        Me.LeftSubTitleTextBox.TabIndex = 7
        Me.LeftSubTitleTextBox.Text = "Left Sub"
        '
        'CenterSubTitleTextBox
        '
        Me.CenterSubTitleTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CenterSubTitleTextBox.Location = New System.Drawing.Point(156, 36)
        Me.CenterSubTitleTextBox.Name = "CenterSubTitleTextBox"
        Me.CenterSubTitleTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CenterSubTitleTextBox.Size = New System.Drawing.Size(124, 21)
        Me.CenterSubTitleTextBox.TabIndex = 8
        Me.CenterSubTitleTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox5.Controls.Add(Me.SubFontFamilyComboBox)
        Me.GroupBox5.Controls.Add(Me.ClearSubTitlesButton)
        Me.GroupBox5.Controls.Add(Me.SubBoldCheckBox)
        Me.GroupBox5.Controls.Add(Me.SubItalicCheckBox)
        Me.GroupBox5.Controls.Add(Me.SubUnderlineCheckBox)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(4, 184)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(528, 56)
        Me.GroupBox5.TabIndex = 23
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Sub Title Settings"
        '
        'SubFontFamilyComboBox
        '
        Me.SubFontFamilyComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubFontFamilyComboBox.FormattingEnabled = True
        Me.SubFontFamilyComboBox.Location = New System.Drawing.Point(272, 24)
        Me.SubFontFamilyComboBox.Name = "SubFontFamilyComboBox"
        Me.SubFontFamilyComboBox.Size = New System.Drawing.Size(121, 21)
        Me.SubFontFamilyComboBox.TabIndex = 18
        '
        'ClearSubTitlesButton
        '
        Me.ClearSubTitlesButton.Location = New System.Drawing.Point(428, 12)
        Me.ClearSubTitlesButton.Name = "ClearSubTitlesButton"
        Me.ClearSubTitlesButton.Size = New System.Drawing.Size(80, 36)
        Me.ClearSubTitlesButton.TabIndex = 19
        Me.ClearSubTitlesButton.Text = "Clear Sub Titles"
        Me.ToolTip1.SetToolTip(Me.ClearSubTitlesButton, "Click to empty top and bottom Sub Titles")
        Me.ClearSubTitlesButton.UseVisualStyleBackColor = True
        '
        'SubBoldCheckBox
        '
        Me.SubBoldCheckBox.AutoSize = True
        Me.SubBoldCheckBox.Location = New System.Drawing.Point(28, 28)
        Me.SubBoldCheckBox.Name = "SubBoldCheckBox"
        Me.SubBoldCheckBox.Size = New System.Drawing.Size(47, 17)
        Me.SubBoldCheckBox.TabIndex = 15
        Me.SubBoldCheckBox.Text = "Bold"
        Me.SubBoldCheckBox.UseVisualStyleBackColor = True
        '
        'SubItalicCheckBox
        '
        Me.SubItalicCheckBox.AutoSize = True
        Me.SubItalicCheckBox.Location = New System.Drawing.Point(92, 28)
        Me.SubItalicCheckBox.Name = "SubItalicCheckBox"
        Me.SubItalicCheckBox.Size = New System.Drawing.Size(48, 17)
        Me.SubItalicCheckBox.TabIndex = 16
        Me.SubItalicCheckBox.Text = "Italic"
        Me.SubItalicCheckBox.UseVisualStyleBackColor = True
        '
        'SubUnderlineCheckBox
        '
        Me.SubUnderlineCheckBox.AutoSize = True
        Me.SubUnderlineCheckBox.Location = New System.Drawing.Point(160, 28)
        Me.SubUnderlineCheckBox.Name = "SubUnderlineCheckBox"
        Me.SubUnderlineCheckBox.Size = New System.Drawing.Size(71, 17)
        Me.SubUnderlineCheckBox.TabIndex = 17
        Me.SubUnderlineCheckBox.Text = "Underline"
        Me.SubUnderlineCheckBox.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox4.Controls.Add(Me.SubBottomSizeNumUpDown)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.RightBottomTitleTextBox)
        Me.GroupBox4.Controls.Add(Me.LeftBottomTitleTextBox)
        Me.GroupBox4.Controls.Add(Me.CenterBottomTitleTextBox)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(4, 100)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(528, 76)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Bottom Sub Titles"
        '
        'SubBottomSizeNumUpDown
        '
        Me.SubBottomSizeNumUpDown.Location = New System.Drawing.Point(452, 36)
        Me.SubBottomSizeNumUpDown.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.SubBottomSizeNumUpDown.Minimum = New Decimal(New Integer() {25, 0, 0, 0})
        Me.SubBottomSizeNumUpDown.Name = "SubBottomSizeNumUpDown"
        Me.SubBottomSizeNumUpDown.Size = New System.Drawing.Size(40, 20)
        Me.SubBottomSizeNumUpDown.TabIndex = 14
        Me.SubBottomSizeNumUpDown.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(496, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(15, 13)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "%"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(424, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 13)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Size"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(340, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Right"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(56, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(25, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Left"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(196, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Center"
        '
        'RightBottomTitleTextBox
        '
        Me.RightBottomTitleTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RightBottomTitleTextBox.Location = New System.Drawing.Point(296, 36)
        Me.RightBottomTitleTextBox.Name = "RightBottomTitleTextBox"
        Me.RightBottomTitleTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.RightBottomTitleTextBox.Size = New System.Drawing.Size(124, 21)
        Me.RightBottomTitleTextBox.TabIndex = 13
        Me.RightBottomTitleTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LeftBottomTitleTextBox
        '
        Me.LeftBottomTitleTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LeftBottomTitleTextBox.Location = New System.Drawing.Point(16, 36)
        Me.LeftBottomTitleTextBox.Name = "LeftBottomTitleTextBox"
        Me.LeftBottomTitleTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.LeftBottomTitleTextBox.Size = New System.Drawing.Size(124, 21)
        Me.LeftBottomTitleTextBox.TabIndex = 11
        '
        'CenterBottomTitleTextBox
        '
        Me.CenterBottomTitleTextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CenterBottomTitleTextBox.Location = New System.Drawing.Point(144, 36)
        Me.CenterBottomTitleTextBox.Name = "CenterBottomTitleTextBox"
        Me.CenterBottomTitleTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.CenterBottomTitleTextBox.Size = New System.Drawing.Size(124, 21)
        Me.CenterBottomTitleTextBox.TabIndex = 12
        Me.CenterBottomTitleTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ClearAllTitlesButton
        '
        Me.ClearAllTitlesButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ClearAllTitlesButton.Location = New System.Drawing.Point(16, 524)
        Me.ClearAllTitlesButton.Name = "ClearAllTitlesButton"
        Me.ClearAllTitlesButton.Size = New System.Drawing.Size(80, 36)
        Me.ClearAllTitlesButton.TabIndex = 26
        Me.ClearAllTitlesButton.Text = "Clear All Titles"
        Me.ToolTip1.SetToolTip(Me.ClearAllTitlesButton, "Click to reset all title settings to default")
        Me.ClearAllTitlesButton.UseVisualStyleBackColor = True
        '
        'GraphTitleDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(556, 568)
        Me.Controls.Add(Me.ClearAllTitlesButton)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GraphTitleDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Graph Text Settings"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.LabelSizeNumUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.GenTextSizeNumUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.SubTopSizeNumUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.SubBottomSizeNumUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents MainTitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CenterSubTitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents RightBottomTitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LeftBottomTitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CenterBottomTitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents RightSubTitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LeftSubTitleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents SubUnderlineCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SubItalicCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents SubBoldCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MainUnderlineCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MainItalicCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MainBoldCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents ClearSubTitlesButton As System.Windows.Forms.Button
    Friend WithEvents ClearAllTitlesButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents LabelBoldCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LabelItalicCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents LabelUnderlineCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents MainFontFamilyComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents SubFontFamilyComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents LabelFontFamilyComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents GenTextSizeNumUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelSizeNumUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents SubTopSizeNumUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents SubBottomSizeNumUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TextColorButton As System.Windows.Forms.Button
    Friend WithEvents LabelColorButton As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
