<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>  _
Partial Class ConvertTrialDataForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>  _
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
    <System.Diagnostics.DebuggerStepThrough()>  _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConvertTrialDataForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FromCultureListBox = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ConvertButton = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ToFileButton = New System.Windows.Forms.Button()
        Me.ToFileTextBox = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToCultureListBox = New System.Windows.Forms.ListBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.FromFileButton = New System.Windows.Forms.Button()
        Me.FromFileTextBox = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.UseFromNameBaseCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(36, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(586, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'FromCultureListBox
        '
        Me.FromCultureListBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FromCultureListBox.FormattingEnabled = True
        Me.FromCultureListBox.Location = New System.Drawing.Point(364, 16)
        Me.FromCultureListBox.Name = "FromCultureListBox"
        Me.FromCultureListBox.Size = New System.Drawing.Size(205, 108)
        Me.FromCultureListBox.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.CloseButton)
        Me.GroupBox1.Controls.Add(Me.ConvertButton)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 52)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(610, 384)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(532, 347)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(60, 24)
        Me.CloseButton.TabIndex = 7
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ConvertButton
        '
        Me.ConvertButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConvertButton.Location = New System.Drawing.Point(452, 347)
        Me.ConvertButton.Name = "ConvertButton"
        Me.ConvertButton.Size = New System.Drawing.Size(64, 24)
        Me.ConvertButton.TabIndex = 6
        Me.ConvertButton.Text = "Convert"
        Me.ConvertButton.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox3.Controls.Add(Me.UseFromNameBaseCheckBox)
        Me.GroupBox3.Controls.Add(Me.ToFileButton)
        Me.GroupBox3.Controls.Add(Me.ToFileTextBox)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.ToCultureListBox)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 176)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(576, 132)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Convert To:"
        '
        'ToFileButton
        '
        Me.ToFileButton.Location = New System.Drawing.Point(48, 76)
        Me.ToFileButton.Name = "ToFileButton"
        Me.ToFileButton.Size = New System.Drawing.Size(48, 20)
        Me.ToFileButton.TabIndex = 6
        Me.ToFileButton.Text = "Select"
        Me.ToFileButton.UseVisualStyleBackColor = True
        '
        'ToFileTextBox
        '
        Me.ToFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToFileTextBox.Location = New System.Drawing.Point(8, 100)
        Me.ToFileTextBox.Name = "ToFileTextBox"
        Me.ToFileTextBox.Size = New System.Drawing.Size(336, 20)
        Me.ToFileTextBox.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "File:"
        '
        'ToCultureListBox
        '
        Me.ToCultureListBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToCultureListBox.FormattingEnabled = True
        Me.ToCultureListBox.Location = New System.Drawing.Point(364, 16)
        Me.ToCultureListBox.Name = "ToCultureListBox"
        Me.ToCultureListBox.Size = New System.Drawing.Size(203, 108)
        Me.ToCultureListBox.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox2.Controls.Add(Me.FromFileButton)
        Me.GroupBox2.Controls.Add(Me.FromFileTextBox)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.FromCultureListBox)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(577, 132)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Convert From:"
        '
        'FromFileButton
        '
        Me.FromFileButton.Location = New System.Drawing.Point(48, 76)
        Me.FromFileButton.Name = "FromFileButton"
        Me.FromFileButton.Size = New System.Drawing.Size(48, 20)
        Me.FromFileButton.TabIndex = 5
        Me.FromFileButton.Text = "Select"
        Me.FromFileButton.UseVisualStyleBackColor = True
        '
        'FromFileTextBox
        '
        Me.FromFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FromFileTextBox.Location = New System.Drawing.Point(8, 100)
        Me.FromFileTextBox.Name = "FromFileTextBox"
        Me.FromFileTextBox.Size = New System.Drawing.Size(336, 20)
        Me.FromFileTextBox.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "File:"
        '
        'UseFromNameBaseCheckBox
        '
        Me.UseFromNameBaseCheckBox.AutoSize = True
        Me.UseFromNameBaseCheckBox.Checked = True
        Me.UseFromNameBaseCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UseFromNameBaseCheckBox.Location = New System.Drawing.Point(120, 76)
        Me.UseFromNameBaseCheckBox.Name = "UseFromNameBaseCheckBox"
        Me.UseFromNameBaseCheckBox.Size = New System.Drawing.Size(129, 17)
        Me.UseFromNameBaseCheckBox.TabIndex = 7
        Me.UseFromNameBaseCheckBox.Text = "Use From Name Base"
        Me.UseFromNameBaseCheckBox.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 316)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(363, 52)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'ConvertTrialDataForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(642, 452)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ConvertTrialDataForm"
        Me.Text = "Convert Trial Data"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents FromCultureListBox As ListBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents FromFileTextBox As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents CloseButton As Button
    Friend WithEvents ConvertButton As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents ToFileButton As Button
    Friend WithEvents ToFileTextBox As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ToCultureListBox As ListBox
    Friend WithEvents FromFileButton As Button
    Friend WithEvents UseFromNameBaseCheckBox As CheckBox
    Friend WithEvents Label2 As Label
End Class
