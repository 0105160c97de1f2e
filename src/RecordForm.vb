' Records speed samples from a radar gun over Main.SerialPort1, in either trigger mode, where data
' arriving from the gun starts the capture and a gap in data ends it, or keyboard mode, where key
' presses or the Start and Stop buttons bracket the capture. Loading reopens the port, and a
' one-shot StartDelayTimer then queries gun status and calls BeginRecord, which resets buffers and
' starts ReceiveTimer. Each ReceiveTimer tick reads lines into rawData and feeds the speedometer,
' table and graph, while RecordTimeoutTimer ends or rearms the capture when data stops. PortState
' changes only through SetRecordConfig, and CompleteRecord copies the samples into Main.TrialData.
' Gun commands pause ReceiveTimer so their replies are not taken as samples.
Imports System.IO.Ports

''' <summary>
''' Handle data recording from ATS and GR Jamar batch
''' and continuous output modes.
''' </summary>
''' <remarks></remarks>
Public Class RecordForm

    Private Main As Main
    Private log As LogHandler
    Private Config As SetupConfig
    ''' <summary>
    ''' Trial record that BeginRecord stamps with the software version and the current filter and
    ''' data type settings.
    ''' </summary>
    Private RecordData As TrialDatum
    ''' <summary>
    ''' Sends commands to the gun and fills a MessageResponseDatum with the reply; the trigger, save
    ''' mode and overwrite methods all go through it.
    ''' </summary>
    Private msg As MessageHandler
    ''' <summary>
    ''' Growth step for rawData. The array starts with this many slots, and ReceiveTimer_Tick adds
    ''' one more step whenever a batch would run past its end.
    ''' </summary>
    Private dataSizeIncrement As Integer = 8192
    Private rawData(dataSizeIncrement - 1) As Single
    Private rcvstring(4095) As Integer
    Private rcvstr As String = ""
    Private rcvIntCount As Integer
    Private rcvCount As Integer = 0
    Private datasamples(255) As Single
    Private newx, newy As Single
    ''' <summary>
    ''' Seconds between samples, set in ConfigureForm as 1 divided by the configured gun rate, and
    ''' used as the graph's X spacing; a rate of 200 gives 0.005 s.
    ''' </summary>
    Private sampleTime As Single
    ''' <summary>
    ''' Recording state code, changed only through SetRecordConfig: 0 idle, 1 setting up, 2 error, 4
    ''' waiting for gun trigger, 5 no data yet, 6 trigger capture, 7 keyboard armed, 8 keyboard
    ''' capture, 9 complete, 10 aborted. Key handling, the Start and Stop buttons, the timers and
    ''' the display enable methods all branch on it.
    ''' </summary>
    Private PortState As Integer = 0
    ''' <summary>
    ''' 0 selects trigger mode and 1 keyboard mode. It is Friend, so code outside the class can set
    ''' it; ConfigureForm reads it at load time to label the mode, and the toolbar buttons change it
    ''' before calling BeginRecord.
    ''' </summary>
    Friend RecordMode As Integer
    ''' <summary>
    ''' Index into Main.TrialData that CompleteRecord fills with the saved samples.
    ''' </summary>
    Friend trialindex As Integer
    ''' <summary>
    ''' Graph subset index used for line styling; sample data is always written to subset 0.
    ''' </summary>
    Private DataSubset As Integer = 0
    ''' <summary>
    ''' receiveActive becomes True on the first line read after BeginRecord, CancelRecord or a
    ''' keyboard rearm, and that first arrival is what moves PortState to 6 or 7. receiveSave holds
    ''' the answer to the save prompt.
    ''' </summary>
    Private receiveActive, receiveArmed, receiveSave, receiveKeyActiveCapture As Boolean
    ''' <summary>
    ''' Count of samples stored in rawData for the current recording. It is also the next write
    ''' index and the count that CompleteRecord copies out; BeginRecord resets it to 0.
    ''' </summary>
    Private currSample As Integer
    Private timerCount As Integer
    Private captureComplete As Boolean
    ''' <summary>
    ''' Set by the display enable methods. ReceiveTimer_Tick updates a display only while its flag
    ''' is True, so a switched-off display is skipped during capture.
    ''' </summary>
    Private SpeedoEnabled, GraphEnabled, TableEnabled As Boolean
    ''' <summary>
    ''' Placeholder text for a status label when the gun replies with a value that is not
    ''' recognised.
    ''' </summary>
    Private statusLabelNull As String = "----"

    ''' <summary>
    ''' Initiate recording windows form object.
    '''  Must pass a reference to the main
    '''  form and the appropriate Trial Data
    '''  index.  Also stores a reference to
    '''  the event handler and configuraiton.
    ''' </summary>
    ''' <param name="main">Reference to main form object</param>
    ''' <param name="config">Reference to configuration object</param>
    ''' <param name="trialindex">Trial Data index</param>
    ''' <remarks></remarks>
    Friend Sub New(ByRef main As Main, ByRef config As SetupConfig, ByVal trialindex As Integer)

        ' The log and the configuration are both taken from the main form's instances, so this
        ' form shares them with the rest of the program.
        Me.Main = main
        Me.log = main.log
        Me.Config = main.Config
        Me.trialindex = trialindex
        ' This call is required by the designer.
        InitializeComponent()
        ' Must run after InitializeComponent, because InitGraph configures the Graph control that
        ' the designer creates.
        InitForm()

    End Sub

    ''' <summary>
    ''' Initial data recording form objects.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitForm()
        Try
            ' InitGraph catches its own exceptions, so only a failure creating RecordData or msg
            ' reaches the empty Catch below, which discards it.
            RecordData = New TrialDatum(Me.Main)
            msg = New MessageHandler(Me.Main)
            InitGraph()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Conduct cleanup when recording form is is closing.
    '''  Includes closing serial port.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RecordForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' msg.CancelMessage is called first. SetRecordConfig(0) then stops both timers, so no
            ' tick runs against a form that is closing or a port that is closed.
            msg.CancelMessage()
            SetRecordConfig(0)
            ' The port is closed on every close of this form; RecordForm_Load opens it again with
            ' the current settings.
            If Main.SerialPort1.IsOpen Then Main.SerialPort1.Close()

        Catch ex As Exception
            log.LogException(ex)
            MessageBox.Show("Message error when closing Record Form", "Record Form Closing")
        End Try

    End Sub

    ''' <summary>
    ''' Initiated when recording form is loading.
    '''  Handles serial port state.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RecordForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Pressing F1 on the form opens the configured help file at the record form topic.
            HelpProvider1.HelpNamespace = SysConfigModule.appFilePath & SysConfigModule.helpFileName
            HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
            HelpProvider1.SetHelpKeyword(Me, SysConfigModule.helpRecordForm)

            ' The port is closed before PortName and BaudRate are set, because SerialPort refuses
            ' a PortName change while it is open. It is then reopened with the configured input
            ' port and baud rate.
            If Main.SerialPort1.IsOpen Then Main.SerialPort1.Close()
            Main.SerialPort1.PortName = Main.Config.SelectedInputPort
            Main.SerialPort1.BaudRate = Main.Config.SerialPortBaudRate
            ' A failed Open only shows a warning. The form stays up, and BeginRecord later finds
            ' the port closed and reports it.
            Try
                Main.SerialPort1.Open()
            Catch ex As Exception
                MessageBox.Show("Warning:  Selected Serial Port (" & Main.SerialPort1.PortName & ") not Available." & vbCrLf & _
                                "Verify the port selected is installed and available" & vbCrLf & _
                                "on this computer.  If the selected port is being used " & vbCrLf & _
                                "by another program, close that program and retry or" & vbCrLf & _
                                "move to another port.",
                                Main.SerialPort1.PortName & " Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

            ' Both intervals come from configuration. ReceiveTimer sets the polling rate, and
            ' RecordTimeoutTimer sets how long a data gap may last before the capture is ended or
            ' rearmed.
            ReceiveTimer.Interval = Main.Config.timerDataReceiveInterval
            RecordTimeoutTimer.Interval = Main.Config.timerRecordTimeoutInterval
            ConfigureForm()

            ' The wait cursor stays on until StartDelayTimer_Tick, which runs the gun queries and
            ' starts recording after Load has returned.
            Me.Cursor = Cursors.WaitCursor
            StartDelayTimer.Start()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Conduct preliminary configuration of record form
    '''  boject.  handles display details.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ConfigureForm()
        Try

            ' The label follows the RecordMode value set before loading; a value other than 0 or 1
            ' leaves the label unchanged.
            If RecordMode = 0 Then
                RecordStatusModeLabel.Text = "Trigger Mode"
            ElseIf RecordMode = 1 Then
                RecordStatusModeLabel.Text = "Keyboard Mode"
            End If

            ' Units index 1 to 4 picks the speedometer title, and each case resets Maximum to the
            ' same initial value. Any other index keeps the designer's title and maximum.
            Select Case Config.RadarUnitsIndex
                Case 1
                    Speedometer.TitleText = "mph"
                    Speedometer.Maximum = SysConfigModule.recordSpeedometerInitialMax
                Case 2
                    Speedometer.TitleText = "kph"
                    Speedometer.Maximum = SysConfigModule.recordSpeedometerInitialMax
                Case 4
                    Speedometer.TitleText = "knots"
                    Speedometer.Maximum = SysConfigModule.recordSpeedometerInitialMax
                Case 3
                    Speedometer.TitleText = "m/sec"
                    Speedometer.Maximum = SysConfigModule.recordSpeedometerInitialMax
            End Select

            ' A display that is turned off in configuration is greyed directly. A display that is
            ' turned on is set through its CheckBox, whose CheckedChanged handler calls the same
            ' enable method whenever the Checked value changes.
            If Config.UseSpeedoGraphic = False Then
                SpeedoDisplayEnable(False)
            Else
                SpeedoDisplayCheckBox.Checked = Config.UseSpeedoGraphic
            End If
            If Config.UseGraphGraphic = False Then
                GraphDisplayEnable(False)
            Else
                GraphDisplayCheckBox.Checked = Config.UseGraphGraphic
            End If
            If Config.UseTableGraphic = False Then
                TableDisplayEnable(False)
            Else
                TableDisplayCheckBox.Checked = Config.UseTableGraphic
            End If

            ' The ATS II controls are usable only with that gun. sampleTime follows whichever gun
            ' rate is configured; for example, a rate of 100 gives 0.01 s per sample.
            If Config.ATSIIGunUsed Then
                ATSIIGunControlsGroupBox.Enabled = True
                sampleTime = 1 / Config.ATSIIGunRate
            Else
                ATSIIGunControlsGroupBox.Enabled = False
                sampleTime = 1 / Config.ATSGunRate
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Initiate in-form graph object.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitGraph()
        Try

            ' Reset and Reinitialize run first, so the properties below are applied to a cleared
            ' graph.
            Graph.PeFunction.Reset()
            Graph.PeFunction.Reinitialize()
            Graph.PeConfigure.PrepareImages = True
            ' Points that hold graphNullData count as null, so the single placeholder point at
            ' index 0 is not plotted until real samples overwrite it.
            Graph.PeData.NullDataValue = SysConfigModule.graphNullData
            Graph.PeData.NullDataValueX = SysConfigModule.graphNullData
            Graph.PeGrid.Style = Gigasoft.ProEssentials.Enums.GridStyle.Thin
            Graph.PeData.Precision = Gigasoft.ProEssentials.Enums.DataPrecision.TwoDecimals
            ' One subset is used. ReceiveTimer_Tick raises Points to currSample and writes the X
            ' and Y values of subset 0 directly.
            Graph.PeData.SubsetByPoint = True
            Graph.PeData.Subsets = 1
            Graph.PeData.Points = 1
            Graph.PeData.X(0, 0) = SysConfigModule.graphNullData
            Graph.PeData.Y(0, 0) = SysConfigModule.graphNullData
            ' The axis limits start at 0 to 1, and ClearGraph restores the same values before each
            ' recording.
            Graph.PeGrid.Configure.ManualMaxY = 1
            Graph.PeGrid.Configure.ManualMinY = 0
            Graph.PeGrid.Configure.ManualMaxX = 1
            Graph.PeGrid.Configure.ManualMinX = 0
            Graph.PeString.MainTitle = ""
            Graph.PeString.SubTitle = ""
            Graph.PeFont.Label.Bold = True
            InitGraphMenu()
            SetAxisLabels()

            Graph.PeLegend.Show = False
            ' The line, colour, point and plotting method settings apply to DataSubset, the
            ' graph's only subset.
            Graph.PePlot.SubsetLineTypes(DataSubset) = Gigasoft.ProEssentials.Enums.LineType.ThinSolid
            Graph.PeColor.SubsetColors(DataSubset) = Color.Blue
            Graph.PePlot.SubsetPointTypes(DataSubset) = Gigasoft.ProEssentials.Enums.PointType.Dot
            Graph.PePlot.Methods(DataSubset) = Gigasoft.ProEssentials.Enums.SGraphPlottingMethods.Line
            Graph.PePlot.SubsetForPointTypes(0) = 1
            Graph.PePlot.Option.MinimumPointSize = Gigasoft.ProEssentials.Enums.MinimumPointSize.MediumSmall
            Graph.PePlot.PointSize = Gigasoft.ProEssentials.Enums.PointSize.Medium
            Graph.PeConfigure.RenderEngine = Gigasoft.ProEssentials.Enums.RenderEngine.GdiPlus
            Graph.PeGrid.LineControl = Gigasoft.ProEssentials.Enums.GridLineControl.Both
            Graph.PeGrid.Style = Gigasoft.ProEssentials.Enums.GridStyle.Thin
            Graph.PeGrid.Option.AxisSizeY = 80
            Graph.PeUserInterface.Allow.Zooming = Gigasoft.ProEssentials.Enums.AllowZooming.None
            Graph.PeUserInterface.Allow.ZoomStyle = Gigasoft.ProEssentials.Enums.ZoomStyle.Ro2Not
            Graph.PeFont.Fixed = True
            Graph.PeColor.BitmapGradientMode = False
            Graph.PeColor.GraphBackground = SystemColors.ControlLight
            Graph.PeColor.Desk = SystemColors.ControlLight
            Graph.PeConfigure.TextShadows = Gigasoft.ProEssentials.Enums.TextShadows.None
            Graph.PeConfigure.BorderTypes = Gigasoft.ProEssentials.Enums.TABorder.SingleLine
            Graph.PeFont.MainTitle.Bold = True
            Graph.PePlot.Option.LineShadows = False
            Graph.PeFont.FontSize = Gigasoft.ProEssentials.Enums.FontSize.Medium
            Graph.PeUserInterface.Scrollbar.ScrollingHorzZoom = True
            Graph.PeUserInterface.Scrollbar.ScrollingVertZoom = True
            Graph.PeSpecial.DpiX = 600
            Graph.PeSpecial.DpiY = 600
            Graph.PeConfigure.AntiAliasGraphics = True
            Graph.PeConfigure.AntiAliasText = True

            ' ReinitializeResetImage applies the property changes above and rebuilds the image;
            ' ReceiveTimer_Tick, ClearGraph and CompleteRecord call it again after changing data.
            Graph.PeFunction.ReinitializeResetImage()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Setup in-form graph menu options.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitGraphMenu()
        Try
            ' The right-click popup and focal rectangle are switched off, and the customisation
            ' dialog pages are disabled below.
            Graph.PeUserInterface.Allow.Popup = False
            Graph.PeUserInterface.Allow.FocalRect = False
            Graph.PeUserInterface.Menu.PlotMethod = Gigasoft.ProEssentials.Enums.MenuControl.Default
            Graph.PeUserInterface.Menu.FontSize = Gigasoft.ProEssentials.Enums.MenuControl.Default
            Graph.PeUserInterface.Menu.Maximize = Gigasoft.ProEssentials.Enums.MenuControl.Default
            Graph.PeUserInterface.Menu.DataPrecision = Gigasoft.ProEssentials.Enums.MenuControl.Default
            Graph.PeUserInterface.Menu.DataShadow = Gigasoft.ProEssentials.Enums.MenuControl.Default
            Graph.PeUserInterface.Menu.LegendLocation = Gigasoft.ProEssentials.Enums.MenuControl.Default
            Graph.PeUserInterface.Menu.MaxDataPrecision = 0
            Graph.PeUserInterface.Menu.QuickStyle = Gigasoft.ProEssentials.Enums.MenuControl.Default
            Graph.PeUserInterface.Menu.ShowLegend = Gigasoft.ProEssentials.Enums.MenuControl.Default
            Graph.PeUserInterface.Menu.ViewingStyle = Gigasoft.ProEssentials.Enums.MenuControl.Default
            Graph.PeUserInterface.Dialog.Page1 = False
            Graph.PeUserInterface.Dialog.Page2 = False
            Graph.PeUserInterface.Dialog.Subsets = False
            Graph.PeUserInterface.Dialog.Style = False
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Configure graph axis label text based on configuration.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetAxisLabels()
        Try
            ' The Y label follows Config.DisplayUnitsIndex, which is separate from the
            ' RadarUnitsIndex used for the speedometer title. An index outside 1 to 4 keeps the
            ' previous labels.
            Select Case Main.Config.DisplayUnitsIndex
                Case 1
                    Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelSpeed_US
                    Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelTime
                Case 2
                    Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelSpeed_Metric
                    Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelTime

                Case 4
                    Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelSpeed_Nautical
                    Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelTime
                Case 3
                    Graph.PeString.YAxisLabel = SysConfigModule.graphAxisLabelSpeed_SI
                    Graph.PeString.XAxisLabel = SysConfigModule.graphAxisLabelTime
            End Select
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handle key press for the form.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RecordForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Cancel Recording and close form if ESC is pressed
            If e.KeyValue = Keys.Escape Then
                ' Escape is tested first, so it cancels even during keyboard capture. Setting
                ' DialogResult closes a form shown modally, and FormClosing then stops the timers.
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                ' SuppressKeyPress keeps the key from reaching the focused control, so a capture
                ' key does not also type into a text box or press a button.
                e.SuppressKeyPress = True
                ' Start capture process if KeyCapture mode is on 
            ElseIf PortState = 7 Then
                ' Any key other than Escape advances keyboard capture: in the armed state (7) it
                ' starts storing samples (8), and in state 8 it ends the recording. F2 and F3 are
                ' reached only outside those two states.
                SetRecordConfig(8)
                e.SuppressKeyPress = True
            ElseIf PortState = 8 Then
                CompleteRecord()
                e.SuppressKeyPress = True
            ElseIf e.KeyValue = Keys.F2 Then
                ' F2 and F3 click the trigger-mode and key-mode toolbar buttons, which restart
                ' recording in that mode.
                RecordTriggerTSButton.PerformClick()
                e.SuppressKeyPress = True
            ElseIf e.KeyValue = Keys.F3 Then
                RecordKeyTSButton.PerformClick()
                e.SuppressKeyPress = True
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Handle clicking of refresh button
    '''  on record form.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RefreshToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshTSButton.Click
        Try
            ' Queries the gun's trigger, save and overwrite settings, pausing data reception while
            ' the queries run.
            GetGunStatus()
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Handle clicking of cancel button
    '''  on record form.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CancelTSButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelTSButton.Click
        Try
            ' Stops both timers and returns to idle before the Cancel result closes the form.
            CancelRecord()
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handle selecting trig on record form
    '''  to reset recording mode.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RecordTriggerTSButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecordTriggerTSButton.Click
        Try
            ' Changing mode restarts the session: BeginRecord resets currSample, clears the
            ' displays and empties the port buffers.
            RecordMode = 0
            BeginRecord()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handle selecting key mode on the record
    '''  form to reset recording mode.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RecordKeyTSButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecordKeyTSButton.Click
        Try
            RecordMode = 1
            BeginRecord()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handle clicking start button on the
    '''  record form and intiating data recording.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub StartRecordTSButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartRecordTSButton.Click
        Try
            ' Acts only in the armed keyboard state (7), with the same effect as pressing a key.
            If PortState = 7 Then
                SetRecordConfig(8)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Handle clicking end button on record form
    '''  and end data recording.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub StopRecordTSButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StopRecordTSButton.Click
        Try
            ' Ends the capture during trigger capture (6) or keyboard capture (8); in any other
            ' state the click does nothing.
            If PortState = 8 Or PortState = 6 Then
                CompleteRecord()
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' dheck for any arriving data and save
    '''  if necessary.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ReceiveTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReceiveTimer.Tick

        ' Stopped on entry. Each exit path below decides whether to start it again; the overflow
        ' path and the error path leave it stopped, which ends polling.
        ReceiveTimer.Stop()
        ' Per-tick buffer of 1024 values. The 1024th line read in a single tick triggers the
        ' overflow path below.
        Dim rcvSample(1023) As Single
        rcvCount = 0
        Dim rcvstring As String
        Dim rcvVal As Single
        Try
            ' Reads every available line. The loop ends only when ReadLine throws, for example on
            ' a read timeout.
            Do While True
                Try
                    rcvstring = Main.SerialPort1.ReadLine
                Catch ex As Exception
                    Exit Do
                End Try
                ' A received line means data is still flowing, so the gap timeout is held off
                ' while lines arrive. The storing path below starts it again after the batch.
                RecordTimeoutTimer.Stop()
                ' Val reads the leading number and gives 0 for text that does not start with one.
                ' For example, " 45.2" becomes 45.2, and a garbled line becomes a sample of 0.
                rcvVal = Val(rcvstring)
                rcvSample(rcvCount) = rcvVal
                rcvCount += 1
                ' On overflow, PortState becomes 2 and both timers stay stopped, so recording
                ' halts with the error status and the values from this tick are not stored.
                If rcvCount > rcvSample.Length - 1 Then
                    SetRecordConfig(2) ' Error, exit sub and set Record Form State to error
                    Exit Sub
                End If
                ' The first line after arming sets receiveActive and moves to the capture state
                ' for the mode: 7 (armed, waiting for a key) in keyboard mode, or 6 (capturing) in
                ' trigger mode.
                If receiveActive = False Then
                    receiveActive = True
                    If RecordMode = 1 Then
                        SetRecordConfig(7)
                    ElseIf RecordMode = 0 Then
                        SetRecordConfig(6)
                    End If
                End If
            Loop
            ' Nothing has arrived since arming. Stop followed by Start restarts the gap countdown
            ' on every tick, which keeps the timeout from firing while waiting for the first data,
            ' as long as ticks come sooner than the timeout interval.
            If receiveActive = False Then
                RecordTimeoutTimer.Stop()
                RecordTimeoutTimer.Start()
                ReceiveTimer.Start()
                Exit Sub
            End If
            ' Data had been flowing, but none came this tick. RecordTimeoutTimer keeps counting
            ' from the last batch, so a long enough gap ends or rearms the capture.
            If rcvCount = 0 Then
                ReceiveTimer.Start()
                Exit Sub
            End If
            ' Comparisons bind left to right before And, so this reads RecordMode = 1 And
            ' ((PortState = 8) = False): keyboard mode, but not yet capturing. That data keeps the
            ' session alive but is dropped rather than stored.
            If RecordMode = 1 And PortState = 8 = False Then
                RecordTimeoutTimer.Stop()
                RecordTimeoutTimer.Start()
                ReceiveTimer.Start()
                Exit Sub
            End If

            ' Process any arriving data
            Dim arraysize As Integer
            Dim i As Integer
            ' rawData grows by one dataSizeIncrement when the batch would pass its end. A batch
            ' holds at most 1023 values, so one step is enough. For example, with length 8192,
            ' currSample 8000 and rcvCount 300: 8300 > 8192, so the array becomes 16384 long and
            ' keeps the first 8000.
            arraysize = rawData.Length
            If arraysize < currSample + rcvCount Then ReDim Preserve rawData(arraysize + dataSizeIncrement - 1)
            ' Each value is written at currSample, which is then incremented, so currSample stays
            ' equal to the number of stored samples and to the row number shown in the table.
            For i = 0 To rcvCount - 1
                rawData(currSample) = rcvSample(i)
                currSample += 1
                SampleCountTextBox.Text = currSample

                ' Update Speedometer 
                ' ATS sends wrong character at start of record should be negative
                SpeedTextBox.Text = Math.Round(rcvVal)
                ' Each stored sample adds a table row with its sample number and its value to two
                ' decimals.
                If TableEnabled Then DataGridView.Rows.Add(currSample, rcvSample(i).ToString("F2"))
                If SpeedoEnabled Then
                    ' When a value passes 90% of the dial, Maximum rises by
                    ' recordSpeedometerMaxIncrement. It rises at most once per sample, so a value
                    ' far above the dial takes several samples to fit; with Maximum 100, a value
                    ' of 95 triggers one step.
                    If rcvSample(i) > Speedometer.Maximum * 0.9 Then
                        Speedometer.Maximum += SysConfigModule.recordSpeedometerMaxIncrement
                    End If
                    Speedometer.Value = rcvSample(i)
                End If
                ' Update Graph 
                If GraphEnabled Then
                    ' X is the sample's time from the first sample, index currSample-1 times
                    ' sampleTime. For example, the 5th sample at 0.01 s spacing is plotted at 0.04
                    ' s.
                    newx = (currSample - 1) * sampleTime
                    newy = rcvSample(i)
                    Graph.PeData.Points = currSample
                    Graph.PeData.X(0, currSample - 1) = newx
                    Graph.PeData.Y(0, currSample - 1) = newy
                    ' The graph is redrawn only on every fifth sample to limit
                    ' ReinitializeResetImage calls; CompleteRecord does a final redraw so the last
                    ' few samples appear.
                    If currSample Mod 5 = 0 Then
                        Graph.PeFunction.ReinitializeResetImage()
                        Graph.Refresh()
                    End If
                End If
            Next
            ' After a stored batch both timers restart, so the gap timeout counts from this tick.
            rcvCount = 0
            ReceiveTimer.Start()
            RecordTimeoutTimer.Start()
        Catch ex As Exception
            log.LogException(ex)
            ' Any failure while processing stops both timers and returns to idle. The samples stay
            ' in rawData until BeginRecord resets currSample.
            MessageBox.Show("An error occurred during recording.  Recording must close.")
            CancelRecord()
        End Try
    End Sub

    ''' <summary>
    ''' dheck for data aired timeout of recording
    '''  time.  If trigger mode save anything received.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RecordTimeoutTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecordTimeoutTimer.Tick
        Try
            ' Fires after a data gap of one interval. An armed keyboard session (state 7) whose
            ' data stopped before a key was pressed goes back to state 5 and clears receiveActive,
            ' so the next data arms it again; the timer is restarted to keep watching.
            RecordTimeoutTimer.Stop()
            If RecordMode = 1 And receiveActive = True And PortState = 7 Then
                SetRecordConfig(5)
                receiveActive = False
                RecordTimeoutTimer.Start()
            Else

                ' Every other case ends the recording and asks whether to save, including the end
                ' of trigger capture and a gap during keyboard capture (8).
                ReceiveTimer.Stop()
                CompleteRecord()
                ' receiveSave is True only after the user chose to save in CompleteRecord's
                ' prompt.
                If receiveSave = True Then Me.DialogResult = Windows.Forms.DialogResult.OK
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Set record form objects to appropriate
    '''  state for different recording points.
    ''' </summary>
    ''' <param name="prtstate">Port state identifier</param>
    ''' <remarks></remarks>
    Private Sub SetRecordConfig(ByVal prtstate As Integer)
        Try
            ' Each case stores the state code and sets the status text, colours and usable
            ' controls. A value with no Case, such as 3, changes nothing, and any exception here
            ' is discarded without logging.
            Select Case prtstate
                Case 0
                    ' Only the idle state stops the timers; the other states leave timer control
                    ' to their callers.
                    ReceiveTimer.Stop()
                    RecordTimeoutTimer.Stop()
                    PortState = 0
                    RecordStatusLabel.Text = "Idle"
                    RecordStatusLabel.BackColor = SysConfigModule.RecordStatusDefaultBackgroundColor
                    RecordStatusLabel.ForeColor = System.Drawing.SystemColors.WindowText
                    StopRecordTSButton.Enabled = False
                    StartRecordTSButton.Enabled = False
                    RefreshTSButton.Enabled = True
                    RefreshTSButton.Select()
                    TriggerControlGroupBox.Enabled = True
                    MemoryControlsGroupBox.Enabled = True

                Case 1
                    PortState = 1
                    RecordStatusLabel.Text = "Setting up Recording"
                    RecordStatusLabel.BackColor = SysConfigModule.RecordStatusDefaultBackgroundColor
                    RecordStatusLabel.ForeColor = System.Drawing.SystemColors.WindowText
                    StopRecordTSButton.Enabled = False
                    StartRecordTSButton.Enabled = False
                    RefreshTSButton.Enabled = True
                    TriggerControlGroupBox.Enabled = True
                    MemoryControlsGroupBox.Enabled = True

                Case 4
                    PortState = 4
                    RecordStatusLabel.Text = "Press trigger on gun to start data capture"
                    RecordStatusLabel.BackColor = System.Drawing.Color.Yellow
                    RecordStatusLabel.ForeColor = System.Drawing.SystemColors.WindowText
                    StopRecordTSButton.Enabled = False
                    StartRecordTSButton.Enabled = False
                    RefreshTSButton.Enabled = True
                    ' While waiting for the gun trigger, the trigger controls are locked but the
                    ' save and overwrite controls stay usable.
                    TriggerControlGroupBox.Enabled = False
                    MemoryControlsGroupBox.Enabled = True

                Case 5
                    PortState = 5
                    RecordStatusLabel.Text = "Warning: No Data Present"
                    RecordStatusLabel.BackColor = System.Drawing.Color.Yellow
                    RecordStatusLabel.ForeColor = System.Drawing.SystemColors.WindowText
                    StopRecordTSButton.Enabled = False
                    StartRecordTSButton.Enabled = False
                    RefreshTSButton.Enabled = True
                    TriggerControlGroupBox.Enabled = True
                    MemoryControlsGroupBox.Enabled = True

                Case 6
                    PortState = 6
                    RecordStatusLabel.Text = "Release trigger to end capture"
                    RecordStatusLabel.BackColor = System.Drawing.Color.Green
                    RecordStatusLabel.ForeColor = System.Drawing.Color.White
                    ' During trigger capture only Stop is enabled; Refresh and both gun-control
                    ' groups are locked while samples are read.
                    StopRecordTSButton.Enabled = True
                    StartRecordTSButton.Enabled = False
                    RefreshTSButton.Enabled = False
                    TriggerControlGroupBox.Enabled = False
                    MemoryControlsGroupBox.Enabled = False

                Case 7
                    PortState = 7
                    RecordStatusLabel.Text = "Press any key to start data capture"
                    RecordStatusLabel.BackColor = System.Drawing.Color.Yellow
                    RecordStatusLabel.ForeColor = System.Drawing.SystemColors.WindowText
                    StopRecordTSButton.Enabled = False
                    ' The armed keyboard state enables Start, the button that does the same as
                    ' pressing a key.
                    StartRecordTSButton.Enabled = True
                    RefreshTSButton.Enabled = False
                    TriggerControlGroupBox.Enabled = False
                    MemoryControlsGroupBox.Enabled = False

                Case 8
                    PortState = 8
                    RecordStatusLabel.Text = "Press any key to end data capture"
                    RecordStatusLabel.BackColor = System.Drawing.Color.Green
                    RecordStatusLabel.ForeColor = System.Drawing.Color.White

                    StopRecordTSButton.Enabled = True
                    StartRecordTSButton.Enabled = False
                    RefreshTSButton.Enabled = False
                    TriggerControlGroupBox.Enabled = False
                    MemoryControlsGroupBox.Enabled = False

                Case 9
                    PortState = 9
                    RecordStatusLabel.Text = "Record Complete"
                    RecordStatusLabel.BackColor = SysConfigModule.RecordStatusDefaultBackgroundColor
                    RecordStatusLabel.ForeColor = System.Drawing.SystemColors.WindowText
                    StopRecordTSButton.Enabled = False
                    StartRecordTSButton.Enabled = False
                    RefreshTSButton.Enabled = True
                    TriggerControlGroupBox.Enabled = True
                    MemoryControlsGroupBox.Enabled = True

                Case 10
                    PortState = 10
                    RecordStatusLabel.Text = "Record Aborted"
                    RecordStatusLabel.BackColor = System.Drawing.Color.Red
                    RecordStatusLabel.ForeColor = System.Drawing.Color.White
                    StopRecordTSButton.Enabled = False
                    StartRecordTSButton.Enabled = False
                    RefreshTSButton.Enabled = True
                    TriggerControlGroupBox.Enabled = True
                    MemoryControlsGroupBox.Enabled = True

                Case 2
                    ' Set by ReceiveTimer_Tick when the per-tick buffer fills.
                    PortState = 2
                    RecordStatusLabel.Text = "Error during capture"
                    RecordStatusLabel.BackColor = System.Drawing.Color.Red
                    RecordStatusLabel.ForeColor = System.Drawing.Color.White
                    StopRecordTSButton.Enabled = False
                    StartRecordTSButton.Enabled = False
                    RefreshTSButton.Enabled = True
                    TriggerControlGroupBox.Enabled = True
                    MemoryControlsGroupBox.Enabled = True

            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Cahcel recording and reset pointers and
    '''  buffers.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CancelRecord()
        Try
            ' Stops polling and returns to idle without touching stored samples or the displays.
            ' Clearing receiveActive makes the next first line trigger the state change again.
            RecordTimeoutTimer.Stop()
            ReceiveTimer.Stop()
            SetRecordConfig(0)
            receiveActive = False
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Complete recording, clear pointers and 
    '''  buffers.   Optionally load record data into
    '''  Trial Data buffers and then return control 
    '''  to main form.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CompleteRecord()
        Try
            ' The timers are stopped before the modal save prompt, so no tick runs and the timeout
            ' cannot fire again while the question is open.
            RecordTimeoutTimer.Stop()
            ReceiveTimer.Stop()
            SetRecordConfig(9)
            receiveActive = False
            ' The final redraw shows samples added since the last every-fifth-sample refresh.
            Graph.PeFunction.ReinitializeResetImage()
            Graph.Refresh()
            ' Answering No keeps the form open in the complete state with the samples unsaved; the
            ' next BeginRecord starts over from sample 0.
            If MessageBox.Show("Recording Complete.  Save recording?", "Recording Complete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                receiveSave = False
                Return
            Else
                Dim tes As Integer
                receiveSave = True
                ' ResizeRawTrialData is called with currSample before the loop writes indices 0 to
                ' currSample-1. Sample numbers start at 0, and time is the index times the trial's
                ' timePeriod; for example, sample 3 at 0.01 s is 0.03 s.
                Main.ResizeRawTrialData(currSample, trialindex)
                For tes = 0 To currSample - 1
                    Main.TrialData(trialindex).rawSampleNum(tes) = tes
                    Main.TrialData(trialindex).rawTimeLine(tes) = tes * Main.TrialData(trialindex).timePeriod
                    Main.TrialData(trialindex).rawData(tes) = rawData(tes)
                Next
                ' DialogResult OK ends the dialog when the form was shown with ShowDialog,
                ' returning control to the main form.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Begin recording, reset pointers and 
    '''  buffers.   
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BeginRecord()
        Try
            ' Both timers are stopped and the setup state is shown before the port is checked, so
            ' a closed port leaves the form in state 1 with nothing polling.
            RecordTimeoutTimer.Stop()
            ReceiveTimer.Stop()
            SetRecordConfig(1)
            receiveActive = False
            captureComplete = False

            If Not Main.SerialPort1.IsOpen Then
                log.LogEvent("Error in BeginRecord. Selected Serial Port (" & Main.SerialPort1.PortName & ") not Available.", LogType.Info)
                MessageBox.Show("Serial Port Error trying to begin recording", "Recording Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' Stamps the trial record with the software version and the current filter and data
            ' type settings.
            RecordData.swVersion = SysConfigModule.SWVersionName
            RecordData.filterTypeIndex = Config.FilterTypeIndex
            RecordData.dataTypeIndex = Config.DataTypeIndex
            timerCount = 0
            ' Trigger mode waits in state 4 for the gun. Keyboard mode starts in state 5 and stays
            ' there until data shows up and ReceiveTimer_Tick moves it to 7.
            If RecordMode = 0 Then              ' Configure record form for trigger mode
                RecordStatusModeLabel.Text = "Trigger Mode"
                SetRecordConfig(4)
            ElseIf RecordMode = 1 Then          ' Configure record form for key mode
                RecordStatusModeLabel.Text = "Keyboard Mode"
                SetRecordConfig(5)
            End If
            ' Resets the sample index and all displays, so the new recording starts from sample 0.
            currSample = 0
            SpeedTextBox.Text = 0
            ClearTable()
            ClearGraph()
            InitSpeedo()
            ' Both port buffers are emptied, so bytes left from before this session are not read
            ' as the first sample, which would also count as the first data arrival.
            Main.SerialPort1.DiscardOutBuffer()
            Main.SerialPort1.DiscardInBuffer()

            ' Only ReceiveTimer starts here; its first tick starts RecordTimeoutTimer.
            ReceiveTimer.Start()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clear record form graph object.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearGraph()
        Try
            Graph.PeGrid.Configure.ManualMaxY = 1
            Graph.PeGrid.Configure.ManualMinY = 0
            Graph.PeGrid.Configure.ManualMaxX = 1
            Graph.PeGrid.Configure.ManualMinX = 0

            ' Three null points replace the earlier data, so the graph shows empty axes until
            ' ReceiveTimer_Tick sets Points from currSample again.
            Graph.PeData.Points = 3
            Graph.PeData.X(0, 0) = SysConfigModule.graphNullData
            Graph.PeData.Y(0, 0) = SysConfigModule.graphNullData
            Graph.PeData.X(0, 1) = SysConfigModule.graphNullData
            Graph.PeData.Y(0, 1) = SysConfigModule.graphNullData
            Graph.PeData.X(0, 2) = SysConfigModule.graphNullData
            Graph.PeData.Y(0, 2) = SysConfigModule.graphNullData
            Graph.PeFunction.ReinitializeResetImage()
            Graph.Refresh()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Set initial value of record form's
    '''  speedometer.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitSpeedo()
        Try

            Speedometer.Value = 0

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clear record form table.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearTable()
        Try
            DataGridView.Rows.Clear()
            SampleCountTextBox.Text = 0
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handle enabling speedometer.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SpeedoDisplayCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeedoDisplayCheckBox.CheckedChanged
        Try
            ' Passes the new Checked value to SpeedoDisplayEnable; the graph and table handlers
            ' below work the same way.
            If SpeedoDisplayCheckBox.Checked = True Then
                SpeedoDisplayEnable(True)
            Else
                SpeedoDisplayEnable(False)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handle enabling graph.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GraphDisplayCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphDisplayCheckBox.CheckedChanged
        Try
            If GraphDisplayCheckBox.Checked = True Then
                GraphDisplayEnable(True)
            Else
                GraphDisplayEnable(False)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handle enabling table.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TableDisplayCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TableDisplayCheckBox.CheckedChanged
        Try
            If TableDisplayCheckBox.Checked = True Then
                TableDisplayEnable(True)
            Else
                TableDisplayEnable(False)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handle enabling on or off of speedometer
    '''  display.
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Private Sub SpeedoDisplayEnable(ByVal value As Boolean)
        Try
            If value = True Then
                ' Switching on sets SpeedoEnabled and the colours only while PortState is below 6
                ' (idle, setup, error, waiting for trigger or no data), so the display cannot
                ' start during capture or after completion. Switching off works in every state.
                If PortState < 6 Then
                    SpeedoEnabled = True
                    Speedometer.MajorIndexTextColor = Color.Black
                    Speedometer.MajorIndexColor = Color.Red
                    Speedometer.MinorIndexColor = Color.Black
                    Speedometer.OuterArcColor = Color.Red
                    Speedometer.NeedleColor = Color.Red
                    Speedometer.TitleTextColor = Color.Black
                End If

            Else
                SpeedoEnabled = False
                Speedometer.MajorIndexTextColor = Color.LightGray
                Speedometer.MajorIndexColor = Color.LightGray
                Speedometer.MinorIndexColor = Color.LightGray
                Speedometer.OuterArcColor = Color.LightGray
                Speedometer.NeedleColor = Color.LightGray
                Speedometer.TitleTextColor = Color.LightGray

            End If
            Speedometer.Enabled = value
            SpeedoGroupBox.Enabled = value
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handle enabling on or off of graph
    '''  display.
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Private Sub GraphDisplayEnable(ByVal value As Boolean)
        Try
            If value = True Then
                ' Follows the same PortState-below-6 rule as SpeedoDisplayEnable; switching off
                ' also greys the graph's foreground and text.
                If PortState < 6 Then
                    GraphEnabled = True
                    Graph.PeColor.GraphForeground = Color.Black
                    Graph.PeColor.Text = Color.Black
                End If
            Else
                GraphEnabled = False
                Graph.PeColor.GraphForeground = Color.LightGray
                Graph.PeColor.Text = Color.LightGray
            End If
            Graph.Enabled = value
            GraphGroupBox.Enabled = value

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handle enabling on or off of table
    '''  display.
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Private Sub TableDisplayEnable(ByVal value As Boolean)
        Try
            If value = True Then
                ' Follows the same PortState rule. An enabled table gets a border and visible
                ' headers; a disabled one is greyed and has no headers.
                If PortState < 6 Then
                    TableEnabled = True
                    DataGridView.BorderStyle = BorderStyle.FixedSingle
                    DataGridView.ColumnHeadersVisible = True
                    DataGridView.BackgroundColor = SystemColors.AppWorkspace
                End If
            Else
                TableEnabled = False
                DataGridView.BorderStyle = BorderStyle.None
                DataGridView.ColumnHeadersVisible = False
                DataGridView.BackgroundColor = Color.LightGray
            End If

            DataGridView.Enabled = value
            TableSamplesLabel.Enabled = value
            SampleCountTextBox.Enabled = value
            DataGroupBox.Enabled = value

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handle clicking to turn trigger mode 
    '''  on.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TriggerOnButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TriggerOnButton.Click
        Try
            ' Cancels any capture so the timers are stopped during the command exchange, sets the
            ' gun's trigger on, and then starts a fresh recording.
            CancelRecord()
            SetTrigger(True)
            BeginRecord()
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Handle clicking to turn trigger mode 
    '''  off.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TriggerOffButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TriggerOffButton.Click
        Try
            ' ReceiveTimer is stopped before the command, so the gun's reply is not read as a
            ' sample; polling is not restarted here.
            ReceiveTimer.Stop()
            SetTrigger(False)

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Set trigger mode on/off by sending cmd to
    '''  gun.
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Private Sub SetTrigger(ByVal value As Boolean)
        Try
            Dim triggerval As Integer
            If value = True Then
                ' The gun command takes 1 for on and 0 for off.
                triggerval = 1
            Else
                triggerval = 0
            End If
            Dim response As New MessageResponseDatum
            ' If the exchange fails, an error box is shown and the trigger label is left as it
            ' was. If it succeeds, the gun is queried again so the label shows its actual setting.
            If msg.SendMessage(response, MsgCommandID.SetTrigger, triggerval) Then
                Dim statusval As Integer = response.IntegerReturnValue
            Else
                If SysConfigModule.logVerboseMode Then log.LogEvent("Message error in Record.SetTrigger", LogType.Info)
                MessageBox.Show("Trying to Set Trigger, but Gun not responding.", "Error Communicating with Radar Gun", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            UpdateTriggerStatus()
            Exit Sub

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Handle selecting off save mode radio button.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SaveOffButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveOffButton.Click
        Try
            SetSaveMode(0)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hanlde selecting auto button on save mode.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SaveAutoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAutoButton.Click
        Try
            SetSaveMode(1)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handle selecting prompt save mode.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SavePromptButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePromptButton.Click
        Try
            SetSaveMode(2)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Set save mode based on passed radio button
    '''  selection for radar gun controls.
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Private Sub SetSaveMode(ByVal value As Integer)
        ' Reception is paused for the exchange. The restart after End Try runs even when the Try
        ' body throws, so an exception does not leave polling stopped.
        Dim receiving As Boolean = PauseReceive()
        Try
            Dim response As New MessageResponseDatum
            ' value uses the same codes that UpdateSaveModeStatus decodes: 0 off, 1 auto, 2
            ' prompt.
            If msg.SendMessage(response, MsgCommandID.SetSaveMode, value) Then
                ' Don't need to check return value since subsequent status
                '  check will show if error occured.  If error occurs gracefull
                '  exite return value checked here would produce error message
                Dim returnval As Integer = response.IntegerReturnValue
            Else
                If SysConfigModule.logVerboseMode Then log.LogEvent("Message error in Record.SetSaveMode", LogType.Info)
            End If
            ' The label is refreshed from the gun whether or not the command succeeded.
            UpdateSaveModeStatus()


        Catch ex As Exception
            log.LogException(ex)
        End Try
        If receiving Then ReceiveTimer.Start()
    End Sub

    ''' <summary>
    ''' Handle selecting overwrite on button
    '''  in radar gun control.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub NVMOverWriteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NVMOverWriteButton.Click
        Try
            SetOverWriteMode(1)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handle selecting overwrite off button
    '''  in radar gun control.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub NVMStopButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NVMStopButton.Click
        Try
            SetOverWriteMode(0)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Set overwrite mode based on passed radio button
    '''  selection for radar gun controls.
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Private Sub SetOverWriteMode(ByVal value As Integer)
        ' Follows the same pause, send, re-query and resume pattern as SetSaveMode, with 1 for
        ' overwrite and 0 for stop, matching the ON and OFF decoding in UpdateOverWriteStatus.
        Dim receiving As Boolean = PauseReceive()
        Try
            Dim response As New MessageResponseDatum
            If msg.SendMessage(response, MsgCommandID.SetOverWrite, value) Then
                Dim returnval As Integer = response.IntegerReturnValue
            Else
                If SysConfigModule.logVerboseMode Then log.LogEvent("Message error in Record.SetOverWriteMode", LogType.Info)
            End If
            UpdateOverWriteStatus()
        Catch ex As Exception
            log.LogException(ex)
        End Try
        If receiving Then ReceiveTimer.Start()
    End Sub

    ''' <summary>
    ''' Stops ReceiveTimer while the gun is asked and returns whether it ran. Under Mono a ReadLine
    ''' that times out drops the bytes it read, so a running ReceiveTimer takes the gun's reply. The
    ''' caller starts it again, and its next tick restarts RecordTimeoutTimer.
    ''' </summary>
    Private Function PauseReceive() As Boolean
        ' Assigning to the function name sets the return value. In the single-line If, both Stop
        ' calls after Then run only when ReceiveTimer was enabled.
        PauseReceive = ReceiveTimer.Enabled
        If PauseReceive Then ReceiveTimer.Stop() : RecordTimeoutTimer.Stop()
    End Function

    ''' <summary>
    ''' Obtain and display current gun status for trigger source,
    '''  save mode and over-write.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetGunStatus()
        Me.Cursor = Cursors.WaitCursor
        Dim receiving As Boolean = PauseReceive()
        Try
            ' A False result means the user chose Cancel after the gun did not answer, or an
            ' exception occurred. GoTo then skips the remaining queries and jumps to the Cont
            ' label (labels ignore case), which shares the cursor reset and timer restart with the
            ' normal path.
            If UpdateTriggerStatus() = False Then GoTo cont
            If UpdateSaveModeStatus() = False Then GoTo cont
            UpdateOverWriteStatus()

        Catch ex As Exception
            log.LogException(ex)
        End Try

Cont:   Me.Cursor = Cursors.Default
        If receiving Then ReceiveTimer.Start()

    End Sub

    ''' <summary>
    ''' Get and display current trigger status of
    '''  radar gun.
    ''' </summary>
    ''' <remarks></remarks>
    Private Function UpdateTriggerStatus() As Boolean
        ' Returns False only when the gun does not answer and the user picks Cancel, or when an
        ' exception occurs. A reply outside 0 and 1 (for example 2) shows the placeholder and an
        ' error box but still returns True, as does choosing OK after no answer.
        UpdateTriggerStatus = False
        Dim statusval As Integer = 0
        Try
            Dim response As New MessageResponseDatum
            If msg.SendMessage(response, MsgCommandID.GetTrigger, 0) Then
                statusval = response.IntegerReturnValue
                If statusval = 0 Then
                    TriggerStatusLabel.Text = "OFF"
                ElseIf statusval = 1 Then
                    TriggerStatusLabel.Text = "ON"
                Else
                    TriggerStatusLabel.Text = statusLabelNull
                    MessageBox.Show("Trigger Status Response Error.", "Error Communicating with Radar Gun", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                If SysConfigModule.logVerboseMode Then log.LogEvent("Message error in Record.UpdateTriggerStatus", LogType.Info)
                If MessageBox.Show("Trying to update Trigger status, but Gun not responding.", "Error Communicating with Radar Gun", MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Cancel Then
                    Exit Function
                End If
            End If

            UpdateTriggerStatus = True
        Catch ex As Exception
            log.LogException(ex)
        End Try


    End Function

    ''' <summary>
    ''' Get and display current save mode of radar
    '''  gun.
    ''' </summary>
    ''' <remarks></remarks>
    Private Function UpdateSaveModeStatus() As Boolean
        ' Decodes 0 as OFF, 1 as AUTO and 2 as PROMPT; any other reply shows the placeholder. The
        ' return value follows the same rules as UpdateTriggerStatus.
        UpdateSaveModeStatus = False
        Dim statusval As Integer = 0
        Try
            Dim response As New MessageResponseDatum
            If msg.SendMessage(response, MsgCommandID.GetSaveMode, 0) Then
                statusval = response.IntegerReturnValue
                If statusval = 0 Then
                    SaveLabel.Text = "OFF"
                ElseIf statusval = 1 Then
                    SaveLabel.Text = "AUTO"
                ElseIf statusval = 2 Then
                    SaveLabel.Text = "PROMPT"
                Else
                    SaveLabel.Text = statusLabelNull
                    MessageBox.Show("Save Status Response Error.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                If SysConfigModule.logVerboseMode Then log.LogEvent("Message error in Record.UpdateSaveModeStatus", LogType.Info)
                If MessageBox.Show("Trying to update Save Mode status, but Gun not responding.", "Error Communicating with Radar Gun", MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Cancel Then
                    Exit Function
                End If
            End If

            UpdateSaveModeStatus = True
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Function

    ''' <summary>
    ''' Get and display current over-write mode of radar
    '''  gun.
    ''' </summary>
    ''' <remarks></remarks>
    Private Function UpdateOverWriteStatus() As Boolean
        ' Decodes 0 as OFF and 1 as ON, with the same return rules as the other status queries.
        UpdateOverWriteStatus = False
        Dim statusval As Integer = 0
        Try
            Dim response As New MessageResponseDatum
            If msg.SendMessage(response, MsgCommandID.GetOverWrite, 0) Then
                statusval = response.IntegerReturnValue

                If statusval = 0 Then
                    OverWriteLabel.Text = "OFF"
                ElseIf statusval = 1 Then
                    OverWriteLabel.Text = "ON"
                Else
                    OverWriteLabel.Text = statusLabelNull
                    MessageBox.Show("OverWrite Status Response Error.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If
            Else
                If SysConfigModule.logVerboseMode Then log.LogEvent("Message error in Record.UdateOverWriteStatus", LogType.Info)
                If MessageBox.Show("Trying to update Over-Write status, but Gun not responding.", "Error Communicating with Radar Gun", MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Cancel Then
                    Exit Function
                End If
            End If

            UpdateOverWriteStatus = True
        Catch ex As Exception
            log.LogException(ex)
        End Try


    End Function

    ''' <summary>
    ''' Handle initial start delay when opening
    '''  form.  begin capturing on ATS II gun if selected.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub StartDelayTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartDelayTimer.Tick
        Try

            ' Stopped first, so it acts only once. Gun settings are queried only for the ATS II
            ' gun; recording then starts from idle with the normal cursor restored.
            StartDelayTimer.Stop()
            If Main.Config.ATSIIGunUsed Then GetGunStatus()
            SetRecordConfig(0)
            Me.Cursor = Cursors.Default
            BeginRecord()
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Handle clicking on clear button to cancel
    '''  in-progress recording and clear display.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ClearTSButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearTSButton.Click
        Try
            ' Stops the session in the idle state and blanks every display. Unlike BeginRecord, it
            ' leaves the port buffers and currSample as they are, and recording stays stopped
            ' until a mode button, Trigger On, or F2 or F3 starts it.
            CancelRecord()
            SpeedTextBox.Text = 0
            ClearTable()
            ClearGraph()
            InitSpeedo()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

End Class
