<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutGunForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutGunForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SerialNumLabel = New System.Windows.Forms.Label()
        Me.HwVersionLabel = New System.Windows.Forms.Label()
        Me.SwVersionLabel = New System.Windows.Forms.Label()
        Me.MemorySizeLabel = New System.Windows.Forms.Label()
        Me.ProductTypeLabel = New System.Windows.Forms.Label()
        Me.ProductIDLabel = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ResetGunButton = New System.Windows.Forms.Button()
        Me.GetInfoButton = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.VersionLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.StartDelayTimer = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox1.Controls.Add(Me.SerialNumLabel)
        Me.GroupBox1.Controls.Add(Me.HwVersionLabel)
        Me.GroupBox1.Controls.Add(Me.SwVersionLabel)
        Me.GroupBox1.Controls.Add(Me.MemorySizeLabel)
        Me.GroupBox1.Controls.Add(Me.ProductTypeLabel)
        Me.GroupBox1.Controls.Add(Me.ProductIDLabel)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.ResetGunButton)
        Me.GroupBox1.Controls.Add(Me.GetInfoButton)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.VersionLabel)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(516, 360)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'SerialNumLabel
        '
        Me.SerialNumLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SerialNumLabel.Location = New System.Drawing.Point(352, 256)
        Me.SerialNumLabel.Name = "SerialNumLabel"
        Me.SerialNumLabel.Size = New System.Drawing.Size(136, 20)
        Me.SerialNumLabel.TabIndex = 26
        Me.SerialNumLabel.Text = "----------"
        Me.SerialNumLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SerialNumLabel.Visible = False
        '
        'HwVersionLabel
        '
        Me.HwVersionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HwVersionLabel.Location = New System.Drawing.Point(352, 224)
        Me.HwVersionLabel.Name = "HwVersionLabel"
        Me.HwVersionLabel.Size = New System.Drawing.Size(136, 20)
        Me.HwVersionLabel.TabIndex = 25
        Me.HwVersionLabel.Text = "----------"
        Me.HwVersionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.HwVersionLabel.Visible = False
        '
        'SwVersionLabel
        '
        Me.SwVersionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SwVersionLabel.Location = New System.Drawing.Point(352, 192)
        Me.SwVersionLabel.Name = "SwVersionLabel"
        Me.SwVersionLabel.Size = New System.Drawing.Size(136, 20)
        Me.SwVersionLabel.TabIndex = 24
        Me.SwVersionLabel.Text = "----------"
        Me.SwVersionLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MemorySizeLabel
        '
        Me.MemorySizeLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MemorySizeLabel.Location = New System.Drawing.Point(352, 160)
        Me.MemorySizeLabel.Name = "MemorySizeLabel"
        Me.MemorySizeLabel.Size = New System.Drawing.Size(136, 20)
        Me.MemorySizeLabel.TabIndex = 23
        Me.MemorySizeLabel.Text = "----------"
        Me.MemorySizeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProductTypeLabel
        '
        Me.ProductTypeLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ProductTypeLabel.Location = New System.Drawing.Point(352, 128)
        Me.ProductTypeLabel.Name = "ProductTypeLabel"
        Me.ProductTypeLabel.Size = New System.Drawing.Size(136, 20)
        Me.ProductTypeLabel.TabIndex = 22
        Me.ProductTypeLabel.Text = "----------"
        Me.ProductTypeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProductIDLabel
        '
        Me.ProductIDLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ProductIDLabel.Location = New System.Drawing.Point(352, 96)
        Me.ProductIDLabel.Name = "ProductIDLabel"
        Me.ProductIDLabel.Size = New System.Drawing.Size(136, 20)
        Me.ProductIDLabel.TabIndex = 21
        Me.ProductIDLabel.Text = "----------"
        Me.ProductIDLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 255)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(193, 20)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "The Industry Standard!"
        '
        'ResetGunButton
        '
        Me.ResetGunButton.Location = New System.Drawing.Point(384, 324)
        Me.ResetGunButton.Name = "ResetGunButton"
        Me.ResetGunButton.Size = New System.Drawing.Size(68, 23)
        Me.ResetGunButton.TabIndex = 13
        Me.ResetGunButton.Text = "Reset Gun"
        Me.ResetGunButton.UseVisualStyleBackColor = True
        Me.ResetGunButton.Visible = False
        '
        'GetInfoButton
        '
        Me.GetInfoButton.Location = New System.Drawing.Point(384, 296)
        Me.GetInfoButton.Name = "GetInfoButton"
        Me.GetInfoButton.Size = New System.Drawing.Size(68, 23)
        Me.GetInfoButton.TabIndex = 12
        Me.GetInfoButton.Text = "Get Info"
        Me.GetInfoButton.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(268, 260)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 13)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Serial Number:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label9.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(252, 228)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(94, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Hardware Version:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label8.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(256, 196)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Software Version:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(244, 164)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Memory Remaining:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(24, 336)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(308, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Copyright 2009-2012  Contoso Instruments, Inc.  All rights reserved."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(207, 205)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(288, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Product ID:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(272, 132)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Product Type:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'VersionLabel
        '
        Me.VersionLabel.AutoSize = True
        Me.VersionLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionLabel.Location = New System.Drawing.Point(324, 52)
        Me.VersionLabel.Name = "VersionLabel"
        Me.VersionLabel.Size = New System.Drawing.Size(110, 24)
        Me.VersionLabel.TabIndex = 1
        Me.VersionLabel.Text = "Radar Gun"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(292, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 26)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "TelteRex II"
        '
        'CloseButton
        '
        Me.CloseButton.Location = New System.Drawing.Point(236, 384)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(72, 23)
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.Text = "OK"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'StartDelayTimer
        '
        Me.StartDelayTimer.Interval = 1000
        '
        'AboutGunForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(540, 436)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.GroupBox1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutGunForm"
        Me.Text = "AboutGunForm"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ResetGunButton As System.Windows.Forms.Button
    Friend WithEvents GetInfoButton As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SerialNumLabel As System.Windows.Forms.Label
    Friend WithEvents HwVersionLabel As System.Windows.Forms.Label
    Friend WithEvents SwVersionLabel As System.Windows.Forms.Label
    Friend WithEvents MemorySizeLabel As System.Windows.Forms.Label
    Friend WithEvents ProductTypeLabel As System.Windows.Forms.Label
    Friend WithEvents ProductIDLabel As System.Windows.Forms.Label
    Friend WithEvents StartDelayTimer As System.Windows.Forms.Timer
End Class
