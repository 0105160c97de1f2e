' Handles the main form's startup and shutdown, and loads its configuration. Main_Load prepares
' the data folders and copies shipped sample files into them. It then calls InitScreenSettings and
' MainInit, which read the setup and graph configuration, set up the serial port and logging, and
' create the child forms. Dropped files, command-line arguments and files passed on from another
' launch all go through LoadFile. On closing, the user is asked about unsaved trials, setup, graph
' and statistics settings in that order, and Cancel at any prompt stops the close. ReadConfigFile
' and ReadGraphConfigFile deserialize XML into Config and GrphConfig and fall back to fresh
' defaults on known failures.
Imports System.ComponentModel
Imports System.IO

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "  Class Variables"

    'Global Class Variables for Main form

    Friend errorNumErrors As Int32 = 100
    ''' <summary>
    ''' The bound is taken from errorNumErrors when the form is built, because field initializers
    ''' run in declaration order: 100 - 1 = 99 gives 100 slots. Changing errorNumErrors later does
    ''' not resize the array. Each slot stays Nothing until MainInit fills it with a new ErrorDatum.
    ''' </summary>
    Friend errorData(errorNumErrors - 1) As ErrorDatum
    Friend errorOutPtr As Int32 = 0
    Friend errorInPtr As Int32 = 0
    Friend errorViewPtr As Int32 = 0
    Friend errorMsgCount As Int32 = 1

    ''' <summary>
    ''' One slot, index 0, which stays Nothing until MainInit creates its TrialDatum after the child
    ''' forms exist.
    ''' </summary>
    Friend TrialData(0) As TrialDatum

#End Region

#Region "  Printing Variables"

    ''' <summary>
    ''' These settings are only adjusted in MainInit, which sets landscape and the margins for graph
    ''' printing on prnGraphPageSettings.
    ''' </summary>
    Friend prnInfoPageSettings As New Printing.PageSettings
    Friend prnGraphPageSettings As New Printing.PageSettings
    Private prnMarginLeft As Integer = 100
    Private prnMarginRight As Integer = 100
    Private prnMarginTop As Integer = 100
    Private prnMarginBottom As Integer = 100
    Friend prnTitleText As String = "TelteRex II"
    Friend prnPrintGraphSize As Int32 = 100
    Friend prnPrintGraphDPI As Int32 = 300
    Friend prnPrintGraphLandscape As Boolean = True
    Friend prnPrinterSettings As New Printing.PrinterSettings

    Private prnItem As Int32 = 1

    'Standard fonts for printing reports
    Private prnTableFont As New Font("Arial", 10)
    Private prnTableHeadingFont As New Font("Arial", 10, FontStyle.Bold)
    Private prnTitleFont As New Font("Arial", 16, FontStyle.Bold)

    'Trial Index used for printing/previewing reports
    Private prnTrialIndex As Int32 = 0

    'Stat Index used for printing/previewing reports
    Private prnStatIndex As Int32 = 0
#End Region

#Region "  Controls"
#End Region


#Region "  System Methods"

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub


    ''' <summary>
    ''' Each dropped path is handled on its own: a non-.rad file gets a message and the loop moves
    ''' on. An exception thrown from LoadFile ends the loop, so later files in the same drop are not
    ''' loaded. Only the exact extensions ".rad" and ".RAD" pass, so a mixed case such as ".Rad" is
    ''' refused.
    ''' </summary>
    Private Sub Main_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                Dim files As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
                For i As Integer = 0 To files.Length - 1
                    If Path.GetExtension(files(i)) = ".rad" Or Path.GetExtension(files(i)) = ".RAD" Then
                        LoadFile(files(i))
                    Else
                        MessageBox.Show(files(i) + vbNewLine + vbNewLine + "This is not a Ralsato file type (.rad).", "Drop File Error")
                    End If
                Next
            End If
        Catch exp As Exception
            log.LogException(exp)
        End Try
    End Sub


    Private Sub Main_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragOver
        Try
            ' Only file drops get the Copy effect. For any other data the effect is left as it
            ' was, so the drop is not accepted.
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
        Catch exp As Exception
            log.LogException(exp)
        End Try
    End Sub


    ''' <summary>
    ''' The prompts run in a fixed order: unsaved trials, setup configuration, graph configuration,
    ''' then statistics settings. Cancel at any prompt sets e.Cancel and returns at once. Anything
    ''' already saved by an earlier Yes stays saved, and the port close and the window-settings save
    ''' at the end are skipped.
    ''' </summary>
    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            e.Cancel = False

            Dim dgv As DataGridView = Me.Trials.DataGridView
            Dim response As DialogResult

            For i As Integer = 0 To dgv.Rows.Count - 1
                ' Column 4 is read as a saved flag, so a False value marks the row as changed.
                ' Column 1 supplies the name shown in the prompt, and the row index is shown
                ' one-based: row 2 appears as "Trial 3".
                If CType(Not dgv.Rows(i).Cells(4).Value, Boolean) Then
                    response = MessageBox.Show(CType("Trial " & CType(i + 1, String) & ":  """ & dgv.Rows(i).Cells(1).Value & """ has changed.  Save changes?", String), _
                                                "TelteRex", _
                                                MessageBoxButtons.YesNoCancel, _
                                                MessageBoxIcon.Question, _
                                                MessageBoxDefaultButton.Button1)
                    If response = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                        Exit Sub
                    ElseIf response = Windows.Forms.DialogResult.Yes Then
                        SaveTrials(0, i, 1)
                    End If
                End If
            Next
            dgv = Nothing

            ' When LoadPreviousConfig returns False, the current setup is compared with a freshly
            ' constructed SetupConfig. Otherwise it is compared with PreviousConfig. Both Yes
            ' branches write to the same configDefaultFileName.
            If Not Me.LoadPreviousConfig() Then
                Dim systemDefault As New TelteRex.SetupConfig
                If Not Config.ConfigSetupEquals(Config, systemDefault) Then
                    response = MessageBox.Show("Save this Setup Configuration as the default Setup?", _
                                                "Ralsato Setup", _
                                                MessageBoxButtons.YesNoCancel, _
                                                MessageBoxIcon.Question, _
                                                MessageBoxDefaultButton.Button1)
                    If response = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                        Exit Sub
                    ElseIf response = Windows.Forms.DialogResult.Yes Then
                        Me.Setup.WriteConfig(configDefaultFileName)
                    End If
                End If
            Else
                If Not Config.ConfigSetupEquals(Config, PreviousConfig) Then
                    response = MessageBox.Show("Save changes to default Setup Configuration?", _
                                                "Ralsato Setup", _
                                                MessageBoxButtons.YesNoCancel, _
                                                MessageBoxIcon.Question, _
                                                MessageBoxDefaultButton.Button1)
                    If response = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                        Exit Sub
                    ElseIf response = Windows.Forms.DialogResult.Yes Then
                        Me.Setup.WriteConfig(configDefaultFileName)
                    End If
                End If
            End If

            ' Follows the same pattern as the setup check: compare with a new GraphConfig when
            ' LoadPreviousGraphConfig returns False, otherwise with PrevGrphConfig, and write to
            ' configGraphDefaultFileName on Yes.
            If Not Me.LoadPreviousGraphConfig() Then
                Dim systemDefault As New TelteRex.GraphConfig
                If Not GrphConfig.ConfigGraphSettingsEqual(GrphConfig, systemDefault) Then
                    response = MessageBox.Show("Save this Graph Configuration as the default Graph Configuration?", _
                                                "Ralsato Setup", _
                                                MessageBoxButtons.YesNoCancel, _
                                                MessageBoxIcon.Question, _
                                                MessageBoxDefaultButton.Button1)
                    If response = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                        Exit Sub
                    ElseIf response = Windows.Forms.DialogResult.Yes Then
                        Me.Setup.WriteGraphConfig(configGraphDefaultFileName)
                    End If
                End If
            Else
                If Not GrphConfig.ConfigGraphSettingsEqual(GrphConfig, PrevGrphConfig) Then
                    response = MessageBox.Show("Save changes to Graph Configuration?", _
                                                "Ralsato Setup", _
                                                MessageBoxButtons.YesNoCancel, _
                                                MessageBoxIcon.Question, _
                                                MessageBoxDefaultButton.Button1)
                    If response = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                        Exit Sub
                    ElseIf response = Windows.Forms.DialogResult.Yes Then
                        Me.Setup.WriteGraphConfig(configGraphDefaultFileName)
                    End If
                End If
            End If

            If statChanged Then
                'Another Dialog for saving Statistics Settings
                response = MessageBox.Show("Save changes to Statistics Settings?", _
                                            "Ralsato Setup", _
                                            MessageBoxButtons.YesNoCancel, _
                                            MessageBoxIcon.Question, _
                                            MessageBoxDefaultButton.Button1)
                If response = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                ElseIf response = Windows.Forms.DialogResult.Yes Then
                    'Call this form to save the tests settings
                    If Me.Stats.StatsSetup Is Nothing OrElse Me.Stats.StatsSetup.IsDisposed Then Me.Stats.StatsSetup = New StatisticsSetupForm(Me, Me.Stats)
                    ' The setup form is recreated when it is missing or has been disposed, so
                    ' SaveUser always has a live instance to run on.
                    Me.Stats.StatsSetup.SaveUser(True)
                End If
            End If

            'Close/Disconnect serial port to Peripheral
            If SerialPort1.IsOpen Then SerialPort1.Close()

            'Save Main Form settings for next time
            My.Settings.MainLoc = New Point(Me.Location.X, Me.Location.Y)
            ' These values are read back on the next start, by InitScreenSettings (location, size,
            ' state) and by Main_Load (data directory).
            My.Settings.MainSize = New Size(Me.Size.Width, Me.Size.Height)
            My.Settings.MainWinState = Me.WindowState
            My.Settings.LatestDataDirectory = latestDataDirectory

            log.LogEvent("TelteRex exiting", LogType.Info)
        Catch exp As Exception
            log.LogException(exp)
        End Try
    End Sub

    ''' <summary>
    ''' The order matters. Paths and folders are fixed first, then the sample data is copied.
    ''' InitScreenSettings runs before MainInit, and command-line files load only after MainInit has
    ''' created the forms and configuration that LoadFile runs against.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Fix the appFilePath in debug mode and copy the shipped Sample Data if First Time Run
            Dim tempPath As String
            tempPath = appFilePath
            If appDebugMode Then
                If appDebugRelease Then
                    ' In debug mode a fixed number of trailing characters is stripped from
                    ' appFilePath: 12 for a release build, 10 otherwise. If the path is shorter
                    ' than that, Remove throws and the outer catch shows the message.
                    tempPath = appFilePath.Remove(appFilePath.Length - 12, 12)
                Else
                    tempPath = appFilePath.Remove(appFilePath.Length - 10, 10)
                End If
                appFilePath = tempPath
            End If

            'Confirm Local AppData path, copy sample data files into folder
            Dim pathLocalData As String = Path.Combine(userAppDataPath, sampleDataFolderName)
            If Not Directory.Exists(userAppDataPath) Then
                Directory.CreateDirectory(userAppDataPath)
            End If
            ' The shipped files are copied into this folder on every start, so it must exist even
            ' on later runs.
            If Not Directory.Exists(pathLocalData) Then
                Directory.CreateDirectory(pathLocalData)
            End If

            'Confirm LocalLow AppData path, copy sample data files into folder if 1st Run
            Dim pathLocalLowData As String = Path.Combine(userDataPath, sampleDataFolderName)
            If Not Directory.Exists(userDataPath) Then
                Directory.CreateDirectory(userDataPath)
            End If
            ' The LocalLow sample folder is created, and filled below, only on the first run.
            If My.Settings.IsFirstTimeRun Then
                If Not Directory.Exists(pathLocalLowData) Then
                    Directory.CreateDirectory(pathLocalLowData)
                End If
            End If

            'Copy initial sample data to appropriate data storage area(s),
            'only if sample data files do not exist in the AppData area.
            Dim pathAppData As String = Path.Combine(appFilePath, sampleDataFolderName)
            If Directory.Exists(pathAppData) Then
                Dim files As String() = Directory.GetFiles(pathAppData)
                ' For each shipped file, a file of the same name is searched for in the target
                ' folder, and the copy happens only if none is found. Copy is also called with
                ' overwrite False, so files the user already has are never replaced. Copy errors
                ' are swallowed so that one bad file does not stop the rest.
                For Each appFileName As String In files
                    Dim foundFile As Boolean = False
                    Dim localDatafileName As String = ""
                    For Each localDatafileName In System.IO.Directory.GetFiles(pathLocalData)
                        If Path.GetFileName(appFileName) = Path.GetFileName(localDatafileName) Then
                            foundFile = True
                            Exit For
                        End If
                    Next
                    If Not foundFile Then
                        localDatafileName = Path.GetFileName(appFileName)
                        localDatafileName = Path.Combine(pathLocalData, localDatafileName)
                        Try
                            'Copy shipped data files to userDataPath
                            System.IO.File.Copy(appFileName, localDatafileName, False)
                        Catch exp As Exception
                        End Try
                    End If

                    ' On the first run the same name check and copy are repeated for the LocalLow
                    ' folder.
                    If My.Settings.IsFirstTimeRun Then
                        foundFile = False
                        localDatafileName = ""
                        For Each localDatafileName In System.IO.Directory.GetFiles(pathLocalLowData)
                            If Path.GetFileName(appFileName) = Path.GetFileName(localDatafileName) Then
                                foundFile = True
                                Exit For
                            End If
                        Next
                        If Not foundFile Then
                            localDatafileName = Path.GetFileName(appFileName)
                            localDatafileName = Path.Combine(pathLocalLowData, localDatafileName)
                            Try
                                'Copy shipped data files to userDataPath
                                System.IO.File.Copy(appFileName, localDatafileName, False)
                            Catch exp As Exception
                            End Try
                        End If
                    End If
                Next
            End If


            defaultDataDirectory = userDataPath
            latestDataDirectory = My.Settings.LatestDataDirectory
            ' An empty setting or a directory that no longer exists falls back to userDataPath.
            ' Directory.Exists("") returns False, so the non-short-circuit Or does not throw.
            If latestDataDirectory = "" Or Not Directory.Exists(latestDataDirectory) Then
                latestDataDirectory = defaultDataDirectory
            End If

            latestPrintSaveDirectory = userDataPath

            latestDataProcProfileDirectory = userAppDataPath

            Call InitScreenSettings()

            'Main App Initialization
            Call MainInit()

            'If files are on argument list (file selected or dragged on application icon) open them
            For Each arg As String In My.Application.CommandLineArgs
                ' Command-line files are passed to LoadFile whatever their extension, unlike
                ' drag-drop and ShowMultipleInstance.
                LoadFile(arg)
            Next

            ' The flag is cleared only when every step above succeeded. An exception skips this
            ' line, so the first-run copy into LocalLow is tried again on the next start.
            My.Settings.IsFirstTimeRun = False
        Catch exp As Exception
            ' The inner exception text is added only when there is one, so a plain failure shows
            ' just the message.
            MessageBox.Show(exp.Message.ToString + ControlChars.NewLine + ControlChars.NewLine + If(exp.InnerException IsNot Nothing, exp.InnerException.ToString, ""))
            log.LogException(exp)
        End Try
    End Sub

    ''' <summary>
    ''' Loads files passed on from another launch. Paths that are not .rad are skipped without a
    ''' message, and errors on one file are swallowed so the remaining arguments are still tried.
    ''' </summary>
    Friend Sub ShowMultipleInstance(ByVal args As String())
        Try
            'If files are on argument list (file selected or dragged on application icon) open them
            'Test if this is a new instance of the application
            Dim arg As String
            For Each arg In args
                Try
                    If Path.GetExtension(arg) = ".rad" Or Path.GetExtension(arg) = ".RAD" Then
                        LoadFile(arg)
                    End If
                Catch exp As Exception
                End Try
            Next
        Catch exp As Exception
            log.LogException(exp)
        End Try
    End Sub

#End Region


#Region "  Main Form Initialization"

    ''' <summary>
    ''' Config must be loaded by InitConfig before the serial baud rate is read and before
    ''' RecordForm receives it. GrphConfig must be loaded by InitGraphConfig before GraphForm is
    ''' built and before the graph-type menu is checked.
    ''' </summary>
    Private Sub MainInit()
        Try
            'Load Help Definitions
            HelpProvider1.HelpNamespace = appFilePath + helpFileName
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.Topic)
            HelpProvider1.SetHelpKeyword(Me, helpMainForm)

            'Setup max size for StatusStrip Comment Field based on this screen size
            UpdateStatusStripMaxCommentSize()

            'Initialize errorData (previous dimensioned in this module header)
            For i As Integer = 0 To errorData.Length - 1
                ' Fills every slot of the 100-element array declared at the top of the class, so
                ' later code never meets a Nothing slot.
                errorData(i) = New ErrorDatum
            Next

            'Read & Populate Config Dialog from Configuration File
            Call InitConfig()

            'Read and Populate the Graph Configuration Settings
            Call InitGraphConfig()

            'Setup Serial Port variables
            SerialPort1.NewLine = Chr(13)
            ' SerialPort1 uses a carriage-return line terminator, a 10 ms read timeout and the
            ' Windows-1252 code page, so each byte maps to one character.
            SerialPort1.BaudRate = CInt(Config.SerialPortBaudRate)
            SerialPort1.ReadTimeout = 10
            SerialPort1.Encoding = System.Text.Encoding.GetEncoding(1252)

            'Setup Logging System


            'Initialize Logging Handler
            log = New LogHandler(Me)
            ' When file logging is on, the user is told the log file name at startup.
            logFileName = My.Settings.LogFileName
            If My.Settings.LogFileEnabled Then
                logFileMode = True
                System.Windows.Forms.MessageBox.Show("Logging enabled in file """ & logFileName & """", "TelteRex")
            Else
                logFileMode = False
            End If
            logScreenMode = My.Settings.LogScreenEnabled
            ' The menu item that empties the error list, and its separator, are shown only when
            ' screen logging is on.
            Me.EmptyErrorsMenuItem.Visible = My.Settings.LogScreenEnabled
            Me.EmptyErrorsSeparator.Visible = My.Settings.LogScreenEnabled

            swVersion = New System.Version(My.Application.Info.Version.Major, _
                                           My.Application.Info.Version.Minor, _
                                           My.Application.Info.Version.Build, _
                                           My.Application.Info.Version.Revision)

            'Put A Banner In The Error Log
            Dim infoMsg As String = logSeparator
            log.LogEvent(infoMsg, LogType.Info)
            ' The separator is logged twice to mark the start of a session in the log.
            log.LogEvent(infoMsg, LogType.Info)

            infoMsg = My.Application.Info.AssemblyName() + "  " + "Starting..."
            log.LogEvent(infoMsg, LogType.Info)
            infoMsg = My.Application.Info.Copyright
            log.LogEvent(infoMsg, LogType.Info)
            infoMsg = "Software Version - " + CType(swVersion.Major, String) + "." + CType(swVersion.Minor, String) + "." + CType(swVersion.Build, String) + "." + CType(swVersion.Revision, String)
            log.LogEvent(infoMsg, LogType.Info)
            ' Verbose mode is set only after the banner lines have been logged.
            logVerboseMode = My.Settings.LogVerboseEnabled

            'Status Strip Initialization
            PopulateStatusStrip(Nothing)
            StatusStatusLabel.Text = "Status:  OK"

            ' Record, Upload, TrialMath and Setup are created here but not shown. Trials, Graph
            ' and Stats become MDI children, shown minimized until LoadUserWindowArrangement
            ' places them.
            Record = New RecordForm(Me, Config, 0)
            Upload = New UploadForm(Me)
            TrialMath = New MathClass(Me)
            Setup = New SetupForm(Me)
            Trials = New TrialsForm(Me)
            Trials.MdiParent = Me
            Trials.WindowState = FormWindowState.Minimized
            Trials.Show()

            Graph = New GraphForm(Me, GrphConfig)
            Graph.MdiParent = Me
            Graph.WindowState = FormWindowState.Minimized
            Graph.Show()

            Stats = New StatisticsForm(Me)
            Stats.MdiParent = Me
            Stats.WindowState = FormWindowState.Minimized
            Stats.Show()

            TrialData(0) = New TrialDatum(Me)

            'Load Arrangement of Windows used last scan
            LoadUserWindowArrangement()

            ' Graph types 0 to 4 each check one menu item. Any other value leaves all five
            ' unchecked.
            Select Case GrphConfig.graphCurrentGraphType
                Case 0
                    SpeedTimeMenuItem.Checked = True
                Case 1
                    SpeedDistanceMenuItem.Checked = True
                Case 2
                    DistanceTimeMenuItem.Checked = True
                Case 3
                    AccelerationTimeMenuItem.Checked = True
                Case 4
                    AccelerationDistanceMenuItem.Checked = True
            End Select

            'setup default printing parameters for printing graph(s)
            prnGraphPageSettings.Landscape = True

            ' Margins are in hundredths of an inch and kept just inside the printer's hard margin.
            ' With HardMarginX 25 the left margin is Max(50, 26) = 50, and with 60 it is 61. Top
            ' and bottom use a floor of 35 instead of 50.
            prnGraphPageSettings.Margins.Left = CType(Math.Max(50, prnGraphPageSettings.HardMarginX + 1), Integer)
            prnGraphPageSettings.Margins.Right = CType(Math.Max(50, prnGraphPageSettings.HardMarginX + 1), Integer)
            prnGraphPageSettings.Margins.Top = CType(Math.Max(35, prnGraphPageSettings.HardMarginY + 1), Integer)
            prnGraphPageSettings.Margins.Bottom = CType(Math.Max(35, prnGraphPageSettings.HardMarginY + 1), Integer)
        Catch exp As Exception
            log.LogException(exp)
        End Try
    End Sub


    ''' <summary>
    ''' Only the saved top-left corner is tested against the screens. A window whose corner is
    ''' visible keeps its saved size, even if part of it runs off the screen.
    ''' </summary>
    Private Sub InitScreenSettings()
        Try
            Dim intLeft As Integer = My.Settings.MainLoc.X
            Dim intTop As Integer = My.Settings.MainLoc.Y
            Dim intWidth As Integer = My.Settings.MainSize.Width
            Dim intHeight As Integer = My.Settings.MainSize.Height

            Dim rect As Rectangle
            Dim inside As Boolean = False
            Dim scr As Screen

            For Each scr In Screen.AllScreens
                rect = scr.Bounds
                ' The saved top-left corner counts as visible if it lies within the bounds of
                ' any screen.
                If intLeft >= rect.Left And intLeft < rect.Right And intTop >= rect.Top And intTop < rect.Bottom Then
                    inside = True
                    Exit For
                End If
            Next
            ' When the corner is on no screen, the window moves to the primary working area's
            ' top-left. Width and height are capped by the area's Right and Bottom: a working area
            ' ending at x = 1920 caps a saved width of 2500 to 1920.
            If Not inside Then
                'Get the rectangle of the primary monitor
                Dim screenRect As Rectangle = Screen.PrimaryScreen.WorkingArea
                intLeft = screenRect.Left
                If intWidth > screenRect.Right Then intWidth = screenRect.Right
                intTop = screenRect.Top
                If intHeight > screenRect.Bottom Then intHeight = screenRect.Bottom

            End If

            ' Layout is suspended so the four bound changes and the state change are applied
            ' together.
            Me.SuspendLayout()
            Me.Left = intLeft
            Me.Top = intTop
            Me.Width = intWidth
            Me.Height = intHeight
            ' Only Maximized is restored. Any other saved state, including Minimized, opens as
            ' Normal.
            If My.Settings.MainWinState = FormWindowState.Maximized Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If
            Me.ResumeLayout()
        Catch exp As Exception
            log.LogException(exp)
        End Try
    End Sub


    ''' <summary>
    ''' First the default setup file is loaded, or a factory SetupConfig is used when it is missing.
    ''' Then the data-processing profile file is loaded, or a fresh FilterConfigDatum is put on
    ''' Config. The second step relies on Config being set by the first.
    ''' </summary>
    Private Sub InitConfig()
        Try
            Dim fullFilename As String = Path.Combine(userAppDataPath, configDefaultFileName)
            If My.Computer.FileSystem.FileExists(fullFilename) Then
                ReadConfigFile(fullFilename)
            Else
                Config = New SetupConfig
                configActiveFileNameText = configFactoryDefaultFileNameText
            End If

            fullFilename = Path.Combine(userAppDataPath, defaultDataProcProfileFileName)
            If My.Computer.FileSystem.FileExists(fullFilename) Then
                LoadDataProcProfile(fullFilename)
            Else
                Config.FilterProfile = New FilterConfigDatum
            End If
        Catch exp As Exception
            log.LogException(exp)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the saved graph configuration, or a fresh GraphConfig when there is no file.
    ''' </summary>
    Private Sub InitGraphConfig()
        Try
            Dim fullFilename As String = Path.Combine(userAppDataPath, configGraphDefaultFileName)
            If My.Computer.FileSystem.FileExists(fullFilename) Then
                ReadGraphConfigFile(fullFilename)
            Else
                GrphConfig = New GraphConfig
            End If
        Catch exp As Exception
            log.LogException(exp)
        End Try
    End Sub
#End Region

#Region "Configuration Subroutines"

    ''' <summary>
    ''' An empty filename means the default setup file in userAppDataPath. The file is
    ''' XML-deserialized into Config.
    ''' </summary>
    Friend Sub ReadConfigFile(Optional ByVal filename As String = "")
        Dim fullFilename As String
        Dim FILE_NAME As FileStream = Nothing
        Try
            If filename = "" Then
                fullFilename = Path.Combine(userAppDataPath, configDefaultFileName)
            Else
                fullFilename = filename
            End If
            FILE_NAME = New FileStream(fullFilename, FileMode.Open)
            Dim reader As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(SetupConfig))
            Config = CType(reader.Deserialize(FILE_NAME), SetupConfig)
            ' The path is compared with the default path as plain strings. The default file gets
            ' the default label, and any other file is labelled by its name without extension, so
            ' "Rig2.xml" shows as "Rig2".
            If fullFilename = Path.Combine(userAppDataPath, configDefaultFileName) Then
                configActiveFileNameText = configDefaultFileNameText
            Else
                configActiveFileNameText = Path.GetFileNameWithoutExtension(fullFilename)
            End If
        Catch exp As System.IO.FileNotFoundException
            MessageBox.Show("Configuration settings not found; using default settings.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Config = New SetupConfig
            configActiveFileNameText = configFactoryDefaultFileNameText

        Catch exp2 As NullReferenceException
            MessageBox.Show("Configuration settings corrupt(Null); using default settings.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Config = New SetupConfig
            configActiveFileNameText = configFactoryDefaultFileNameText

        Catch exp3 As InvalidOperationException
            MessageBox.Show("Configuration settings corrupt(InvalidOP); using default settings.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Config = New SetupConfig
            configActiveFileNameText = configFactoryDefaultFileNameText
        End Try

        ' FILE_NAME is still Nothing when the FileStream constructor threw, hence the check before
        ' Close.
        If Not FILE_NAME Is Nothing Then FILE_NAME.Close()
    End Sub

    ''' <summary>
    ''' Works like ReadConfigFile but fills GrphConfig and does not change any active file label.
    ''' </summary>
    Friend Sub ReadGraphConfigFile(Optional ByVal filename As String = "")
        Dim fullFilename As String
        Dim FILE_NAME As FileStream = Nothing

        Try
            If filename = "" Then
                fullFilename = Path.Combine(userAppDataPath, configGraphDefaultFileName)
            Else
                fullFilename = filename
            End If
            FILE_NAME = New FileStream(fullFilename, FileMode.Open)
            Dim reader As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(GraphConfig))
            GrphConfig = CType(reader.Deserialize(FILE_NAME), GraphConfig)

        Catch exp As System.IO.FileNotFoundException
            MessageBox.Show("Configuration settings not found; using default settings.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GrphConfig = New GraphConfig

        Catch exp2 As NullReferenceException
            MessageBox.Show("Configuration settings corrupt(Null); using default settings.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GrphConfig = New GraphConfig

        Catch exp3 As InvalidOperationException
            MessageBox.Show("Configuration settings corrupt(InvalidOP); using default settings.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GrphConfig = New GraphConfig

        End Try

        ' FILE_NAME is still Nothing when opening the file failed, so only an opened stream is
        ' closed.
        If Not FILE_NAME Is Nothing Then FILE_NAME.Close()
    End Sub
#End Region

End Class
