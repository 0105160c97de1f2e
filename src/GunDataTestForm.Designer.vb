<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GunDataTestForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GunDataTestForm))
        Me.DataActiveLabel = New System.Windows.Forms.Label()
        Me.OKButton1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataListBox = New System.Windows.Forms.ListBox()
        Me.ReceiveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TimeoutTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ClearDataButton = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataActiveLabel
        '
        Me.DataActiveLabel.AutoSize = True
        Me.DataActiveLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataActiveLabel.Location = New System.Drawing.Point(24, 20)
        Me.DataActiveLabel.Name = "DataActiveLabel"
        Me.DataActiveLabel.Size = New System.Drawing.Size(103, 15)
        Me.DataActiveLabel.TabIndex = 8
        Me.DataActiveLabel.Text = "........................"
        '
        'OKButton1
        '
        Me.OKButton1.Location = New System.Drawing.Point(76, 136)
        Me.OKButton1.Name = "OKButton1"
        Me.OKButton1.Size = New System.Drawing.Size(52, 23)
        Me.OKButton1.TabIndex = 10
        Me.OKButton1.Text = "OK"
        Me.OKButton1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 26)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Last 4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Speeds:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataListBox
        '
        Me.DataListBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataListBox.FormattingEnabled = True
        Me.DataListBox.Location = New System.Drawing.Point(84, 48)
        Me.DataListBox.Name = "DataListBox"
        Me.DataListBox.Size = New System.Drawing.Size(40, 56)
        Me.DataListBox.TabIndex = 30
        '
        'ReceiveTimer
        '
        Me.ReceiveTimer.Interval = 200
        '
        'TimeoutTimer
        '
        Me.TimeoutTimer.Interval = 500
        '
        'ClearDataButton
        '
        Me.ClearDataButton.Location = New System.Drawing.Point(24, 80)
        Me.ClearDataButton.Name = "ClearDataButton"
        Me.ClearDataButton.Size = New System.Drawing.Size(52, 24)
        Me.ClearDataButton.TabIndex = 31
        Me.ClearDataButton.Text = "Clear"
        Me.ClearDataButton.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox1.Controls.Add(Me.ClearDataButton)
        Me.GroupBox1.Controls.Add(Me.DataActiveLabel)
        Me.GroupBox1.Controls.Add(Me.DataListBox)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(28, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(148, 116)
        Me.GroupBox1.TabIndex = 32
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Data Status"
        '
        'GunDataTestForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(205, 168)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.OKButton1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GunDataTestForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Radar Gun Data"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DataActiveLabel As Label
    Friend WithEvents OKButton1 As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents DataListBox As ListBox
    Friend WithEvents ReceiveTimer As Timer
    Friend WithEvents TimeoutTimer As Timer
    Friend WithEvents ClearDataButton As Button
    Friend WithEvents GroupBox1 As GroupBox
End Class
