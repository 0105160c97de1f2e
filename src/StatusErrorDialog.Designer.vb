<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StatusErrorDialog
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ClearAllButton = New System.Windows.Forms.Button()
        Me.PrevButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.NextButton = New System.Windows.Forms.Button()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.ErrorTypeLabel = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ErrorTextBox = New System.Windows.Forms.TextBox()
        Me.InLabel = New System.Windows.Forms.Label()
        Me.OutLabel = New System.Windows.Forms.Label()
        Me.MsgNumLabel = New System.Windows.Forms.Label()
        Me.ViewLabel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ClearAllButton, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PrevButton, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CloseButton, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.NextButton, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ClearButton, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(144, 170)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(373, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ClearAllButton
        '
        Me.ClearAllButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ClearAllButton.Location = New System.Drawing.Point(151, 3)
        Me.ClearAllButton.Name = "ClearAllButton"
        Me.ClearAllButton.Size = New System.Drawing.Size(67, 23)
        Me.ClearAllButton.TabIndex = 3
        Me.ClearAllButton.Text = "Clear All"
        '
        'PrevButton
        '
        Me.PrevButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PrevButton.Location = New System.Drawing.Point(225, 3)
        Me.PrevButton.Name = "PrevButton"
        Me.PrevButton.Size = New System.Drawing.Size(67, 23)
        Me.PrevButton.TabIndex = 4
        Me.PrevButton.Text = "Previous"
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CloseButton.Location = New System.Drawing.Point(8, 3)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(57, 23)
        Me.CloseButton.TabIndex = 1
        Me.CloseButton.Text = "Close"
        '
        'NextButton
        '
        Me.NextButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.NextButton.Location = New System.Drawing.Point(301, 3)
        Me.NextButton.Name = "NextButton"
        Me.NextButton.Size = New System.Drawing.Size(67, 23)
        Me.NextButton.TabIndex = 0
        Me.NextButton.Text = "Next"
        '
        'ClearButton
        '
        Me.ClearButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ClearButton.Location = New System.Drawing.Point(77, 3)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(67, 23)
        Me.ClearButton.TabIndex = 2
        Me.ClearButton.Text = "Clear"
        '
        'ErrorTypeLabel
        '
        Me.ErrorTypeLabel.AutoSize = True
        Me.ErrorTypeLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ErrorTypeLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ErrorTypeLabel.Location = New System.Drawing.Point(32, 16)
        Me.ErrorTypeLabel.Name = "ErrorTypeLabel"
        Me.ErrorTypeLabel.Size = New System.Drawing.Size(86, 17)
        Me.ErrorTypeLabel.TabIndex = 1
        Me.ErrorTypeLabel.Text = "Error Type"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox1.Controls.Add(Me.ErrorTypeLabel)
        Me.GroupBox1.Controls.Add(Me.ErrorTextBox)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(512, 146)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'ErrorTextBox
        '
        Me.ErrorTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorTextBox.Location = New System.Drawing.Point(32, 40)
        Me.ErrorTextBox.Multiline = True
        Me.ErrorTextBox.Name = "ErrorTextBox"
        Me.ErrorTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ErrorTextBox.Size = New System.Drawing.Size(456, 90)
        Me.ErrorTextBox.TabIndex = 2
        Me.ErrorTextBox.TabStop = False
        '
        'InLabel
        '
        Me.InLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InLabel.AutoSize = True
        Me.InLabel.Location = New System.Drawing.Point(8, 184)
        Me.InLabel.Name = "InLabel"
        Me.InLabel.Size = New System.Drawing.Size(19, 13)
        Me.InLabel.TabIndex = 3
        Me.InLabel.Text = "In:"
        '
        'OutLabel
        '
        Me.OutLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OutLabel.AutoSize = True
        Me.OutLabel.Location = New System.Drawing.Point(48, 184)
        Me.OutLabel.Name = "OutLabel"
        Me.OutLabel.Size = New System.Drawing.Size(27, 13)
        Me.OutLabel.TabIndex = 4
        Me.OutLabel.Text = "Out:"
        '
        'MsgNumLabel
        '
        Me.MsgNumLabel.AllowDrop = True
        Me.MsgNumLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MsgNumLabel.AutoSize = True
        Me.MsgNumLabel.Location = New System.Drawing.Point(8, 162)
        Me.MsgNumLabel.Name = "MsgNumLabel"
        Me.MsgNumLabel.Size = New System.Drawing.Size(81, 13)
        Me.MsgNumLabel.TabIndex = 7
        Me.MsgNumLabel.Text = "Msg 100 of 100"
        '
        'ViewLabel
        '
        Me.ViewLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ViewLabel.AutoSize = True
        Me.ViewLabel.Location = New System.Drawing.Point(88, 184)
        Me.ViewLabel.Name = "ViewLabel"
        Me.ViewLabel.Size = New System.Drawing.Size(25, 13)
        Me.ViewLabel.TabIndex = 8
        Me.ViewLabel.Text = "Vw:"
        '
        'StatusErrorDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(529, 211)
        Me.ControlBox = False
        Me.Controls.Add(Me.ViewLabel)
        Me.Controls.Add(Me.MsgNumLabel)
        Me.Controls.Add(Me.OutLabel)
        Me.Controls.Add(Me.InLabel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(1024, 768)
        Me.MinimumSize = New System.Drawing.Size(200, 200)
        Me.Name = "StatusErrorDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Status Error Details"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ClearButton As Button
    Friend WithEvents ErrorTypeLabel As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ErrorTextBox As TextBox
    Friend WithEvents NextButton As Button
    Friend WithEvents CloseButton As Button
    Friend WithEvents InLabel As Label
    Friend WithEvents OutLabel As Label
    Friend WithEvents MsgNumLabel As Label
    Friend WithEvents ClearAllButton As Button
    Friend WithEvents PrevButton As Button
    Friend WithEvents ViewLabel As Label
End Class
