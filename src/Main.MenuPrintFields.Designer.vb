Partial Class Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents EditTableMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolbarMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArrangeWindowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewHorizontalMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewVerticalMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewCascadeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewArrangeIconsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphTitlesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GraphTypeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeedTimeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SpeedDistanceMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DistanceTimeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccelerationTimeMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccelerationDistanceMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllTrialsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ATSDefaultMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrialsSelectMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrialsSelectComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog

    Friend WithEvents ReadCoordinatesMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectedTrialsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GraphSettingsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintPreviewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintGraphMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents AboutATSIIRadarGunToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintOpenDialogMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents PageSetupMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents GraphPageSetupMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfoPageSetupMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraphPreviewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfoPreviewMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents PrintTrialsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintTrialsInfoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintTrialsCommentsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator

End Class
