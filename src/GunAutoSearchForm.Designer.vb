<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GunAutoSearchForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GunAutoSearchForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ProductTypeTextBox = New System.Windows.Forms.TextBox()
        Me.BaudRateTextBox = New System.Windows.Forms.TextBox()
        Me.ComPortTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SearchAgainButton = New System.Windows.Forms.Button()
        Me.SearchingLabel = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKButton1 = New System.Windows.Forms.Button()
        Me.CancelButton1 = New System.Windows.Forms.Button()
        Me.StartDelayTimer = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.ProductTypeTextBox)
        Me.GroupBox1.Controls.Add(Me.BaudRateTextBox)
        Me.GroupBox1.Controls.Add(Me.ComPortTextBox)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.SearchAgainButton)
        Me.GroupBox1.Controls.Add(Me.SearchingLabel)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(304, 188)
        Me.GroupBox1.TabIndex = 34
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search Status"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(68, 124)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "ProductType:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ProductTypeTextBox
        '
        Me.ProductTypeTextBox.Location = New System.Drawing.Point(148, 120)
        Me.ProductTypeTextBox.Name = "ProductTypeTextBox"
        Me.ProductTypeTextBox.Size = New System.Drawing.Size(56, 20)
        Me.ProductTypeTextBox.TabIndex = 38
        Me.ProductTypeTextBox.Text = "-----"
        Me.ProductTypeTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BaudRateTextBox
        '
        Me.BaudRateTextBox.Location = New System.Drawing.Point(148, 88)
        Me.BaudRateTextBox.Name = "BaudRateTextBox"
        Me.BaudRateTextBox.Size = New System.Drawing.Size(56, 20)
        Me.BaudRateTextBox.TabIndex = 37
        Me.BaudRateTextBox.Text = "-----"
        Me.BaudRateTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComPortTextBox
        '
        Me.ComPortTextBox.Location = New System.Drawing.Point(148, 60)
        Me.ComPortTextBox.Name = "ComPortTextBox"
        Me.ComPortTextBox.Size = New System.Drawing.Size(56, 20)
        Me.ComPortTextBox.TabIndex = 36
        Me.ComPortTextBox.Text = "-----"
        Me.ComPortTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(84, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "BaudRate:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SearchAgainButton
        '
        Me.SearchAgainButton.Location = New System.Drawing.Point(104, 152)
        Me.SearchAgainButton.Name = "SearchAgainButton"
        Me.SearchAgainButton.Size = New System.Drawing.Size(88, 24)
        Me.SearchAgainButton.TabIndex = 31
        Me.SearchAgainButton.Text = "Search Again"
        Me.SearchAgainButton.UseVisualStyleBackColor = True
        '
        'SearchingLabel
        '
        Me.SearchingLabel.AutoSize = True
        Me.SearchingLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SearchingLabel.Location = New System.Drawing.Point(56, 28)
        Me.SearchingLabel.Name = "SearchingLabel"
        Me.SearchingLabel.Size = New System.Drawing.Size(96, 15)
        Me.SearchingLabel.TabIndex = 8
        Me.SearchingLabel.Text = "Searching......"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(112, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Port:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OKButton1
        '
        Me.OKButton1.Enabled = False
        Me.OKButton1.Location = New System.Drawing.Point(184, 208)
        Me.OKButton1.Name = "OKButton1"
        Me.OKButton1.Size = New System.Drawing.Size(52, 23)
        Me.OKButton1.TabIndex = 33
        Me.OKButton1.Text = "OK"
        Me.OKButton1.UseVisualStyleBackColor = True
        '
        'CancelButton1
        '
        Me.CancelButton1.Location = New System.Drawing.Point(252, 208)
        Me.CancelButton1.Name = "CancelButton1"
        Me.CancelButton1.Size = New System.Drawing.Size(52, 23)
        Me.CancelButton1.TabIndex = 35
        Me.CancelButton1.Text = "Cancel"
        Me.CancelButton1.UseVisualStyleBackColor = True
        '
        'StartDelayTimer
        '
        Me.StartDelayTimer.Interval = 750
        '
        'GunAutoSearchForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(339, 246)
        Me.Controls.Add(Me.CancelButton1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.OKButton1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "GunAutoSearchForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Search For Radar Gun"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SearchAgainButton As System.Windows.Forms.Button
    Friend WithEvents SearchingLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OKButton1 As System.Windows.Forms.Button
    Friend WithEvents CancelButton1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BaudRateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ComPortTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StartDelayTimer As System.Windows.Forms.Timer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ProductTypeTextBox As System.Windows.Forms.TextBox
End Class
