' Window arrangement, logging and the error log, help and about.
Imports TelteRex.SysConfigModule

''' <summary>
''' Tests that change shared settings, static log flags or the environment set afterClose to put
''' them back.
''' </summary>
Public Class WindowTests
    Inherits ProgramTest

    ''' <summary>View toggles, ATS default, tiles, cascade, minimize, toolbar, and the user layout kept across runs.</summary>
    <Fact>
    Public Sub ViewMenuArrangesWindowsAndKeepsTheUserLayout()
        ' Window layouts are stored in the shared application settings, so those settings are
        ' reset afterwards.
        afterClose = Sub() TelteRex.My.MySettings.Default.Reset()
        m.ViewGraphMenuItem.PerformClick()
        Assert.Equal(FormWindowState.Minimized, m.Graph.WindowState)
        m.ViewGraphMenuItem.PerformClick()
        Assert.Equal(FormWindowState.Normal, m.Graph.WindowState)

        m.ATSDefaultMenuItem.PerformClick()
        Assert.Equal(Point.Empty, m.Trials.Location)
        ' The ATS default puts Trials at the origin. Graph sits one pixel to its right at Trials'
        ' height, and Stats one pixel below Trials.
        Assert.Equal(New Rectangle(m.Trials.Width + 1, 0, m.Graph.Width, m.Trials.Height), m.Graph.Bounds)
        Assert.Equal(New Point(0, m.Trials.Height + 1), m.Stats.Location)

        m.Graph.Bounds = New Rectangle(50, 40, 400, 300)
        m.SaveAsUserDefaultMenuItem.PerformClick()
        m.ATSDefaultMenuItem.PerformClick()
        m.LoadUserDefaultMenuItem.PerformClick()
        ' Restored sizes and positions are checked with one pixel of slack either way.
        Assert.InRange(m.Graph.Width, 399, 401)
        Assert.InRange(m.Graph.Top, 39, 41)
        ' The form is closed, settings saved and reloaded, and a fresh main form started, so the
        ' layout must come from persisted settings and not from memory.
        CloseMain(m)
        TelteRex.My.MySettings.Default.Save()
        TelteRex.My.MySettings.Default.Reload()
        m = StartMain()
        Assert.InRange(m.Graph.Left, 49, 51)
        Assert.InRange(m.Graph.Height, 299, 301)

        m.ViewVerticalMenuItem.PerformClick()
        ' Vertical tiling puts the three windows on one top edge at three lefts; horizontal tiling
        ' does the reverse.
        Assert.Single(New Integer() {m.Trials.Top, m.Graph.Top, m.Stats.Top}.Distinct())
        Assert.Equal(3, New Integer() {m.Trials.Left, m.Graph.Left, m.Stats.Left}.Distinct().Count())
        m.ViewHorizontalMenuItem.PerformClick()
        Assert.Single(New Integer() {m.Trials.Left, m.Graph.Left, m.Stats.Left}.Distinct())
        Assert.Equal(3, New Integer() {m.Trials.Top, m.Graph.Top, m.Stats.Top}.Distinct().Count())
        m.ViewCascadeMenuItem.PerformClick()
        Assert.Equal(3, New Integer() {m.Trials.Top, m.Graph.Top, m.Stats.Top}.Distinct().Count())
        m.ViewArrangeIconsMenuItem.PerformClick()
        Assert.All({m.Trials, m.Graph, m.Stats}, Sub(f) Assert.Equal(FormWindowState.Minimized, f.WindowState))

        m.ViewToolbarMenuItem.PerformClick()
        Assert.False(m.RalsatoToolStrip.Visible)
        m.ViewToolbarMenuItem.PerformClick()
        Assert.True(m.RalsatoToolStrip.Visible)
    End Sub

    ''' <summary>Alt+L then Alt+R, Alt+I, Alt+F switch screen, verbose and file logging; the error dialog walks and clears the errors.</summary>
    <Fact>
    Public Sub LogKeysSwitchLoggingAndErrorDialogWalksErrors()
        ' userAppDataPath is joined by plain concatenation, so it must already end with a
        ' separator.
        Dim logFile = userAppDataPath & "graphwin-test.log"
        ' The log flags are static and the log file outlives the form, so all are cleared and the
        ' file deleted after the test.
        afterClose = Sub()
                         logScreenMode = False
                         logVerboseMode = False
                         logFileMode = False
                         TelteRex.My.MySettings.Default.Reset()
                         File.Delete(logFile)
                     End Sub
        Press(m, Keys.L Or Keys.Alt)
        Press(m, Keys.R Or Keys.Alt)
        Assert.True(logScreenMode)
        Assert.True(TelteRex.My.MySettings.Default.logScreenEnabled)
        ' Two system errors are logged so the error dialog has two records to walk.
        m.log.LogEvent("first error", LogType.SysErr)
        m.log.LogEvent("second error", LogType.SysErr)
        Dim seen As New List(Of String)
        ' The script reads record 1, steps to record 2, steps back, and clears record 1, leaving
        ' "Msg: 1 of 1". It then clears the rest, so ErrorNoRecords turns true.
        OnDialog(Of TelteRex.StatusErrorDialog)(
            Sub(f)
                seen.Add(f.ErrorTextBox.Text)
                f.NextButton.PerformClick()
                seen.Add(f.ErrorTextBox.Text)
                f.PrevButton.PerformClick()
                f.ClearButton.PerformClick()
                seen.Add(f.MsgNumLabel.Text)
                f.ClearAllButton.PerformClick()
            End Sub)
        Raise(m.StatusStatusLabel, "OnDoubleClick", EventArgs.Empty)
        Assert.Contains("first error", seen(0))
        Assert.Contains("second error", seen(1))
        Assert.Equal("Msg: 1 of 1", seen(2))
        Assert.True(m.ErrorNoRecords())

        ' Alt+L arms the next key only
        Press(m, Keys.L Or Keys.Alt)
        Press(m, Keys.F5)
        Press(m, Keys.I Or Keys.Alt)
        Assert.False(logVerboseMode)
        Press(m, Keys.L Or Keys.Alt)
        Press(m, Keys.I Or Keys.Alt)
        Assert.True(logVerboseMode)

        ' The Start Log File prompt is matched by its caption. The name typed in its single
        ' TextBox becomes the file under userAppDataPath that the asserts read.
        OnDialog(Of Form)(Sub(f)
                              f.Controls.OfType(Of TextBox)().Single().Text = "graphwin-test.log"
                              CType(f.AcceptButton, Button).PerformClick()
                          End Sub, Function(f) f.Text = "Start Log File")
        Press(m, Keys.L Or Keys.Alt)
        Press(m, Keys.F Or Keys.Alt)
        Assert.True(logFileMode)
        Assert.Contains("Logging enabled by user", File.ReadAllText(logFile))
        ' Turning file logging off asks first, and OK is queued for it. The file stays and gains
        ' the disable message.
        Answer(DialogResult.OK)
        Press(m, Keys.L Or Keys.Alt)
        Press(m, Keys.F Or Keys.Alt)
        Assert.False(logFileMode)
        Assert.Contains("Logging in file disabled by user", File.ReadAllText(logFile))
    End Sub

    ''' <summary>Alt+L then Alt+T writes the active trial as XML.</summary>
    <Fact>
    Public Sub AltTWritesTheActiveTrialAsXml()
        ' Thirty zero speeds give a procLength of 30 in the XML.
        LoadRad(WriteRad("t1", New Single(29) {}))
        Dim xml = Path.Combine(TempDir(), "t1.xml")
        PickFiles(xml)
        Press(m, Keys.L Or Keys.Alt)
        Press(m, Keys.T Or Keys.Alt)
        Dim doc As New Xml.XmlDocument
        doc.Load(xml)
        Assert.Equal("t1", doc.DocumentElement("fileName").InnerText)
        Assert.Equal("30", doc.DocumentElement("procLength").InnerText)
    End Sub

    ''' <summary>
    ''' Help Contents and Ctrl+H hand the help file shipped beside the program to the help viewer
    ''' (MONO_HELP_VIEWER); it holds a page for every topic the code names, and the user's guide ships
    ''' beside it. About shows the program and its version.
    ''' </summary>
    <Fact>
    Public Sub HelpOpensTheShippedHelpFileAndAboutShowsTheVersion()
        ' The help viewer becomes a shell script that appends its arguments to viewer.txt, one
        ' line per call. chmod makes it executable, so the test needs a POSIX shell.
        Dim viewer = Path.Combine(TempDir(), "viewer"), calls = viewer & ".txt", oldApp = appFilePath
        File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "echo ""$*"" >> " & calls & vbLf)
        Process.Start("chmod", "+x " & viewer).WaitForExit()
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
        ' appFilePath points at the folder of the loaded program assembly, where the help file and
        ' user's guide are expected.
        appFilePath = Path.GetDirectoryName(New Uri(GetType(TelteRex.Main).Assembly.CodeBase).LocalPath) & Path.DirectorySeparatorChar
        afterClose = Sub()
                         Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", Nothing)
                         appFilePath = oldApp
                     End Sub
        m.HelpContentsMenuItem1.PerformClick()
        Press(m, Keys.H Or Keys.Control)
        Dim chm = appFilePath & helpFileName
        ' The viewer runs as a separate process, so the test waits up to 5000 ms for two lines,
        ' one per entry point, each the full help file path.
        Assert.True(WaitFor(Function() File.Exists(calls) AndAlso File.ReadAllLines(calls).Length = 2, 5000))
        Assert.Equal({chm, chm}, File.ReadAllLines(calls))
        ' The help file is read as ASCII. Each static non-public SysConfigModule field whose name
        ' starts with "help", other than helpFileName, must appear in it as a path with a leading
        ' slash and forward slashes.
        Dim pages = Text.Encoding.ASCII.GetString(File.ReadAllBytes(chm))
        For Each topic In GetType(SysConfigModule).GetFields(Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).Where(Function(f) f.Name.StartsWith("help") AndAlso f.Name <> "helpFileName")
            Assert.Contains("/" & CStr(topic.GetValue(Nothing)).Replace("\", "/"), pages)
        Next
        ' The user's guide must begin with the PDF header.
        Assert.StartsWith("%PDF", File.ReadAllText(Path.Combine(appFilePath, usersGuideName)))

        Dim about As String() = Nothing
        ' The about form's title and version label are captured, and the form is closed from
        ' within the script.
        OnDialog(Of TelteRex.AboutForm)(Sub(f)
                                            about = {f.TitleLabel.Text, f.VersionLabel.Text}
                                            f.Close()
                                        End Sub)
        m.HelpAboutMenuItem.PerformClick()
        Assert.Equal({"TelteRex", "Version " & m.GetVersion().ToString()}, about)
    End Sub

End Class
