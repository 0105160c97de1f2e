' The radar gun jobs, run from the program's own windows against the gun stand-in that
' tests/run.sh starts on a pty (GUN_PORT, GUN_DIR; it stores three copies of trace1.txt).

Public Class GunTests
    Inherits ProgramTest

    ''' <summary>
    ''' FindRoot climbs from the build output folder until it finds stubs/with-gun.sh.
    ''' </summary>
    Private Shared ReadOnly root As String = FindRoot()
    ''' <summary>
    ''' Writing a file named "trigger" into this folder makes the gun stream its trace (see Pull).
    ''' </summary>
    Private Shared ReadOnly gunDir As String = Environment.GetEnvironmentVariable("GUN_DIR")
    ''' <summary>
    ''' trace is the expected sample sequence: blank lines are dropped and each line is parsed with
    ''' Val.
    ''' </summary>
    Private Shared ReadOnly trace As Single() = File.ReadAllLines(Path.Combine(root, "stubs", "GunStandIn", "trace1.txt")).
        Where(Function(l) l.Trim() <> "").Select(Function(l) CSng(Val(l))).ToArray()

    <Fact>
    Public Sub TriggerModeRecordSavesProcessedTrial()
        Dim rf As TelteRex.RecordForm = Nothing
        Dim rows = 0, points = 0, dial = 0.0F
        ' Steps pairs each condition with an action: here the trigger is pulled once the window
        ' asks for it, and results are read once every trace sample is in the grid, before Yes
        ' answers the save prompt.
        Steps((Function() Shown(rf) AndAlso rf.RecordStatusLabel.Text.StartsWith("Press trigger"), Sub() Pull()),
              (Function() rf.DataGridView.Rows.Count = trace.Length,
               Sub()
                   rows = rf.DataGridView.Rows.Count
                   points = rf.Graph.PeData.Points
                   dial = rf.Speedometer.Value
                   Answer(DialogResult.Yes)
               End Sub))
        m.TriggerModeMenuItem.PerformClick()
        Dim t = m.TrialData(m.TrialData.Length - 1)
        ' The grid, the chart and the speedometer all hold the full trace, with the dial left at
        ' the last sample.
        Assert.Equal({trace.Length, trace.Length, trace.Last()}, {rows, points, dial})
        Assert.True(t.inUse)
        Assert.Equal(trace, t.rawData)
        Assert.True(t.procLength > 0)
        ' The saved trial keeps the trace as raw data, is processed, and its file name heads the
        ' trials grid.
        Assert.Equal(t.fileName, m.Trials.DataGridView.Rows(0).Cells(1).Value)
    End Sub

    <Fact>
    Public Sub GunControlsInRecordWindowSetAndReadGun()
        ' RestartGun runs after the window closes, so the gun state this test changes is back for
        ' later tests.
        afterClose = AddressOf RestartGun
        Dim rf As TelteRex.RecordForm = Nothing
        Dim seen As New List(Of String)
        ' Each snapshot joins trigger, save, overwrite and record status with spaces, matching the
        ' strings at the final assert.
        Dim labels = Sub() seen.Add(rf.TriggerStatusLabel.Text & " " & rf.SaveLabel.Text & " " & rf.OverWriteLabel.Text & " " & rf.RecordStatusLabel.Text)
        Steps((Function() Shown(rf) AndAlso rf.RecordStatusLabel.Text.StartsWith("Press trigger"),
               Sub()
                   labels()
                   rf.SaveAutoButton.PerformClick()
                   rf.NVMOverWriteButton.PerformClick()
                   labels()
                   rf.ClearTSButton.PerformClick()
                   rf.TriggerOffButton.PerformClick()
                   labels()
                   rf.TriggerOnButton.PerformClick()
                   rf.SavePromptButton.PerformClick()
                   rf.NVMStopButton.PerformClick()
                   labels()
                   rf.SaveOffButton.PerformClick()
                   rf.RefreshTSButton.PerformClick()
                   labels()
                   rf.CancelTSButton.PerformClick()
               End Sub))
        m.RecordTriggerToolStripButton.PerformClick()
        Dim trig = "Press trigger on gun to start data capture"
        ' There is one entry per labels() call; turning the trigger off sets the status to Idle,
        ' and turning it back on restores the prompt.
        Assert.Equal({"ON OFF OFF " & trig, "ON AUTO ON " & trig, "OFF AUTO ON Idle", "ON PROMPT OFF " & trig, "ON OFF OFF " & trig}, seen)
        ' No message box with a title containing "Radar Gun" may appear during these commands.
        Assert.Empty(answered.Where(Function(a) a.Contains("Radar Gun")))
        ' Cancelling leaves the last trial slot unused.
        Assert.False(m.TrialData(m.TrialData.Length - 1).inUse)
    End Sub

    <Fact>
    Public Sub KeyboardModeRecordsBetweenKeys()
        Dim rf As TelteRex.RecordForm = Nothing
        Dim rows = 0
        ' The window reports no data until the gun streams, then asks for a key; the first Space
        ' starts the capture and the second, once 40 rows exist, stops it.
        Steps((Function() Shown(rf) AndAlso rf.RecordStatusLabel.Text = "Warning: No Data Present", Sub() Pull()),
              (Function() rf.RecordStatusLabel.Text.StartsWith("Press any key to start"), Sub() Press(rf, Keys.Space)),
              (Function() rf.DataGridView.Rows.Count >= 40,
               Sub()
                   ' Yes is queued before the stopping key so the save prompt it raises is
                   ' answered.
                   Answer(DialogResult.Yes)
                   Press(rf, Keys.Space)
                   rows = rf.DataGridView.Rows.Count
               End Sub))
        Press(m, Keys.F3)
        Dim raw = m.TrialData(m.TrialData.Length - 1).rawData
        ' Stopping mid-stream keeps fewer rows than the full trace.
        Assert.True(rows >= 40 And rows < trace.Length)
        Assert.Equal(rows, raw.Length)
        ' The raw data must be one unbroken run of the trace starting at offset 1 or later. For
        ' example, with 120 samples and 50 rows, k ranges over 1 to 70.
        Assert.True(Enumerable.Range(1, trace.Length - rows).Any(Function(k) trace.Skip(k).Take(rows).SequenceEqual(raw)))
    End Sub

    ' Upload, Delete and UnDelete through the grid's Selected Trials submenu; opening it acts on nothing.
    <Fact>
    Public Sub UploadListsUploadsDeletesAndPacks()
        ' Upload, delete and pack change the gun's stored trials, so the gun is restarted after
        ' the window closes.
        afterClose = AddressOf RestartGun
        Dim seen As New List(Of String)
        Dim uf As TelteRex.UploadForm = Nothing
        ' Each row becomes "name/time/column 3/column 4"; in the expected strings, column 3 turns
        ' True on upload and column 4 on delete.
        Dim grid = Function() String.Join(" ", uf.DataGridView.Rows.Cast(Of DataGridViewRow).Select(Function(r) $"{r.Cells(1).Value}/{r.Cells(2).Value}/{r.Cells(3).Value}/{r.Cells(4).Value}"))
        ' The actions wait until all three stored trials are listed and the toolbar is enabled.
        Steps((Function() Shown(uf) AndAlso uf.DataGridView.Rows.Count = 3 AndAlso uf.ToolStrip1.Enabled,
               Sub()
                   seen.Add(uf.NumTrialsLabel.Text & " " & uf.TimeRemainingLabel.Text & " " & uf.RateStatusLabel.Text)
                   uf.FastRateButton.PerformClick()
                   seen.Add(uf.RateStatusLabel.Text)
                   uf.DataGridView.Rows(0).Cells(0).Value = True
                   uf.SelectedTrialsMenuItem.PerformClick()
                   ' Upload acts on the checked row 0.
                   uf.UploadMenuItem.PerformClick()
                   seen.Add(grid())
                   uf.DataGridView.Rows(0).Cells(0).Value = False
                   uf.DataGridView.Rows(1).Cells(0).Value = True
                   ' Delete marks the checked row 1.
                   uf.DeleteMenuItem.PerformClick()
                   seen.Add(grid())
                   uf.DataGridView.ClearSelection()
                   uf.DataGridView.Rows(1).Selected = True
                   ' UnDelete acts on the selected row 1 and clears its mark; DeleteUploaded then
                   ' marks the uploaded row 0.
                   uf.UnDeleteMenuItem.PerformClick()
                   uf.DeleteUploadedMenuItem.PerformClick()
                   seen.Add(grid())
                   Answer(DialogResult.Yes)
                   ' Pack asks for confirmation; it removes the marked row 0 and the remaining two
                   ' are listed as Gun Trial 1 and 2.
                   uf.PackTrialsToolStripButton.PerformClick()
                   seen.Add(grid())
                   uf.LiveRateButton.PerformClick()
                   seen.Add(uf.RateStatusLabel.Text)
                   uf.OKButton.PerformClick()
               End Sub))
        m.UploadFromGunMenuItem.PerformClick()
        Assert.Equal({"Number of stored trials: 3 29 m 42 s Live", "Fast",
                      "Gun Trial 1/00:05.973/True/False Gun Trial 2/00:05.973/False/False Gun Trial 3/00:05.973/False/False",
                      "Gun Trial 1/00:05.973/True/False Gun Trial 2/00:05.973/False/True Gun Trial 3/00:05.973/False/False",
                      "Gun Trial 1/00:05.973/True/True Gun Trial 2/00:05.973/False/False Gun Trial 3/00:05.973/False/False",
                      "Gun Trial 1/00:05.973/False/False Gun Trial 2/00:05.973/False/False", "Live"}, seen)
        Dim t = m.TrialData(m.TrialData.Length - 1)
        ' The uploaded trial is appended last, processed, and its raw data equals the trace.
        Assert.True(t.inUse And t.procLength > 0)
        Assert.Equal(trace, t.rawData)
    End Sub

    <Fact>
    Public Sub GunInfoShowsProductMemoryAndVersion()
        Dim ag As TelteRex.AboutGunForm = Nothing
        Dim info = ""
        ' The labels are read only after the version label is filled in, the last one to arrive.
        Steps((Function() Shown(ag) AndAlso ag.SwVersionLabel.Text <> "",
               Sub()
                   info = String.Join("|", ag.ProductIDLabel.Text, ag.ProductTypeLabel.Text, ag.MemorySizeLabel.Text, ag.SwVersionLabel.Text)
                   ag.CloseButton.PerformClick()
               End Sub))
        m.AboutATSIIRadarGunToolStripMenuItem.PerformClick()
        Assert.Equal("ATS2-00417|ATS II|29 m 42 s|2.10", info)
    End Sub

    <Fact>
    Public Sub SearchFindsGunOnConfiguredPort()
        Dim setup = m.Setup
        Dim gs As TelteRex.GunAutoSearchForm = Nothing
        Dim found = ""
        ' Setup opens the search; OK is pressed once the search enables it, and Setup is cancelled
        ' once the search window hides.
        Steps((Function() setup.Visible, Sub() setup.AutoGunSearchButton.PerformClick()),
              (Function() Shown(gs) AndAlso gs.OKButton1.Enabled,
               Sub()
                   found = String.Join("|", gs.SearchingLabel.Text, gs.ComPortTextBox.Text, gs.BaudRateTextBox.Text, gs.ProductTypeTextBox.Text)
                   gs.OKButton1.PerformClick()
               End Sub),
              (Function() Not gs.Visible, Sub() setup.CancelButton1.PerformClick()))
        m.OptionsSetupMenuItem.PerformClick()
        ' The search reports the port set in Start at 9600 baud.
        Assert.Equal("Radar Gun found.|" & m.Config.SelectedInputPort & "|9600|ATS II", found)
        Assert.Contains("Search Response", answered)
    End Sub

    <Fact>
    Public Sub DataTestShowsGunSpeeds()
        Dim setup = m.Setup, dt As TelteRex.GunDataTestForm = Nothing
        Dim items As String() = Nothing
        ' The trigger is pulled when the window reports no data; the list is read once the label
        ' stops being red and no "---" line remains; both windows close after the stream ends.
        Steps((Function() setup.Visible, Sub() setup.TestGunDataButton.PerformClick()),
              (Function() Shown(dt) AndAlso dt.DataActiveLabel.Text = "Not Receiving...", Sub() Pull()),
              (Function() dt.DataActiveLabel.ForeColor <> Color.Red AndAlso Not dt.DataListBox.Items.Contains("---"),
               Sub() items = dt.DataListBox.Items.Cast(Of Object).Select(Function(x) x.ToString()).ToArray()),
              (Function() Not File.Exists(Path.Combine(gunDir, "trigger")) AndAlso dt.DataActiveLabel.Text = "Not Receiving...",
               Sub()
                   dt.OKButton1.PerformClick()
                   setup.CancelButton1.PerformClick()
               End Sub))
        m.OptionsSetupMenuItem.PerformClick()
        Assert.Equal("Gun Data on " & m.Config.SelectedInputPort, dt.Text)
        Assert.Equal(4, items.Length)
        ' Every listed line, read as Single, must be one of the trace samples.
        Assert.All(items, Sub(x) Assert.Contains(CSng(x), trace))
    End Sub

    ' Record and upload with the configured port missing: the record window names that port and
    ' records nothing; the upload window warns once and closes, and nothing polls the closed port
    ' after.
    <Fact>
    Public Sub MissingPortOnlyWarnsInRecordAndUpload()
        Dim rf As TelteRex.RecordForm = Nothing
        Dim port = Path.Combine(gunDir, "none")
        ' The port points to a path in the gun folder that is not created by any shown code.
        m.Config.SelectedInputPort = port
        Steps((Function() Shown(rf) AndAlso rf.RecordStatusLabel.Text = "Setting up Recording", Sub() rf.CancelTSButton.PerformClick()))
        m.TriggerModeMenuItem.PerformClick()
        ' The first message is titled with the port name and the last one with "Recording Error".
        Assert.Equal(port & " Error", answered(0))
        Assert.Equal("Recording Error", answered.Last())
        answered.Clear()
        Press(m, Keys.F4)
        ' F4 opens the upload window; the 1.5 s pump gives any repeated polling of the missing
        ' port time to raise more messages, which would lengthen answered.
        Pump(1500)
        Assert.Equal({port & " Error"}, answered)
        Assert.False(m.Upload.Visible)
        Assert.False(m.TrialData(m.TrialData.Length - 1).inUse)
    End Sub

    Public Sub New()
        ' Every test waits up to 10 s after closing for the trigger file to be removed, so a
        ' stream still running doesn't reach the next test.
        afterClose = Sub() WaitFor(Function() Not File.Exists(Path.Combine(gunDir, "trigger")), 10000)
    End Sub

    ''' <summary>Main pointed at the gun, as a user's Setup would.</summary>
    Protected Overrides Function Start() As TelteRex.Main
        Dim main = StartMain()
        ' GUN_PORT comes from the environment; the record auto-edit and auto-comment options are
        ' turned off.
        main.Config.SelectedInputPort = Environment.GetEnvironmentVariable("GUN_PORT")
        main.Config.RecordAutoEdit = False
        main.Config.RecordAutoComment = False
        main.Config.SaveOptionsIndex = 0
        Return main
    End Function

    ''' <summary>Pulls the gun's trigger: it streams its live trace, then removes the file.</summary>
    Private Sub Pull()
        ' The empty file is the trigger pull; the gun removes it after streaming, which the waits
        ' elsewhere watch for.
        File.WriteAllText(Path.Combine(gunDir, "trigger"), "")
    End Sub

    ''' <summary>Starts the gun afresh (stubs/with-gun.sh, same GUN_DIR), so its stored trials are back.</summary>
    Private Sub RestartGun()
        ' The script runs from the repository root with --no-app, and WaitForExit blocks until it
        ' has finished.
        Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("bash", "stubs/with-gun.sh --no-app") With {.WorkingDirectory = root, .UseShellExecute = False}).WaitForExit()
    End Sub

    Private Shared Function FindRoot() As String
        Dim d = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(d, "stubs", "with-gun.sh"))
            ' Each pass drops a trailing separator and moves to the parent folder.
            d = Path.GetDirectoryName(d.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Return d
    End Function

End Class
