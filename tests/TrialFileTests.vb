' Trial files on disk (.rad with its .rda) opened, saved, closed, copied,
' deleted and converted as the user does it, and the file format rules they rest on.
Imports System.Globalization
Imports TelteRex.SysConfigModule

Public Class TrialFileTests
    Inherits ProgramTest

    ''' <summary>
    ''' Opens one trial through the File Open menu with display units index 2. The trials grid, the
    ''' Select Trial combo and the stats grid must all show its name. The graph's last point must be
    ''' the stored 40 times 1.609344, about 64.37 when compared to two decimals. rawData must still
    ''' hold the unscaled 40.
    ''' </summary>
    <Fact>
    Public Sub OpenFromMenuShowsTrialEverywhereInDisplayUnits()
        ' The same five speeds serve as processed and raw data, so index 4 is 40 in both, and
        ' scaling of the graph alone can be told apart from the stored values.
        Dim speeds = {0F, 10, 20, 30, 40}
        Dim rad = WriteRad("run 1", speeds, raw:=speeds)
        m.Config.DisplayUnitsIndex = 2
        PickFiles(rad)
        m.FileOpenMenuItem.PerformClick()
        Assert.Equal("run 1", m.Trials.DataGridView.Rows(0).Cells(1).Value)
        Assert.Equal("run 1", m.TrialsSelectComboBox.Text)
        Assert.Equal("run 1", m.Stats.DataGridView.Rows(0).Cells(1).Value)
        Assert.Equal(40 * 1.609344, m.Graph.Graph.PeData.Y(0, 4), 2)
        Assert.Equal(40, m.TrialData(0).rawData(4))
    End Sub

    ''' <summary>
    ''' A drop of one .rad and one .txt, then a second-instance call with an upper-case .RAD and a
    ''' .txt, must load only the two trial files. Only the drop shows an error message, and the .RAD
    ''' extension is matched regardless of case.
    ''' </summary>
    <Fact>
    Public Sub DropAndSecondInstanceOpenOnlyRadFiles()
        Dim dir = TempDir()
        Dim drop As New DataObject(DataFormats.FileDrop, {WriteRad("a", {1, 2, 3, 4}, dir:=dir), Path.Combine(dir, "b.txt")})
        ' The drop reaches the main form's OnDragDrop with Copy as both the allowed and the
        ' current effect.
        Raise(m, "OnDragDrop", New DragEventArgs(drop, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        m.ShowMultipleInstance({WriteRad("c", {1, 2, 3, 4}, ext:=".RAD", dir:=dir), Path.Combine(dir, "d.txt")})
        Assert.Equal({"Drop File Error"}, answered)
        Assert.Equal({"a", "c"}, m.TrialsSelectComboBox.Items.Cast(Of String)())
    End Sub

    <Theory>
    <InlineData("RALSATO TelteRex", "RALSATX TelteRex")>
    <InlineData("TRIAL NAME  :", "TRIAL NAME :")>
    <InlineData("SAMPLE RATE :  46.875", "SAMPLE RATE :  0")>
    <InlineData("SAMPLES     :       3", "SAMPLES     :       0")>
    Public Sub BadTrialFileIsRefused(good As String, bad As String)
        Dim rad = WriteRad("bad", {1, 2, 3, 4})
        ' Replace must find the good text in the written file; if it does not, the file loads
        ' normally and the asserts fail.
        File.WriteAllText(rad, File.ReadAllText(rad).Replace(good, bad))
        m.ShowMultipleInstance({rad})
        Assert.Equal({"Load Data File Error"}, answered)
        Assert.Empty(m.Trials.DataGridView.Rows)
        Assert.False(m.TrialData(0).inUse)
    End Sub

    ' Ctrl+S saves the selected trials with the save dialog. Numbers are written in the saving
    ' culture and named in line 1, so the files load back the same under another culture; the
    ' date is written invariant.
    <Fact>
    Public Sub SaveSelectedNamesItsCultureAndLoadsUnderAnother()
        Dim dir = TempDir(), speeds = {0, 12.5F, 25.25F, 30}
        ' The thread culture is captured first so the Finally block can restore it even when
        ' saving or loading throws.
        Dim saved = Path.Combine(dir, "new.rad"), culture = Threading.Thread.CurrentThread.CurrentCulture
        m.ShowMultipleInstance({WriteRad("run", speeds, raw:=speeds, dir:=dir)})
        ' A two-line comment checks that multi-line comments survive the save and reload.
        m.TrialData(0).trialComment = "first" & vbCrLf & "second"
        ' Ctrl+A selects every trial. The OK answer and the target path are queued before Ctrl+S,
        ' which asks to confirm and then opens the save dialog.
        Press(m, Keys.A Or Keys.Control)
        Answer(DialogResult.OK)
        PickFiles(saved)
        Try
            ' Saving under de-DE writes 25.25 as 25,25. Switching to en-US before loading shows
            ' the reader follows the culture named in the file, not the current one.
            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
            Press(m, Keys.S Or Keys.Control)
            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            m.ShowMultipleInstance({saved})
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        ' Row 0, the trial that was saved, is now marked saved in column 4 and shown under the new
        ' name. The reloaded copy in slot 1 must match it in name, comment, date and both data
        ' arrays.
        Assert.True(m.Trials.DataGridView.Rows(0).Cells(4).Value)
        Assert.StartsWith("RALSATO TelteRex " & SWVersionName & " using ATS II, format: de-DE", File.ReadAllText(saved))
        Assert.Contains("25,25", File.ReadAllText(saved))
        Assert.EndsWith("format: de-DE", File.ReadLines(Path.ChangeExtension(saved, "rda")).First())
        Dim a = m.TrialData(0), b = m.TrialData(1)
        Assert.Equal({"new", "new", "new"}, {CStr(m.Trials.DataGridView.Rows(0).Cells(1).Value), b.fileName, CStr(m.Trials.DataGridView.Rows(1).Cells(1).Value)})
        Assert.Equal(a.trialComment, b.trialComment)
        Assert.Equal(New DateTime(2020, 1, 15, 14, 30, 0), b.trialDate)
        Assert.Equal(a.procData, b.procData)
        Assert.Equal(a.rawData, b.rawData)
    End Sub

    ' Config.SaveOptionsIndex after an upload: 0 leaves the trial unsaved, 1 asks with the save
    ' dialog, 2 quick-saves under the date and time in the data folder.
    <Fact>
    Public Sub UploadedTrialIsSavedPerSaveOption()
        Dim dir = TempDir()
        m.Config.RecordAutoEdit = False
        m.Config.RecordAutoComment = False
        ' Sixty speeds, 0 to 59, form one upload, and the same array is uploaded once per option.
        Dim speeds = Enumerable.Range(0, 60).Select(Function(i) CSng(i)).ToArray()
        ' The shared data folder is counted first, so the last assert demands exactly one new .rad
        ' there, coming from option 2.
        Dim before = Directory.GetFiles(defaultDataDirectory, "*.rad").Length
        For Each opt In {0, 1, 2}
            m.Config.SaveOptionsIndex = opt
            ' Only option 1 opens the save dialog, so a path is queued for it alone.
            If opt = 1 Then PickFiles(Path.Combine(dir, "up.rad"))
            m.ProcessUploadData(speeds)
        Next
        Dim rows = m.Trials.DataGridView.Rows
        Assert.Equal({False, True, True}, {CBool(rows(0).Cells(4).Value), CBool(rows(1).Cells(4).Value), CBool(rows(2).Cells(4).Value)})
        Assert.Equal("up", rows(1).Cells(1).Value)
        Assert.True(File.Exists(Path.Combine(dir, "up.rda")))
        Assert.Matches("^\d{4}-\d\d-\d\d \d{6}$", CStr(rows(2).Cells(1).Value))
        Assert.Equal(before + 1, Directory.GetFiles(defaultDataDirectory, "*.rad").Length)
    End Sub

    ' Style 1 needs an active trial, 2 and 3 ask first and Cancel saves nothing; style 0 with
    ' dialog style 0 overwrites the trial's own file without asking.
    <Fact>
    Public Sub SaveStylesConfirmAndOverwrite()
        Dim dir = TempDir()
        ' With nothing loaded there is no active trial, so this returns False before any dialog.
        Assert.False(m.SaveTrials(DialogSaveOption.SaveActiveTrial))
        Dim rad = WriteRad("o", {1, 2, 3, 4}, dir:=dir)
        m.ShowMultipleInstance({rad})
        answered.Clear()
        ' Two Cancel answers are queued, one for the confirmation raised by SaveSelected and one
        ' for SaveAll.
        Answer(DialogResult.Cancel, DialogResult.Cancel)
        Assert.False(m.SaveTrials(DialogSaveOption.SaveSelected))
        Assert.False(m.SaveTrials(DialogSaveOption.SaveAll))
        Assert.Equal({"Save Trials", "Save Trials"}, answered)
        ' Deleting the file first shows that SaveSingleTrial with dialog style 0 writes it back to
        ' its own path, with no answer or path queued.
        File.Delete(rad)
        Assert.True(m.SaveTrials(DialogSaveOption.SaveSingleTrial, 0, 0))
        Assert.True(File.Exists(rad))
        Assert.Equal("o", m.TrialData(0).fileName)
    End Sub

    <Fact>
    Public Sub CloseAllAsksToSaveChangedTrials()
        Dim dir = TempDir()
        m.ShowMultipleInstance({WriteRad("x", {1, 2, 3, 4}, dir:=dir), WriteRad("y", {3, 4, 5, 6}, dir:=dir)})
        m.MarkTrialChanged(1, True)
        answered.Clear()
        ' First round: OK to the close-all prompt, then Cancel on the save question for the
        ' changed trial y, which stops the close and keeps both rows.
        Answer(DialogResult.OK, DialogResult.Cancel)
        m.CloseAllTrialsMenuItem.PerformClick()
        Assert.Equal(2, m.Trials.DataGridView.Rows.Count)
        ' Second round: Yes to saving y opens the save dialog, which takes the queued y2.rad, and
        ' then every trial closes.
        Answer(DialogResult.OK, DialogResult.Yes)
        PickFiles(Path.Combine(dir, "y2.rad"))
        m.CloseAllTrialsMenuItem.PerformClick()
        Assert.Equal({"Close All Trials", "TelteRex", "Close All Trials", "TelteRex"}, answered)
        Assert.True(File.Exists(Path.Combine(dir, "y2.rad")))
        Assert.Empty(m.Trials.DataGridView.Rows)
        Assert.Empty(m.TrialsSelectComboBox.Items)
        ' After closing, TrialData keeps a single slot marked not in use, and the graph has no
        ' subsets.
        Assert.False(m.TrialData.Single().inUse)
        Assert.Equal(0, m.Graph.Graph.PeData.Subsets)
    End Sub

    <Fact>
    Public Sub CopyAndDeleteTrialFilesOnDisk()
        Dim dir = TempDir()
        Dim rad = WriteRad("src", {1, 2, 3, 4}, raw:={1, 2, 3, 4}, dir:=dir)
        Dim copy = Path.Combine(dir, "dst.rad")
        PickFiles(rad, copy)
        m.CopyTrialMenuItem.PerformClick()
        ' Comparing the .rda files shows that copying carries the companion data file, not only
        ' the .rad.
        Assert.Equal(File.ReadAllText(Path.ChangeExtension(rad, "rda")), File.ReadAllText(Path.ChangeExtension(copy, "rda")))
        m.ShowMultipleInstance({copy})
        Press(m, Keys.A Or Keys.Control)
        Answer(DialogResult.OK)
        m.DeleteFromDiskMenuItem.PerformClick()
        Assert.Empty(m.Trials.DataGridView.Rows)
        Answer(DialogResult.OK)
        PickFiles(rad)
        ' After OK, Delete Trial removes the picked src files. With dst already gone, the folder
        ' must end empty, .rda files included.
        m.DeleteTrialMenuItem.PerformClick()
        Assert.Empty(Directory.GetFiles(dir))
    End Sub

    <Fact>
    Public Sub ConvertWritesTargetCultureThatLoadsBack()
        Dim dir = TempDir()
        Dim speeds = {0, 12.5F, 25.25F, 30}
        Dim rad = WriteRad("en", speeds, raw:=speeds, dir:=dir)
        ' The convert form's steps run when it opens, which Alt+L then Alt+C below triggers.
        ' Source and target cultures are chosen by their display names.
        OnDialog(Of TelteRex.ConvertTrialDataForm)(
            Sub(f)
                f.FromCultureListBox.SelectedItem = "English (United States)"
                f.ToCultureListBox.SelectedItem = "German (Germany)"
                PickFiles(rad)
                f.FromFileButton.PerformClick()
                f.ConvertButton.PerformClick()
                f.CloseButton.PerformClick()
            End Sub)
        Press(m, Keys.L Or Keys.Alt)
        Press(m, Keys.C Or Keys.Alt)
        Assert.Equal({"Convert File"}, answered)
        ' The converted file sits beside the source, with the target culture name appended to its
        ' base name: "en" becomes "en de-DE.rad".
        Dim de = Path.Combine(dir, "en de-DE.rad")
        ' The sample rate 46.875 is written as 46,875, and a zero speed as 0,00 in the .rda.
        Assert.Contains("SAMPLE RATE :  46,875", File.ReadAllText(de))
        Assert.Contains("       0,00", File.ReadAllText(Path.ChangeExtension(de, "rda")))
        m.ShowMultipleInstance({rad, de})
        Assert.Equal(m.TrialData(0).procData, m.TrialData(1).procData)
        Assert.Equal(m.TrialData(0).rawData, m.TrialData(1).rawData)
        ' The comment "hello" that WriteRad puts in each file survives the conversion.
        Assert.Equal("hello", m.TrialData(1).trialComment)
    End Sub

End Class
