Partial Class Main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileOpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSaveActiveTrialMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSaveSelectedTrialsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileSaveAllTrialsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllTrialsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyTrialMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteTrialMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileConvertTrialMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PageSetupMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphPageSetupMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoPageSetupMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphPreviewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoPreviewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintOpenDialogMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintGraphMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileSetupMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetupLoadMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetupUserMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadUserDefaultsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveUserDefaultsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetupLoadFactoryMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileGraphSettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphSettingsViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.GraphSettingsLoadMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphSettingsSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.GraphSettingsUserMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphSettingsUserLoadMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphSettingsUserSaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator()
        Me.GraphSettingsResetMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphSettingsResetGraphMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphSettingsResetTextMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphSettingsResetAllMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FileExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CaptureMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TriggerModeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KeyboardModeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.UploadFromGunMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrialsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrialsViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectedTrialsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlotAddToGraphMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlotDeleteFromGraphMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlotSelectedTrialsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteTrialsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFromGraphMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFromMemoryMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFromDiskMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AverageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditCommentsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.TrialsSelectMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator()
        Me.TrialsSelectComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintTrialsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintTrialsInfoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintTrialsCommentsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileGraphShowLegendMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.GraphTypeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeedTimeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpeedDistanceMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DistanceTimeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccelerationTimeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccelerationDistanceMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphTitlesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraphSettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReadCoordinatesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportGraphMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator36 = New System.Windows.Forms.ToolStripSeparator()
        Me.GraphPrintGraphMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatsViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatLoadListMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatSaveListMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatsSetupMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.TransposeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintStatisticsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditGraphMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator38 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditGraphComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.EditTableMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator39 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditTableComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewTrialsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewGraphMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewStatisticsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewToolbarMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ArrangeWindowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ATSDefaultMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadUserCustomMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadUserDefaultMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsUserDefaultMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewHorizontalMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewVerticalMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewCascadeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewArrangeIconsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsSetupMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpContentsMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpIndexMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.UsersGuideMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisitRalsatoRadarMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutATSIIRadarGunToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpAboutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusStripContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
        Me.GoToSetupOptionsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.EmptyErrorsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmptyErrorsSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.Buffer1StatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.PortStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SaveStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Buffer2StatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.FilterTypeStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TrialCommentStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStrip2 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel9 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.InputUnitsStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.DataTypeStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TrialNameStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.RalsatoToolStrip = New System.Windows.Forms.ToolStrip()
        Me.OpenDataToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveDataToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.RecordTriggerToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.RecordKeyboardToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.RecordUploadToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShowTrialsToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ShowGraphToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ShowStatsToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditGraphToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.EditTableToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReadCoordinatesToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.StatusStripContextMenuStrip.SuspendLayout()
        Me.StatusStrip2.SuspendLayout()
        Me.RalsatoToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.CaptureMenuItem, Me.TrialsMenuItem, Me.GraphMenuItem, Me.StatsMenuItem, Me.ToolStripMenuItem1, Me.ViewMenuItem, Me.OptionsMenuItem, Me.HelpMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(760, 24)
        Me.MenuStrip1.TabIndex = 10
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileOpenMenuItem, Me.FileSaveMenuItem, Me.CloseAllTrialsMenuItem, Me.ToolStripSeparator34, Me.CopyTrialMenuItem, Me.DeleteTrialMenuItem, Me.FileConvertTrialMenuItem, Me.ToolStripSeparator1, Me.PageSetupMenuItem, Me.PrintPreviewMenuItem, Me.PrintOpenDialogMenuItem, Me.ToolStripSeparator13, Me.PrintGraphMenuItem, Me.ToolStripSeparator4, Me.FileSetupMenuItem, Me.FileGraphSettingsMenuItem, Me.ToolStripSeparator2, Me.FileExitMenuItem})
        Me.FileMenuItem.Name = "FileMenuItem"
        Me.FileMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileMenuItem.Text = "&File"
        '
        'FileOpenMenuItem
        '
        Me.FileOpenMenuItem.Name = "FileOpenMenuItem"
        Me.FileOpenMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.FileOpenMenuItem.Text = "&Open Trial Data File"
        '
        'FileSaveMenuItem
        '
        Me.FileSaveMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileSaveActiveTrialMenuItem, Me.FileSaveSelectedTrialsMenuItem, Me.FileSaveAllTrialsMenuItem})
        Me.FileSaveMenuItem.Name = "FileSaveMenuItem"
        Me.FileSaveMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.FileSaveMenuItem.Text = "&Save Selected Trial"
        '
        'FileSaveActiveTrialMenuItem
        '
        Me.FileSaveActiveTrialMenuItem.Name = "FileSaveActiveTrialMenuItem"
        Me.FileSaveActiveTrialMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.FileSaveActiveTrialMenuItem.Text = "Active &Trial"
        '
        'FileSaveSelectedTrialsMenuItem
        '
        Me.FileSaveSelectedTrialsMenuItem.Name = "FileSaveSelectedTrialsMenuItem"
        Me.FileSaveSelectedTrialsMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.FileSaveSelectedTrialsMenuItem.Text = "&Selected Trials"
        '
        'FileSaveAllTrialsMenuItem
        '
        Me.FileSaveAllTrialsMenuItem.Name = "FileSaveAllTrialsMenuItem"
        Me.FileSaveAllTrialsMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.FileSaveAllTrialsMenuItem.Text = "&All Trials"
        '
        'CloseAllTrialsMenuItem
        '
        Me.CloseAllTrialsMenuItem.Name = "CloseAllTrialsMenuItem"
        Me.CloseAllTrialsMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.CloseAllTrialsMenuItem.Text = "&Close All Trials"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(189, 6)
        '
        'CopyTrialMenuItem
        '
        Me.CopyTrialMenuItem.Name = "CopyTrialMenuItem"
        Me.CopyTrialMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.CopyTrialMenuItem.Text = "C&opy Trial Data File"
        '
        'DeleteTrialMenuItem
        '
        Me.DeleteTrialMenuItem.Name = "DeleteTrialMenuItem"
        Me.DeleteTrialMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.DeleteTrialMenuItem.Text = "&Delete Trial Data File"
        '
        'FileConvertTrialMenuItem
        '
        Me.FileConvertTrialMenuItem.Name = "FileConvertTrialMenuItem"
        Me.FileConvertTrialMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.FileConvertTrialMenuItem.Text = "Co&nvert Trial Data File"
        Me.FileConvertTrialMenuItem.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(189, 6)
        '
        'PageSetupMenuItem
        '
        Me.PageSetupMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GraphPageSetupMenuItem, Me.InfoPageSetupMenuItem})
        Me.PageSetupMenuItem.Name = "PageSetupMenuItem"
        Me.PageSetupMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.PageSetupMenuItem.Text = "P&age Set&up"
        '
        'GraphPageSetupMenuItem
        '
        Me.GraphPageSetupMenuItem.Name = "GraphPageSetupMenuItem"
        Me.GraphPageSetupMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.GraphPageSetupMenuItem.Text = "&Graph Setup"
        '
        'InfoPageSetupMenuItem
        '
        Me.InfoPageSetupMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.InfoPageSetupMenuItem.Name = "InfoPageSetupMenuItem"
        Me.InfoPageSetupMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.InfoPageSetupMenuItem.Text = "&Info Setup"
        '
        'PrintPreviewMenuItem
        '
        Me.PrintPreviewMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GraphPreviewMenuItem, Me.InfoPreviewMenuItem})
        Me.PrintPreviewMenuItem.Name = "PrintPreviewMenuItem"
        Me.PrintPreviewMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.PrintPreviewMenuItem.Text = "Print Pre&view"
        '
        'GraphPreviewMenuItem
        '
        Me.GraphPreviewMenuItem.Name = "GraphPreviewMenuItem"
        Me.GraphPreviewMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.GraphPreviewMenuItem.Text = "Graph Preview"
        '
        'InfoPreviewMenuItem
        '
        Me.InfoPreviewMenuItem.Name = "InfoPreviewMenuItem"
        Me.InfoPreviewMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.InfoPreviewMenuItem.Text = "Info Preview"
        '
        'PrintOpenDialogMenuItem
        '
        Me.PrintOpenDialogMenuItem.Name = "PrintOpenDialogMenuItem"
        Me.PrintOpenDialogMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.PrintOpenDialogMenuItem.Text = "&Print..."
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(189, 6)
        '
        'PrintGraphMenuItem
        '
        Me.PrintGraphMenuItem.Name = "PrintGraphMenuItem"
        Me.PrintGraphMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.PrintGraphMenuItem.Text = "Print &Graph..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(189, 6)
        '
        'FileSetupMenuItem
        '
        Me.FileSetupMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetupViewMenuItem, Me.ToolStripSeparator28, Me.SetupLoadMenuItem, Me.SetupSaveMenuItem, Me.ToolStripSeparator29, Me.SetupUserMenuItem, Me.ToolStripSeparator30, Me.SetupLoadFactoryMenuItem})
        Me.FileSetupMenuItem.Name = "FileSetupMenuItem"
        Me.FileSetupMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.FileSetupMenuItem.Text = "Con&figuration SetUp"
        '
        'SetupViewMenuItem
        '
        Me.SetupViewMenuItem.Name = "SetupViewMenuItem"
        Me.SetupViewMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SetupViewMenuItem.Text = "&Change"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(188, 6)
        '
        'SetupLoadMenuItem
        '
        Me.SetupLoadMenuItem.Name = "SetupLoadMenuItem"
        Me.SetupLoadMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SetupLoadMenuItem.Text = "&Load Setup From File"
        '
        'SetupSaveMenuItem
        '
        Me.SetupSaveMenuItem.Name = "SetupSaveMenuItem"
        Me.SetupSaveMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SetupSaveMenuItem.Text = "&Save Setup to File"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(188, 6)
        '
        'SetupUserMenuItem
        '
        Me.SetupUserMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadUserDefaultsMenuItem, Me.SaveUserDefaultsMenuItem})
        Me.SetupUserMenuItem.Name = "SetupUserMenuItem"
        Me.SetupUserMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SetupUserMenuItem.Text = "&User Defaults"
        '
        'LoadUserDefaultsMenuItem
        '
        Me.LoadUserDefaultsMenuItem.Name = "LoadUserDefaultsMenuItem"
        Me.LoadUserDefaultsMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.LoadUserDefaultsMenuItem.Text = "&Load User Defaults"
        '
        'SaveUserDefaultsMenuItem
        '
        Me.SaveUserDefaultsMenuItem.Name = "SaveUserDefaultsMenuItem"
        Me.SaveUserDefaultsMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SaveUserDefaultsMenuItem.Text = "&Save as User Defaults"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(188, 6)
        '
        'SetupLoadFactoryMenuItem
        '
        Me.SetupLoadFactoryMenuItem.Name = "SetupLoadFactoryMenuItem"
        Me.SetupLoadFactoryMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SetupLoadFactoryMenuItem.Text = "Load &Factory Defaults"
        '
        'FileGraphSettingsMenuItem
        '
        Me.FileGraphSettingsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GraphSettingsViewMenuItem, Me.ToolStripSeparator8, Me.GraphSettingsLoadMenuItem, Me.GraphSettingsSaveMenuItem, Me.ToolStripSeparator33, Me.GraphSettingsUserMenuItem, Me.ToolStripSeparator35, Me.GraphSettingsResetMenuItem})
        Me.FileGraphSettingsMenuItem.Name = "FileGraphSettingsMenuItem"
        Me.FileGraphSettingsMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.FileGraphSettingsMenuItem.Text = "G&raph Settings"
        '
        'GraphSettingsViewMenuItem
        '
        Me.GraphSettingsViewMenuItem.Name = "GraphSettingsViewMenuItem"
        Me.GraphSettingsViewMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.GraphSettingsViewMenuItem.Text = "&Change"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(193, 6)
        '
        'GraphSettingsLoadMenuItem
        '
        Me.GraphSettingsLoadMenuItem.Name = "GraphSettingsLoadMenuItem"
        Me.GraphSettingsLoadMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.GraphSettingsLoadMenuItem.Text = "&Load Settings From File"
        '
        'GraphSettingsSaveMenuItem
        '
        Me.GraphSettingsSaveMenuItem.Name = "GraphSettingsSaveMenuItem"
        Me.GraphSettingsSaveMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.GraphSettingsSaveMenuItem.Text = "&Save Settings To File"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(193, 6)
        '
        'GraphSettingsUserMenuItem
        '
        Me.GraphSettingsUserMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GraphSettingsUserLoadMenuItem, Me.GraphSettingsUserSaveMenuItem})
        Me.GraphSettingsUserMenuItem.Name = "GraphSettingsUserMenuItem"
        Me.GraphSettingsUserMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.GraphSettingsUserMenuItem.Text = "&User Defaults"
        '
        'GraphSettingsUserLoadMenuItem
        '
        Me.GraphSettingsUserLoadMenuItem.Name = "GraphSettingsUserLoadMenuItem"
        Me.GraphSettingsUserLoadMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.GraphSettingsUserLoadMenuItem.Text = "&Load User Defaults"
        '
        'GraphSettingsUserSaveMenuItem
        '
        Me.GraphSettingsUserSaveMenuItem.Name = "GraphSettingsUserSaveMenuItem"
        Me.GraphSettingsUserSaveMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.GraphSettingsUserSaveMenuItem.Text = "&Save as User Defaults"
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.ToolStripSeparator35.Size = New System.Drawing.Size(193, 6)
        '
        'GraphSettingsResetMenuItem
        '
        Me.GraphSettingsResetMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GraphSettingsResetGraphMenuItem, Me.GraphSettingsResetTextMenuItem, Me.GraphSettingsResetAllMenuItem})
        Me.GraphSettingsResetMenuItem.Name = "GraphSettingsResetMenuItem"
        Me.GraphSettingsResetMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.GraphSettingsResetMenuItem.Text = "&Reset View"
        '
        'GraphSettingsResetGraphMenuItem
        '
        Me.GraphSettingsResetGraphMenuItem.Name = "GraphSettingsResetGraphMenuItem"
        Me.GraphSettingsResetGraphMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.GraphSettingsResetGraphMenuItem.Text = "&Graph Settings"
        '
        'GraphSettingsResetTextMenuItem
        '
        Me.GraphSettingsResetTextMenuItem.Name = "GraphSettingsResetTextMenuItem"
        Me.GraphSettingsResetTextMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.GraphSettingsResetTextMenuItem.Text = "&Text Settings"
        '
        'GraphSettingsResetAllMenuItem
        '
        Me.GraphSettingsResetAllMenuItem.Name = "GraphSettingsResetAllMenuItem"
        Me.GraphSettingsResetAllMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.GraphSettingsResetAllMenuItem.Text = "&All Settings"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(189, 6)
        '
        'FileExitMenuItem
        '
        Me.FileExitMenuItem.Name = "FileExitMenuItem"
        Me.FileExitMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.FileExitMenuItem.Text = "E&xit"
        '
        'CaptureMenuItem
        '
        Me.CaptureMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TriggerModeMenuItem, Me.KeyboardModeMenuItem, Me.ToolStripSeparator3, Me.UploadFromGunMenuItem})
        Me.CaptureMenuItem.Name = "CaptureMenuItem"
        Me.CaptureMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.CaptureMenuItem.Text = "&Record"
        '
        'TriggerModeMenuItem
        '
        Me.TriggerModeMenuItem.Name = "TriggerModeMenuItem"
        Me.TriggerModeMenuItem.ShortcutKeyDisplayString = "F2"
        Me.TriggerModeMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.TriggerModeMenuItem.Text = "&Trigger Mode"
        '
        'KeyboardModeMenuItem
        '
        Me.KeyboardModeMenuItem.Name = "KeyboardModeMenuItem"
        Me.KeyboardModeMenuItem.ShortcutKeyDisplayString = "F3"
        Me.KeyboardModeMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.KeyboardModeMenuItem.Text = "&Keyboard Mode"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(181, 6)
        '
        'UploadFromGunMenuItem
        '
        Me.UploadFromGunMenuItem.Name = "UploadFromGunMenuItem"
        Me.UploadFromGunMenuItem.ShortcutKeyDisplayString = "F4"
        Me.UploadFromGunMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.UploadFromGunMenuItem.Text = "&Upload from Gun"
        '
        'TrialsMenuItem
        '
        Me.TrialsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrialsViewMenuItem, Me.ToolStripSeparator10, Me.SelectedTrialsMenuItem, Me.ToolStripSeparator25, Me.TrialsSelectMenuItem, Me.ToolStripSeparator9, Me.PrintTrialsMenuItem})
        Me.TrialsMenuItem.Name = "TrialsMenuItem"
        Me.TrialsMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.TrialsMenuItem.Text = "&Trials"
        '
        'TrialsViewMenuItem
        '
        Me.TrialsViewMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TrialsViewMenuItem.Name = "TrialsViewMenuItem"
        Me.TrialsViewMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.TrialsViewMenuItem.Text = "&Show Trials "
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(151, 6)
        '
        'SelectedTrialsMenuItem
        '
        Me.SelectedTrialsMenuItem.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.SelectedTrialsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.DeleteTrialsMenuItem, Me.AverageToolStripMenuItem, Me.ToolStripSeparator23, Me.EditCommentsMenuItem})
        Me.SelectedTrialsMenuItem.Name = "SelectedTrialsMenuItem"
        Me.SelectedTrialsMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.SelectedTrialsMenuItem.Text = "Selected &Trials"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlotAddToGraphMenuItem, Me.PlotDeleteFromGraphMenuItem, Me.PlotSelectedTrialsMenuItem})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(156, 22)
        Me.ToolStripMenuItem2.Text = "&Plot"
        '
        'PlotAddToGraphMenuItem
        '
        Me.PlotAddToGraphMenuItem.Name = "PlotAddToGraphMenuItem"
        Me.PlotAddToGraphMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.PlotAddToGraphMenuItem.Text = "&Add to Graph"
        '
        'PlotDeleteFromGraphMenuItem
        '
        Me.PlotDeleteFromGraphMenuItem.Name = "PlotDeleteFromGraphMenuItem"
        Me.PlotDeleteFromGraphMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.PlotDeleteFromGraphMenuItem.Text = "&Delete from Graph"
        '
        'PlotSelectedTrialsMenuItem
        '
        Me.PlotSelectedTrialsMenuItem.Name = "PlotSelectedTrialsMenuItem"
        Me.PlotSelectedTrialsMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.PlotSelectedTrialsMenuItem.Text = "&Plot Selected Trials"
        '
        'DeleteTrialsMenuItem
        '
        Me.DeleteTrialsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteFromGraphMenuItem, Me.DeleteFromMemoryMenuItem, Me.DeleteFromDiskMenuItem})
        Me.DeleteTrialsMenuItem.Name = "DeleteTrialsMenuItem"
        Me.DeleteTrialsMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.DeleteTrialsMenuItem.Text = "&Delete"
        '
        'DeleteFromGraphMenuItem
        '
        Me.DeleteFromGraphMenuItem.AutoSize = False
        Me.DeleteFromGraphMenuItem.Name = "DeleteFromGraphMenuItem"
        Me.DeleteFromGraphMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.DeleteFromGraphMenuItem.Text = "From &Graph"
        '
        'DeleteFromMemoryMenuItem
        '
        Me.DeleteFromMemoryMenuItem.Name = "DeleteFromMemoryMenuItem"
        Me.DeleteFromMemoryMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.DeleteFromMemoryMenuItem.Text = "From &Memory"
        '
        'DeleteFromDiskMenuItem
        '
        Me.DeleteFromDiskMenuItem.Name = "DeleteFromDiskMenuItem"
        Me.DeleteFromDiskMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.DeleteFromDiskMenuItem.Text = "From &Disk"
        '
        'AverageToolStripMenuItem
        '
        Me.AverageToolStripMenuItem.Name = "AverageToolStripMenuItem"
        Me.AverageToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.AverageToolStripMenuItem.Text = "&Average"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(153, 6)
        '
        'EditCommentsMenuItem
        '
        Me.EditCommentsMenuItem.Name = "EditCommentsMenuItem"
        Me.EditCommentsMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.EditCommentsMenuItem.Text = "&Edit Comments"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(151, 6)
        '
        'TrialsSelectMenuItem
        '
        Me.TrialsSelectMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator37, Me.TrialsSelectComboBox})
        Me.TrialsSelectMenuItem.Name = "TrialsSelectMenuItem"
        Me.TrialsSelectMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.TrialsSelectMenuItem.Text = "Se&lect Trial"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New System.Drawing.Size(197, 6)
        '
        'TrialsSelectComboBox
        '
        Me.TrialsSelectComboBox.AutoSize = False
        Me.TrialsSelectComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.TrialsSelectComboBox.DropDownWidth = 200
        Me.TrialsSelectComboBox.Name = "TrialsSelectComboBox"
        Me.TrialsSelectComboBox.Size = New System.Drawing.Size(140, 150)
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(151, 6)
        '
        'PrintTrialsMenuItem
        '
        Me.PrintTrialsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintTrialsInfoMenuItem, Me.PrintTrialsCommentsMenuItem})
        Me.PrintTrialsMenuItem.Name = "PrintTrialsMenuItem"
        Me.PrintTrialsMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.PrintTrialsMenuItem.Text = "&Print Trials"
        '
        'PrintTrialsInfoMenuItem
        '
        Me.PrintTrialsInfoMenuItem.Name = "PrintTrialsInfoMenuItem"
        Me.PrintTrialsInfoMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.PrintTrialsInfoMenuItem.Text = "Trials &Info"
        '
        'PrintTrialsCommentsMenuItem
        '
        Me.PrintTrialsCommentsMenuItem.Name = "PrintTrialsCommentsMenuItem"
        Me.PrintTrialsCommentsMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.PrintTrialsCommentsMenuItem.Text = "Trials &Comments"
        '
        'GraphMenuItem
        '
        Me.GraphMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GraphViewMenuItem, Me.FileGraphShowLegendMenuItem, Me.ToolStripSeparator7, Me.GraphTypeMenuItem, Me.GraphTitlesMenuItem, Me.GraphSettingsMenuItem, Me.ToolStripSeparator11, Me.ReadCoordinatesMenuItem, Me.ToolStripSeparator14, Me.ExportGraphMenuItem, Me.ToolStripSeparator36, Me.GraphPrintGraphMenuItem})
        Me.GraphMenuItem.Name = "GraphMenuItem"
        Me.GraphMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.GraphMenuItem.Text = "&Graph"
        '
        'GraphViewMenuItem
        '
        Me.GraphViewMenuItem.Name = "GraphViewMenuItem"
        Me.GraphViewMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.GraphViewMenuItem.Text = "&Show Graph"
        '
        'FileGraphShowLegendMenuItem
        '
        Me.FileGraphShowLegendMenuItem.Name = "FileGraphShowLegendMenuItem"
        Me.FileGraphShowLegendMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.FileGraphShowLegendMenuItem.Text = "Show Graph &Legend"
        Me.FileGraphShowLegendMenuItem.Visible = False
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(178, 6)
        '
        'GraphTypeMenuItem
        '
        Me.GraphTypeMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SpeedTimeMenuItem, Me.SpeedDistanceMenuItem, Me.DistanceTimeMenuItem, Me.AccelerationTimeMenuItem, Me.AccelerationDistanceMenuItem})
        Me.GraphTypeMenuItem.Name = "GraphTypeMenuItem"
        Me.GraphTypeMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.GraphTypeMenuItem.Text = "Graph T&ype"
        '
        'SpeedTimeMenuItem
        '
        Me.SpeedTimeMenuItem.Name = "SpeedTimeMenuItem"
        Me.SpeedTimeMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.SpeedTimeMenuItem.Tag = "0"
        Me.SpeedTimeMenuItem.Text = "Speed - Time"
        '
        'SpeedDistanceMenuItem
        '
        Me.SpeedDistanceMenuItem.Name = "SpeedDistanceMenuItem"
        Me.SpeedDistanceMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.SpeedDistanceMenuItem.Tag = "1"
        Me.SpeedDistanceMenuItem.Text = "Speed - Distance"
        '
        'DistanceTimeMenuItem
        '
        Me.DistanceTimeMenuItem.Name = "DistanceTimeMenuItem"
        Me.DistanceTimeMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.DistanceTimeMenuItem.Tag = "2"
        Me.DistanceTimeMenuItem.Text = "Distance - Time"
        '
        'AccelerationTimeMenuItem
        '
        Me.AccelerationTimeMenuItem.Name = "AccelerationTimeMenuItem"
        Me.AccelerationTimeMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.AccelerationTimeMenuItem.Tag = "3"
        Me.AccelerationTimeMenuItem.Text = "Acceleration - Time"
        '
        'AccelerationDistanceMenuItem
        '
        Me.AccelerationDistanceMenuItem.Name = "AccelerationDistanceMenuItem"
        Me.AccelerationDistanceMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.AccelerationDistanceMenuItem.Tag = "4"
        Me.AccelerationDistanceMenuItem.Text = "Acceleration - Distance"
        '
        'GraphTitlesMenuItem
        '
        Me.GraphTitlesMenuItem.Name = "GraphTitlesMenuItem"
        Me.GraphTitlesMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.GraphTitlesMenuItem.Text = "Graph T&itles"
        '
        'GraphSettingsMenuItem
        '
        Me.GraphSettingsMenuItem.Name = "GraphSettingsMenuItem"
        Me.GraphSettingsMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.GraphSettingsMenuItem.Text = "Graph S&ettings"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(178, 6)
        '
        'ReadCoordinatesMenuItem
        '
        Me.ReadCoordinatesMenuItem.Name = "ReadCoordinatesMenuItem"
        Me.ReadCoordinatesMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ReadCoordinatesMenuItem.Text = "&Read Coordinates"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(178, 6)
        '
        'ExportGraphMenuItem
        '
        Me.ExportGraphMenuItem.Name = "ExportGraphMenuItem"
        Me.ExportGraphMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ExportGraphMenuItem.Text = "E&xport Graph"
        '
        'ToolStripSeparator36
        '
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        Me.ToolStripSeparator36.Size = New System.Drawing.Size(178, 6)
        '
        'GraphPrintGraphMenuItem
        '
        Me.GraphPrintGraphMenuItem.Name = "GraphPrintGraphMenuItem"
        Me.GraphPrintGraphMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.GraphPrintGraphMenuItem.Text = "&Print Graph"
        '
        'StatsMenuItem
        '
        Me.StatsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatsViewMenuItem, Me.ToolStripSeparator24, Me.StatLoadListMenuItem, Me.StatSaveListMenuItem, Me.ToolStripSeparator26, Me.StatsSetupMenuItem, Me.ToolStripSeparator16, Me.TransposeMenuItem, Me.ToolStripSeparator27, Me.PrintStatisticsMenuItem})
        Me.StatsMenuItem.Name = "StatsMenuItem"
        Me.StatsMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.StatsMenuItem.Text = "&Statistics"
        '
        'StatsViewMenuItem
        '
        Me.StatsViewMenuItem.Name = "StatsViewMenuItem"
        Me.StatsViewMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.StatsViewMenuItem.Text = "&Show Statistics"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(156, 6)
        '
        'StatLoadListMenuItem
        '
        Me.StatLoadListMenuItem.Name = "StatLoadListMenuItem"
        Me.StatLoadListMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.StatLoadListMenuItem.Text = "&Load List"
        '
        'StatSaveListMenuItem
        '
        Me.StatSaveListMenuItem.Name = "StatSaveListMenuItem"
        Me.StatSaveListMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.StatSaveListMenuItem.Text = "Sa&ve List"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(156, 6)
        '
        'StatsSetupMenuItem
        '
        Me.StatsSetupMenuItem.Name = "StatsSetupMenuItem"
        Me.StatsSetupMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.StatsSetupMenuItem.Text = "S&etup Statistics"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(156, 6)
        '
        'TransposeMenuItem
        '
        Me.TransposeMenuItem.Name = "TransposeMenuItem"
        Me.TransposeMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.TransposeMenuItem.Text = "&Transpose"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(156, 6)
        '
        'PrintStatisticsMenuItem
        '
        Me.PrintStatisticsMenuItem.Name = "PrintStatisticsMenuItem"
        Me.PrintStatisticsMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.PrintStatisticsMenuItem.Text = "&Print Statistics"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditGraphMenuItem, Me.EditTableMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(37, 20)
        Me.ToolStripMenuItem1.Text = "&Edit"
        '
        'EditGraphMenuItem
        '
        Me.EditGraphMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator38, Me.EditGraphComboBox})
        Me.EditGraphMenuItem.Name = "EditGraphMenuItem"
        Me.EditGraphMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.EditGraphMenuItem.Text = "Edit in &Graph Mode"
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New System.Drawing.Size(197, 6)
        '
        'EditGraphComboBox
        '
        Me.EditGraphComboBox.AutoSize = False
        Me.EditGraphComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.EditGraphComboBox.DropDownWidth = 200
        Me.EditGraphComboBox.Name = "EditGraphComboBox"
        Me.EditGraphComboBox.Size = New System.Drawing.Size(140, 150)
        '
        'EditTableMenuItem
        '
        Me.EditTableMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator39, Me.EditTableComboBox})
        Me.EditTableMenuItem.Name = "EditTableMenuItem"
        Me.EditTableMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.EditTableMenuItem.Text = "Edit in &Table Mode"
        '
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        Me.ToolStripSeparator39.Size = New System.Drawing.Size(197, 6)
        '
        'EditTableComboBox
        '
        Me.EditTableComboBox.AutoSize = False
        Me.EditTableComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.EditTableComboBox.DropDownWidth = 200
        Me.EditTableComboBox.Name = "EditTableComboBox"
        Me.EditTableComboBox.Size = New System.Drawing.Size(140, 150)
        '
        'ViewMenuItem
        '
        Me.ViewMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewTrialsMenuItem, Me.ViewGraphMenuItem, Me.ViewStatisticsMenuItem, Me.ToolStripSeparator5, Me.ViewToolbarMenuItem, Me.ToolStripSeparator6, Me.ArrangeWindowsToolStripMenuItem})
        Me.ViewMenuItem.Name = "ViewMenuItem"
        Me.ViewMenuItem.Size = New System.Drawing.Size(41, 20)
        Me.ViewMenuItem.Text = "&View"
        '
        'ViewTrialsMenuItem
        '
        Me.ViewTrialsMenuItem.Name = "ViewTrialsMenuItem"
        Me.ViewTrialsMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ViewTrialsMenuItem.Text = "&Trials"
        '
        'ViewGraphMenuItem
        '
        Me.ViewGraphMenuItem.Name = "ViewGraphMenuItem"
        Me.ViewGraphMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ViewGraphMenuItem.Text = "&Graph"
        '
        'ViewStatisticsMenuItem
        '
        Me.ViewStatisticsMenuItem.Name = "ViewStatisticsMenuItem"
        Me.ViewStatisticsMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ViewStatisticsMenuItem.Text = "&Statistics"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(167, 6)
        '
        'ViewToolbarMenuItem
        '
        Me.ViewToolbarMenuItem.Checked = True
        Me.ViewToolbarMenuItem.CheckOnClick = True
        Me.ViewToolbarMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ViewToolbarMenuItem.Name = "ViewToolbarMenuItem"
        Me.ViewToolbarMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ViewToolbarMenuItem.Text = "Tool&bar"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(167, 6)
        '
        'ArrangeWindowsToolStripMenuItem
        '
        Me.ArrangeWindowsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ATSDefaultMenuItem, Me.LoadUserCustomMenuItem, Me.ToolStripSeparator15, Me.ViewHorizontalMenuItem, Me.ViewVerticalMenuItem, Me.ViewCascadeMenuItem, Me.ViewArrangeIconsMenuItem})
        Me.ArrangeWindowsToolStripMenuItem.Name = "ArrangeWindowsToolStripMenuItem"
        Me.ArrangeWindowsToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ArrangeWindowsToolStripMenuItem.Text = "Arrange &Windows"
        '
        'ATSDefaultMenuItem
        '
        Me.ATSDefaultMenuItem.Name = "ATSDefaultMenuItem"
        Me.ATSDefaultMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ATSDefaultMenuItem.Text = "Arrange &ATS Default"
        '
        'LoadUserCustomMenuItem
        '
        Me.LoadUserCustomMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoadUserDefaultMenuItem, Me.SaveAsUserDefaultMenuItem})
        Me.LoadUserCustomMenuItem.Name = "LoadUserCustomMenuItem"
        Me.LoadUserCustomMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.LoadUserCustomMenuItem.Text = "&User Default"
        '
        'LoadUserDefaultMenuItem
        '
        Me.LoadUserDefaultMenuItem.Name = "LoadUserDefaultMenuItem"
        Me.LoadUserDefaultMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.LoadUserDefaultMenuItem.Text = "&Arrange User Default"
        '
        'SaveAsUserDefaultMenuItem
        '
        Me.SaveAsUserDefaultMenuItem.Name = "SaveAsUserDefaultMenuItem"
        Me.SaveAsUserDefaultMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.SaveAsUserDefaultMenuItem.Text = "&Save as User Default"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(181, 6)
        '
        'ViewHorizontalMenuItem
        '
        Me.ViewHorizontalMenuItem.Name = "ViewHorizontalMenuItem"
        Me.ViewHorizontalMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ViewHorizontalMenuItem.Text = "Tile &Horizontal"
        '
        'ViewVerticalMenuItem
        '
        Me.ViewVerticalMenuItem.Name = "ViewVerticalMenuItem"
        Me.ViewVerticalMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ViewVerticalMenuItem.Text = "Tile &Vertical"
        '
        'ViewCascadeMenuItem
        '
        Me.ViewCascadeMenuItem.Name = "ViewCascadeMenuItem"
        Me.ViewCascadeMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ViewCascadeMenuItem.Text = "&Cascade"
        '
        'ViewArrangeIconsMenuItem
        '
        Me.ViewArrangeIconsMenuItem.Name = "ViewArrangeIconsMenuItem"
        Me.ViewArrangeIconsMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.ViewArrangeIconsMenuItem.Text = "&Minimize"
        '
        'OptionsMenuItem
        '
        Me.OptionsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsSetupMenuItem})
        Me.OptionsMenuItem.Name = "OptionsMenuItem"
        Me.OptionsMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.OptionsMenuItem.Text = "Set&Up"
        '
        'OptionsSetupMenuItem
        '
        Me.OptionsSetupMenuItem.Name = "OptionsSetupMenuItem"
        Me.OptionsSetupMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.OptionsSetupMenuItem.Text = "&Configuration Setup"
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpContentsMenuItem1, Me.HelpIndexMenuItem, Me.ToolStripSeparator22, Me.UsersGuideMenuItem, Me.VisitRalsatoRadarMenuItem, Me.ToolStripSeparator12, Me.AboutATSIIRadarGunToolStripMenuItem, Me.HelpAboutMenuItem})
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.HelpMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpMenuItem.Text = "&Help"
        '
        'HelpContentsMenuItem1
        '
        Me.HelpContentsMenuItem1.Name = "HelpContentsMenuItem1"
        Me.HelpContentsMenuItem1.Size = New System.Drawing.Size(196, 22)
        Me.HelpContentsMenuItem1.Text = "Help &Contents"
        Me.HelpContentsMenuItem1.ToolTipText = "Display Ralsato Help"
        '
        'HelpIndexMenuItem
        '
        Me.HelpIndexMenuItem.Name = "HelpIndexMenuItem"
        Me.HelpIndexMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.HelpIndexMenuItem.Text = "Help &Index"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(193, 6)
        '
        'UsersGuideMenuItem
        '
        Me.UsersGuideMenuItem.Name = "UsersGuideMenuItem"
        Me.UsersGuideMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.UsersGuideMenuItem.Text = "ATS &Users Guide"
        '
        'VisitRalsatoRadarMenuItem
        '
        Me.VisitRalsatoRadarMenuItem.Name = "VisitRalsatoRadarMenuItem"
        Me.VisitRalsatoRadarMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.VisitRalsatoRadarMenuItem.Text = "Ralsato Radar &Web Site"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(193, 6)
        '
        'AboutATSIIRadarGunToolStripMenuItem
        '
        Me.AboutATSIIRadarGunToolStripMenuItem.Name = "AboutATSIIRadarGunToolStripMenuItem"
        Me.AboutATSIIRadarGunToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AboutATSIIRadarGunToolStripMenuItem.Text = "ATS II &Radar Gun Info"
        '
        'HelpAboutMenuItem
        '
        Me.HelpAboutMenuItem.Name = "HelpAboutMenuItem"
        Me.HelpAboutMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.HelpAboutMenuItem.Text = "&About TelteRex"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.ContextMenuStrip = Me.StatusStripContextMenuStrip
        Me.StatusStrip1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Buffer1StatusLabel1, Me.PortStatusLabel, Me.SaveStatusLabel, Me.Buffer2StatusLabel1, Me.FilterTypeStatusLabel, Me.ToolStripStatusLabel3, Me.TrialCommentStatusLabel})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 540)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(760, 30)
        Me.StatusStrip1.TabIndex = 12
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusStripContextMenuStrip
        '
        Me.StatusStripContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator32, Me.GoToSetupOptionsMenuItem, Me.ToolStripSeparator31, Me.EmptyErrorsMenuItem, Me.EmptyErrorsSeparator})
        Me.StatusStripContextMenuStrip.Name = "StatusStripContextMenuStrip"
        Me.StatusStripContextMenuStrip.Size = New System.Drawing.Size(183, 66)
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(179, 6)
        '
        'GoToSetupOptionsMenuItem
        '
        Me.GoToSetupOptionsMenuItem.Name = "GoToSetupOptionsMenuItem"
        Me.GoToSetupOptionsMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.GoToSetupOptionsMenuItem.Text = "Go to Setup Options"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(179, 6)
        '
        'EmptyErrorsMenuItem
        '
        Me.EmptyErrorsMenuItem.Name = "EmptyErrorsMenuItem"
        Me.EmptyErrorsMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.EmptyErrorsMenuItem.Text = "Clear All Errors"
        Me.EmptyErrorsMenuItem.Visible = False
        '
        'EmptyErrorsSeparator
        '
        Me.EmptyErrorsSeparator.Name = "EmptyErrorsSeparator"
        Me.EmptyErrorsSeparator.Size = New System.Drawing.Size(179, 6)
        '
        'Buffer1StatusLabel1
        '
        Me.Buffer1StatusLabel1.AutoSize = False
        Me.Buffer1StatusLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.Buffer1StatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.Buffer1StatusLabel1.Name = "Buffer1StatusLabel1"
        Me.Buffer1StatusLabel1.Size = New System.Drawing.Size(5, 25)
        '
        'PortStatusLabel
        '
        Me.PortStatusLabel.AutoSize = False
        Me.PortStatusLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PortStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.PortStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.PortStatusLabel.DoubleClickEnabled = True
        Me.PortStatusLabel.Name = "PortStatusLabel"
        Me.PortStatusLabel.Size = New System.Drawing.Size(110, 25)
        Me.PortStatusLabel.Text = "Port:  COM2"
        '
        'SaveStatusLabel
        '
        Me.SaveStatusLabel.AutoSize = False
        Me.SaveStatusLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.SaveStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.SaveStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.SaveStatusLabel.DoubleClickEnabled = True
        Me.SaveStatusLabel.Name = "SaveStatusLabel"
        Me.SaveStatusLabel.Size = New System.Drawing.Size(115, 25)
        Me.SaveStatusLabel.Text = "Auto Save ON"
        '
        'Buffer2StatusLabel1
        '
        Me.Buffer2StatusLabel1.AutoSize = False
        Me.Buffer2StatusLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.Buffer2StatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.Buffer2StatusLabel1.Name = "Buffer2StatusLabel1"
        Me.Buffer2StatusLabel1.Size = New System.Drawing.Size(10, 25)
        '
        'FilterTypeStatusLabel
        '
        Me.FilterTypeStatusLabel.AutoSize = False
        Me.FilterTypeStatusLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.FilterTypeStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.FilterTypeStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.FilterTypeStatusLabel.DoubleClickEnabled = True
        Me.FilterTypeStatusLabel.Name = "FilterTypeStatusLabel"
        Me.FilterTypeStatusLabel.Size = New System.Drawing.Size(110, 25)
        Me.FilterTypeStatusLabel.Text = "Filter:  Medium"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.AutoSize = False
        Me.ToolStripStatusLabel3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ToolStripStatusLabel3.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(2, 25)
        '
        'TrialCommentStatusLabel
        '
        Me.TrialCommentStatusLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TrialCommentStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.TrialCommentStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.TrialCommentStatusLabel.DoubleClickEnabled = True
        Me.TrialCommentStatusLabel.Name = "TrialCommentStatusLabel"
        Me.TrialCommentStatusLabel.Size = New System.Drawing.Size(393, 25)
        Me.TrialCommentStatusLabel.Spring = True
        Me.TrialCommentStatusLabel.Text = "Trial Comments"
        Me.TrialCommentStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusStrip2
        '
        Me.StatusStrip2.AutoSize = False
        Me.StatusStrip2.ContextMenuStrip = Me.StatusStripContextMenuStrip
        Me.StatusStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel9, Me.StatusStatusLabel, Me.InputUnitsStatusLabel, Me.ToolStripStatusLabel1, Me.DataTypeStatusLabel, Me.ToolStripStatusLabel2, Me.TrialNameStatusLabel})
        Me.StatusStrip2.Location = New System.Drawing.Point(0, 510)
        Me.StatusStrip2.Name = "StatusStrip2"
        Me.StatusStrip2.Size = New System.Drawing.Size(760, 30)
        Me.StatusStrip2.TabIndex = 15
        Me.StatusStrip2.Text = "StatusStrip2"
        '
        'ToolStripStatusLabel9
        '
        Me.ToolStripStatusLabel9.AutoSize = False
        Me.ToolStripStatusLabel9.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel9.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.ToolStripStatusLabel9.Name = "ToolStripStatusLabel9"
        Me.ToolStripStatusLabel9.Size = New System.Drawing.Size(5, 25)
        '
        'StatusStatusLabel
        '
        Me.StatusStatusLabel.AutoSize = False
        Me.StatusStatusLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.StatusStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.StatusStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.StatusStatusLabel.DoubleClickEnabled = True
        Me.StatusStatusLabel.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.StatusStatusLabel.Name = "StatusStatusLabel"
        Me.StatusStatusLabel.Size = New System.Drawing.Size(110, 25)
        Me.StatusStatusLabel.Text = "Status:  OK"
        '
        'InputUnitsStatusLabel
        '
        Me.InputUnitsStatusLabel.AutoSize = False
        Me.InputUnitsStatusLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.InputUnitsStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.InputUnitsStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.InputUnitsStatusLabel.DoubleClickEnabled = True
        Me.InputUnitsStatusLabel.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.InputUnitsStatusLabel.Name = "InputUnitsStatusLabel"
        Me.InputUnitsStatusLabel.Size = New System.Drawing.Size(115, 25)
        Me.InputUnitsStatusLabel.Text = "Input Units:  MPH"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(10, 25)
        '
        'DataTypeStatusLabel
        '
        Me.DataTypeStatusLabel.AutoSize = False
        Me.DataTypeStatusLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.DataTypeStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.DataTypeStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.DataTypeStatusLabel.DoubleClickEnabled = True
        Me.DataTypeStatusLabel.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.DataTypeStatusLabel.Name = "DataTypeStatusLabel"
        Me.DataTypeStatusLabel.Size = New System.Drawing.Size(110, 25)
        Me.DataTypeStatusLabel.Text = "Acceleration Run"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoSize = False
        Me.ToolStripStatusLabel2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ToolStripStatusLabel2.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(2, 25)
        '
        'TrialNameStatusLabel
        '
        Me.TrialNameStatusLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TrialNameStatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.TrialNameStatusLabel.BorderStyle = System.Windows.Forms.Border3DStyle.Sunken
        Me.TrialNameStatusLabel.DoubleClickEnabled = True
        Me.TrialNameStatusLabel.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TrialNameStatusLabel.Name = "TrialNameStatusLabel"
        Me.TrialNameStatusLabel.Size = New System.Drawing.Size(393, 25)
        Me.TrialNameStatusLabel.Spring = True
        Me.TrialNameStatusLabel.Text = "Trial Name"
        Me.TrialNameStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'SerialPort1
        '
        Me.SerialPort1.ReadTimeout = 10
        '
        'RalsatoToolStrip
        '
        Me.RalsatoToolStrip.BackColor = System.Drawing.SystemColors.ControlLight
        Me.RalsatoToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenDataToolStripButton, Me.SaveDataToolStripButton, Me.ToolStripSeparator18, Me.PrintToolStripButton, Me.ToolStripSeparator19, Me.RecordTriggerToolStripButton, Me.RecordKeyboardToolStripButton, Me.RecordUploadToolStripButton, Me.ToolStripSeparator17, Me.ShowTrialsToolStripButton, Me.ShowGraphToolStripButton, Me.ShowStatsToolStripButton, Me.ToolStripSeparator20, Me.EditGraphToolStripButton, Me.EditTableToolStripButton, Me.ToolStripSeparator21, Me.ReadCoordinatesToolStripButton})
        Me.RalsatoToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.RalsatoToolStrip.Name = "RalsatoToolStrip"
        Me.RalsatoToolStrip.Size = New System.Drawing.Size(760, 25)
        Me.RalsatoToolStrip.TabIndex = 17
        Me.RalsatoToolStrip.Text = "ToolStrip1"
        '
        'OpenDataToolStripButton
        '
        Me.OpenDataToolStripButton.BackColor = System.Drawing.SystemColors.Control
        Me.OpenDataToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenDataToolStripButton.Image = CType(resources.GetObject("OpenDataToolStripButton.Image"), System.Drawing.Image)
        Me.OpenDataToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenDataToolStripButton.Name = "OpenDataToolStripButton"
        Me.OpenDataToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.OpenDataToolStripButton.Text = "Open Data File"
        '
        'SaveDataToolStripButton
        '
        Me.SaveDataToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveDataToolStripButton.Image = CType(resources.GetObject("SaveDataToolStripButton.Image"), System.Drawing.Image)
        Me.SaveDataToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveDataToolStripButton.Name = "SaveDataToolStripButton"
        Me.SaveDataToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveDataToolStripButton.Text = "Save Data File"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 25)
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintToolStripButton.Text = "Print"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 25)
        '
        'RecordTriggerToolStripButton
        '
        Me.RecordTriggerToolStripButton.Image = CType(resources.GetObject("RecordTriggerToolStripButton.Image"), System.Drawing.Image)
        Me.RecordTriggerToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RecordTriggerToolStripButton.Name = "RecordTriggerToolStripButton"
        Me.RecordTriggerToolStripButton.Size = New System.Drawing.Size(45, 22)
        Me.RecordTriggerToolStripButton.Text = "Trig"
        Me.RecordTriggerToolStripButton.ToolTipText = "Record - Trigger Mode"
        '
        'RecordKeyboardToolStripButton
        '
        Me.RecordKeyboardToolStripButton.Image = CType(resources.GetObject("RecordKeyboardToolStripButton.Image"), System.Drawing.Image)
        Me.RecordKeyboardToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RecordKeyboardToolStripButton.Name = "RecordKeyboardToolStripButton"
        Me.RecordKeyboardToolStripButton.Size = New System.Drawing.Size(45, 22)
        Me.RecordKeyboardToolStripButton.Text = "Key"
        Me.RecordKeyboardToolStripButton.ToolTipText = "Record - Keyboard Mode"
        '
        'RecordUploadToolStripButton
        '
        Me.RecordUploadToolStripButton.Image = CType(resources.GetObject("RecordUploadToolStripButton.Image"), System.Drawing.Image)
        Me.RecordUploadToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RecordUploadToolStripButton.Name = "RecordUploadToolStripButton"
        Me.RecordUploadToolStripButton.Size = New System.Drawing.Size(60, 22)
        Me.RecordUploadToolStripButton.Text = "Upload"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 25)
        '
        'ShowTrialsToolStripButton
        '
        Me.ShowTrialsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShowTrialsToolStripButton.Image = CType(resources.GetObject("ShowTrialsToolStripButton.Image"), System.Drawing.Image)
        Me.ShowTrialsToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ShowTrialsToolStripButton.Name = "ShowTrialsToolStripButton"
        Me.ShowTrialsToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ShowTrialsToolStripButton.Text = "Show Trials"
        '
        'ShowGraphToolStripButton
        '
        Me.ShowGraphToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShowGraphToolStripButton.Image = CType(resources.GetObject("ShowGraphToolStripButton.Image"), System.Drawing.Image)
        Me.ShowGraphToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ShowGraphToolStripButton.Name = "ShowGraphToolStripButton"
        Me.ShowGraphToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ShowGraphToolStripButton.Text = "Show Graph"
        '
        'ShowStatsToolStripButton
        '
        Me.ShowStatsToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShowStatsToolStripButton.Image = CType(resources.GetObject("ShowStatsToolStripButton.Image"), System.Drawing.Image)
        Me.ShowStatsToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ShowStatsToolStripButton.Name = "ShowStatsToolStripButton"
        Me.ShowStatsToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ShowStatsToolStripButton.Text = "Show Statistics"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 25)
        '
        'EditGraphToolStripButton
        '
        Me.EditGraphToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EditGraphToolStripButton.Image = CType(resources.GetObject("EditGraphToolStripButton.Image"), System.Drawing.Image)
        Me.EditGraphToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditGraphToolStripButton.Name = "EditGraphToolStripButton"
        Me.EditGraphToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.EditGraphToolStripButton.Text = "Edit Graph"
        Me.EditGraphToolStripButton.ToolTipText = "Edit in Graph Mode"
        '
        'EditTableToolStripButton
        '
        Me.EditTableToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.EditTableToolStripButton.Image = CType(resources.GetObject("EditTableToolStripButton.Image"), System.Drawing.Image)
        Me.EditTableToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.EditTableToolStripButton.Name = "EditTableToolStripButton"
        Me.EditTableToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.EditTableToolStripButton.Text = "Edit Table"
        Me.EditTableToolStripButton.ToolTipText = "Edit in Table Mode"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(6, 25)
        '
        'ReadCoordinatesToolStripButton
        '
        Me.ReadCoordinatesToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ReadCoordinatesToolStripButton.Image = CType(resources.GetObject("ReadCoordinatesToolStripButton.Image"), System.Drawing.Image)
        Me.ReadCoordinatesToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ReadCoordinatesToolStripButton.Name = "ReadCoordinatesToolStripButton"
        Me.ReadCoordinatesToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ReadCoordinatesToolStripButton.Text = "Read Coord"
        Me.ReadCoordinatesToolStripButton.ToolTipText = "Read Coordinates"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = ""
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Main
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 570)
        Me.Controls.Add(Me.RalsatoToolStrip)
        Me.Controls.Add(Me.StatusStrip2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.HelpProvider1.SetHelpKeyword(Me, "html\MainScreen.htm")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(20, 20)
        Me.Name = "Main"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = " TelteRex 5.1.1"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.StatusStripContextMenuStrip.ResumeLayout(False)
        Me.StatusStrip2.ResumeLayout(False)
        Me.StatusStrip2.PerformLayout()
        Me.RalsatoToolStrip.ResumeLayout(False)
        Me.RalsatoToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
