' J2, J3, J4, J5, J12: trial files on disk (.rad with its .rda) opened, saved, closed, copied,
' deleted and converted as the user does it, and the file format rules they rest on.
Imports System.Globalization
Imports System.Reflection
Imports TelteRex.SysConfigModule

Public Class TrialFileTests

    <Fact>
    Public Sub OpenFromMenuShowsTrialEverywhereInDisplayUnits()
        Dim rad = WriteTrial(TempDir(), "run 1", {0, 10, 20, 30, 40})
        Dim m = StartMain()
        Try
            m.Config.DisplayUnitsIndex = 2
            PickFiles(rad)
            m.FileOpenMenuItem.PerformClick()
            Assert.Equal("run 1", m.Trials.DataGridView.Rows(0).Cells(1).Value)
            Assert.Equal("run 1", m.TrialsSelectComboBox.Text)
            Assert.Equal("run 1", m.Stats.DataGridView.Rows(0).Cells(1).Value)
            Assert.Equal(40 * 1.609344, m.Graph.Graph.PeData.Y(0, 4), 2)
            Assert.Equal(40, m.TrialData(0).rawData(4))
        Finally
            CloseMain(m)
        End Try
    End Sub

    <Fact>
    Public Sub DropAndSecondInstanceOpenOnlyRadFiles()
        Dim dir = TempDir()
        Dim m = StartMain()
        Try
            answered.Clear()
            Dim drop As New DataObject(DataFormats.FileDrop, {WriteTrial(dir, "a", {1, 2, 3, 4}), Path.Combine(dir, "b.txt")})
            GetType(Form).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m, {New DragEventArgs(drop, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
            m.ShowMultipleInstance({WriteTrial(dir, "c", {1, 2, 3, 4}, ext:=".RAD"), Path.Combine(dir, "d.txt")})
            Assert.Equal({"Drop File Error"}, answered)
            Assert.Equal({"a", "c"}, m.TrialsSelectComboBox.Items.Cast(Of String)())
        Finally
            CloseMain(m)
        End Try
    End Sub

    <Theory>
    <InlineData("RALSATO TelteRex", "RALSATX TelteRex")>
    <InlineData("TRIAL NAME  :", "TRIAL NAME :")>
    <InlineData("SAMPLE RATE :  46.875", "SAMPLE RATE :  0")>
    <InlineData("SAMPLES     :       3", "SAMPLES     :       0")>
    Public Sub BadTrialFileIsRefused(good As String, bad As String)
        Dim rad = WriteTrial(TempDir(), "bad", {1, 2, 3, 4})
        File.WriteAllText(rad, File.ReadAllText(rad).Replace(good, bad))
        Dim m = StartMain()
        Try
            answered.Clear()
            m.ShowMultipleInstance({rad})
            Assert.Equal({"Load Data File Error"}, answered)
            Assert.Empty(m.Trials.DataGridView.Rows)
            Assert.False(m.TrialData(0).inUse)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ' Numbers are written in the saving culture and named in line 1, so the file loads back the
    ' same under another culture; the date is written invariant.
    <Fact>
    Public Sub SavedFileNamesItsCultureAndLoadsUnderAnother()
        Dim dir = TempDir()
        Dim m = StartMain()
        Dim ui = Threading.Thread.CurrentThread.CurrentCulture
        Try
            m.ShowMultipleInstance({WriteTrial(dir, "c", {0, 12.5, 25.25, 30})})
            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
            m.TrialData(0).fullFileName = Path.Combine(dir, "de.rad")
            Assert.True(m.SaveTrials(DialogSaveOption.SaveSingleTrial, 0, 0))
            Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            m.ShowMultipleInstance({Path.Combine(dir, "de.rad")})
            Assert.StartsWith("RALSATO TelteRex 2.0.0 using ATS II, format: de-DE", File.ReadAllText(Path.Combine(dir, "de.rad")))
            Assert.Contains("25,25", File.ReadAllText(Path.Combine(dir, "de.rad")))
            Assert.EndsWith("format: de-DE", File.ReadLines(Path.Combine(dir, "de.rda")).First())
            Assert.Equal(m.TrialData(0).procData, m.TrialData(1).procData)
            Assert.Equal(m.TrialData(0).rawData, m.TrialData(1).rawData)
            Assert.Equal(m.TrialData(0).trialDate, m.TrialData(1).trialDate)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = ui
            CloseMain(m)
        End Try
    End Sub

    <Fact>
    Public Sub SaveSelectedWritesFilesThatLoadBack()
        Dim dir = TempDir()
        Dim m = StartMain()
        Try
            m.ShowMultipleInstance({WriteTrial(dir, "run", {0, 5.5, 11, 16.5})})
            m.TrialData(0).trialComment = "first" & vbCrLf & "second"
            Press(m, Keys.A, Keys.Control)
            Answer(DialogResult.OK)
            PickFiles(Path.Combine(dir, "new.rad"))
            Press(m, Keys.S, Keys.Control)
            Assert.Equal("new", m.Trials.DataGridView.Rows(0).Cells(1).Value)
            Assert.True(m.Trials.DataGridView.Rows(0).Cells(4).Value)
            m.ShowMultipleInstance({Path.Combine(dir, "new.rad")})
            Dim a = m.TrialData(0), b = m.TrialData(1)
            Assert.Equal({"new", "new"}, {b.fileName, CStr(m.Trials.DataGridView.Rows(1).Cells(1).Value)})
            Assert.Equal(a.trialComment, b.trialComment)
            Assert.Equal(New DateTime(2020, 1, 15, 14, 30, 0), b.trialDate)
            Assert.Equal(a.procData, b.procData)
            Assert.Equal(a.rawData, b.rawData)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ' Config.SaveOptionsIndex after an upload: 0 leaves the trial unsaved, 1 asks with the save
    ' dialog, 2 quick-saves under the date and time in the data folder.
    <Fact>
    Public Sub UploadedTrialIsSavedPerSaveOption()
        Dim dir = TempDir()
        Dim m = StartMain()
        Try
            m.Config.RecordAutoEdit = False
            m.Config.RecordAutoComment = False
            Dim speeds = Enumerable.Range(0, 60).Select(Function(i) CSng(i)).ToArray()
            Dim before = Directory.GetFiles(defaultDataDirectory, "*.rad").Length
            For Each opt In {0, 1, 2}
                m.Config.SaveOptionsIndex = opt
                If opt = 1 Then PickFiles(Path.Combine(dir, "up.rad"))
                m.ProcessUploadData(speeds)
            Next
            Dim rows = m.Trials.DataGridView.Rows
            Assert.Equal({False, True, True}, {CBool(rows(0).Cells(4).Value), CBool(rows(1).Cells(4).Value), CBool(rows(2).Cells(4).Value)})
            Assert.Equal("up", rows(1).Cells(1).Value)
            Assert.True(File.Exists(Path.Combine(dir, "up.rda")))
            Assert.Matches("^\d{4}-\d\d-\d\d \d{6}$", CStr(rows(2).Cells(1).Value))
            Assert.Equal(before + 1, Directory.GetFiles(defaultDataDirectory, "*.rad").Length)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ' Style 1 needs an active trial, 2 and 3 ask first and Cancel saves nothing; style 0 with
    ' dialog style 0 overwrites the trial's own file without asking.
    <Fact>
    Public Sub SaveStylesConfirmAndOverwrite()
        Dim dir = TempDir()
        Dim m = StartMain()
        Try
            Assert.False(m.SaveTrials(DialogSaveOption.SaveActiveTrial))
            Dim rad = WriteTrial(dir, "o", {1, 2, 3, 4})
            m.ShowMultipleInstance({rad})
            answered.Clear()
            Answer(DialogResult.Cancel, DialogResult.Cancel)
            Assert.False(m.SaveTrials(DialogSaveOption.SaveSelected))
            Assert.False(m.SaveTrials(DialogSaveOption.SaveAll))
            Assert.Equal({"Save Trials", "Save Trials"}, answered)
            File.Delete(rad)
            Assert.True(m.SaveTrials(DialogSaveOption.SaveSingleTrial, 0, 0))
            Assert.True(File.Exists(rad))
            Assert.Equal("o", m.TrialData(0).fileName)
        Finally
            CloseMain(m)
        End Try
    End Sub

    <Fact>
    Public Sub CloseAllAsksToSaveChangedTrials()
        Dim dir = TempDir()
        Dim m = StartMain()
        Try
            m.ShowMultipleInstance({WriteTrial(dir, "x", {1, 2, 3, 4}), WriteTrial(dir, "y", {3, 4, 5, 6})})
            m.MarkTrialChanged(1, True)
            answered.Clear()
            Answer(DialogResult.OK, DialogResult.Cancel)
            m.CloseAllTrialsMenuItem.PerformClick()
            Assert.Equal(2, m.Trials.DataGridView.Rows.Count)
            Answer(DialogResult.OK, DialogResult.Yes)
            PickFiles(Path.Combine(dir, "y2.rad"))
            m.CloseAllTrialsMenuItem.PerformClick()
            Assert.Equal({"Close All Trials", "TelteRex", "Close All Trials", "TelteRex"}, answered)
            Assert.True(File.Exists(Path.Combine(dir, "y2.rad")))
            Assert.Empty(m.Trials.DataGridView.Rows)
            Assert.Empty(m.TrialsSelectComboBox.Items)
            Assert.False(m.TrialData.Single().inUse)
            Assert.Equal(0, m.Graph.Graph.PeData.Subsets)
        Finally
            CloseMain(m)
        End Try
    End Sub

    <Fact>
    Public Sub CopyAndDeleteTrialFilesOnDisk()
        Dim dir = TempDir()
        Dim rad = WriteTrial(dir, "src", {1, 2, 3, 4})
        Dim copy = Path.Combine(dir, "dst.rad")
        Dim m = StartMain()
        Try
            PickFiles(rad, copy)
            m.CopyTrialMenuItem.PerformClick()
            Assert.Equal(File.ReadAllText(Path.ChangeExtension(rad, "rda")), File.ReadAllText(Path.ChangeExtension(copy, "rda")))
            m.ShowMultipleInstance({copy})
            Press(m, Keys.A, Keys.Control)
            Answer(DialogResult.OK)
            m.DeleteFromDiskMenuItem.PerformClick()
            Assert.Empty(m.Trials.DataGridView.Rows)
            Answer(DialogResult.OK)
            PickFiles(rad)
            m.DeleteTrialMenuItem.PerformClick()
            Assert.Empty(Directory.GetFiles(dir))
        Finally
            CloseMain(m)
        End Try
    End Sub

    <Fact>
    Public Sub ConvertWritesTargetCultureThatLoadsBack()
        Dim dir = TempDir()
        Dim rad = WriteTrial(dir, "en", {0, 12.5, 25.25, 30})
        Dim m = StartMain()
        Try
            OnDialog(Of TelteRex.ConvertTrialDataForm)(
                Sub(f)
                    f.FromCultureListBox.SelectedItem = "English (United States)"
                    f.ToCultureListBox.SelectedItem = "German (Germany)"
                    PickFiles(rad)
                    f.FromFileButton.PerformClick()
                    f.ConvertButton.PerformClick()
                    f.CloseButton.PerformClick()
                End Sub)
            answered.Clear()
            Press(m, Keys.L, Keys.Alt)
            Press(m, Keys.C, Keys.Alt)
            Assert.Equal({"Convert File"}, answered)
            Dim de = Path.Combine(dir, "en de-DE.rad")
            Assert.Contains("SAMPLE RATE :  46,875", File.ReadAllText(de))
            Assert.Contains("       0,00", File.ReadAllText(Path.ChangeExtension(de, "rda")))
            m.ShowMultipleInstance({rad, de})
            Assert.Equal(m.TrialData(0).procData, m.TrialData(1).procData)
            Assert.Equal(m.TrialData(0).rawData, m.TrialData(1).rawData)
            Assert.Equal("hello", m.TrialData(1).trialComment)
        Finally
            CloseMain(m)
        End Try
    End Sub

End Class

''' <summary>Files, keys, grid clicks and dialogs for the trial tests.</summary>
Friend Module TrialTestHelpers

    Private files As New Queue(Of String)
    Private fileTimer As Timer

    Friend Function TempDir() As String
        Dim d = Path.Combine(Path.GetTempPath(), "trials-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>
    ''' A hand-made en-US .rad (notes/data.md 1c: US units, one comment line "hello", rows of the
    ''' given speeds) and its .rda holding the same speeds as raw data.
    ''' </summary>
    Friend Function WriteTrial(dir As String, name As String, speeds As Single(), Optional ext As String = ".rad") As String
        Dim inv = CultureInfo.InvariantCulture
        Dim rad As New Text.StringBuilder("RALSATO TelteRex 2.0.0 using ATS II, format: en-US" & vbCrLf & vbCrLf &
            "TRIAL NAME  : " & name & vbCrLf & "01/15/2020 14:30:00 (InvariantDate)" & vbCrLf & "1" & vbCrLf & "hello" & vbCrLf & vbCrLf &
            "SAMPLE RATE :  46.875" & vbCrLf & "SAMPLES     : " & (speeds.Length - 1).ToString().PadLeft(7) & vbCrLf & vbCrLf &
            "DATA TYPE   :      0 : Accel" & vbCrLf & "UNITS       :      1 : US" & vbCrLf &
            "Speed Units : mph" & vbCrLf & "Accel Units : g" & vbCrLf & "Dist  Units : feet" & vbCrLf & vbCrLf &
            "  Sample   Time   Speed   Accel     Dist" & vbCrLf)
        Dim rda As New Text.StringBuilder("RALSATO TelteRex 2.0.0 using ATS II radar gun,  format: en-US" & vbCrLf &
            "        1.00" & vbCrLf & "        0.00" & vbCrLf & (speeds.Length - 3).ToString("F2", inv).PadLeft(12))
        For i = 0 To speeds.Length - 1
            rad.Append(String.Format(inv, "{0,7}{1,8:F2}{2,8:F2}{3,8:F2}{4,9:F2}", i, i / 46.875, speeds(i), 0.1, i * 1.5) & vbCrLf)
            rda.Append(vbCrLf & speeds(i).ToString("F2", inv).PadLeft(12))
        Next
        rad.Append("END OF FILE" & vbCrLf)
        Dim f = Path.Combine(dir, name & ext)
        File.WriteAllText(f, rad.ToString())
        File.WriteAllText(Path.ChangeExtension(f, "rda"), rda.ToString() & vbCrLf)
        Return f
    End Function

    ''' <summary>
    ''' Answers the next file dialogs (Mono's own dialog form) in order: types the path into the
    ''' file name box and clicks Open or Save.
    ''' </summary>
    Friend Sub PickFiles(ParamArray paths() As String)
        For Each p In paths
            files.Enqueue(p)
        Next
        If fileTimer IsNot Nothing Then Return
        fileTimer = New Timer With {.Interval = 100}
        AddHandler fileTimer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If files.Count > 0 AndAlso f.Modal AndAlso f.Visible AndAlso f.GetType().Name = "DialogForm" Then
                        f.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = files.Dequeue()
                        f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                    End If
                Next
            End Sub
        fileTimer.Start()
    End Sub

    ''' <summary>Runs the action once on the next shown modal form of type T.</summary>
    Friend Sub OnDialog(Of T As Form)(action As Action(Of T))
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick,
            Sub()
                Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                If f Is Nothing Then Return
                tm.Stop()
                action(f)
            End Sub
        tm.Start()
    End Sub

    ''' <summary>
    ''' Sets the modifier keys the program reads (Control.ModifierKeys; under Mono the X11 driver's
    ''' key state table, which the X key events would set).
    ''' </summary>
    Friend Sub Hold(mods As Keys)
        Dim x11 = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUIX11")
        Dim kb = x11.GetField("Keyboard", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim table = CType(kb.GetType().GetField("key_state_table", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(kb), Byte())
        table(&H10) = If((mods And Keys.Shift) <> 0, &H80, 0)
        table(&H11) = If((mods And Keys.Control) <> 0, &H80, 0)
        table(&H12) = If((mods And Keys.Alt) <> 0, &H80, 0)
    End Sub

    ''' <summary>Presses a key in the main window (KeyDown, as KeyPreview delivers it).</summary>
    Friend Sub Press(m As Form, key As Keys, Optional mods As Keys = Keys.None)
        Hold(mods)
        Try
            GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(m, {New KeyEventArgs(key Or mods)})
        Finally
            Hold(Keys.None)
        End Try
    End Sub

End Module
