<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReadCoordinatesForm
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
        Me.TrialNameLabel = New System.Windows.Forms.Label()
        Me.XCoordLabel = New System.Windows.Forms.Label()
        Me.XValueLabel = New System.Windows.Forms.Label()
        Me.YCoordLabel = New System.Windows.Forms.Label()
        Me.YValueLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TrialNameLabel
        '
        Me.TrialNameLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TrialNameLabel.Location = New System.Drawing.Point(8, 8)
        Me.TrialNameLabel.Name = "TrialNameLabel"
        Me.TrialNameLabel.Size = New System.Drawing.Size(264, 20)
        Me.TrialNameLabel.TabIndex = 0
        Me.TrialNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'XCoordLabel
        '
        Me.XCoordLabel.Location = New System.Drawing.Point(8, 36)
        Me.XCoordLabel.Name = "XCoordLabel"
        Me.XCoordLabel.Size = New System.Drawing.Size(160, 20)
        Me.XCoordLabel.TabIndex = 1
        Me.XCoordLabel.Text = "X"
        Me.XCoordLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'XValueLabel
        '
        Me.XValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.XValueLabel.Location = New System.Drawing.Point(176, 36)
        Me.XValueLabel.Name = "XValueLabel"
        Me.XValueLabel.Size = New System.Drawing.Size(96, 20)
        Me.XValueLabel.TabIndex = 2
        Me.XValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'YCoordLabel
        '
        Me.YCoordLabel.Location = New System.Drawing.Point(8, 64)
        Me.YCoordLabel.Name = "YCoordLabel"
        Me.YCoordLabel.Size = New System.Drawing.Size(160, 20)
        Me.YCoordLabel.TabIndex = 3
        Me.YCoordLabel.Text = "Y"
        Me.YCoordLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'YValueLabel
        '
        Me.YValueLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.YValueLabel.Location = New System.Drawing.Point(176, 64)
        Me.YValueLabel.Name = "YValueLabel"
        Me.YValueLabel.Size = New System.Drawing.Size(96, 20)
        Me.YValueLabel.TabIndex = 4
        Me.YValueLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ReadCoordinatesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(280, 92)
        Me.Controls.Add(Me.YValueLabel)
        Me.Controls.Add(Me.YCoordLabel)
        Me.Controls.Add(Me.XValueLabel)
        Me.Controls.Add(Me.XCoordLabel)
        Me.Controls.Add(Me.TrialNameLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "ReadCoordinatesForm"
        Me.ShowInTaskbar = False
        Me.Text = "Read Coordinates"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TrialNameLabel As System.Windows.Forms.Label
    Friend WithEvents XCoordLabel As System.Windows.Forms.Label
    Friend WithEvents XValueLabel As System.Windows.Forms.Label
    Friend WithEvents YCoordLabel As System.Windows.Forms.Label
    Friend WithEvents YValueLabel As System.Windows.Forms.Label
End Class
