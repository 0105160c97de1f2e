' The Setup dialog, setup files (.cfg) and the data-processing profile (.dpp).
Imports System.Xml.Serialization

Public Class SetupTests
    Inherits ProgramTest

    Private Shared ReadOnly userFile As String = Path.Combine(TelteRex.SysConfigModule.userAppDataPath, TelteRex.SysConfigModule.configDefaultFileName)

    Private Shared Function ReadCfg(file As String) As TelteRex.SetupConfig
        Using s = IO.File.OpenRead(file)
            Return CType(New XmlSerializer(GetType(TelteRex.SetupConfig)).Deserialize(s), TelteRex.SetupConfig)
        End Using
    End Function

    ''' <summary>Loads a raw 10 mph/s run, processes it and checks it.</summary>
    Private Sub ProcessesRun()
        Dim idx = LoadRad(WriteRad("cfg", {0, 1}, raw:=Ramp(10, 10, 300)))
        m.ProcessTrial(idx)
        Near(10 * GPerMphSec, m.TrialData(idx).procAccel(150), 0.001, "accel")
        Near(10 * m.TrialData(idx).procTimeLine(150), m.TrialData(idx).procData(150), 0.01, "speed")
    End Sub

    ' The Setup dialog opens on the page of each entry point. Apply with every setting changed
    ' stores them and converts the loaded trial and the statistics to the new display units; OK
    ' with only the radar units changed stores them, OK with new display units converts again;
    ' Cancel stores nothing.
    <Fact>
    Public Sub SetupDialogPagesApplyOkCancel()
        Dim idx = LoadRad(WriteRad("units", {0, 60, 60}, {0, 0.5F, 0.5F}, {0, 100, 1000}))
        Dim pages As New List(Of String)
        Dim entries() As Action = {Sub() m.OptionsSetupMenuItem.PerformClick(), Sub() m.SetupViewMenuItem.PerformClick(),
            Sub() m.GoToSetupOptionsMenuItem.PerformClick(), Sub() Raise(m.PortStatusLabel, "OnDoubleClick", EventArgs.Empty),
            Sub() Raise(m.InputUnitsStatusLabel, "OnDoubleClick", EventArgs.Empty), Sub() Raise(m.SaveStatusLabel, "OnDoubleClick", EventArgs.Empty),
            Sub() Raise(m.DataTypeStatusLabel, "OnDoubleClick", EventArgs.Empty), Sub() Raise(m.FilterTypeStatusLabel, "OnDoubleClick", EventArgs.Empty)}
        For Each entry In entries
            OnDialog(Of TelteRex.SetupForm)(Sub(f)
                                                pages.Add(f.SetupTabControl.SelectedTab.Name.Replace("OptionsTabPage", ""))
                                                f.CancelButton1.PerformClick()
                                            End Sub)
            entry()
        Next
        Assert.Equal({"Input", "Input", "Input", "Input", "Input", "Record", "Process", "Process"}, pages)
        m.Config.SelectedInputPort = "/tmp/procstats-none/port"
        OnDialog(Of TelteRex.SetupForm)(
            Sub(f)
                OnDialog(Of TelteRex.SerialPortSetup)(Sub(p)
                                                          p.BaudRateComboBox.SelectedItem = 19200
                                                          p.OK_Button.PerformClick()
                                                      End Sub)
                Assert.Equal("/tmp/procstats-none/port", f.InputPortComboBox.SelectedItem)
                f.ComPortSetupButton.PerformClick()
                f.ATSGunTypeRadioButton.Checked = True
                f.RadarUnitsComboBox.SelectedIndex = 2
                f.SetupTabControl.SelectedTab = f.RecordOptionsTabPage
                f.SpeedoGraphicCheckBox.Checked = False
                f.ManualSaveRadioButton.Checked = True
                f.SetupTabControl.SelectedTab = f.ProcessOptionsTabPage
                f.DefaultTrialTypeComboBox.SelectedIndex = 1
                f.DefaultFilterComboBox.SelectedIndex = 4
                f.DisplayUnitsComboBox.SelectedIndex = 1
                Assert.True(f.ApplyButton1.Enabled)
                f.ApplyButton1.PerformClick()
                Assert.False(f.ApplyButton1.Enabled)
                f.OKButton1.PerformClick()
            End Sub)
        m.OptionsSetupMenuItem.PerformClick()
        Dim c = m.Config
        Assert.Equal({"19200", "False", "3", "False", "0", "1", "4", "2"},
            {c.SerialPortBaudRate, CStr(c.ATSIIGunUsed), CStr(c.RadarUnitsIndex), CStr(c.UseSpeedoGraphic), CStr(c.SaveOptionsIndex),
             CStr(c.DataTypeIndex), CStr(c.FilterTypeIndex), CStr(c.DisplayUnitsIndex)})
        Assert.Equal(19200, m.SerialPort1.BaudRate)
        Dim tr = m.TrialData(idx)
        Assert.Equal(2, tr.displayUnitsIndex)
        Near(96.5606, tr.procData(1), 0.001, "kph")
        Near(304.8, tr.procDist(2), 0.001, "meters")
        Near(0.5, tr.procAccel(1), 0, "g")
        Assert.Equal("0-50 kph Time", m.Stats.StatsList.StatName(0))
        Assert.Equal("Input Units:  M/S", m.InputUnitsStatusLabel.Text)
        Assert.Equal("Port:  /tmp/procstats-none/port", m.PortStatusLabel.Text)
        OnDialog(Of TelteRex.SetupForm)(Sub(f)
                                            f.RadarUnitsComboBox.SelectedIndex = 3
                                            f.OKButton1.PerformClick()
                                        End Sub)
        m.OptionsSetupMenuItem.PerformClick()
        Assert.Equal(4, m.Config.RadarUnitsIndex)
        Dim filterAndUnits = Sub(filter As Integer, units As Integer, ok As Boolean)
                                 OnDialog(Of TelteRex.SetupForm)(Sub(f)
                                                                     f.DefaultFilterComboBox.SelectedIndex = filter
                                                                     f.DisplayUnitsComboBox.SelectedIndex = units
                                                                     If ok Then f.OKButton1.PerformClick() Else f.CancelButton1.PerformClick()
                                                                 End Sub)
                                 m.OptionsSetupMenuItem.PerformClick()
                                 Assert.Equal({6, 3, 3}, {m.Config.FilterTypeIndex, m.Config.DisplayUnitsIndex, tr.displayUnitsIndex})
                             End Sub
        filterAndUnits(6, 2, True)
        Near(26.8224, tr.procData(1), 0.0001, "m/s")
        Near(4.903325, tr.procAccel(1), 0.00001, "m/s/s")
        Near(304.8, tr.procDist(2), 0.001, "meters")
        filterAndUnits(7, 0, False)
    End Sub

    ' A setup whose display units differ, loaded from a file, from the factory defaults
    ' or saved from the Setup dialog before OK, puts the loaded trial, the statistics and the
    ' graph axis in its units, and a trial opened afterwards agrees.
    <Fact>
    Public Sub LoadedSetupConvertsLoadedTrials()
        Dim idx = LoadRad(WriteRad("mph", {0, 60, 60}, {0, 0.5F, 0.5F}, {0, 100, 1000}))
        Dim tr = m.TrialData(idx)
        Dim cfg = Path.Combine(TempDir(), "metric.cfg")
        m.Config.DisplayUnitsIndex = 2
        m.Setup.SaveSetupFile(cfg)
        m.Config.DisplayUnitsIndex = 1
        Assert.True(m.Setup.ReadConfig(cfg))
        idx = LoadRad(WriteRad("later", {0, 60, 60}))
        Dim later = m.TrialData(idx)
        Assert.Equal({2, 2}, {tr.displayUnitsIndex, later.displayUnitsIndex})
        Near(96.5606, tr.procData(1), 0.001, "kph")
        Near(304.8, tr.procDist(2), 0.001, "meters")
        Assert.Equal(tr.procData, later.procData)
        Assert.Equal({"0-50 kph Time", "Speed (kph)"}, {m.Stats.StatsList.StatName(0), m.Graph.Graph.PeString.YAxisLabel})
        Answer(DialogResult.Yes)
        m.SetupLoadFactoryMenuItem.PerformClick()
        Assert.Equal({1, 1}, {tr.displayUnitsIndex, later.displayUnitsIndex})
        Near(60, tr.procData(1), 0.001, "mph")
        Assert.Equal({"0-60 mph Time", "Speed (mph)"}, {m.Stats.StatsList.StatName(0), m.Graph.Graph.PeString.YAxisLabel})
        OnDialog(Of TelteRex.SetupForm)(Sub(f)
                                            f.DisplayUnitsComboBox.SelectedIndex = 1
                                            f.SaveSetupFile(cfg)
                                            f.OKButton1.PerformClick()
                                        End Sub)
        m.OptionsSetupMenuItem.PerformClick()
        Assert.Equal(2, tr.displayUnitsIndex)
        Near(96.5606, tr.procData(1), 0.001, "kph after save and OK")
    End Sub

    ' File > Configuration SetUp: Save User Defaults straight after the start, a .cfg saved
    ' and loaded (the paths below the file dialogs), Factory Defaults (menu and Setup dialog), Load
    ' User Defaults and the exit prompt that saves the default setup; a run processes after each.
    <Fact>
    Public Sub SetupFilesKeepProcessingWorking()
        Dim cfg = Path.Combine(TempDir(), "range.cfg")
        File.Delete(userFile)
        afterClose = Sub() File.Delete(userFile)
        m = StartMain()
        Answer(DialogResult.Yes)
        m.SaveUserDefaultsMenuItem.PerformClick()
        Assert.Equal({1, 2, 0}, {ReadCfg(userFile).DisplayUnitsIndex, ReadCfg(userFile).FilterTypeIndex, ReadCfg(userFile).DataTypeIndex})
        ProcessesRun()
        m.Config.FilterTypeIndex = 5
        m.Setup.SaveSetupFile(cfg)
        Answer(DialogResult.Yes)
        m.SetupLoadFactoryMenuItem.PerformClick()
        Assert.Equal(2, m.Config.FilterTypeIndex)
        ProcessesRun()
        Assert.True(m.Setup.ReadConfig(cfg))
        Assert.Equal(5, m.Config.FilterTypeIndex)
        Assert.Equal("range", TelteRex.SysConfigModule.configActiveFileNameText)
        ProcessesRun()
        Answer(DialogResult.Yes, DialogResult.Yes)
        OnDialog(Of TelteRex.SetupForm)(Sub(f)
                                            f.LoadFactoryDefaultMenuItem.PerformClick()
                                            f.OKButton1.PerformClick()
                                        End Sub)
        m.OptionsSetupMenuItem.PerformClick()
        Assert.Equal(2, m.Config.FilterTypeIndex)
        ProcessesRun()
        m.LoadUserDefaultsMenuItem.PerformClick()
        Assert.Equal(2, m.Config.FilterTypeIndex)
        ProcessesRun()
        m.Config.FilterTypeIndex = 6
        TelteRex.SysConfigModule.statChanged = False
        answered.Clear()
        CloseMain(m, DialogResult.Yes)
        Assert.Equal({"Ralsato Setup"}, answered)
        Assert.Equal(6, ReadCfg(userFile).FilterTypeIndex)
        m = StartMain()
        Assert.Equal(6, m.Config.FilterTypeIndex)
        ProcessesRun()
    End Sub

    ' The profile dialog from the Setup dialog's profile button (its group box is hidden in
    ' the designer, so the click is raised on the button). Dropout processing turned off and saved
    ' to a .dpp (the path below the save dialog) leaves a dropout in the run; Factory puts it back
    ' on, and pressed again keeps its controls enabled; the saved .dpp loaded again is shown and
    ' used.
    <Fact>
    Public Sub ProfileChangesProcessing()
        Dim dpp = Path.Combine(TempDir(), "nodrops.dpp")
        Dim raw = Ramp(10, 10, 300)
        raw(50) = 0
        Dim idx = LoadRad(WriteRad("prof", {0, 1}, raw:=raw, dataType:=2))
        m.TrialData(idx).filterTypeIndex = 0
        Dim dropoutAt45 = Function()
                              m.ProcessTrial(idx)
                              Return m.TrialData(idx).procData(45)
                          End Function
        Dim profile = Sub(act As Action(Of TelteRex.FilterConfigForm))
                          OnDialog(Of TelteRex.SetupForm)(Sub(s)
                                                              OnDialog(act)
                                                              Raise(s.Button1, "OnClick", EventArgs.Empty)
                                                              s.CancelButton1.PerformClick()
                                                          End Sub)
                          Raise(m.FilterTypeStatusLabel, "OnDoubleClick", EventArgs.Empty)
                      End Sub
        profile(Sub(f)
                    f.ProcessDropoutsCheckBox.Checked = False
                    Raise(f, "StoreDataProcProfile", dpp)
                    f.OKButton1.PerformClick()
                End Sub)
        Assert.False(m.Config.FilterProfile.dropOutProcess)
        Near(0, dropoutAt45(), 0, "dropout kept")
        Answer(DialogResult.OK, DialogResult.OK)
        profile(Sub(f)
                    f.LoadFactoryDefaultButton.PerformClick()
                    f.LoadFactoryDefaultButton.PerformClick()
                    Assert.True(f.TrimRepeatedCheckBox.Enabled AndAlso f.InterpLinearRadioButton.Enabled)
                    f.OKButton1.PerformClick()
                End Sub)
        Near(10 * Tp * 55, dropoutAt45(), 0.001, "interpolated")
        m.LoadDataProcProfile(dpp)
        profile(Sub(f)
                    Assert.False(f.ProcessDropoutsCheckBox.Checked)
                    f.CancelButton1.PerformClick()
                End Sub)
        Near(0, dropoutAt45(), 0, "dropout kept")
    End Sub

    ' The XML files: a .cfg holds the public settings only (not the timers or the profile) in
    ' Windows-1252; a corrupt .cfg gives factory settings with a warning, a missing one is refused;
    ' the profile survives both. A corrupt .dpp gives the default profile.
    <Fact>
    Public Sub SetupAndProfileXmlFiles()
        Dim cfg = Path.Combine(TempDir(), "a.cfg")
        m.Config.DisplayUnitsIndex = 3
        m.Setup.SaveSetupFile(cfg)
        Dim text = File.ReadAllText(cfg)
        Assert.StartsWith("<?xml version=""1.0"" encoding=""Windows-1252""?>", text)
        Assert.Contains("<DisplayUnitsIndex>3</DisplayUnitsIndex>", text)
        Assert.DoesNotContain("timer", text)
        Assert.DoesNotContain("FilterProfile", text)
        Dim profile = m.Config.FilterProfile
        File.WriteAllText(cfg, "<SetupConfig><DisplayUnitsIndex>x</DisplayUnitsIndex></SetupConfig>")
        answered.Clear()
        Assert.True(m.Setup.ReadConfig(cfg))
        Assert.Equal(1, m.Config.DisplayUnitsIndex)
        Assert.Same(profile, m.Config.FilterProfile)
        Assert.False(m.Setup.ReadConfig(cfg & ".none"))
        Assert.Equal(1, m.Config.DisplayUnitsIndex)
        Assert.Equal({"Alert", ""}, answered)

        Dim dpp = Path.Combine(TempDir(), "a.dpp")
        profile.trimRangeLimit = 12.5F
        File.WriteAllText(dpp, "<FilterConfigDatum><trimRangeLimit>x</trimRangeLimit></FilterConfigDatum>")
        Answer(DialogResult.OK)
        m.LoadDataProcProfile(dpp)
        Assert.Equal(25, m.Config.FilterProfile.trimRangeLimit)
    End Sub

End Class
