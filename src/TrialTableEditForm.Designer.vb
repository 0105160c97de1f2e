<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TrialTableEditForm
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
        Me.EditToolStrip = New System.Windows.Forms.ToolStrip()
        Me.DataTypeComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.FilterTypeComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.StartOverButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelButton1 = New System.Windows.Forms.ToolStripButton()
        Me.OKButton = New System.Windows.Forms.ToolStripButton()
        Me.TrialDataGridView = New System.Windows.Forms.DataGridView()
        Me.SampleColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SpeedColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IncludedColumn = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.EditToolStrip.SuspendLayout()
        CType(Me.TrialDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'EditToolStrip
        '
        Me.EditToolStrip.BackColor = System.Drawing.SystemColors.ControlLight
        Me.EditToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DataTypeComboBox, Me.FilterTypeComboBox, Me.ToolStripSeparator1, Me.StartOverButton, Me.ToolStripSeparator2, Me.CancelButton1, Me.OKButton})
        Me.EditToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.EditToolStrip.Name = "EditToolStrip"
        Me.EditToolStrip.Size = New System.Drawing.Size(444, 25)
        Me.EditToolStrip.TabIndex = 0
        '
        'DataTypeComboBox
        '
        Me.DataTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DataTypeComboBox.Name = "DataTypeComboBox"
        Me.DataTypeComboBox.Size = New System.Drawing.Size(110, 25)
        Me.DataTypeComboBox.ToolTipText = "Data type"
        '
        'FilterTypeComboBox
        '
        Me.FilterTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FilterTypeComboBox.Name = "FilterTypeComboBox"
        Me.FilterTypeComboBox.Size = New System.Drawing.Size(130, 25)
        Me.FilterTypeComboBox.ToolTipText = "Filter"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'StartOverButton
        '
        Me.StartOverButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.StartOverButton.Name = "StartOverButton"
        Me.StartOverButton.Size = New System.Drawing.Size(64, 22)
        Me.StartOverButton.Text = "Start Over"
        Me.StartOverButton.ToolTipText = "Reprocess from the raw data"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'CancelButton1
        '
        Me.CancelButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.CancelButton1.Name = "CancelButton1"
        Me.CancelButton1.Size = New System.Drawing.Size(47, 22)
        Me.CancelButton1.Text = "Cancel"
        Me.CancelButton1.ToolTipText = "Exit without saving"
        '
        'OKButton
        '
        Me.OKButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(30, 22)
        Me.OKButton.Text = "OK"
        Me.OKButton.ToolTipText = "Save and exit"
        '
        'TrialDataGridView
        '
        Me.TrialDataGridView.AllowUserToAddRows = False
        Me.TrialDataGridView.AllowUserToDeleteRows = False
        Me.TrialDataGridView.AllowUserToResizeRows = False
        Me.TrialDataGridView.BackgroundColor = System.Drawing.SystemColors.Window
        Me.TrialDataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TrialDataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SampleColumn, Me.TimeColumn, Me.SpeedColumn, Me.IncludedColumn})
        Me.TrialDataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrialDataGridView.Location = New System.Drawing.Point(0, 25)
        Me.TrialDataGridView.Name = "TrialDataGridView"
        Me.TrialDataGridView.ReadOnly = True
        Me.TrialDataGridView.RowHeadersVisible = False
        Me.TrialDataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.TrialDataGridView.Size = New System.Drawing.Size(444, 477)
        Me.TrialDataGridView.TabIndex = 1
        '
        'SampleColumn
        '
        Me.SampleColumn.HeaderText = "Sample"
        Me.SampleColumn.Name = "SampleColumn"
        Me.SampleColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SampleColumn.Width = 80
        '
        'TimeColumn
        '
        Me.TimeColumn.HeaderText = "Time"
        Me.TimeColumn.Name = "TimeColumn"
        Me.TimeColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TimeColumn.Width = 110
        '
        'SpeedColumn
        '
        Me.SpeedColumn.HeaderText = "Raw Speed"
        Me.SpeedColumn.Name = "SpeedColumn"
        Me.SpeedColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SpeedColumn.Width = 110
        '
        'IncludedColumn
        '
        Me.IncludedColumn.HeaderText = "Included"
        Me.IncludedColumn.Name = "IncludedColumn"
        Me.IncludedColumn.Width = 80
        '
        'TrialTableEditForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 502)
        Me.Controls.Add(Me.TrialDataGridView)
        Me.Controls.Add(Me.EditToolStrip)
        Me.MinimizeBox = False
        Me.Name = "TrialTableEditForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TrialTableEditForm"
        Me.EditToolStrip.ResumeLayout(False)
        Me.EditToolStrip.PerformLayout()
        CType(Me.TrialDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EditToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents DataTypeComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents FilterTypeComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StartOverButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CancelButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents OKButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents TrialDataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents SampleColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SpeedColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IncludedColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class
