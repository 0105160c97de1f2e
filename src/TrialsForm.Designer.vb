<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrialsForm
#Region "Form Code"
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TrialsForm))
        Me.DataGridView = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PlotAllButton = New System.Windows.Forms.Button()
        Me.PlotNoneButton = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PlotSelectedButton = New System.Windows.Forms.Button()
        Me.TrialsContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditTrialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditGraphModeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditTableModeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteSelectedTrialsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteTrialsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFromGraphMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFromMemoryMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFromDiskMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AverageTrialsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditCommentsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearSelectionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvertSelectionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintTrialsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintTrialsInfoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintTrialsCommentsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.PlotTrialsMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlotAddToGraphMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlotDeleteFromGraphMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlotSelectedTrialsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TrialsContextMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView
        '
        Me.DataGridView.AllowUserToAddRows = False
        Me.DataGridView.AllowUserToDeleteRows = False
        Me.DataGridView.AllowUserToResizeRows = False
        Me.DataGridView.BackgroundColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6})
        Me.TableLayoutPanel1.SetColumnSpan(Me.DataGridView, 3)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView.Name = "DataGridView"
        Me.DataGridView.ReadOnly = True
        Me.DataGridView.RowHeadersVisible = False
        Me.DataGridView.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView.Size = New System.Drawing.Size(389, 399)
        Me.DataGridView.TabIndex = 1
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column1.FillWeight = 121.8274!
        Me.Column1.HeaderText = "Trial"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 45
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column2.FillWeight = 124.0!
        Me.Column2.HeaderText = "Name"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column3.FillWeight = 60.0!
        Me.Column3.HeaderText = "Type"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        Me.Column4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column4.FillWeight = 50.0!
        Me.Column4.HeaderText = "Time"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column5
        '
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle7.NullValue = False
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column5.FillWeight = 91.16321!
        Me.Column5.HeaderText = "Saved?"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column5.ToolTipText = "Click to Save Trial"
        Me.Column5.Width = 45
        '
        'Column6
        '
        Me.Column6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle8.NullValue = False
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column6.FillWeight = 104.7093!
        Me.Column6.HeaderText = "Plot?"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        Me.Column6.ToolTipText = "Click to toggle graphing of trial"
        Me.Column6.Width = 45
        '
        'PlotAllButton
        '
        Me.PlotAllButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PlotAllButton.Location = New System.Drawing.Point(317, 411)
        Me.PlotAllButton.Name = "PlotAllButton"
        Me.PlotAllButton.Size = New System.Drawing.Size(75, 23)
        Me.PlotAllButton.TabIndex = 0
        Me.PlotAllButton.Text = "Plot All"
        Me.PlotAllButton.UseVisualStyleBackColor = True
        '
        'PlotNoneButton
        '
        Me.PlotNoneButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PlotNoneButton.Location = New System.Drawing.Point(317, 444)
        Me.PlotNoneButton.Name = "PlotNoneButton"
        Me.PlotNoneButton.Size = New System.Drawing.Size(75, 23)
        Me.PlotNoneButton.TabIndex = 3
        Me.PlotNoneButton.Text = "Plot None"
        Me.PlotNoneButton.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 75.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.PlotNoneButton, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PlotAllButton, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PlotSelectedButton, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 31.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(395, 471)
        Me.TableLayoutPanel1.TabIndex = 13
        '
        'PlotSelectedButton
        '
        Me.PlotSelectedButton.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.PlotSelectedButton.Location = New System.Drawing.Point(216, 411)
        Me.PlotSelectedButton.Name = "PlotSelectedButton"
        Me.PlotSelectedButton.Size = New System.Drawing.Size(89, 23)
        Me.PlotSelectedButton.TabIndex = 13
        Me.PlotSelectedButton.Text = "Plot Selected"
        Me.PlotSelectedButton.UseVisualStyleBackColor = True
        '
        'TrialsContextMenuStrip
        '
        Me.TrialsContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditTrialToolStripMenuItem, Me.ToolStripSeparator2, Me.DeleteSelectedTrialsToolStripMenuItem, Me.ToolStripSeparator3, Me.SelectAllMenuItem, Me.ClearSelectionMenuItem, Me.InvertSelectionMenuItem, Me.ToolStripSeparator5, Me.PrintTrialsMenuItem})
        Me.TrialsContextMenuStrip.Name = "TrialsContextMenuStrip"
        Me.TrialsContextMenuStrip.Size = New System.Drawing.Size(162, 176)
        '
        'EditTrialToolStripMenuItem
        '
        Me.EditTrialToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditGraphModeMenuItem, Me.EditTableModeMenuItem})
        Me.EditTrialToolStripMenuItem.Name = "EditTrialToolStripMenuItem"
        Me.EditTrialToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.EditTrialToolStripMenuItem.Text = "Edit Trial"
        '
        'EditGraphModeMenuItem
        '
        Me.EditGraphModeMenuItem.Name = "EditGraphModeMenuItem"
        Me.EditGraphModeMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.EditGraphModeMenuItem.Text = "Graph Mode"
        '
        'EditTableModeMenuItem
        '
        Me.EditTableModeMenuItem.Name = "EditTableModeMenuItem"
        Me.EditTableModeMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.EditTableModeMenuItem.Text = "Table Mode"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(158, 6)
        '
        'DeleteSelectedTrialsToolStripMenuItem
        '
        Me.DeleteSelectedTrialsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlotTrialsMenuItem1, Me.DeleteTrialsMenuItem, Me.AverageTrialsMenuItem, Me.ToolStripSeparator1, Me.EditCommentsMenuItem})
        Me.DeleteSelectedTrialsToolStripMenuItem.Name = "DeleteSelectedTrialsToolStripMenuItem"
        Me.DeleteSelectedTrialsToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.DeleteSelectedTrialsToolStripMenuItem.Text = "Selected Trials"
        '
        'DeleteTrialsMenuItem
        '
        Me.DeleteTrialsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteFromGraphMenuItem, Me.DeleteFromMemoryMenuItem, Me.DeleteFromDiskMenuItem})
        Me.DeleteTrialsMenuItem.Name = "DeleteTrialsMenuItem"
        Me.DeleteTrialsMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.DeleteTrialsMenuItem.Text = "Delete"
        '
        'DeleteFromGraphMenuItem
        '
        Me.DeleteFromGraphMenuItem.Name = "DeleteFromGraphMenuItem"
        Me.DeleteFromGraphMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DeleteFromGraphMenuItem.Text = "From Graph"
        '
        'DeleteFromMemoryMenuItem
        '
        Me.DeleteFromMemoryMenuItem.Name = "DeleteFromMemoryMenuItem"
        Me.DeleteFromMemoryMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DeleteFromMemoryMenuItem.Text = "From Memory"
        '
        'DeleteFromDiskMenuItem
        '
        Me.DeleteFromDiskMenuItem.Name = "DeleteFromDiskMenuItem"
        Me.DeleteFromDiskMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DeleteFromDiskMenuItem.Text = "From Disk"
        '
        'AverageTrialsMenuItem
        '
        Me.AverageTrialsMenuItem.Name = "AverageTrialsMenuItem"
        Me.AverageTrialsMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.AverageTrialsMenuItem.Text = "Average"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(153, 6)
        '
        'EditCommentsMenuItem
        '
        Me.EditCommentsMenuItem.Name = "EditCommentsMenuItem"
        Me.EditCommentsMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.EditCommentsMenuItem.Text = "Edit Comments"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(158, 6)
        '
        'SelectAllMenuItem
        '
        Me.SelectAllMenuItem.Name = "SelectAllMenuItem"
        Me.SelectAllMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.SelectAllMenuItem.Text = "Select All"
        '
        'ClearSelectionMenuItem
        '
        Me.ClearSelectionMenuItem.Name = "ClearSelectionMenuItem"
        Me.ClearSelectionMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.ClearSelectionMenuItem.Text = "Select None"
        '
        'InvertSelectionMenuItem
        '
        Me.InvertSelectionMenuItem.Name = "InvertSelectionMenuItem"
        Me.InvertSelectionMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.InvertSelectionMenuItem.Text = "Invert Selection"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(158, 6)
        '
        'PrintTrialsMenuItem
        '
        Me.PrintTrialsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintTrialsInfoMenuItem, Me.PrintTrialsCommentsMenuItem})
        Me.PrintTrialsMenuItem.Name = "PrintTrialsMenuItem"
        Me.PrintTrialsMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.PrintTrialsMenuItem.Text = "Print Trials"
        '
        'PrintTrialsInfoMenuItem
        '
        Me.PrintTrialsInfoMenuItem.Name = "PrintTrialsInfoMenuItem"
        Me.PrintTrialsInfoMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.PrintTrialsInfoMenuItem.Text = "Trials Info"
        '
        'PrintTrialsCommentsMenuItem
        '
        Me.PrintTrialsCommentsMenuItem.Name = "PrintTrialsCommentsMenuItem"
        Me.PrintTrialsCommentsMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.PrintTrialsCommentsMenuItem.Text = "Trials Comments"
        '
        'PlotTrialsMenuItem1
        '
        Me.PlotTrialsMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlotAddToGraphMenuItem, Me.PlotDeleteFromGraphMenuItem, Me.PlotSelectedTrialsMenuItem})
        Me.PlotTrialsMenuItem1.Name = "PlotTrialsMenuItem1"
        Me.PlotTrialsMenuItem1.Size = New System.Drawing.Size(156, 22)
        Me.PlotTrialsMenuItem1.Text = "Plot"
        '
        'PlotAddToGraphMenuItem
        '
        Me.PlotAddToGraphMenuItem.Name = "PlotAddToGraphMenuItem"
        Me.PlotAddToGraphMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.PlotAddToGraphMenuItem.Text = "Add to Graph"
        '
        'PlotDeleteFromGraphMenuItem
        '
        Me.PlotDeleteFromGraphMenuItem.Name = "PlotDeleteFromGraphMenuItem"
        Me.PlotDeleteFromGraphMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.PlotDeleteFromGraphMenuItem.Text = "Delete from Graph"
        '
        'PlotSelectedTrialsMenuItem
        '
        Me.PlotSelectedTrialsMenuItem.Name = "PlotSelectedTrialsMenuItem"
        Me.PlotSelectedTrialsMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.PlotSelectedTrialsMenuItem.Text = "Plot Selected Trials"
        '
        'TrialsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(395, 471)
        Me.ContextMenuStrip = Me.TrialsContextMenuStrip
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TrialsForm"
        Me.Text = "Trials"
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TrialsContextMenuStrip.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents PlotAllButton As System.Windows.Forms.Button
    Friend WithEvents PlotNoneButton As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PlotSelectedButton As System.Windows.Forms.Button
    Friend WithEvents TrialsContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EditTrialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteSelectedTrialsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintTrialsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditGraphModeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditTableModeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintTrialsInfoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintTrialsCommentsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteTrialsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteFromGraphMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteFromMemoryMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteFromDiskMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditCommentsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AverageTrialsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents SelectAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearSelectionMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InvertSelectionMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PlotTrialsMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlotAddToGraphMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlotDeleteFromGraphMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlotSelectedTrialsMenuItem As System.Windows.Forms.ToolStripMenuItem

#End Region
End Class
