Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Xml.Serialization

Partial Public Class SetupForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the control values into Main.Config without writing a file, then converts to new
    ''' display units; SaveSetupFile calls this before WriteConfig while the dialog is shown. If a
    ''' timer text box holds non-numeric text, CInt throws, the exception is only logged, and every
    ''' field after that point keeps its old value.
    ''' </summary>
    Friend Sub SaveConfig()
        Try
            Dim fromUnits As Integer = Main.Config.DisplayUnitsIndex
            With Main
                .Config.SelectedInputPort = CType(InputPortComboBox.SelectedItem, String)
                ' The baud rate comes from the live serial port object, not from a control on this
                ' form.
                .Config.SerialPortBaudRate = CStr(.SerialPort1.BaudRate)
                If ATSIIGunTypeRadioButton.Checked = True Then
                    .Config.ATSIIGunUsed = True
                    ' The graph title is switched only when it still holds the other gun type's
                    ' default title, so a title the user customised is left alone; Refresh redraws
                    ' the graph with the new title.
                    If .GrphConfig.graphCurrentMainTitle = "TelteRex" Then
                        'reload graph with correct title
                        .GrphConfig.graphCurrentMainTitle = "TelteRex II"
                        .Graph.Graph.PeString.MainTitle = .GrphConfig.graphCurrentMainTitle
                        .Graph.Graph.Refresh()
                    End If
                Else
                    .Config.ATSIIGunUsed = False
                    If .GrphConfig.graphCurrentMainTitle = "TelteRex II" Then
                        'reload graph with correct title
                        .GrphConfig.graphCurrentMainTitle = "TelteRex"
                        .Graph.Graph.PeString.MainTitle = .GrphConfig.graphCurrentMainTitle
                        .Graph.Graph.Refresh()
                    End If
                End If
                ' The combo box index is 0-based but RadarUnitsIndex is stored 1-based, so the
                ' first entry (index 0) is saved as 1; PopulateSetupForm subtracts the 1 again.
                .Config.RadarUnitsIndex = RadarUnitsComboBox.SelectedIndex + 1
                ' DataTypeIndex and FilterTypeIndex are stored 0-based, exactly as the combo box
                ' index.
                .Config.DataTypeIndex = DefaultTrialTypeComboBox.SelectedIndex
                .Config.UseSpeedoGraphic = SpeedoGraphicCheckBox.Checked
                .Config.UseGraphGraphic = GraphGraphicCheckBox.Checked
                .Config.UseTableGraphic = TableGraphicCheckBox.Checked
                .Config.FilterTypeIndex = DefaultFilterComboBox.SelectedIndex
                ' DisplayUnitsIndex is 1-based like RadarUnitsIndex, and it is the value that
                ' ConvertToDisplayUnits compares against fromUnits.
                .Config.DisplayUnitsIndex = DisplayUnitsComboBox.SelectedIndex + 1
                ' The three save radio buttons map to 0, 1 and 2; any state other than manual or
                ' auto, including quick save, is saved as 2.
                If ManualSaveRadioButton.Checked Then
                    .Config.SaveOptionsIndex = 0
                ElseIf AutoSaveRadioButton.Checked Then
                    .Config.SaveOptionsIndex = 1
                Else
                    .Config.SaveOptionsIndex = 2
                End If
                .Config.RecordAutoEdit = AutoEditRadioButton.Checked
                .Config.RecordAutoComment = AutoCommentRadioButton.Checked
                'the following MsgXXX times are in miliseconds. all other times are in seconds.
                .Config.timerMessageResponseInterval = CInt(MsgRespTimerTextBox.Text)
                .Config.timerMessageResponseErrorInterval = CInt(MsgRespErrorTimerTextBox.Text)
                .Config.timerMessageTransmitInterval = CInt(MsgSendTimerTextBox.Text)
                .Config.timerMessageTransmitCount = CInt(MsgSendCountTextBox.Text)
                .Config.timerDataReceiveInterval = CInt(DataReceiveTimerTextBox.Text)
                .Config.timerRecordTimeoutInterval = CInt(RecordEndTimerTextBox.Text)
                .Config.timerPackResponseInterval = CInt(PackResponseTimerTextBox.Text)
                ' The NumericUpDown values are Decimal and only need CInt to fit the Integer
                ' fields.
                .Config.timerPackResponseTries = CInt(PackResponseTriesNumUpDown.Value)
                .Config.timerUploadReceiveInterval = CInt(UploadReceiveTimerNumUpDown.Value)
                .Config.timerUploadTimeoutInterval = CInt(UploadTimeoutTimerNumUpDown.Value)
                ' The status strip is rebuilt from the new settings, using the active trial when
                ' there is one and Nothing otherwise.
                If .ActiveTrialValid Then
                    .PopulateStatusStrip(.TrialData(activeTrialIndex))
                Else
                    .PopulateStatusStrip(Nothing)
                End If
            End With
            ' Conversion runs after all fields are copied so it sees the final DisplayUnitsIndex;
            ' if a CInt above throws, this step is skipped as well.
            ConvertToDisplayUnits(fromUnits)
        Catch Excep As Exception
            log.LogException(Excep)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the port combo box with the serial port names currently present and selects the
    ''' configured port.
    ''' </summary>
    Friend Sub GetAvailableComPorts()
        Dim myPort As String
        Dim mySelected As Boolean

        Try
            mySelected = False
            ' Items are cleared first so that repeated calls do not accumulate duplicate port
            ' names.
            InputPortComboBox.Items.Clear()
            For Each myPort In My.Computer.Ports.SerialPortNames
                InputPortComboBox.Items.Add(myPort)
            Next
            With InputPortComboBox
                ' Items are matched by plain equality against the configured name; the first match
                ' is selected and the search stops there.
                For i As Integer = 0 To (.Items.Count - 1)
                    If .Items.Item(i) = Main.Config.SelectedInputPort Then
                        .SelectedIndex = i
                        mySelected = True
                        Exit For
                    End If
                Next

                ' A configured port that is not currently present is appended and selected anyway,
                ' so reopening the dialog does not silently replace the saved port with another
                ' one.
                If mySelected = False Then
                    .Items.Add(Main.Config.SelectedInputPort)
                    .SelectedIndex = (.Items.Count - 1)
                End If
            End With

        Catch Excep As Exception
            log.LogException(Excep)
        End Try
    End Sub


    Private Sub SetSerialPortOptions()
    End Sub

    ''' <summary>
    ''' Loads every control from Main.Config, the reverse of SaveConfig, and sets the caption from
    ''' configActiveFileNameText.
    ''' </summary>
    Private Sub PopulateSetupForm()
        Try
            Me.Text = "Setup " + configActiveFileNameText
            ' The port list is rebuilt on each populate, so ports attached since the last opening
            ' appear.
            GetAvailableComPorts()
            'temp code until multiple test types are implemented
            If Main.Config.ATSIIGunUsed Then
                ' Checked is set rather than PerformClick, which does nothing while the form is
                ' not yet shown.
                ATSIIGunTypeRadioButton.Checked = True
            Else
                ATSGunTypeRadioButton.Checked = True
            End If
            ' Subtracting 1 undoes the 1-based storage: a stored 1 selects the first entry, and a
            ' stored 0 gives -1, which clears the selection.
            RadarUnitsComboBox.SelectedIndex = Main.Config.RadarUnitsIndex - 1
            DefaultTrialTypeComboBox.SelectedIndex = Main.Config.DataTypeIndex
            SpeedoGraphicCheckBox.Checked = Main.Config.UseSpeedoGraphic
            GraphGraphicCheckBox.Checked = Main.Config.UseGraphGraphic
            TableGraphicCheckBox.Checked = Main.Config.UseTableGraphic
            DefaultFilterComboBox.SelectedIndex = Main.Config.FilterTypeIndex
            DisplayUnitsComboBox.SelectedIndex = Main.Config.DisplayUnitsIndex - 1

            ' Values other than 0, 1 or 2 leave the save radio buttons as they are.
            Select Case Main.Config.SaveOptionsIndex
                Case 0
                    ManualSaveRadioButton.Checked = True
                Case 1
                    AutoSaveRadioButton.Checked = True
                Case 2
                    QuickSaveRadioButton.Checked = True
            End Select

            AutoEditRadioButton.Checked = Main.Config.RecordAutoEdit
            AutoCommentRadioButton.Checked = Main.Config.RecordAutoComment
            'the following MsgXXX times are in miliseconds. all other times are in seconds.
            MsgRespTimerTextBox.Text = CStr(Main.Config.timerMessageResponseInterval)
            MsgRespErrorTimerTextBox.Text = CStr(Main.Config.timerMessageResponseErrorInterval)
            MsgSendTimerTextBox.Text = CStr(Main.Config.timerMessageTransmitInterval)
            MsgSendCountTextBox.Text = CStr(Main.Config.timerMessageTransmitCount)
            DataReceiveTimerTextBox.Text = CStr(Main.Config.timerDataReceiveInterval)
            RecordEndTimerTextBox.Text = CStr(Main.Config.timerRecordTimeoutInterval)
            PackResponseTimerTextBox.Text = CStr(Main.Config.timerPackResponseInterval)
            ' Assigning a NumericUpDown Value outside its Minimum and Maximum throws
            ' ArgumentOutOfRangeException; the catch below then logs it and the remaining fields
            ' and the status strip are not refreshed.
            PackResponseTriesNumUpDown.Value = Main.Config.timerPackResponseTries
            UploadReceiveTimerNumUpDown.Value = Main.Config.timerUploadReceiveInterval
            UploadTimeoutTimerNumUpDown.Value = Main.Config.timerUploadTimeoutInterval

            ' The status strip is refreshed here as in SaveConfig, so it matches the settings just
            ' loaded.
            If Main.ActiveTrialValid Then
                Main.PopulateStatusStrip(Main.TrialData(activeTrialIndex))
            Else
                Main.PopulateStatusStrip(Nothing)
            End If

            'reset somethingChanged state
            MarkSomethingChanged(False)
        Catch Excep As Exception
            log.LogException(Excep)
        End Try
    End Sub

    ''' <summary>
    ''' Serializes Main.Config as XML; a non-empty filename is combined with userAppDataPath,
    ''' otherwise a save dialog chooses the path.
    ''' </summary>
    Friend Sub WriteConfig(Optional filename As String = "")
        Dim serializer As XmlSerializer
        Dim writer As TextWriter
        Dim xmlPath As String = ""
        Dim ns As XmlSerializerNamespaces

        Try
            If filename <> "" Then
                xmlPath = IO.Path.Combine(userAppDataPath, filename)
            Else
                ' The dialog suggests the last file read or written, through configLatestFileName.
                SaveFileDialog1 = New SaveFileDialog With {
                    .Title = "Save Setup Configuration",
                    .InitialDirectory = userAppDataPath,
                    .DereferenceLinks = False,
                    .FileName = configLatestFileName,
                    .Filter = "Setup Configuration Files (*.cfg)|*.cfg|All Files (*.*)|*.*"
                }
                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    xmlPath = SaveFileDialog1.FileName
                End If
            End If

            ' A cancelled dialog leaves xmlPath empty, and the method returns before any caption
            ' or file name state changes.
            If xmlPath = "" Then
                'someone didn't select a file
                Exit Sub
            End If
            ' Only the exact path of the default file in userAppDataPath gets the default caption
            ' text; any other file is captioned by its name without extension.
            If xmlPath = Path.Combine(userAppDataPath, configDefaultFileName) Then
                configActiveFileNameText = configDefaultFileNameText
            Else
                configActiveFileNameText = Path.GetFileNameWithoutExtension(xmlPath)
            End If
            Me.Text = "Setup " + configActiveFileNameText
            ' The caption and latest file name are updated before serializing, so they already
            ' name the new file even if the write below fails.
            configLatestFileName = System.IO.Path.GetFileName(xmlPath)

            ' Create an XmlSerializer for the SetupConfig type.
            ns = New XmlSerializerNamespaces()
            ' Registering an empty prefix and namespace keeps XmlSerializer from adding its
            ' default namespace declarations to the root element.
            ns.Add("", "")
            serializer = New XmlSerializer(GetType(SetupConfig))
            ' Passing False for append truncates an existing file, so the file holds only the new
            ' XML.
            writer = New StreamWriter(xmlPath, False, System.Text.Encoding.GetEncoding(1252))
            serializer.Serialize(writer, Main.Config, ns)
            ' Close the TextWriter.
            writer.Close()
        Catch Excep As Exception
            log.LogException(Excep)
        End Try
    End Sub

    ''' <summary>
    ''' Works like WriteConfig but for Main.GrphConfig and .gcf files, and it changes neither the
    ''' caption nor configLatestFileName.
    ''' </summary>
    Friend Sub WriteGraphConfig(Optional filename As String = "")
        Dim serializer As XmlSerializer
        Dim writer As TextWriter
        Dim xmlPath As String = ""
        Dim ns As XmlSerializerNamespaces

        Try
            If filename <> "" Then
                xmlPath = IO.Path.Combine(userAppDataPath, filename)
            Else
                SaveFileDialog1 = New SaveFileDialog With {
                    .Title = "Save Graph Settings",
                    .InitialDirectory = userAppDataPath,
                    .DereferenceLinks = False,
                    .FileName = "*.gcf",
                    .Filter = "Graph Settings Files (*.gcf)|*.gcf|All Files (*.*)|*.*"
                }
                If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                    xmlPath = SaveFileDialog1.FileName
                End If
            End If
            If xmlPath = "" Then
                'someone didn't select a file
                Exit Sub
            End If

            ' Create an XmlSerializer for the GraphConfig type.
            ns = New XmlSerializerNamespaces()
            ns.Add("", "")
            serializer = New XmlSerializer(GetType(GraphConfig))
            writer = New StreamWriter(xmlPath, False, System.Text.Encoding.GetEncoding(1252))
            serializer.Serialize(writer, Main.GrphConfig, ns)
            ' Close the TextWriter.
            writer.Close()
        Catch Excep As Exception
            log.LogException(Excep)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces Main.Config from a named file in userAppDataPath or from an open dialog; it returns
    ''' False on a missing named file, a cancelled dialog or an exception, and True otherwise, even
    ''' when defaults were substituted.
    ''' </summary>
    Friend Function ReadConfig(Optional filename As String = "") As Boolean
        Dim serializer As XmlSerializer
        Dim reader As IO.FileStream
        Dim xmlPath As String

        Try
            If filename <> "" Then
                xmlPath = IO.Path.Combine(userAppDataPath, filename)
                ' A named file that does not exist is reported and nothing is changed.
                If My.Computer.FileSystem.FileExists(xmlPath) = False Then
                    MessageBox.Show("File """ & xmlPath & """ cannot be found.")
                    Return False
                End If
            Else
                OpenFileDialog1 = New OpenFileDialog
                OpenFileDialog1.Title = ""
                OpenFileDialog1.FileName = configLatestFileName
                OpenFileDialog1.InitialDirectory = userAppDataPath
                OpenFileDialog1.DereferenceLinks = False
                OpenFileDialog1.Title = "Load Setup from File"
                OpenFileDialog1.Filter = "Setup Configuration files (*.cfg)|*.cfg"
                If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                    xmlPath = OpenFileDialog1.FileName
                Else
                    Return False
                End If
            End If

            reader = New IO.FileStream(xmlPath, IO.FileMode.Open)
            ' FilterProfile and the old units are saved before Main.Config is replaced, because
            ' the new object would otherwise lose both.
            Dim profile As FilterConfigDatum = Main.Config.FilterProfile
            Dim fromUnits As Integer = Main.Config.DisplayUnitsIndex
            Try
                ' Create an XmlSerializer for the SetupConfig type.
                serializer = New XmlSerializer(GetType(SetupConfig))
                ' XmlSerializer reports malformed or mismatched XML as InvalidOperationException,
                ' which the handlers below turn into a fresh default SetupConfig.
                Main.Config = CType(serializer.Deserialize(reader), SetupConfig)
                If xmlPath = Path.Combine(userAppDataPath, configDefaultFileName) Then
                    configActiveFileNameText = configDefaultFileNameText
                Else
                    configActiveFileNameText = Path.GetFileNameWithoutExtension(xmlPath)
                End If
            Catch ex1 As FileNotFoundException
                MessageBox.Show("Configuration settings not found; using default settings.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Each fallback installs factory defaults and the factory caption text, so later
                ' code never sees a half-read Config.
                Main.Config = New SetupConfig
                configActiveFileNameText = configFactoryDefaultFileNameText
            Catch ex2 As NullReferenceException
                MessageBox.Show("Configuration settings corrupt(Null); using default settings.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Main.Config = New SetupConfig
                configActiveFileNameText = configFactoryDefaultFileNameText
            Catch ex3 As InvalidOperationException
                MessageBox.Show("Configuration settings corrupt(InvalidOP); using default settings.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Main.Config = New SetupConfig
                configActiveFileNameText = configFactoryDefaultFileNameText
            Finally
                ' Close the FileStream; the processing profile is carried onto the new Config.
                reader.Close()
                ' Restoring the profile in Finally keeps the current filter profile on whichever
                ' Config ended up installed, loaded or default, so it is never taken from the
                ' file.
                Main.Config.FilterProfile = profile
            End Try
            ' Stored values are converted from the units in use before the read into the units of
            ' the Config just installed.
            ConvertToDisplayUnits(fromUnits)
            Return True
        Catch Excep As Exception
            log.LogException(Excep)
        End Try
    End Function

    ''' <summary>
    ''' Replaces Main.GrphConfig from a named file or an open dialog, with the same fallbacks to
    ''' defaults as ReadConfig but without unit conversion.
    ''' </summary>
    Friend Function ReadGraphConfig(Optional filename As String = "") As Boolean
        Dim serializer As XmlSerializer
        Dim reader As IO.FileStream
        Dim xmlPath As String

        Try
            If filename <> "" Then
                xmlPath = IO.Path.Combine(userAppDataPath, filename)
                If My.Computer.FileSystem.FileExists(xmlPath) = False Then
                    ' A missing default graph file is not an error: fresh defaults are used
                    ' silently and the caller still reloads the graph.
                    If filename = configGraphDefaultFileName Then
                        ' just build a new GraphConfig object and return
                        Main.GrphConfig = New GraphConfig
                        Return True
                    Else
                        MessageBox.Show("File """ & xmlPath & """ cannot be found.")
                        Return False
                    End If
                End If
            Else
                OpenFileDialog1 = New OpenFileDialog With {
                    .FileName = "*.gcf",
                    .InitialDirectory = userAppDataPath,
                    .DereferenceLinks = False,
                    .Title = "Load Graph Settings from File",
                    .Filter = "Graph Settings files (*.gcf)|*.gcf"
                }
                If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                    xmlPath = OpenFileDialog1.FileName
                Else
                    Return False
                End If
            End If

            reader = New FileStream(xmlPath, FileMode.Open)
            Try
                ' Create an XmlSerializer for the GraphConfig type.
                serializer = New XmlSerializer(GetType(GraphConfig))
                ' A successful graph read leaves configActiveFileNameText unchanged; only the
                ' fallbacks below set it.
                Main.GrphConfig = CType(serializer.Deserialize(reader), GraphConfig)
            Catch ex1 As FileNotFoundException
                MessageBox.Show("Graph settings not found; using default settings.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Main.GrphConfig = New GraphConfig
                configActiveFileNameText = configFactoryDefaultFileNameText
            Catch ex2 As NullReferenceException
                MessageBox.Show("Graph settings corrupt(Null); using default settings.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Main.GrphConfig = New GraphConfig
                configActiveFileNameText = configFactoryDefaultFileNameText
            Catch ex3 As InvalidOperationException
                MessageBox.Show("Graph settings corrupt(InvalidOP); using default settings.", "Alert", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Main.GrphConfig = New GraphConfig
                configActiveFileNameText = configFactoryDefaultFileNameText
            Finally
                ' Close the FileStream.
                reader.Close()
            End Try
            Return True
        Catch Excep As Exception
            log.LogException(Excep)
        End Try
    End Function

    ''' <summary>
    ''' Lets the user pick a setup file, and refreshes the form only when the read succeeded.
    ''' </summary>
    Friend Sub LoadSetupFile()
        Try
            If ReadConfig() Then
                PopulateSetupForm()
            End If
        Catch Excep As Exception
            log.LogException(Excep)
        End Try
    End Sub

    ''' <summary>
    ''' The graph is rebuilt only when ReadGraphConfig returns True, so a cancelled dialog or
    ''' missing file leaves the current graph as it is.
    ''' </summary>
    Friend Sub LoadGraphSettingsFile(Optional filename As String = "")
        Try
            If ReadGraphConfig(filename) Then
                Main.Graph.ReloadGraph()
            End If
        Catch Excep As Exception
            log.LogException(Excep)
        End Try
    End Sub

    Friend Sub SaveSetupFile(Optional filename As String = "")
        Try
            ' While the dialog is shown the file holds what the form shows; from the main menu
            ' the form is hidden and Main.Config is saved as it is.
            If Visible Then SaveConfig()
            ' An empty filename makes WriteConfig show its save dialog.
            WriteConfig(filename)
        Catch Excep As Exception
            log.LogException(Excep)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then reloads Main.Config from the user default file and refreshes the
    ''' form.
    ''' </summary>
    Friend Sub LoadUserDefaults()
        Try
            If MessageBox.Show("This will overwrite current settings.  Continue?", "Load User Defaults", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                If ReadConfig(configDefaultFileName) Then
                    PopulateSetupForm()
                    'reset somethingChanged state
                    MarkSomethingChanged(False)
                End If
            End If
        Catch Excep As Exception
            log.LogException(Excep)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then saves to the default file name, which makes WriteConfig set the
    ''' default caption text.
    ''' </summary>
    Friend Sub SaveUserDefaults()
        Try
            If MessageBox.Show("This will overwrite the User Default settings file.  Continue?", "Save User Defaults", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                SaveSetupFile(configDefaultFileName)
                ' Repopulating redraws the form with the default caption that WriteConfig just set
                ' and clears the changed flag.
                PopulateSetupForm()
            End If
        Catch Excep As Exception
            log.LogException(Excep)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then swaps in a new SetupConfig while keeping the current filter
    ''' profile, as ReadConfig does.
    ''' </summary>
    Friend Sub LoadFactoryDefaults()
        Try
            If MessageBox.Show("This will overwrite current settings.  Continue?", "Load Factory Defaults", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim profile As FilterConfigDatum = Main.Config.FilterProfile
                Dim fromUnits As Integer = Main.Config.DisplayUnitsIndex
                Main.Config = New SetupConfig
                Main.Config.FilterProfile = profile
                configActiveFileNameText = configFactoryDefaultFileNameText
                ' Values in the fresh defaults are converted from the previous display units
                ' before the form shows them.
                ConvertToDisplayUnits(fromUnits)
                PopulateSetupForm()
            End If
        Catch Excep As Exception
            log.LogException(Excep)
        End Try
    End Sub

End Class
