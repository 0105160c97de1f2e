<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UploadForm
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UploadForm))
        Me.DataGridView = New System.Windows.Forms.DataGridView()
        Me.Column3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DeleteStatus = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.UploadContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RefreshContextMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectedTrialsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnDeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteUploadedMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.PackContextMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllContextMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectNoneContextMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.RefreshToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectNoneToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.UploadToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.UnDeleteToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.PackTrialsToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TimeRemainingLabel = New System.Windows.Forms.Label()
        Me.PackStatusGroupBox = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PackOKButton = New System.Windows.Forms.Button()
        Me.PackCountUnitsLabel = New System.Windows.Forms.Label()
        Me.PackCompleteLabel = New System.Windows.Forms.Label()
        Me.PackingLabel = New System.Windows.Forms.Label()
        Me.PackCancelButton = New System.Windows.Forms.Button()
        Me.PackCountLabel = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.UploadStatusGroupBox = New System.Windows.Forms.GroupBox()
        Me.UploadDetailGroupBox = New System.Windows.Forms.GroupBox()
        Me.UploadOKButton = New System.Windows.Forms.Button()
        Me.UploadNameLabel = New System.Windows.Forms.Label()
        Me.PercentMarkLabel = New System.Windows.Forms.Label()
        Me.PercentCompleteLabel = New System.Windows.Forms.Label()
        Me.UploadProgressLabel = New System.Windows.Forms.Label()
        Me.UploadProgressBar = New System.Windows.Forms.ProgressBar()
        Me.UploadCancelButton = New System.Windows.Forms.Button()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.UploadRateGroupBox = New System.Windows.Forms.GroupBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GetRateButton = New System.Windows.Forms.Button()
        Me.RateStatusLabel = New System.Windows.Forms.Label()
        Me.FastRateButton = New System.Windows.Forms.Button()
        Me.LiveRateButton = New System.Windows.Forms.Button()
        Me.NumTrialsLabel = New System.Windows.Forms.Label()
        Me.UploadReceiveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.StartDelayTimer = New System.Windows.Forms.Timer(Me.components)
        Me.PackResponseTimer = New System.Windows.Forms.Timer(Me.components)
        Me.UploadTimeoutTimer = New System.Windows.Forms.Timer(Me.components)
        Me.PackTimeoutTimer = New System.Windows.Forms.Timer(Me.components)
        Me.PackCompleteTimer = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UploadContextMenuStrip.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.PackStatusGroupBox.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.UploadStatusGroupBox.SuspendLayout()
        Me.UploadDetailGroupBox.SuspendLayout()
        Me.UploadRateGroupBox.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView
        '
        Me.DataGridView.AllowUserToAddRows = False
        Me.DataGridView.AllowUserToDeleteRows = False
        Me.DataGridView.AllowUserToResizeRows = False
        Me.DataGridView.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.DataGridView.BackgroundColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column3, Me.Column1, Me.Column4, Me.Column5, Me.DeleteStatus})
        Me.TableLayoutPanel1.SetColumnSpan(Me.DataGridView, 5)
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridView.Location = New System.Drawing.Point(3, 38)
        Me.DataGridView.Name = "DataGridView"
        Me.DataGridView.ReadOnly = True
        Me.DataGridView.RowHeadersVisible = False
        Me.DataGridView.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView.ShowEditingIcon = False
        Me.DataGridView.Size = New System.Drawing.Size(437, 246)
        Me.DataGridView.TabIndex = 1
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle3.NullValue = CType(False, Object)
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column3.HeaderText = "Select"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Width = 40
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column1.HeaderText = "Trial Location in Gun"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column4
        '
        Me.Column4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column4.HeaderText = "Trial Length"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column4.Width = 120
        '
        'Column5
        '
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle6.NullValue = CType(False, Object)
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column5.HeaderText = "UpLoaded"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        Me.Column5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column5.Width = 80
        '
        'DeleteStatus
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle7.NullValue = CType(False, Object)
        Me.DeleteStatus.DefaultCellStyle = DataGridViewCellStyle7
        Me.DeleteStatus.HeaderText = "Deleted"
        Me.DeleteStatus.Name = "DeleteStatus"
        Me.DeleteStatus.ReadOnly = True
        Me.DeleteStatus.Width = 80
        '
        'UploadContextMenuStrip
        '
        Me.UploadContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshContextMenuItem, Me.ToolStripSeparator7, Me.SelectedTrialsMenuItem, Me.ToolStripSeparator6, Me.DeleteUploadedMenuItem, Me.ToolStripSeparator8, Me.PackContextMenuItem, Me.ToolStripSeparator9, Me.SelectAllContextMenuItem, Me.SelectNoneContextMenuItem})
        Me.UploadContextMenuStrip.Name = "UploadGridContextMenuStrip"
        Me.UploadContextMenuStrip.Size = New System.Drawing.Size(165, 182)
        '
        'RefreshContextMenuItem
        '
        Me.RefreshContextMenuItem.Name = "RefreshContextMenuItem"
        Me.RefreshContextMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.RefreshContextMenuItem.Text = "Refresh Trials"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(161, 6)
        '
        'SelectedTrialsMenuItem
        '
        Me.SelectedTrialsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UploadMenuItem, Me.ToolStripSeparator10, Me.DeleteMenuItem, Me.UnDeleteMenuItem})
        Me.SelectedTrialsMenuItem.Name = "SelectedTrialsMenuItem"
        Me.SelectedTrialsMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.SelectedTrialsMenuItem.Text = "Selected Trials"
        '
        'UploadMenuItem
        '
        Me.UploadMenuItem.Name = "UploadMenuItem"
        Me.UploadMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.UploadMenuItem.Text = "Upload"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(126, 6)
        '
        'DeleteMenuItem
        '
        Me.DeleteMenuItem.Name = "DeleteMenuItem"
        Me.DeleteMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.DeleteMenuItem.Text = "Delete"
        '
        'UnDeleteMenuItem
        '
        Me.UnDeleteMenuItem.Name = "UnDeleteMenuItem"
        Me.UnDeleteMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.UnDeleteMenuItem.Text = "UnDelete"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(161, 6)
        '
        'DeleteUploadedMenuItem
        '
        Me.DeleteUploadedMenuItem.Name = "DeleteUploadedMenuItem"
        Me.DeleteUploadedMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.DeleteUploadedMenuItem.Text = "Delete Uploaded"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(161, 6)
        '
        'PackContextMenuItem
        '
        Me.PackContextMenuItem.Name = "PackContextMenuItem"
        Me.PackContextMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.PackContextMenuItem.Text = "Pack Trials"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(161, 6)
        '
        'SelectAllContextMenuItem
        '
        Me.SelectAllContextMenuItem.Name = "SelectAllContextMenuItem"
        Me.SelectAllContextMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.SelectAllContextMenuItem.Text = "Select All"
        '
        'SelectNoneContextMenuItem
        '
        Me.SelectNoneContextMenuItem.Name = "SelectNoneContextMenuItem"
        Me.SelectNoneContextMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.SelectNoneContextMenuItem.Text = "Select None"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 17.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 199.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 78.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridView, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ToolStrip1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TimeRemainingLabel, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.PackStatusGroupBox, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.UploadStatusGroupBox, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.OKButton, 4, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.UploadRateGroupBox, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.NumTrialsLabel, 1, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 21.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(444, 552)
        Me.TableLayoutPanel1.TabIndex = 13
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TableLayoutPanel1.SetColumnSpan(Me.ToolStrip1, 5)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshToolStripButton, Me.ToolStripSeparator2, Me.SelectAllToolStripButton, Me.ToolStripSeparator4, Me.SelectNoneToolStripButton, Me.ToolStripSeparator1, Me.UploadToolStripButton, Me.ToolStripSeparator5, Me.DeleteToolStripButton, Me.UnDeleteToolStripButton, Me.ToolStripSeparator3, Me.PackTrialsToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(444, 25)
        Me.ToolStrip1.TabIndex = 23
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'RefreshToolStripButton
        '
        Me.RefreshToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RefreshToolStripButton.Image = CType(resources.GetObject("RefreshToolStripButton.Image"), System.Drawing.Image)
        Me.RefreshToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.RefreshToolStripButton.Name = "RefreshToolStripButton"
        Me.RefreshToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.RefreshToolStripButton.Text = "Refresh"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'SelectAllToolStripButton
        '
        Me.SelectAllToolStripButton.AutoSize = False
        Me.SelectAllToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SelectAllToolStripButton.Image = CType(resources.GetObject("SelectAllToolStripButton.Image"), System.Drawing.Image)
        Me.SelectAllToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SelectAllToolStripButton.Name = "SelectAllToolStripButton"
        Me.SelectAllToolStripButton.Size = New System.Drawing.Size(30, 22)
        Me.SelectAllToolStripButton.Text = "Select All"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'SelectNoneToolStripButton
        '
        Me.SelectNoneToolStripButton.AutoSize = False
        Me.SelectNoneToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SelectNoneToolStripButton.Image = CType(resources.GetObject("SelectNoneToolStripButton.Image"), System.Drawing.Image)
        Me.SelectNoneToolStripButton.ImageTransparentColor = System.Drawing.Color.Black
        Me.SelectNoneToolStripButton.Name = "SelectNoneToolStripButton"
        Me.SelectNoneToolStripButton.Size = New System.Drawing.Size(30, 22)
        Me.SelectNoneToolStripButton.Text = "Select None"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'UploadToolStripButton
        '
        Me.UploadToolStripButton.Image = CType(resources.GetObject("UploadToolStripButton.Image"), System.Drawing.Image)
        Me.UploadToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UploadToolStripButton.Name = "UploadToolStripButton"
        Me.UploadToolStripButton.Size = New System.Drawing.Size(60, 22)
        Me.UploadToolStripButton.Text = "Upload"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'DeleteToolStripButton
        '
        Me.DeleteToolStripButton.AutoSize = False
        Me.DeleteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DeleteToolStripButton.Image = CType(resources.GetObject("DeleteToolStripButton.Image"), System.Drawing.Image)
        Me.DeleteToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeleteToolStripButton.Name = "DeleteToolStripButton"
        Me.DeleteToolStripButton.Size = New System.Drawing.Size(30, 22)
        Me.DeleteToolStripButton.Text = "Delete"
        '
        'UnDeleteToolStripButton
        '
        Me.UnDeleteToolStripButton.AutoSize = False
        Me.UnDeleteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.UnDeleteToolStripButton.Image = CType(resources.GetObject("UnDeleteToolStripButton.Image"), System.Drawing.Image)
        Me.UnDeleteToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.UnDeleteToolStripButton.Name = "UnDeleteToolStripButton"
        Me.UnDeleteToolStripButton.Size = New System.Drawing.Size(30, 22)
        Me.UnDeleteToolStripButton.Text = "UnDelete"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'PackTrialsToolStripButton
        '
        Me.PackTrialsToolStripButton.AutoSize = False
        Me.PackTrialsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PackTrialsToolStripButton.Image = CType(resources.GetObject("PackTrialsToolStripButton.Image"), System.Drawing.Image)
        Me.PackTrialsToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PackTrialsToolStripButton.Name = "PackTrialsToolStripButton"
        Me.PackTrialsToolStripButton.Size = New System.Drawing.Size(30, 22)
        Me.PackTrialsToolStripButton.Text = "Pack Trials"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(225, 295)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 26)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Gun Time Remaining:"
        '
        'TimeRemainingLabel
        '
        Me.TimeRemainingLabel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.TimeRemainingLabel.AutoSize = True
        Me.TimeRemainingLabel.Location = New System.Drawing.Point(320, 302)
        Me.TimeRemainingLabel.Name = "TimeRemainingLabel"
        Me.TimeRemainingLabel.Size = New System.Drawing.Size(22, 13)
        Me.TimeRemainingLabel.TabIndex = 24
        Me.TimeRemainingLabel.Text = "-----"
        '
        'PackStatusGroupBox
        '
        Me.PackStatusGroupBox.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TableLayoutPanel1.SetColumnSpan(Me.PackStatusGroupBox, 2)
        Me.PackStatusGroupBox.Controls.Add(Me.GroupBox3)
        Me.PackStatusGroupBox.Enabled = False
        Me.PackStatusGroupBox.Location = New System.Drawing.Point(21, 333)
        Me.PackStatusGroupBox.Name = "PackStatusGroupBox"
        Me.TableLayoutPanel1.SetRowSpan(Me.PackStatusGroupBox, 3)
        Me.PackStatusGroupBox.Size = New System.Drawing.Size(173, 128)
        Me.PackStatusGroupBox.TabIndex = 31
        Me.PackStatusGroupBox.TabStop = False
        Me.PackStatusGroupBox.Text = "Pack Status"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox3.Controls.Add(Me.PackOKButton)
        Me.GroupBox3.Controls.Add(Me.PackCountUnitsLabel)
        Me.GroupBox3.Controls.Add(Me.PackCompleteLabel)
        Me.GroupBox3.Controls.Add(Me.PackingLabel)
        Me.GroupBox3.Controls.Add(Me.PackCancelButton)
        Me.GroupBox3.Controls.Add(Me.PackCountLabel)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(164, 108)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        '
        'PackOKButton
        '
        Me.PackOKButton.Location = New System.Drawing.Point(24, 72)
        Me.PackOKButton.Name = "PackOKButton"
        Me.PackOKButton.Size = New System.Drawing.Size(52, 22)
        Me.PackOKButton.TabIndex = 15
        Me.PackOKButton.Text = "OK"
        Me.PackOKButton.UseVisualStyleBackColor = True
        '
        'PackCountUnitsLabel
        '
        Me.PackCountUnitsLabel.AutoSize = True
        Me.PackCountUnitsLabel.Location = New System.Drawing.Point(120, 40)
        Me.PackCountUnitsLabel.Name = "PackCountUnitsLabel"
        Me.PackCountUnitsLabel.Size = New System.Drawing.Size(20, 13)
        Me.PackCountUnitsLabel.TabIndex = 14
        Me.PackCountUnitsLabel.Text = "ms"
        '
        'PackCompleteLabel
        '
        Me.PackCompleteLabel.AutoSize = True
        Me.PackCompleteLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PackCompleteLabel.Location = New System.Drawing.Point(88, 16)
        Me.PackCompleteLabel.Name = "PackCompleteLabel"
        Me.PackCompleteLabel.Size = New System.Drawing.Size(63, 13)
        Me.PackCompleteLabel.TabIndex = 13
        Me.PackCompleteLabel.Text = "Complete."
        '
        'PackingLabel
        '
        Me.PackingLabel.AutoSize = True
        Me.PackingLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PackingLabel.Location = New System.Drawing.Point(20, 16)
        Me.PackingLabel.Name = "PackingLabel"
        Me.PackingLabel.Size = New System.Drawing.Size(65, 13)
        Me.PackingLabel.TabIndex = 12
        Me.PackingLabel.Text = "Packing..."
        '
        'PackCancelButton
        '
        Me.PackCancelButton.Location = New System.Drawing.Point(92, 72)
        Me.PackCancelButton.Name = "PackCancelButton"
        Me.PackCancelButton.Size = New System.Drawing.Size(52, 22)
        Me.PackCancelButton.TabIndex = 11
        Me.PackCancelButton.Text = "Cancel"
        Me.PackCancelButton.UseVisualStyleBackColor = True
        '
        'PackCountLabel
        '
        Me.PackCountLabel.BackColor = System.Drawing.SystemColors.Control
        Me.PackCountLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PackCountLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PackCountLabel.Location = New System.Drawing.Point(68, 40)
        Me.PackCountLabel.Name = "PackCountLabel"
        Me.PackCountLabel.Size = New System.Drawing.Size(48, 17)
        Me.PackCountLabel.TabIndex = 10
        Me.PackCountLabel.Text = "------"
        Me.PackCountLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(32, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Time:"
        '
        'UploadStatusGroupBox
        '
        Me.UploadStatusGroupBox.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.TableLayoutPanel1.SetColumnSpan(Me.UploadStatusGroupBox, 3)
        Me.UploadStatusGroupBox.Controls.Add(Me.UploadDetailGroupBox)
        Me.UploadStatusGroupBox.Enabled = False
        Me.UploadStatusGroupBox.Location = New System.Drawing.Point(242, 333)
        Me.UploadStatusGroupBox.Name = "UploadStatusGroupBox"
        Me.TableLayoutPanel1.SetRowSpan(Me.UploadStatusGroupBox, 3)
        Me.UploadStatusGroupBox.Size = New System.Drawing.Size(176, 128)
        Me.UploadStatusGroupBox.TabIndex = 27
        Me.UploadStatusGroupBox.TabStop = False
        Me.UploadStatusGroupBox.Text = "Upload Status"
        '
        'UploadDetailGroupBox
        '
        Me.UploadDetailGroupBox.BackColor = System.Drawing.SystemColors.ControlLight
        Me.UploadDetailGroupBox.Controls.Add(Me.UploadOKButton)
        Me.UploadDetailGroupBox.Controls.Add(Me.UploadNameLabel)
        Me.UploadDetailGroupBox.Controls.Add(Me.PercentMarkLabel)
        Me.UploadDetailGroupBox.Controls.Add(Me.PercentCompleteLabel)
        Me.UploadDetailGroupBox.Controls.Add(Me.UploadProgressLabel)
        Me.UploadDetailGroupBox.Controls.Add(Me.UploadProgressBar)
        Me.UploadDetailGroupBox.Controls.Add(Me.UploadCancelButton)
        Me.UploadDetailGroupBox.Location = New System.Drawing.Point(4, 16)
        Me.UploadDetailGroupBox.Name = "UploadDetailGroupBox"
        Me.UploadDetailGroupBox.Size = New System.Drawing.Size(172, 108)
        Me.UploadDetailGroupBox.TabIndex = 3
        Me.UploadDetailGroupBox.TabStop = False
        '
        'UploadOKButton
        '
        Me.UploadOKButton.Location = New System.Drawing.Point(24, 72)
        Me.UploadOKButton.Name = "UploadOKButton"
        Me.UploadOKButton.Size = New System.Drawing.Size(52, 22)
        Me.UploadOKButton.TabIndex = 17
        Me.UploadOKButton.Text = "OK"
        Me.UploadOKButton.UseVisualStyleBackColor = True
        '
        'UploadNameLabel
        '
        Me.UploadNameLabel.AutoSize = True
        Me.UploadNameLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UploadNameLabel.Location = New System.Drawing.Point(4, 16)
        Me.UploadNameLabel.Name = "UploadNameLabel"
        Me.UploadNameLabel.Size = New System.Drawing.Size(32, 13)
        Me.UploadNameLabel.TabIndex = 16
        Me.UploadNameLabel.Text = "Trial"
        '
        'PercentMarkLabel
        '
        Me.PercentMarkLabel.AutoSize = True
        Me.PercentMarkLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PercentMarkLabel.Location = New System.Drawing.Point(152, 16)
        Me.PercentMarkLabel.Name = "PercentMarkLabel"
        Me.PercentMarkLabel.Size = New System.Drawing.Size(16, 13)
        Me.PercentMarkLabel.TabIndex = 15
        Me.PercentMarkLabel.Text = "%"
        '
        'PercentCompleteLabel
        '
        Me.PercentCompleteLabel.AutoSize = True
        Me.PercentCompleteLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PercentCompleteLabel.Location = New System.Drawing.Point(124, 16)
        Me.PercentCompleteLabel.Name = "PercentCompleteLabel"
        Me.PercentCompleteLabel.Size = New System.Drawing.Size(28, 13)
        Me.PercentCompleteLabel.TabIndex = 14
        Me.PercentCompleteLabel.Text = "100"
        Me.PercentCompleteLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'UploadProgressLabel
        '
        Me.UploadProgressLabel.AutoSize = True
        Me.UploadProgressLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UploadProgressLabel.Location = New System.Drawing.Point(56, 16)
        Me.UploadProgressLabel.Name = "UploadProgressLabel"
        Me.UploadProgressLabel.Size = New System.Drawing.Size(68, 13)
        Me.UploadProgressLabel.TabIndex = 13
        Me.UploadProgressLabel.Text = "Progress..."
        '
        'UploadProgressBar
        '
        Me.UploadProgressBar.Location = New System.Drawing.Point(8, 36)
        Me.UploadProgressBar.Name = "UploadProgressBar"
        Me.UploadProgressBar.Size = New System.Drawing.Size(156, 23)
        Me.UploadProgressBar.TabIndex = 12
        '
        'UploadCancelButton
        '
        Me.UploadCancelButton.Location = New System.Drawing.Point(92, 72)
        Me.UploadCancelButton.Name = "UploadCancelButton"
        Me.UploadCancelButton.Size = New System.Drawing.Size(52, 22)
        Me.UploadCancelButton.TabIndex = 11
        Me.UploadCancelButton.Text = "Cancel"
        Me.UploadCancelButton.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        Me.OKButton.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKButton.Location = New System.Drawing.Point(374, 499)
        Me.OKButton.Name = "OKButton"
        Me.TableLayoutPanel1.SetRowSpan(Me.OKButton, 3)
        Me.OKButton.Size = New System.Drawing.Size(65, 28)
        Me.OKButton.TabIndex = 22
        Me.OKButton.Text = "Close"
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'UploadRateGroupBox
        '
        Me.UploadRateGroupBox.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel1.SetColumnSpan(Me.UploadRateGroupBox, 3)
        Me.UploadRateGroupBox.Controls.Add(Me.GroupBox11)
        Me.UploadRateGroupBox.Location = New System.Drawing.Point(20, 482)
        Me.UploadRateGroupBox.Name = "UploadRateGroupBox"
        Me.TableLayoutPanel1.SetRowSpan(Me.UploadRateGroupBox, 3)
        Me.UploadRateGroupBox.Size = New System.Drawing.Size(284, 62)
        Me.UploadRateGroupBox.TabIndex = 26
        Me.UploadRateGroupBox.TabStop = False
        Me.UploadRateGroupBox.Text = "Upload Rate"
        '
        'GroupBox11
        '
        Me.GroupBox11.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox11.Controls.Add(Me.Label4)
        Me.GroupBox11.Controls.Add(Me.GetRateButton)
        Me.GroupBox11.Controls.Add(Me.RateStatusLabel)
        Me.GroupBox11.Controls.Add(Me.FastRateButton)
        Me.GroupBox11.Controls.Add(Me.LiveRateButton)
        Me.GroupBox11.Location = New System.Drawing.Point(4, 16)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(276, 40)
        Me.GroupBox11.TabIndex = 3
        Me.GroupBox11.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Set Rate:"
        '
        'GetRateButton
        '
        Me.GetRateButton.Location = New System.Drawing.Point(232, 12)
        Me.GetRateButton.Name = "GetRateButton"
        Me.GetRateButton.Size = New System.Drawing.Size(32, 20)
        Me.GetRateButton.TabIndex = 11
        Me.GetRateButton.Text = "Get"
        Me.GetRateButton.UseVisualStyleBackColor = True
        '
        'RateStatusLabel
        '
        Me.RateStatusLabel.AutoSize = True
        Me.RateStatusLabel.BackColor = System.Drawing.SystemColors.Control
        Me.RateStatusLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RateStatusLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RateStatusLabel.Location = New System.Drawing.Point(188, 16)
        Me.RateStatusLabel.Name = "RateStatusLabel"
        Me.RateStatusLabel.Size = New System.Drawing.Size(29, 17)
        Me.RateStatusLabel.TabIndex = 10
        Me.RateStatusLabel.Text = "----"
        '
        'FastRateButton
        '
        Me.FastRateButton.Location = New System.Drawing.Point(128, 12)
        Me.FastRateButton.Name = "FastRateButton"
        Me.FastRateButton.Size = New System.Drawing.Size(52, 22)
        Me.FastRateButton.TabIndex = 2
        Me.FastRateButton.Text = "Fast"
        Me.FastRateButton.UseVisualStyleBackColor = True
        '
        'LiveRateButton
        '
        Me.LiveRateButton.Location = New System.Drawing.Point(64, 12)
        Me.LiveRateButton.Name = "LiveRateButton"
        Me.LiveRateButton.Size = New System.Drawing.Size(52, 22)
        Me.LiveRateButton.TabIndex = 1
        Me.LiveRateButton.Text = "Live"
        Me.LiveRateButton.UseVisualStyleBackColor = True
        '
        'NumTrialsLabel
        '
        Me.NumTrialsLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NumTrialsLabel.AutoSize = True
        Me.NumTrialsLabel.Location = New System.Drawing.Point(20, 302)
        Me.NumTrialsLabel.Name = "NumTrialsLabel"
        Me.NumTrialsLabel.Size = New System.Drawing.Size(124, 13)
        Me.NumTrialsLabel.TabIndex = 32
        Me.NumTrialsLabel.Text = "Number of stored trials: --"
        '
        'SerialPort1
        '
        Me.SerialPort1.ReadTimeout = 10
        '
        'StartDelayTimer
        '
        Me.StartDelayTimer.Interval = 500
        '
        'PackTimeoutTimer
        '
        Me.PackTimeoutTimer.Interval = 3000
        '
        'PackCompleteTimer
        '
        Me.PackCompleteTimer.Interval = 2000
        '
        'UploadForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(444, 552)
        Me.ContextMenuStrip = Me.UploadContextMenuStrip
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UploadForm"
        Me.Text = "Upload Data"
        CType(Me.DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UploadContextMenuStrip.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PackStatusGroupBox.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.UploadStatusGroupBox.ResumeLayout(False)
        Me.UploadDetailGroupBox.ResumeLayout(False)
        Me.UploadDetailGroupBox.PerformLayout()
        Me.UploadRateGroupBox.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DataGridView As DataGridView
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents UploadReceiveTimer As Timer
    Friend WithEvents SerialPort1 As IO.Ports.SerialPort
    Friend WithEvents Label1 As Label
    Friend WithEvents OKButton As Button
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents SelectAllToolStripButton As ToolStripButton
    Friend WithEvents SelectNoneToolStripButton As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents RefreshToolStripButton As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents UploadToolStripButton As ToolStripButton
    Friend WithEvents DeleteToolStripButton As ToolStripButton
    Friend WithEvents UnDeleteToolStripButton As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents PackTrialsToolStripButton As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents TimeRemainingLabel As Label
    Friend WithEvents StartDelayTimer As Timer
    Friend WithEvents PackResponseTimer As Timer
    Friend WithEvents UploadRateGroupBox As GroupBox
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents RateStatusLabel As Label
    Friend WithEvents FastRateButton As Button
    Friend WithEvents LiveRateButton As Button
    Friend WithEvents GetRateButton As Button
    Friend WithEvents UploadStatusGroupBox As GroupBox
    Friend WithEvents UploadDetailGroupBox As GroupBox
    Friend WithEvents UploadCancelButton As Button
    Friend WithEvents UploadProgressBar As ProgressBar
    Friend WithEvents PercentMarkLabel As Label
    Friend WithEvents PercentCompleteLabel As Label
    Friend WithEvents UploadProgressLabel As Label
    Friend WithEvents UploadNameLabel As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents UploadTimeoutTimer As Timer
    Friend WithEvents PackStatusGroupBox As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents PackCancelButton As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents PackCountLabel As Label
    Friend WithEvents PackCountUnitsLabel As Label
    Friend WithEvents PackCompleteLabel As Label
    Friend WithEvents PackingLabel As Label
    Friend WithEvents PackTimeoutTimer As Timer
    Friend WithEvents PackOKButton As Button
    Friend WithEvents PackCompleteTimer As Timer
    Friend WithEvents UploadOKButton As Button
    Friend WithEvents UploadContextMenuStrip As ContextMenuStrip
    Friend WithEvents SelectedTrialsMenuItem As ToolStripMenuItem
    Friend WithEvents DeleteUploadedMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents PackContextMenuItem As ToolStripMenuItem
    Friend WithEvents RefreshContextMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents SelectAllContextMenuItem As ToolStripMenuItem
    Friend WithEvents SelectNoneContextMenuItem As ToolStripMenuItem
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents NumTrialsLabel As Label
    Friend WithEvents UploadMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents DeleteMenuItem As ToolStripMenuItem
    Friend WithEvents UnDeleteMenuItem As ToolStripMenuItem
    Friend WithEvents Column3 As DataGridViewCheckBoxColumn
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewCheckBoxColumn
    Friend WithEvents DeleteStatus As DataGridViewCheckBoxColumn
End Class
