<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TrialGraphEditForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TrialGraphEditForm))
        Me.EditToolStrip = New System.Windows.Forms.ToolStrip()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.DataTypeComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.FilterTypeComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ZoomSelectModeButton = New System.Windows.Forms.ToolStripButton()
        Me.PointSelectModeButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripSeparator()
        Me.IncludePointsButton = New System.Windows.Forms.ToolStripButton()
        Me.ExcludePointsButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ProcessDataButton = New System.Windows.Forms.ToolStripButton()
        Me.StartOverButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelButton1 = New System.Windows.Forms.ToolStripButton()
        Me.OKButton = New System.Windows.Forms.ToolStripButton()
        Me.Graph = New Gigasoft.ProEssentials.Pesgo()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.EditToolStrip.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'EditToolStrip
        '
        Me.EditToolStrip.BackColor = System.Drawing.SystemColors.ControlLight
        Me.EditToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripButton, Me.DataTypeComboBox, Me.FilterTypeComboBox, Me.ToolStripButton2, Me.ZoomSelectModeButton, Me.PointSelectModeButton, Me.ToolStripButton4, Me.IncludePointsButton, Me.ExcludePointsButton, Me.ToolStripSeparator1, Me.ProcessDataButton, Me.StartOverButton, Me.ToolStripSeparator2, Me.CancelButton1, Me.OKButton})
        Me.EditToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.EditToolStrip.Name = "EditToolStrip"
        Me.EditToolStrip.Size = New System.Drawing.Size(741, 25)
        Me.EditToolStrip.TabIndex = 2
        Me.EditToolStrip.Text = "ToolStrip1"
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.AutoSize = False
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.HelpToolStripButton.Image = CType(resources.GetObject("HelpToolStripButton.Image"), System.Drawing.Image)
        Me.HelpToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        Me.HelpToolStripButton.Size = New System.Drawing.Size(15, 22)
        Me.HelpToolStripButton.ToolTipText = "Get help for this form"
        '
        'DataTypeComboBox
        '
        Me.DataTypeComboBox.AutoSize = False
        Me.DataTypeComboBox.AutoToolTip = True
        Me.DataTypeComboBox.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.DataTypeComboBox.Name = "DataTypeComboBox"
        Me.DataTypeComboBox.Size = New System.Drawing.Size(120, 22)
        Me.DataTypeComboBox.ToolTipText = "Select Data Type"
        '
        'FilterTypeComboBox
        '
        Me.FilterTypeComboBox.AutoSize = False
        Me.FilterTypeComboBox.AutoToolTip = True
        Me.FilterTypeComboBox.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FilterTypeComboBox.Name = "FilterTypeComboBox"
        Me.FilterTypeComboBox.Size = New System.Drawing.Size(90, 22)
        Me.FilterTypeComboBox.ToolTipText = "Select Filter Type"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.AutoSize = False
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(10, 22)
        '
        'ZoomSelectModeButton
        '
        Me.ZoomSelectModeButton.AutoSize = False
        Me.ZoomSelectModeButton.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ZoomSelectModeButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ZoomSelectModeButton.Image = CType(resources.GetObject("ZoomSelectModeButton.Image"), System.Drawing.Image)
        Me.ZoomSelectModeButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ZoomSelectModeButton.Name = "ZoomSelectModeButton"
        Me.ZoomSelectModeButton.Size = New System.Drawing.Size(30, 22)
        Me.ZoomSelectModeButton.Text = "ToolStripButton6"
        Me.ZoomSelectModeButton.ToolTipText = "Zoom Mode"
        '
        'PointSelectModeButton
        '
        Me.PointSelectModeButton.AutoSize = False
        Me.PointSelectModeButton.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PointSelectModeButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PointSelectModeButton.Image = CType(resources.GetObject("PointSelectModeButton.Image"), System.Drawing.Image)
        Me.PointSelectModeButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PointSelectModeButton.Name = "PointSelectModeButton"
        Me.PointSelectModeButton.Size = New System.Drawing.Size(30, 22)
        Me.PointSelectModeButton.Text = "ToolStripButton5"
        Me.PointSelectModeButton.ToolTipText = "Point Select Mode"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.AutoSize = False
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(20, 25)
        '
        'IncludePointsButton
        '
        Me.IncludePointsButton.AutoSize = False
        Me.IncludePointsButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IncludePointsButton.Image = CType(resources.GetObject("IncludePointsButton.Image"), System.Drawing.Image)
        Me.IncludePointsButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.IncludePointsButton.Name = "IncludePointsButton"
        Me.IncludePointsButton.Size = New System.Drawing.Size(30, 22)
        Me.IncludePointsButton.Text = "ToolStripButton3"
        Me.IncludePointsButton.ToolTipText = "Include Points"
        '
        'ExcludePointsButton
        '
        Me.ExcludePointsButton.AutoSize = False
        Me.ExcludePointsButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ExcludePointsButton.Image = CType(resources.GetObject("ExcludePointsButton.Image"), System.Drawing.Image)
        Me.ExcludePointsButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.ExcludePointsButton.Name = "ExcludePointsButton"
        Me.ExcludePointsButton.Size = New System.Drawing.Size(30, 22)
        Me.ExcludePointsButton.Text = "ToolStripButton7"
        Me.ExcludePointsButton.ToolTipText = "Exclude Points"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.AutoSize = False
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(20, 25)
        '
        'ProcessDataButton
        '
        Me.ProcessDataButton.AutoSize = False
        Me.ProcessDataButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ProcessDataButton.Image = CType(resources.GetObject("ProcessDataButton.Image"), System.Drawing.Image)
        Me.ProcessDataButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ProcessDataButton.Name = "ProcessDataButton"
        Me.ProcessDataButton.Size = New System.Drawing.Size(30, 22)
        Me.ProcessDataButton.Text = "ProcessData"
        Me.ProcessDataButton.ToolTipText = "Process Data"
        '
        'StartOverButton
        '
        Me.StartOverButton.AutoSize = False
        Me.StartOverButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StartOverButton.Image = CType(resources.GetObject("StartOverButton.Image"), System.Drawing.Image)
        Me.StartOverButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StartOverButton.Name = "StartOverButton"
        Me.StartOverButton.Size = New System.Drawing.Size(30, 22)
        Me.StartOverButton.Text = "StartOver"
        Me.StartOverButton.ToolTipText = "Start Over"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.AutoSize = False
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(20, 25)
        '
        'CancelButton1
        '
        Me.CancelButton1.AutoSize = False
        Me.CancelButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CancelButton1.Image = CType(resources.GetObject("CancelButton1.Image"), System.Drawing.Image)
        Me.CancelButton1.ImageTransparentColor = System.Drawing.Color.Black
        Me.CancelButton1.Name = "CancelButton1"
        Me.CancelButton1.Size = New System.Drawing.Size(30, 22)
        Me.CancelButton1.Text = "Cancel"
        Me.CancelButton1.ToolTipText = "Cancel"
        '
        'OKButton
        '
        Me.OKButton.AutoSize = False
        Me.OKButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OKButton.Image = CType(resources.GetObject("OKButton.Image"), System.Drawing.Image)
        Me.OKButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(30, 22)
        Me.OKButton.Text = "OK"
        Me.OKButton.ToolTipText = "Save and exit"
        '
        'Graph
        '
        Me.Graph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Graph.Location = New System.Drawing.Point(10, 18)
        Me.Graph.Name = "Graph"
        Me.Graph.Size = New System.Drawing.Size(721, 474)
        Me.Graph.TabIndex = 3
        Me.Graph.Text = "Pesgo1"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Window
        Me.GroupBox1.Controls.Add(Me.Graph)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 25)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(10, 5, 10, 10)
        Me.GroupBox1.Size = New System.Drawing.Size(741, 502)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'TrialGraphEditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(741, 527)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.EditToolStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "TrialGraphEditForm"
        Me.Text = "TrialGraphEditForm"
        Me.EditToolStrip.ResumeLayout(False)
        Me.EditToolStrip.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EditToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents DataTypeComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents FilterTypeComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ProcessDataButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StartOverButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CancelButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents OKButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Graph As Gigasoft.ProEssentials.Pesgo
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents HelpToolStripButton As ToolStripButton
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ZoomSelectModeButton As ToolStripButton
    Friend WithEvents PointSelectModeButton As ToolStripButton
    Friend WithEvents IncludePointsButton As ToolStripButton
    Friend WithEvents ToolStripButton4 As ToolStripSeparator
    Friend WithEvents ExcludePointsButton As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
End Class
