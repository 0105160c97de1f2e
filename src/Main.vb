Imports System.Drawing.Printing
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports Gigasoft.ProEssentials.Enums
Imports System.ComponentModel
Imports Teroid.NeedleGauge

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Microsoft.VisualBasic.Collection indexes from 1, not 0, and stays Nothing until created with
    ''' New. Loops over it run from 1 To Count.
    ''' </summary>
    Private ComPortsMenuItems As Collection
    Private DataInfoTextBoxes As Collection

    'Dynamic List of DataGridView textboxes

    Friend log As LogHandler                'Handle on the Log Class (and to log file)

    'Error List Components

    Friend Trials As TrialsForm                 'handle on the Trials Form class
    Friend Graph As GraphForm                   'handle on the Graph Form class
    Friend Stats As StatisticsForm              'handle on the Statistics Form class
    Friend StatsSetup As StatisticsSetupForm    'handle on the Statistics Setup Form class
    Friend Record As RecordForm                 'handle on the Record Form class
    Private RecordMode As Integer               'trigger or keyboard to call back in record form
    Friend Upload As UploadForm                 'handle on the Upload Form Class
    Friend Setup As SetupForm                   'handle on the setup form class
    Friend Config As SetupConfig
    ''' <summary>
    ''' A reset can only restore the old values if this holds its own copy. If SetupConfig is a
    ''' class, assigning Config to it shares one object, and later edits show up in both.
    ''' </summary>
    Friend PreviousConfig As SetupConfig        'used for resetting setup parameters (not from the main setup panel)
    Friend GrphConfig As GraphConfig
    ''' <summary>
    ''' Same rule as PreviousConfig: this needs to be an independent copy of GrphConfig for a reset
    ''' to restore anything.
    ''' </summary>
    Friend PrevGrphConfig As GraphConfig        'used for resetting graph setup parameters (not from the main setup panel)
    Friend TrialMath As MathClass               'Class library of common and need-to-implement math functions
    Friend About As SplashScreen                'handle on about (splash screen) form
    Friend swVersion As Version

    ''' <summary>
    ''' A ToolStripComboBox raises SelectedIndexChanged for a selection set from code as well as for
    ''' a user pick. The handler needs this flag to tell the two apart, so set it before a change
    ''' made from code and clear it afterwards.
    ''' </summary>
    Private TrialSelectComboBoxRemoteSelect As Boolean 'identifies if the trial select combo box is changed in the main form or from another
    'location (i.e. the data summary in the trials table view form)
    Friend ReadCoord As ReadCoordinatesForm     'handle on the couplate reading form


    'Serial Port Object
    Private commport As System.IO.Ports.SerialPort       'resident serial port device

    'PRINTING PARAMETERS
    Private prnOpts As PrintOptionsForm             'handle to printing options form
    Private latestPrintSaveDirectory As String      'directory to store the printed output (currently only graph because both INFO and GRAPH are printed at the same time

    'Margins in 100 per inch
    ''' <summary>
    ''' Same units as PageSettings bounds, hundredths of an inch. A US Letter page in portrait is
    ''' 850 wide by 1100 tall. With 100 for each side margin, the usable width is 850 - 100 - 100 =
    ''' 650.
    ''' </summary>
    Private prnPageWidth As Integer
    Private prnPageHeight As Integer
    ''' <summary>
    ''' Y grows downward, so a larger value is lower on the page. On the Letter example with a 100
    ''' bottom margin, the last usable position is 1100 - 100 = 1000.
    ''' </summary>
    Private prnMaxPageLoc As Integer        'vertical printing location, measured as printer clicks (units of 100 per inch) measured from the TOP


    'Printing Output Options settings
    Friend prnPrintGraph As Boolean
    Friend prnPrintStats As Boolean
    Friend prnPrintTrials As Boolean
    Friend prnPrintComments As Boolean
    Friend prnGraphPreview As Boolean
    Friend prnInfoPreview As Boolean

    'INFO print counters
    'GRAPH print counters

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStripSeparator31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EmptyErrorsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmptyErrorsSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator34 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyTrialMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AverageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteTrialMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadUserDefaultMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsUserDefaultMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditGraphComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents EditTableComboBox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents FileSaveActiveTrialMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSaveSelectedTrialsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileSaveAllTrialsMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisitRalsatoRadarMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportGraphMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator36 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileGraphShowLegendMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsersGuideMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator23 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents PlotAddToGraphMenuItem As ToolStripMenuItem
    Friend WithEvents PlotDeleteFromGraphMenuItem As ToolStripMenuItem
    Friend WithEvents PlotSelectedTrialsMenuItem As ToolStripMenuItem
    Friend WithEvents FileGraphSettingsMenuItem As ToolStripMenuItem
    Friend WithEvents GraphSettingsViewMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents GraphSettingsLoadMenuItem As ToolStripMenuItem
    Friend WithEvents GraphSettingsSaveMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As ToolStripSeparator
    Friend WithEvents GraphSettingsUserMenuItem As ToolStripMenuItem
    Friend WithEvents GraphSettingsUserLoadMenuItem As ToolStripMenuItem
    Friend WithEvents GraphSettingsUserSaveMenuItem As ToolStripMenuItem
    Friend WithEvents GraphSettingsResetMenuItem As ToolStripMenuItem
    Friend WithEvents GraphSettingsResetGraphMenuItem As ToolStripMenuItem
    Friend WithEvents GraphSettingsResetTextMenuItem As ToolStripMenuItem
    Friend WithEvents GraphSettingsResetAllMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator35 As ToolStripSeparator
    Friend WithEvents SetupLoadMenuItem As ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents FileConvertTrialMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator37 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator38 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator39 As ToolStripSeparator

End Class
