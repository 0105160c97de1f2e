' J19, J20, J21: the Setup dialog, setup files (.cfg) and the data-processing profile (.dpp).
Imports System.Xml.Serialization

Public Class SetupTests
    Inherits Rig

    Private Shared ReadOnly userFile As String = Path.Combine(TelteRex.SysConfigModule.userAppDataPath, TelteRex.SysConfigModule.configDefaultFileName)

    Private Shared Function ReadCfg(file As String) As TelteRex.SetupConfig
        Using s = IO.File.OpenRead(file)
            Return CType(New XmlSerializer(GetType(TelteRex.SetupConfig)).Deserialize(s), TelteRex.SetupConfig)
        End Using
    End Function

    ''' <summary>Loads a raw 10 mph/s run, processes it and checks it.</summary>
    Private Shared Sub ProcessesRun(m As TelteRex.Main)
        Dim idx = LoadTrial(m, "cfg", 0, {0, 1}, raw:=Ramp(10, 10, 300))
        m.ProcessTrial(idx)
        Near(10 * GPerMphSec, m.TrialData(idx).procAccel(150), 0.001, "accel")
        Near(10 * m.TrialData(idx).procTimeLine(150), m.TrialData(idx).procData(150), 0.01, "speed")
    End Sub

    ' J19: the Setup dialog opens on the page of each entry point. Apply with every setting changed
    ' stores them and converts the loaded trial and the statistics to the new display units; OK
    ' with only the radar units changed stores them, OK with new display units converts again;
    ' Cancel stores nothing.
    <Fact>
    Public Sub SetupDialogPagesApplyOkCancel()
        Dim m = StartMain()
        Try
            Dim idx = LoadTrial(m, "units", 0, {0, 60, 60}, {0, 0.5F, 0.5F}, {0, 100, 1000})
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
                CheckDialog()
            Next
            Assert.Equal({"Input", "Input", "Input", "Input", "Input", "Record", "Process", "Process"}, pages)
            m.Config.SelectedInputPort = "/tmp/procstats-none/port"
            OnDialog(Of TelteRex.SetupForm)(
                Sub(f)
                    Assert.Equal("/tmp/procstats-none/port", f.InputPortComboBox.SelectedItem)
                    OnDialog(Of TelteRex.SerialPortSetup)(Sub(p)
                                                              p.BaudRateComboBox.SelectedItem = 19200
                                                              p.OK_Button.PerformClick()
                                                          End Sub)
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
            CheckDialog()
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
            CheckDialog()
            Assert.Equal(4, m.Config.RadarUnitsIndex)
            OnDialog(Of TelteRex.SetupForm)(Sub(f)
                                                f.DefaultFilterComboBox.SelectedIndex = 6
                                                f.DisplayUnitsComboBox.SelectedIndex = 2
                                                f.OKButton1.PerformClick()
                                            End Sub)
            m.OptionsSetupMenuItem.PerformClick()
            CheckDialog()
            Assert.Equal({6, 3, 3}, {m.Config.FilterTypeIndex, m.Config.DisplayUnitsIndex, tr.displayUnitsIndex})
            Near(26.8224, tr.procData(1), 0.0001, "m/s")
            Near(4.903325, tr.procAccel(1), 0.00001, "m/s/s")
            Near(304.8, tr.procDist(2), 0.001, "meters")
            OnDialog(Of TelteRex.SetupForm)(Sub(f)
                                                f.DefaultFilterComboBox.SelectedIndex = 7
                                                f.DisplayUnitsComboBox.SelectedIndex = 0
                                                f.CancelButton1.PerformClick()
                                            End Sub)
            m.OptionsSetupMenuItem.PerformClick()
            CheckDialog()
            Assert.Equal({6, 3, 3}, {m.Config.FilterTypeIndex, m.Config.DisplayUnitsIndex, tr.displayUnitsIndex})
        Finally
            CloseMain(m)
        End Try
    End Sub

    ' J20: File > Configuration SetUp: Save User Defaults straight after the start, a .cfg saved
    ' and loaded (the paths below the file dialogs), Factory Defaults (menu and Setup dialog), Load
    ' User Defaults and the exit prompt that saves the default setup; a run processes after each.
    <Fact>
    Public Sub SetupFilesKeepProcessingWorking()
        Dim cfg = TempFile("range.cfg")
        File.Delete(userFile)
        Dim m = StartMain()
        Try
            Answer(DialogResult.Yes)
            m.SaveUserDefaultsMenuItem.PerformClick()
            Assert.Equal({1, 2, 0}, {ReadCfg(userFile).DisplayUnitsIndex, ReadCfg(userFile).FilterTypeIndex, ReadCfg(userFile).DataTypeIndex})
            ProcessesRun(m)
            m.Config.FilterTypeIndex = 5
            m.Setup.SaveSetupFile(cfg)
            Answer(DialogResult.Yes)
            m.SetupLoadFactoryMenuItem.PerformClick()
            Assert.Equal(2, m.Config.FilterTypeIndex)
            ProcessesRun(m)
            Assert.True(m.Setup.ReadConfig(cfg))
            Assert.Equal(5, m.Config.FilterTypeIndex)
            Assert.Equal("range", TelteRex.SysConfigModule.configActiveFileNameText)
            ProcessesRun(m)
            Answer(DialogResult.Yes, DialogResult.Yes)
            OnDialog(Of TelteRex.SetupForm)(Sub(f)
                                                f.LoadFactoryDefaultMenuItem.PerformClick()
                                                f.OKButton1.PerformClick()
                                            End Sub)
            m.OptionsSetupMenuItem.PerformClick()
            CheckDialog()
            Assert.Equal(2, m.Config.FilterTypeIndex)
            ProcessesRun(m)
            m.LoadUserDefaultsMenuItem.PerformClick()
            Assert.Equal(2, m.Config.FilterTypeIndex)
            ProcessesRun(m)
            m.Config.FilterTypeIndex = 6
            TelteRex.SysConfigModule.statChanged = False
            answered.Clear()
            CloseMain(m, DialogResult.Yes)
            Assert.Equal({"Ralsato Setup"}, answered)
            Assert.Equal(6, ReadCfg(userFile).FilterTypeIndex)
            m = StartMain()
            Assert.Equal(6, m.Config.FilterTypeIndex)
            ProcessesRun(m)
        Finally
            If Not m.IsDisposed Then CloseMain(m)
            File.Delete(userFile)
        End Try
    End Sub

    ' J21: the profile dialog from the Setup dialog's profile button (its group box is hidden in
    ' the designer, so the click is raised on the button). Dropout processing turned off and saved
    ' to a .dpp (the path below the save dialog) leaves a dropout in the run; Factory puts it back
    ' on; the saved .dpp loaded again is shown and used.
    <Fact>
    Public Sub ProfileChangesProcessing()
        Dim m = StartMain()
        Dim dpp = TempFile("nodrops.dpp")
        Try
            Dim raw = Ramp(10, 10, 300)
            raw(50) = 0
            Dim idx = LoadTrial(m, "prof", 2, {0, 1}, raw:=raw)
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
                              CheckDialog()
                          End Sub
            profile(Sub(f)
                        f.ProcessDropoutsCheckBox.Checked = False
                        Raise(f, "StoreDataProcProfile", dpp)
                        f.OKButton1.PerformClick()
                    End Sub)
            Assert.False(m.Config.FilterProfile.dropOutProcess)
            Near(0, dropoutAt45(), 0, "dropout kept")
            Answer(DialogResult.OK)
            profile(Sub(f)
                        f.LoadFactoryDefaultButton.PerformClick()
                        f.OKButton1.PerformClick()
                    End Sub)
            Near(10 * Tp * 55, dropoutAt45(), 0.001, "interpolated")
            m.LoadDataProcProfile(dpp)
            profile(Sub(f)
                        Assert.False(f.ProcessDropoutsCheckBox.Checked)
                        f.CancelButton1.PerformClick()
                    End Sub)
            Near(0, dropoutAt45(), 0, "dropout kept")
        Finally
            CloseMain(m)
        End Try
    End Sub

    ' The XML files: a .cfg holds the public settings only (not the timers or the profile) in
    ' Windows-1252; a corrupt .cfg gives factory settings with a warning, a missing one is refused;
    ' the profile survives both. A .dpp keeps every edited field; a corrupt one gives defaults.
    <Fact>
    Public Sub SetupAndProfileXmlFiles()
        Dim m = StartMain()
        Try
            Dim cfg = TempFile("a.cfg")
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

            Dim dpp = TempFile("a.dpp")
            profile.trimRangeLimit = 12.5F
            profile.interpolationTypeIndex = 3
            profile.extProcSwitches(2) = "-q"
            Using f As New TelteRex.FilterConfigForm(m) With {.myfilterprofile = profile}
                f.WriteDataProcProfile(dpp)
                Dim back = f.ReadFilterProfile(dpp)
                Assert.Equal(12.5, back.trimRangeLimit)
                Assert.Equal({3, 1}, {back.interpolationTypeIndex, back.statInterpolationTypeIndex})
                Assert.Equal({"", "", "-q"}, back.extProcSwitches)
            End Using
            File.WriteAllText(dpp, "<FilterConfigDatum><trimRangeLimit>x</trimRangeLimit></FilterConfigDatum>")
            Answer(DialogResult.OK)
            m.LoadDataProcProfile(dpp)
            Assert.Equal(25, m.Config.FilterProfile.trimRangeLimit)
        Finally
            CloseMain(m)
        End Try
    End Sub

End Class
