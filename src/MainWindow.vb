Imports System.IO
Imports System.Xml.Serialization

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "FORM LEVEL CONTROLS"
#Region "EDIT TABLE MODE"
    ''' <summary>Enable disable the Trial Table editor.</summary>
    Friend Sub EditTableMode()
        Try
            'if there is one trial (including the default trial) and it has not been recorded then enabling the table editor has no value
            If TrialData.Length = 1 And TrialData(0).inUse = False Then Exit Sub
            'check that an active trial is selected.  activeTrialIndex is set in trials form when table is enabled.
            If activeTrialIndex < 0 Or activeTrialIndex > TrialData.Length - 1 Then
                MessageBox.Show("Trial not selected.  Please select a trial and re-try.", "Edit Trial", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Check to see if the selected trial is an average trial, average trials cannot be edited.
            If TrialData(activeTrialIndex).isAverageTrial Then
                MessageBox.Show("Trials built as an Average cannot be edited.", "Edit Trial", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Check to see if there is any raw data to edit
            If TrialData(activeTrialIndex).rawData.Length < smallestTrialSize Then
                MessageBox.Show("Raw data not found.  Cannot edit trial.", "Edit Trial", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The editor is given this form and the index of the trial to edit.
            Dim tdf As New TrialTableEditForm(Me, activeTrialIndex)
            'Launch the trial table editor as a dialog
            Dim tdfResult As DialogResult
            tdfResult = tdf.ShowDialog()

            ' The views are refreshed only when the editor returns OK. The graph is rebuilt before
            ' the trial is marked changed and the trials and stats views are updated.
            If tdfResult = Windows.Forms.DialogResult.OK Then
                'Rebuild the trial graph as data may have been refined, not required for filtering (only editing and rereferencing)
                Graph.ReBuildGraph()
                'update status stip
                PopulateStatusStrip(Nothing)
                'mark the trial as modified / unsaved.
                MarkTrialChanged(activeTrialIndex, True)
                'update trial info in trials form, which force update of hi/low values as they may have been changed
                Trials.UpdateTrialInfo(activeTrialIndex)
                'rebuild statistics.
                Stats.CalculateStats(9999, 9999)

            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
#End Region
#Region "HELP CONTROL"
    Private Sub StartHelpContents()
        Try
            Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Private Sub StartHelpIndex()
        Try
            Help.ShowHelpIndex(Me, HelpProvider1.HelpNamespace)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
#End Region
#End Region
#Region "PROGAM SETUP AND SHUTDOWN"
    ''' <summary>This procedure is used to reset the configuration object to factory standards.</summary>
    ''' <remarks>Default values are instantiated in the config class.</remarks>
    Friend Sub LoadFactoryDefaultSetup()
        Try
            Dim response As MsgBoxResult
            response = MessageBox.Show("This will overwrite current settings.  Continue?", "Load Factory Defaults", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If response = Windows.Forms.DialogResult.Yes Then
                ' Only Yes replaces Config with a new default instance. PreviousConfig is not
                ' touched.
                Dim profile As FilterConfigDatum = Config.FilterProfile
                Dim fromUnits As Integer = Config.DisplayUnitsIndex
                Config = New SetupConfig
                Config.FilterProfile = profile
                Setup.ConvertToDisplayUnits(fromUnits)
                ' The active setup name now shows the factory default file name in the status
                ' strip.
                configActiveFileNameText = configFactoryDefaultFileNameText
                'update status strip to include modified setup config
                PopulateStatusStrip(Nothing)
            End If
        Catch Ex As Exception
            log.LogException(Ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the saved setup file was read into PreviousConfig.
    ''' </summary>
    Private Function LoadPreviousConfig() As Boolean
        LoadPreviousConfig = True
        Try
            Dim defaultConfigName As String = Path.Combine(userAppDataPath, configDefaultFileName)
            Dim xmlFs As FileStream
            Dim xmlSerializer As XmlSerializer
            Try
                xmlFs = New FileStream(defaultConfigName, FileMode.Open)
                xmlSerializer = New XmlSerializer(GetType(SetupConfig))
                PreviousConfig = CType(xmlSerializer.Deserialize(xmlFs), SetupConfig)
                xmlFs.Close()
            Catch ex As FileNotFoundException
                'skip, this is ok
                LoadPreviousConfig = False
            Catch ex As NullReferenceException
                'skip, this is ok
                LoadPreviousConfig = False
            Catch ex As InvalidOperationException
                'skip, this is ok, but we lost last config
                LoadPreviousConfig = False
            End Try
        Catch Ex As Exception
            log.LogException(Ex)
            LoadPreviousConfig = False
        End Try
    End Function
    ''' <summary>
    ''' Same rules as LoadPreviousConfig, but it reads the graph settings file into PrevGrphConfig.
    ''' </summary>
    Private Function LoadPreviousGraphConfig() As Boolean
        LoadPreviousGraphConfig = True
        Try
            Dim defaultGraphConfigName As String = Path.Combine(userAppDataPath, configGraphDefaultFileName)
            Dim xmlFs As FileStream
            Dim xmlSerializer As XmlSerializer
            Try
                xmlFs = New FileStream(defaultGraphConfigName, FileMode.Open)
                xmlSerializer = New XmlSerializer(GetType(GraphConfig))
                PrevGrphConfig = CType(xmlSerializer.Deserialize(xmlFs), GraphConfig)
                xmlFs.Close()
            Catch ex As FileNotFoundException
                'skip, this is ok
                LoadPreviousGraphConfig = False
            Catch ex As NullReferenceException
                'skip, this is ok
                LoadPreviousGraphConfig = False
            Catch ex As InvalidOperationException
                'skip, this is ok, but we lost last config
                LoadPreviousGraphConfig = False
            End Try
        Catch Ex As Exception
            log.LogException(Ex)
            LoadPreviousGraphConfig = False
        End Try
    End Function

    Private Sub LoadSetupOptionsMenu()
        Try
            ' Opens the shared Setup form modally, so its state carries over between openings.
            Setup.ShowDialog()
        Catch Ex As Exception
            log.LogException(Ex)
        End Try


    End Sub
    Private Sub ShowTrialsWindow()
        Try
            ' A minimized window is restored, while a maximized one stays maximized.
            If Trials.WindowState = FormWindowState.Minimized Then Trials.WindowState = FormWindowState.Normal
            Trials.Activate()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ShowGraphWindow()
        Try
            If Graph.WindowState = FormWindowState.Minimized Then Graph.WindowState = FormWindowState.Normal
            Graph.Activate()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Private Sub ShowStatsWindow()
        Try
            If Stats.WindowState = FormWindowState.Minimized Then Stats.WindowState = FormWindowState.Normal
            Stats.Activate()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub WindowsArrangeATSDefault()

        Try
            Trials.SuspendLayout()
            Stats.SuspendLayout()
            Graph.SuspendLayout()

            'This procedure is used to arrange run other processes to arrange windows to their default layout.
            'set form sizes relative to this windows size.
            Dim MainWidth As Integer = Me.Width - 30
            Dim MainHeight As Integer = Me.Height - Me.MenuStrip1.Height - Me.StatusStrip1.Height - (2 * Me.StatusStrip2.Height) - 40
            If RalsatoToolStrip.Visible = True Then
                MainHeight = MainHeight - Me.RalsatoToolStrip.Height
            End If

            'BREAKDOWN OF PACKING - DEFAULT LAYOUT.
            Dim trlWidthRatio As Single = 0.4
            ' The height ratios add to one, 0.78125 + 0.21875 = 1, so trials and graph fill the
            ' upper 25/32 of the area and stats the lower 7/32.
            Dim trlHeightRatio As Single = 0.78125
            Dim trlXstartRatio As Single = 0.0
            Dim trlYstartRatio As Single = 0.0
            Dim trlWinState As FormWindowState = FormWindowState.Normal

            Dim grphWidthRatio As Single = 0.6
            Dim grphHeightRatio As Single = 0.78125
            Dim grphXstartRatio As Single = 0.4
            Dim grphYstartRatio As Single = 0.0
            Dim grphWinState As FormWindowState = FormWindowState.Normal

            Dim statsWidthRatio As Single = 1
            Dim statsHeightRatio As Single = 0.21875
            Dim statsXstartRatio As Single = 0.0
            Dim statsYstartRatio As Single = 0.78125
            Dim statWinState As FormWindowState = FormWindowState.Normal

            'make sure forms aren't minimized and have a normal windows state
            Trials.WindowState = FormWindowState.Normal
            Stats.WindowState = FormWindowState.Normal
            Graph.WindowState = FormWindowState.Normal

            'lets play with sizes and locations.
            'trials running along left side, full height less errors less tool strip?
            Trials.Width = CInt(MainWidth * trlWidthRatio)
            Trials.Height = CInt(MainHeight * trlHeightRatio)
            Dim p As New Point(0, 0)
            Trials.Location = p

            'Need to set graphs their default size and and location for packed layout on the right.
            Graph.Width = MainWidth - Trials.Width
            Graph.Height = Trials.Height
            p = New Point(0 + Trials.Width + 1, 0)
            Graph.Location = p

            'Need to set stats their default size and and location for maximised layout.
            Stats.Width = CInt(Trials.Width + Graph.Width + 1)
            ' The stats height is the remainder of MainHeight, so the stats window and the trials
            ' row together fill the full height, with a one pixel offset between them.
            Stats.Height = CInt(MainHeight - Trials.Height)
            p = New Point(0, 0 + Trials.Height + 1)
            Stats.Location = p

            'resume layout on forms
            Trials.ResumeLayout()
            Stats.ResumeLayout()
            Graph.ResumeLayout()
            'bring graph to front - cable ends have changed.
            Graph.AdjustLegendTable()
            Graph.Activate()

        Catch Ex As Exception
            log.LogException(Ex)
        End Try

    End Sub
    Private Sub LoadUserWindowArrangement()
        'This procedure is used to restore a child window arrangement from the last program execution.
        Try
            'To hold the ratio of each windows height and width to the screen area under the toolstrip menu.
            Dim MainWidth As Integer = Me.Width - 30
            Dim MainHeight As Integer = Me.Height - Me.MenuStrip1.Height - Me.StatusStrip1.Height - Me.StatusStrip2.Height - 40
            If RalsatoToolStrip.Visible = True Then
                MainHeight = MainHeight - Me.RalsatoToolStrip.Height
            End If

            'set all variabes to values from previous execution
            Dim trlWidthRatio As Single = My.Settings.trialWidthRatio
            Dim trlHeightRatio As Single = My.Settings.trialHeightRatio
            Dim trlXstartRatio As Single = My.Settings.trialXLocRatio
            Dim trlYstartRatio As Single = My.Settings.trialYLocRatio
            Dim trlWinState As FormWindowState = My.Settings.trialWinState

            Dim grphWidthRatio As Single = My.Settings.graphWidthRatio
            Dim grphHeightRatio As Single = My.Settings.graphHeightRatio
            Dim grphXstartRatio As Single = My.Settings.graphXLocRatio
            Dim grphYstartRatio As Single = My.Settings.graphYLocRatio
            Dim grphWinState As FormWindowState = My.Settings.graphWinState

            Dim statsWidthRatio As Single = My.Settings.statsWidthRatio
            Dim statsHeightRatio As Single = My.Settings.statsHeightRatio
            Dim statsXstartRatio As Single = My.Settings.statsXLocRatio
            Dim statsYstartRatio As Single = My.Settings.statsYLocRatio
            Dim statWinState As FormWindowState = My.Settings.statsWinState

            'Trials Windows is set to normal then to the set width and height
            Trials.SuspendLayout()
            ' The window is forced to Normal first so that the width, height and location below
            ' set its normal bounds rather than a minimized or maximized one.
            Trials.WindowState = FormWindowState.Normal
            ' The saved ratio is scaled by the current area. For example, a width ratio of 0.4
            ' with a MainWidth of 970 gives 388 pixels.
            Trials.Width = CInt(MainWidth * trlWidthRatio)
            Trials.Height = CInt(MainHeight * trlHeightRatio)
            Trials.Left = CInt(MainWidth * trlXstartRatio)
            Trials.Top = CInt(MainHeight * trlYstartRatio)
            ' The saved state is applied only after the normal bounds are set, so a window
            ' restored from minimized or maximized comes back to those bounds.
            Trials.WindowState = trlWinState
            Trials.ResumeLayout()

            Graph.SuspendLayout()
            Graph.WindowState = FormWindowState.Normal
            Graph.Width = CInt(MainWidth * grphWidthRatio)
            Graph.Height = CInt(MainHeight * grphHeightRatio)
            Graph.Left = CInt(MainWidth * grphXstartRatio)
            Graph.Top = CInt(MainHeight * grphYstartRatio)
            Graph.WindowState = grphWinState
            Graph.ResumeLayout()

            Stats.SuspendLayout()
            Stats.WindowState = FormWindowState.Normal
            Stats.Width = CInt(MainWidth * statsWidthRatio)
            Stats.Height = CInt(MainHeight * statsHeightRatio)
            Stats.Left = CInt(MainWidth * statsXstartRatio)
            Stats.Top = CInt(MainHeight * statsYstartRatio)
            Stats.WindowState = statWinState
            Stats.ResumeLayout()

            'bring graph to front - cable ends have changed.
            Graph.AdjustLegendTable()
            Graph.Activate()

        Catch ex As Exception
            log.LogException(ex)
        End Try


    End Sub
    Private Sub SaveUserWindowArrangement()
        'This procedure is used to save child window size and alignment ands setting for future use.
        'ie the location, size and window state should be saved for settings when the program is launched again.
        Try
            'To hold the ratio of each windows height and width to the screen area under the toolstrip menu.
            Dim MainWidth As Integer = Me.Width - 30
            ' This height has to be computed the same way as in LoadUserWindowArrangement, or
            ' restored windows drift from where they were saved.
            Dim MainHeight As Integer = Me.Height - Me.MenuStrip1.Height - Me.StatusStrip1.Height - Me.StatusStrip2.Height - 40
            If RalsatoToolStrip.Visible = True Then
                MainHeight = MainHeight - Me.RalsatoToolStrip.Height
            End If

            'fist determine the ratio height and width for each parent window
            Dim trlWidthRatio As Single = Trials.Width / MainWidth
            Dim trlHeightRatio As Single = Trials.Height / MainHeight
            Dim trlXstartRatio As Single = Trials.Location.X / MainWidth
            Dim trlYstartRatio As Single = Trials.Location.Y / MainHeight
            Dim trlWinState As FormWindowState = Trials.WindowState

            Dim grphWidthRatio As Single = Graph.Width / MainWidth
            Dim grphHeightRatio As Single = Graph.Height / MainHeight
            Dim grphXstartRatio As Single = Graph.Location.X / MainWidth
            Dim grphYstartRatio As Single = Graph.Location.Y / MainHeight
            Dim grphWinState As FormWindowState = Graph.WindowState

            Dim statsWidthRatio As Single = Stats.Width / MainWidth
            Dim statsHeightRatio As Single = Stats.Height / MainHeight
            Dim statsXstartRatio As Single = Stats.Location.X / MainWidth
            Dim statsYstartRatio As Single = Stats.Location.Y / MainHeight
            Dim statWinState As FormWindowState = Stats.WindowState

            'Window state is a special case, we only want to overright the last location if the window state is set to normall (0) 
            'this means we save the last location of the window to the settings.
            If trlWinState = FormWindowState.Normal Then
                My.Settings.trialWidthRatio = trlWidthRatio
                My.Settings.trialHeightRatio = trlHeightRatio
                My.Settings.trialXLocRatio = trlXstartRatio
                My.Settings.trialYLocRatio = trlYstartRatio
            End If
            ' The window state is saved every time, but the size and position ratios only when the
            ' window is Normal, so a minimized or maximized window keeps the last normal layout
            ' for the next start.
            My.Settings.trialWinState = trlWinState

            If grphWinState = FormWindowState.Normal Then
                My.Settings.graphWidthRatio = grphWidthRatio
                My.Settings.graphHeightRatio = grphHeightRatio
                My.Settings.graphXLocRatio = grphXstartRatio
                My.Settings.graphYLocRatio = grphYstartRatio
            End If
            My.Settings.graphWinState = grphWinState

            If statWinState = FormWindowState.Normal Then
                My.Settings.statsWidthRatio = CStr(statsWidthRatio)
                My.Settings.statsHeightRatio = statsHeightRatio
                My.Settings.statsXLocRatio = statsXstartRatio
                My.Settings.statsYLocRatio = statsYstartRatio
            End If
            My.Settings.statsWinState = statWinState
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub
#End Region
#Region "GET VERSION INFO"
    Private Sub Main_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Try
            'calculate max comment size in status strip based on window size.
            UpdateStatusStripMaxCommentSize()
            'Update all text in status strip to new window width
            If ActiveTrialValid() Then
                PopulateStatusStrip(TrialData(activeTrialIndex))
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Friend Function GetVersion() As Version
        'This Funtion is used to retrieve the version information for this application.
        Try
            ' Returns the stored version field. The catch returns the empty Version, 0.0.
            GetVersion = Me.swVersion

        Catch ex As Exception
            GetVersion = New Version()
        End Try
    End Function
#End Region
#Region "DELAY"
    ''' <summary>Delay form cycle for specified number of milliseconds.  To be used when a pause is required in the executing thread such a post load transaction.</summary>
    ''' <param name="numMsec">Number of milliseconds to pause thread.</param>
    ''' <remarks>Typically used for a second or two.</remarks>
    Private Sub delay(ByVal numMsec As Double)
        Dim DateTimeNow As DateTime    ' current time
        Dim DateTimeEnd As DateTime
        DateTimeNow = Now()

        DateTimeEnd = DateTimeNow.AddMilliseconds(numMsec) 'end time
        ' This spins on the calling thread and pumps no messages, so the form does not repaint or
        ' respond until the time has passed. A zero or negative delay returns at once.
        Do While Now() < DateTimeEnd
            'suspend run until end of pause duration
        Loop    'exit loop when time elapses
    End Sub
#End Region
#Region "DATA PROCESSING PROFILE CONTROLS"
    ''' <summary>Opens dialog to change the smoothing level for plotting a trial in the grpahing framework.</summary>
    Friend Sub EditDataProcProfile()
        'This procedure is used to edit the current data processing profile by calling the filter configuration form.
        Try
            Dim filterConfigForm As New FilterConfigForm(Me)
            Dim result As DialogResult

            ' Opens the filter dialog modally. Its result is not acted on here.
            result = filterConfigForm.ShowDialog()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
#End Region
#Region "BUILD A FILE NAME OR FOLDER PATH BY CALLING THE LOCATIONAL NAMES FROM THE CONFIG FILE"
    Private Function GetQuickSaveFileName() As String
        Dim returnName As String = "Trial"
        Try
            'This function generates a quick save file name using the date and time in this case.
            returnName = Now.ToString("yyyy-MM-dd HHmmss")
        Catch ex As Exception
            log.LogException(ex)
        End Try
        GetQuickSaveFileName = returnName
    End Function
#End Region
#Region "ACTIVE TRIAL DATA DISPLAY AND STATUS"
    Friend Sub MarkStatusLabel(ByVal statuslogtype As Integer)
        Try
            ' Codes outside 0 to 3 leave the label unchanged.
            Select Case statuslogtype
                ' Both error codes share the red style and differ only in their text.
                Case 2
                    'error 
                    StatusStatusLabel.Font = New System.Drawing.Font(StatusStatusLabel.Font.FontFamily, StatusStatusLabel.Font.Size, FontStyle.Bold)
                    StatusStatusLabel.ForeColor = System.Drawing.Color.White
                    StatusStatusLabel.BackColor = System.Drawing.Color.Red
                    StatusStatusLabel.Text = "Status: Exc Err"
                Case 3
                    'system error
                    StatusStatusLabel.Font = New System.Drawing.Font(StatusStatusLabel.Font.FontFamily, StatusStatusLabel.Font.Size, FontStyle.Bold)
                    StatusStatusLabel.ForeColor = System.Drawing.Color.White
                    StatusStatusLabel.BackColor = System.Drawing.Color.Red
                    StatusStatusLabel.Text = "Status: Sys Err"
                Case 1
                    'warning
                    StatusStatusLabel.Font = New System.Drawing.Font(StatusStatusLabel.Font.FontFamily, StatusStatusLabel.Font.Size, FontStyle.Bold)
                    StatusStatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
                    StatusStatusLabel.BackColor = System.Drawing.Color.Yellow
                    StatusStatusLabel.Text = "Status: Info"
                Case 0
                    'ok
                    StatusStatusLabel.Font = New System.Drawing.Font(StatusStatusLabel.Font.FontFamily, StatusStatusLabel.Font.Size, FontStyle.Regular)
                    StatusStatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
                    StatusStatusLabel.BackColor = System.Drawing.SystemColors.ControlLight
                    StatusStatusLabel.Text = "Status: OK"
            End Select
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    Private Function UpdateStatusStripMaxCommentSize() As Integer
        'Function to determine the max number of text characters that can be drawn in the status strip
        'to the right of the fixed elements (trial name).
        Try
            Dim trialNameLabelWidth As Integer = 0
            Dim g As System.Drawing.Graphics = Me.CreateGraphics()
            Dim trialNameFont As Font

            trialNameFont = TrialNameStatusLabel.Font
            trialNameLabelWidth = TrialNameStatusLabel.Width

            'build a base status strip string
            Dim strBase As String = statusStripCommentBaseStr + statusStripCommentMoreStr
            Dim charWidthAverage As Single
            Dim strWidth As Single

            strWidth = g.MeasureString(strBase, TrialNameStatusLabel.Font).Width
            ' The average width comes from a sample string, so the count is an estimate for
            ' proportional fonts.
            charWidthAverage = strWidth / strBase.Length

            'Max comment size is the number of characters that will fit in the width to the right of the trial 
            'name label in the status stip.
            statusStripMaxCommentSize = CInt((trialNameLabelWidth - 55) / charWidthAverage)

            ' A label narrower than the reserve gives a negative count, which is clamped to zero.
            If statusStripMaxCommentSize < 0 Then statusStripMaxCommentSize = 0

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function
#End Region
#Region "CHANGE LOGGING MODES"

    Private Sub ChangeFileLogMode(ByVal start As Boolean)
        Try
            Dim returnName As String
            Dim logText As String
            If start Then
                'ask the user for a file name, if cancelled return empty string
                returnName = InputBox("Enter log file name", "Start Log File", logFileName)
                'if the result is an empty string then the user selected cancel,  Do not change mode, do not set values
                If returnName <> "" Then
                    'set modes and values for file logging.
                    logFileMode = True
                    logFileName = returnName
                    logText = logSeparator
                    'log this mode switch
                    log.LogEvent(logText, LogType.Info)
                    log.LogEvent(logText, LogType.Info)
                    logText = "Logging enabled by user"
                    log.LogEvent(logText, LogType.Info)
                    logText = My.Application.Info.AssemblyName
                    log.LogEvent(logText, LogType.Info)
                    logText = My.Application.Info.Copyright
                    log.LogEvent(logText, LogType.Info)
                    ' Every part of the version, including build and revision, is written to the
                    ' log header.
                    logText = "Software Version - " + CStr(swVersion.Major) + "." + CStr(swVersion.Minor) + "." + CStr(swVersion.Build) + "." + CStr(swVersion.Revision)
                    log.LogEvent(logText, LogType.Info)

                    'record to settings
                    My.Settings.logFileEnabled = True
                    My.Settings.logFileName = logFileName

                    'response acknowledging file logging mode change
                    MessageBox.Show("Logging Enabled in file " + Chr(34) + logFileName + Chr(34), "TelteRex Logging")
                End If
            Else
                'response asking user is they are sure
                If MessageBox.Show("Disable logging in file " + Chr(34) + logFileName + Chr(34) + "?", "TelteRex Error Logging", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.OK Then
                    'set modes and values for file logging.
                    logText = "Logging in file disabled by user"
                    ' The disable event is logged while file mode is still on, before the flag is
                    ' cleared.
                    log.LogEvent(logText, LogType.Info)
                    logFileMode = False
                    'record to settings
                    My.Settings.logFileEnabled = False

                    'response acknowledging file logging mode change
                    MessageBox.Show("Logging Disabled in file " + Chr(34) + logFileName + Chr(34), "TelteRex Logging")
                End If
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub ChangeScreenLogMode(ByVal start As Boolean)
        Try
            If start Then
                'disply log window
                Dim logText = "Error Reporting Enabled by User"
                ' The enable event is logged before screen mode is switched on.
                log.LogEvent(logText, LogType.Info)
                logScreenMode = True
                ' The empty errors menu item and its separator are visible only while screen
                ' logging is on.
                EmptyErrorsMenuItem.Visible = True
                EmptyErrorsSeparator.Visible = True
                'record to settings
                My.Settings.logScreenEnabled = True
                'response acknowledging file logging mode change
                MessageBox.Show("Error Reporting Enabled.", "TelteRex Logging")
            Else
                ' Screen mode is switched off before the disable event is logged.
                logScreenMode = False
                EmptyErrorsMenuItem.Visible = False
                EmptyErrorsSeparator.Visible = False
                'record to settings
                My.Settings.logScreenEnabled = False
                'log file mode event.
                Dim logText = "Error Reporting Disabled by User"
                log.LogEvent(logText, LogType.Info)
                'response acknowledging file logging mode change
                MessageBox.Show("Error Reporting Disabled.", "TelteRex Logging")
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub ChangeVerboseLogMode(ByVal start As Boolean)
        Try
            If start Then
                'Verbose log option to warning messages and all informational warning messages.  These are typically used
                'for diagnostic purposes and give the user additional feedback but are not critical or even aimed
                'at the average user: they are not useful on the display because they would crowd the key important warnings the
                'user should be listening too.  File Logging is recommended for log verbose options (write to log file, do not display).
                Dim logText = "Error Reporting set to Verbose Mode by User"
                log.LogEvent(logText, LogType.Info)
                logVerboseMode = True
                'record to settings
                My.Settings.logVerboseEnabled = True
                'response acknowledging file logging mode change
                MessageBox.Show("Error Reporting Verbose Mode Enabled.", "TelteRex Logging")
            Else
                logVerboseMode = False
                'record to settings
                My.Settings.logVerboseEnabled = False
                'log file mode event.
                Dim logText = "Error Reporting Disabled by User"
                log.LogEvent(logText, LogType.Info)
                'response acknowledging file logging mode change
                MessageBox.Show("Error Reporting Verbose Mode Disabled.", "TelteRex Logging")
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
#End Region
#Region "KEY STATE"
    ''' <summary>
    ''' Returns a code for the modifier keys held at the time of the call: 0 none, 1 ctrl, 2 alt, 3
    ''' shift, 4 ctrl and alt, 5 shift and ctrl with or without alt, and 6 shift and alt. If an
    ''' exception is caught, the function returns 0.
    ''' </summary>
    Friend Function GetModKeyState() As Integer
        Try
            Dim modifiers As Keys = ModifierKeys
            Dim shift As Boolean = (modifiers And Keys.Shift) <> 0
            Dim ctrl As Boolean = (modifiers And Keys.Control) <> 0
            Dim alt As Boolean = (modifiers And Keys.Alt) <> 0
            'test for no keys pressed
            If Not shift And Not ctrl And Not alt Then
                Return 0
            End If
            'test for shift only
            If shift And Not ctrl And Not alt Then
                Return 3
            End If
            'test for control only
            If Not shift And ctrl And Not alt Then
                Return 1
            End If
            'test for alt only
            If Not shift And Not ctrl And alt Then
                Return 2
            End If
            'test for shift and control
            If shift And ctrl Then
                Return 5
            End If
            'test for ctrl and alt only
            If Not shift And ctrl And alt Then
                Return 4
            End If
            'this will catch shift and alt pressed
            Return 6

        Catch Ex As Exception
            log.LogException(Ex)
        End Try
    End Function
#End Region
#Region "IMPORT BRAKEBOT DATA"
    ''' <summary>Loads the convert trial data dialog</summary>
    Private Sub ConvertTrialData()
        'This procedure is used to convert trial files.
        Try
            Dim convTrlDataFrm As New ConvertTrialDataForm(Me)
            ' Opens the conversion dialog modally. Its result is not used.
            convTrlDataFrm.ShowDialog()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
#End Region
End Class
