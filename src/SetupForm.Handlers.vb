Partial Public Class SetupForm
    Inherits System.Windows.Forms.Form

    Private displayUnitsChanged As Boolean = False
    Private graphItemsChanged As Boolean = False

    Private setupChanged As Boolean = False

    Friend Sub New(ByRef theMain As Main)
        ' Set up window owner
        Me.Main = theMain
        ' log has to be set before InitializeComponent and SetupInit, because the catch blocks in
        ' SetupInit and the handlers use it.
        Me.log = theMain.log
        Me.Record = theMain.Record

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetupInit()                         'Initialize all the setup information  
    End Sub

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            'Check for the Escape key
            If e.KeyValue = Keys.Escape Then
                If CheckSetupChanged() Then
                    ' If the user picks Cancel in this box, DialogResult is not set and the dialog
                    ' stays open with its edits.
                    If MessageBox.Show("Settings have changed.  Exit anyway?", "Setup Configuration", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.OK Then
                        Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    End If
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetupForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try
            ' The dialog leaves the shared SerialPort1 closed however it is dismissed, whether by
            ' OK, Cancel, Escape or the close box.
            If Me.Main.SerialPort1.IsOpen Then
                Me.Main.SerialPort1.Close()
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub SetupForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call PopulateSetupForm()            'Populate the window with the existing configuration

            'Set the Start Tab Page
            Select Case setupStartOption
                ' Options 0 and 1 open the same page with the same focus.
                Case 0                          'Input Options Page
                    Me.SetupTabControl.SelectedTab = Me.InputOptionsTabPage
                    Me.InputPortComboBox.Focus()
                Case 1                          'Input Options Page
                    Me.SetupTabControl.SelectedTab = Me.InputOptionsTabPage
                    Me.InputPortComboBox.Focus()
                Case 2                          'Input Options Page
                    Me.SetupTabControl.SelectedTab = Me.InputOptionsTabPage
                    Me.RadarUnitsComboBox.Focus()
                Case 3                          'Record Options Page
                    Me.SetupTabControl.SelectedTab = Me.RecordOptionsTabPage
                    ' Focus goes to whichever save mode is checked. When neither of the first two
                    ' is checked, it falls to Quick Save.
                    If ManualSaveRadioButton.Checked = True Then
                        ManualSaveRadioButton.Focus()
                    ElseIf AutoSaveRadioButton.Checked = True Then
                        AutoSaveRadioButton.Focus()
                    Else
                        QuickSaveRadioButton.Focus()
                    End If
                Case 4                          'Process Options Page
                    Me.SetupTabControl.SelectedTab = Me.ProcessOptionsTabPage
                    Me.DefaultTrialTypeComboBox.Focus()
                Case 5
                    Me.SetupTabControl.SelectedTab = Me.ProcessOptionsTabPage
                    Me.DefaultFilterComboBox.Focus()
            End Select
            ' Filling the controls in PopulateSetupForm raises the SelectedIndexChanged and
            ' CheckedChanged handlers, which mark a change. Clearing the mark afterwards leaves
            ' Apply disabled until the user edits something.
            MarkSomethingChanged(False)             'Wait for a change to be made
            ' Resetting to 0 makes the next opening start on the Input Options page unless the
            ' caller sets the option again.
            setupStartOption = 0                    'Reset the Start Tab Page

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the fixed lists once, in the constructor. This happens before Load, so
    ''' PopulateSetupForm can select entries by index.
    ''' </summary>
    Private Sub SetupInit()
        ' Add any initialization. 

        Try
            'Setup the HELP File
            HelpProvider1.HelpNamespace = appFilePath + helpFileName
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.Topic)     'Set the Navigator to a Topic
            HelpProvider1.SetHelpKeyword(Me, helpConfigForm)                    'Index to this page

            'Load the possible Radar Units
            RadarUnitsComboBox.Items.Add(RadarUnitsNames(1))
            RadarUnitsComboBox.Items.Add(RadarUnitsNames(2))
            RadarUnitsComboBox.Items.Add(RadarUnitsNames(3))
            RadarUnitsComboBox.Items.Add(RadarUnitsNames(4))

            'Load the possible Data Types
            For i = 0 To DataTypeNames.Length - 1
                DefaultTrialTypeComboBox.Items.Add(DataTypeNames(i))
            Next

            'Load the possible Data Filters
            For i = 0 To DataFilterNames.Length - 1
                DefaultFilterComboBox.Items.Add(DataFilterNames(i))
            Next

            'Load the Display Units
            DisplayUnitsComboBox.Items.Add(DisplayUnitsNames(1))
            DisplayUnitsComboBox.Items.Add(DisplayUnitsNames(2))
            DisplayUnitsComboBox.Items.Add(DisplayUnitsNames(3))
            DisplayUnitsComboBox.Items.Add(DisplayUnitsNames(4))

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub


    Private Sub AutoEditRadioButton_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoEditRadioButton.Click
        Try
            ' Each click flips the state, so the button can be cleared again like a check box.
            If Me.AutoEditRadioButton.Checked Then
                Me.AutoEditRadioButton.Checked = False
            Else
                Me.AutoEditRadioButton.Checked = True
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub AutoCommentRadioButton_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoCommentRadioButton.Click
        Try
            If AutoCommentRadioButton.Checked Then
                AutoCommentRadioButton.Checked = False
            Else
                AutoCommentRadioButton.Checked = True
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub CancelButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton1.Click
        Try
            'Close this Setup Form and return to the Main Form without Change
            Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Settings are saved only when CheckSetupChanged finds a difference. Its early returns stop at
    ''' the first difference found.
    ''' </summary>
    Private Sub OKButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton1.Click
        Try
            'Close the Setup Form and return to the Main Form
            If CheckSetupChanged() Then
                ' SaveConfig converts the trials, statistics and graph when the display units change.
                Call SaveConfig()

                If graphItemsChanged = True Then
                    Me.Main.Graph.ReBuildGraph()
                End If
            End If

            graphItemsChanged = False               'Reset the flag
            displayUnitsChanged = False             'Reset the flag
            ' The dialog returns OK even when nothing differed from the stored configuration.
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub ApplyButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton1.Click
        Try
            If CheckSetupChanged() Then
                Call SaveConfig()
            End If

            If graphItemsChanged = True Then
                Me.Main.Graph.ReBuildGraph()
            End If

            graphItemsChanged = False               'Reset the flag
            displayUnitsChanged = False             'Reset the flag

            ' Apply stays disabled until the next edit, while the dialog stays open.
            MarkSomethingChanged(False)             'The changed have been applied

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Puts the trials in use, the statistics and the graph into Config's display units when
    ''' they differ from fromUnits, the units before Config changed. Each trial's own
    ''' displayUnitsIndex is the units it is converted from.
    ''' </summary>
    Friend Sub ConvertToDisplayUnits(fromUnits As Integer)
        If fromUnits = Me.Main.Config.DisplayUnitsIndex Then Return
        'Change the data for all existing trials to match the new Display Units
        Dim index As Integer
        For index = 0 To Me.Main.TrialData.Length - 1
            ' Only slots in use are converted and marked changed. Other slots in
            ' TrialData are left as they are.
            If Me.Main.TrialData(index).inUse = True Then
                Me.Main.TrialMath.TranslateDataUnits(Me.Main.TrialData(index), 5, Me.Main.TrialData(index).displayUnitsIndex, Me.Main.Config.DisplayUnitsIndex)
                Me.Main.MarkTrialChanged(index, True)
            End If
        Next
        ' Stats are reset to factory defaults and recomputed so that they follow
        ' the new units.
        Me.Main.Stats.LoadFactoryDefaultStats()
        Me.Main.Stats.UpdateStats()                 'Update the stats to the new units
        Me.Main.Graph.ReBuildGraph()                    'Display Units have changed, need to rebuild the graph
    End Sub

    ''' <summary>
    ''' Errors from the port search are swallowed without logging.
    ''' </summary>
    Private Sub ComSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComSearchButton.Click
        Try
            Call GetAvailableComPorts()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Me.Main.EditDataProcProfile()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub TestGunDataButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestGunDataButton.Click
        Try
            Dim newMessageTestForm As New GunDataTestForm(Me.Main)
            newMessageTestForm.ShowDialog()

        Catch ex As Exception
        End Try
    End Sub


    Private Sub AutoGunSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoGunSearchButton.Click
        Try
            Dim newGunAutoSearchForm As New GunAutoSearchForm(Me.Main, Me)
            newGunAutoSearchForm.ShowDialog()

        Catch ex As Exception
        End Try
    End Sub


    Private Sub LoadSetupFileMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadSetupFileMenuItem.Click
        Try
            LoadSetupFile()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SaveSetupFileMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSetupFileMenuItem.Click
        Try
            SaveSetupFile("")

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub LoadUserDefaultMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LoadUserDefaultMenuItem1.Click
        Try
            LoadUserDefaults()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SaveUserDefaultMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveUserDefaultMenuItem.Click
        Try
            SaveUserDefaults()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub LoadFactoryDefaultMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LoadFactoryDefaultMenuItem.Click
        Try
            LoadFactoryDefaults()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Moving focus to the group box takes it off the radio buttons inside it.
    ''' </summary>
    Private Sub GunTypeGroupBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GunTypeGroupBox.MouseMove
        Try
            GunTypeGroupBox.Focus()         'This removes focus from the radio buttons

        Catch ex As Exception
        End Try
    End Sub

    Private Sub DefaultTypeGroupBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DefaultTypeGroupBox.MouseMove
        Try
            DefaultTypeGroupBox.Focus()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComPortSetupButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComPortSetupButton.Click
        Try
            'Get Setup Information from User
            Dim tempBaudRate As Integer
            ' The port setup dialog edits Config directly, so the old baud rate has to be captured
            ' before it opens.
            tempBaudRate = CInt(Me.Main.Config.SerialPortBaudRate)          'Record the existing Baud Rate

            Dim newSerialPortSetup As New SerialPortSetup(Me, Me.Main)
            newSerialPortSetup.ShowDialog()                                 'Allow the user to make changes

            ' Only a baud-rate change is marked. Other edits made in that dialog leave Apply as it
            ' was.
            If CInt(tempBaudRate) <> Me.Main.Config.SerialPortBaudRate Then 'The Baud Rate has been altered
                MarkSomethingChanged(True)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub DisplayUnitsComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisplayUnitsComboBox.SelectedIndexChanged
        Try
            MarkSomethingChanged(True)

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadarUnitsComboBox.SelectedIndexChanged, InputPortComboBox.SelectedIndexChanged, DefaultTrialTypeComboBox.SelectedIndexChanged, DefaultFilterComboBox.SelectedIndexChanged
        Try
            MarkSomethingChanged(True)

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub


    Friend Sub RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoCommentRadioButton.CheckedChanged, AutoEditRadioButton.CheckedChanged, ATSGunTypeRadioButton.CheckedChanged, ATSIIGunTypeRadioButton.CheckedChanged, QuickSaveRadioButton.CheckedChanged, AutoSaveRadioButton.CheckedChanged, ManualSaveRadioButton.CheckedChanged
        Try
            MarkSomethingChanged(True)

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TableGraphicCheckBox.CheckedChanged, GraphGraphicCheckBox.CheckedChanged, SpeedoGraphicCheckBox.CheckedChanged
        Try
            MarkSomethingChanged(True)

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub RangeLimitTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            MarkSomethingChanged(True)

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub


    ''' <summary>
    ''' setupChanged and the Apply button's Enabled state are always set together here.
    ''' </summary>
    Private Sub MarkSomethingChanged(ByVal value As Boolean)
        'This routine marks a change in the setup configuration information
        '   Used to determine if the Save warning should be issued

        Try
            If value = True Then
                Me.setupChanged = True                  'Mark that something changed
                Me.ApplyButton1.Enabled = True          'Enable the Apply Button
            Else
                Me.setupChanged = False                 'Reset the marker
                Me.ApplyButton1.Enabled = False         'Disable the Apply Button
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The first difference found returns True, and the later comparisons are skipped.
    ''' </summary>
    Friend Function CheckSetupChanged() As Boolean
        'This routine compares the Setup form values with the existing configuration
        '   Used to determine if the Save warning should be issued

        Try
            'Compare ATSII Gun Check
            If ATSIIGunTypeRadioButton.Checked <> Me.Main.Config.ATSIIGunUsed Then
                Return True                             'It's Different
            End If

            'Compare Serial Port Setting
            If InputPortComboBox.SelectedItem <> Me.Main.Config.SelectedInputPort Then
                Return True                             'There are changes
            End If

            'Compare Default Trial Type
            If DefaultTrialTypeComboBox.SelectedIndex <> Me.Main.Config.DataTypeIndex Then
                Return True                             'There are changes
            End If

            'Compare Default Filter
            If Me.Main.Config.FilterTypeIndex <> DefaultFilterComboBox.SelectedIndex Then
                Return True                             'There are changes
            End If

            'Compare Graphic Settings
            If SpeedoGraphicCheckBox.Checked <> Me.Main.Config.UseSpeedoGraphic Then
                Return True                             'There are changes
            ElseIf TableGraphicCheckBox.Checked <> Me.Main.Config.UseTableGraphic Then
                Return True                             'There are changes
            ElseIf GraphGraphicCheckBox.Checked <> Me.Main.Config.UseGraphGraphic Then
                Return True                             'There are changes
            End If

            'Compare Display Units
            If DisplayUnitsComboBox.SelectedIndex <> Me.Main.Config.DisplayUnitsIndex - 1 Then
                displayUnitsChanged = True
                Return True                             'There are changes
            End If

            'Compare Record Options
            If AutoEditRadioButton.Checked <> Me.Main.Config.RecordAutoEdit Then
                Return True
            ElseIf AutoCommentRadioButton.Checked <> Me.Main.Config.RecordAutoComment Then
                Return True
            End If

            'Compare Message Protocol Timer times
            If CDbl(MsgRespTimerTextBox.Text) <> Me.Main.Config.timerMessageResponseInterval Then
                Return True
            ElseIf CDbl(MsgRespErrorTimerTextBox.Text) <> Me.Main.Config.timerMessageResponseErrorInterval Then
                Return True
            ElseIf CDbl(MsgSendTimerTextBox.Text) <> Me.Main.Config.timerMessageTransmitInterval Then
                Return True
            ElseIf CDbl(MsgSendCountTextBox.Text) <> Me.Main.Config.timerMessageTransmitCount Then
                Return True
            ElseIf CDbl(DataReceiveTimerTextBox.Text) <> Me.Main.Config.timerDataReceiveInterval Then
                Return True
            ElseIf CDbl(RecordEndTimerTextBox.Text) <> Me.Main.Config.timerRecordTimeoutInterval Then
                Return True
            ElseIf CDbl(PackResponseTimerTextBox.Text) <> Me.Main.Config.timerPackResponseInterval Then
                Return True
            ElseIf PackResponseTriesNumUpDown.Value <> Me.Main.Config.timerPackResponseTries Then
                Return True
            ElseIf UploadReceiveTimerNumUpDown.Value <> Me.Main.Config.timerUploadReceiveInterval Then
                Return True
            ElseIf UploadTimeoutTimerNumUpDown.Value <> Me.Main.Config.timerUploadTimeoutInterval Then
                Return True
            End If

            'Check Radar Units
            Select Case RadarUnitsComboBox.SelectedIndex
                ' The stored RadarUnitsIndex is the combo index plus one, as SaveConfig stores it.
                Case 1                             'Kilometers per Hour
                    If Me.Main.Config.RadarUnitsIndex <> 2 Then
                        Return True                         'Radar Units have changed
                    End If
                Case 2                             'Meters per Second
                    If Me.Main.Config.RadarUnitsIndex <> 3 Then
                        Return True                         'Radar Units have changed
                    End If
                Case 3                             'Knots
                    If Me.Main.Config.RadarUnitsIndex <> 4 Then
                        Return True                         'Radar Units have changed
                    End If
                Case 0                             'Miles per Hour
                    If Me.Main.Config.RadarUnitsIndex <> 1 Then
                        Return True                         'Radar Units have changed
                    End If
                ' -1, meaning nothing is selected, always counts as a change.
                Case Else
                    Return True
            End Select

            'Check Display Save Type
            Select Case Me.Main.Config.SaveOptionsIndex
                Case 0
                    If Not ManualSaveRadioButton.Checked Then
                        Return True
                    End If
                Case 1
                    If Not AutoSaveRadioButton.Checked Then
                        Return True
                    End If
                Case 2
                    If Not QuickSaveRadioButton.Checked Then
                        Return True
                    End If
            End Select

            'Check Serial Port Baud Rate
            If Me.Main.SerialPort1.BaudRate <> Me.Main.Config.SerialPortBaudRate Then
                Return True
            End If

            'Nothing changed in settings
            Return False

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function


End Class
