' J24-J28: the graph window, its settings menu, the titles dialog, graph settings files, read
' coordinates and export.
Imports System.Reflection
Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums

''' <summary>
''' Helpers for the graph and window tests: trial files, modal forms and Mono's common dialogs
''' answered from a timer, the chart's popup menu, held Ctrl and Alt keys and protected event raisers.
''' </summary>
Friend Module GraphWin

    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Writes name.rad (notes/data.md §1c) with n samples: speed k*i, accel k, dist k*i*i/2, and loads
    ''' it through Main's second-instance path. Returns the trial's index.
    ''' </summary>
    Friend Function LoadRad(m As TelteRex.Main, name As String, n As Integer, k As Single) As Integer
        Dim inv = Globalization.CultureInfo.InvariantCulture
        Dim f = Path.Combine(Path.GetTempPath(), "graphwin-" & Guid.NewGuid().ToString("N"), name & ".rad")
        Directory.CreateDirectory(Path.GetDirectoryName(f))
        Dim l As New List(Of String) From {"RALSATO x y", "TRIAL NAME  : " & name, "0", "SAMPLE RATE :  46.875", "SAMPLES : " & (n - 1),
            "DATA TYPE : 0", "UNITS : 1", "a", "b", "c", "d"}
        For i = 0 To n - 1
            l.Add(String.Format(inv, "{0} 0 {1} {2} {3}", i, k * i, k, k * i * i / 2))
        Next
        File.WriteAllLines(f, l)
        m.ShowMultipleInstance({f})
        Pump(50)
        Return TelteRex.SysConfigModule.activeTrialIndex
    End Function

    ''' <summary>Runs act on the newest visible form that matches once a modal loop shows it; act must close it.</summary>
    Friend Sub WhenShown(match As Func(Of Form, Boolean), act As Action(Of Form))
        Dim tm As New Timer With {.Interval = 50}
        Dim until = DateTime.Now.AddSeconds(20)
        AddHandler tm.Tick, Sub()
                                Dim f = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Visible AndAlso match(x))
                                If f Is Nothing AndAlso DateTime.Now < until Then Return
                                tm.Dispose()
                                If f Is Nothing Then Return
                                Try
                                    act(f)
                                Catch
                                    f.DialogResult = DialogResult.Abort
                                End Try
                            End Sub
        tm.Start()
    End Sub

    Friend Sub WhenShown(Of T As Form)(act As Action(Of T))
        WhenShown(Function(f) TypeOf f Is T, Sub(f) act(CType(f, T)))
    End Sub

    ''' <summary>Answers the next common dialog (file, colour) as its user would: act fills it in and closes it.</summary>
    Friend Sub AnswerDialog(act As Action(Of CommonDialog, Form))
        WhenShown(Function(f) f.GetType().Name = "DialogForm", Sub(f) act(CType(f.GetType().GetField("owner", Hidden).GetValue(f), CommonDialog), f))
    End Sub

    ''' <summary>Types path as the file name of the next file dialog and presses its Open or Save button.</summary>
    Friend Sub AnswerFile(path As String)
        AnswerDialog(Sub(d, f)
                         CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(d), ComboBox).Text = path
                         CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(d), Button).PerformClick()
                     End Sub)
    End Sub

    ''' <summary>Opens Graph > Graph Settings and clicks the popup item at the path of item texts.</summary>
    Friend Sub PickGraphMenu(m As TelteRex.Main, ParamArray itemPath() As String)
        m.GraphSettingsMenuItem.PerformClick()
        Dim popup = CType(GetType(Pesgo).GetField("popup", Hidden).GetValue(m.Graph.Graph), ContextMenuStrip)
        Dim items = popup.Items, it As ToolStripMenuItem = Nothing
        For Each p In itemPath
            it = items.OfType(Of ToolStripMenuItem)().First(Function(x) x.Text = p)
            items = it.DropDownItems
        Next
        popup.Close()
        it.PerformClick()
        Pump(50)
    End Sub

    ''' <summary>Holds the Ctrl and Alt of keyData in the keyboard state Mono's Control.ModifierKeys reads.</summary>
    Friend Sub HoldKeys(keyData As Keys)
        Dim x11 = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11")
        Dim kb = x11.GetField("Keyboard", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim state = CType(kb.GetType().GetField("key_state_table", Hidden).GetValue(kb), Byte())
        state(&H11) = If((keyData And Keys.Control) <> 0, CByte(&H80), CByte(0))
        state(&H12) = If((keyData And Keys.Alt) <> 0, CByte(&H80), CByte(0))
    End Sub

    ''' <summary>Calls a protected event raiser such as OnKeyDown or OnMouseUp.</summary>
    Friend Sub Raise(target As Object, method As String, e As EventArgs)
        target.GetType().GetMethod(method, Hidden, Nothing, {e.GetType()}, Nothing).Invoke(target, {e})
    End Sub

    ''' <summary>A key pressed on target with its Ctrl or Alt held, as the form's key handler gets it.</summary>
    Friend Sub PressKey(target As Control, keyData As Keys)
        HoldKeys(keyData)
        Try
            Raise(target, "OnKeyDown", New KeyEventArgs(keyData))
        Finally
            HoldKeys(Keys.None)
        End Try
        Pump(50)
    End Sub

    ''' <summary>A mouse drag on the chart from a to b.</summary>
    Friend Sub Drag(g As Pesgo, a As Point, b As Point)
        Raise(g, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, a.X, a.Y, 0))
        Raise(g, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, b.X, b.Y, 0))
        Raise(g, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, b.X, b.Y, 0))
        Pump(100)
    End Sub

    ''' <summary>A path in a new temp folder.</summary>
    Friend Function NewTempFile(name As String) As String
        Dim d = Path.Combine(Path.GetTempPath(), "graphwin-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return Path.Combine(d, name)
    End Function

End Module

Public Class GraphTests

    ''' <summary>J24: each graph type plots the trials' matching arrays, padded to the longest trial.</summary>
    <Fact>
    Public Sub GraphTypesPlotTheTrials()
        Dim m = StartMain()
        Try
            LoadRad(m, "t1", 30, 1)
            Dim i = LoadRad(m, "t2", 40, 2), t = m.TrialData(i)
            Dim g = m.Graph.Graph
            Dim items = {m.SpeedTimeMenuItem, m.SpeedDistanceMenuItem, m.DistanceTimeMenuItem, m.AccelerationTimeMenuItem, m.AccelerationDistanceMenuItem}
            Dim xs = {t.procTimeLine, t.procDist, t.procTimeLine, t.procTimeLine, t.procDist}
            Dim ys = {t.procData, t.procData, t.procDist, t.procAccel, t.procAccel}
            Dim yl = {"Speed (mph)", "Speed (mph)", "Distance (feet)", "Acceleration (g)", "Acceleration (g)"}
            For k = 4 To 0 Step -1
                items(k).PerformClick()
                Pump(50)
                Assert.Equal(k, m.GrphConfig.graphCurrentGraphType)
                Assert.True(items(k).Checked)
                Assert.Equal(yl(k), g.PeString.YAxisLabel)
                Assert.Equal(2, g.PeData.Subsets)
                Assert.Equal(40, g.PeData.Points)
                Assert.Equal(xs(k)(33), g.PeData.X(1, 33))
                Assert.Equal(ys(k)(33), g.PeData.Y(1, 33))
                Assert.Equal(TelteRex.SysConfigModule.graphNullData, g.PeData.Y(0, 33))
            Next
            Assert.Equal(2, g.PeAnnotation.Table.Rows)
            Assert.Equal("t2", g.PeAnnotation.Table.Text(1, 1))
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>J24: the popup settings items set the chart and the saved config.</summary>
    <Fact>
    Public Sub PopupMenuSetsTheGraphAndConfig()
        Dim m = StartMain()
        Try
            LoadRad(m, "t1", 30, 1)
            LoadRad(m, "t2", 30, 2)
            Dim g = m.Graph.Graph, c = m.GrphConfig
            PickGraphMenu(m, "Show Tick Marks", "X Axis")
            Assert.Equal(2, CInt(g.PeGrid.Option.ShowTickMarkX))
            Assert.Equal(2, c.graphCurrentTickMarkX)
            PickGraphMenu(m, "Line Width", "Bold")
            Assert.Equal(10, CInt(g.PePlot.SubsetLineTypes(1)))
            Assert.Equal(10, c.graphCurrentLineThickness)
            PickGraphMenu(m, "Show Point Symbols")
            Assert.Equal(17, CInt(g.PePlot.Methods(1)))
            Assert.True(c.graphCurrentShowSymbols)
            PickGraphMenu(m, "Symbol Size", "Large")
            Assert.Equal(2, CInt(g.PePlot.PointSize))
            PickGraphMenu(m, "Graph Quality", "Good")
            Assert.Equal(0, CInt(g.PeConfigure.RenderEngine))
            PickGraphMenu(m, "Graph Type", "Distance-Time")
            Assert.True(m.DistanceTimeMenuItem.Checked)
            Assert.Equal("Distance (feet)", g.PeString.YAxisLabel)
            Answer(DialogResult.OK)
            PickGraphMenu(m, "Reset View", "Graph Settings")
            Assert.Equal(0, CInt(g.PeGrid.Option.ShowTickMarkX))

            ' Legend types: none, table on the graph, the chart's own legend, a separate window
            PickGraphMenu(m, "Legend Type", "In Window")
            Dim lf = Application.OpenForms.OfType(Of TelteRex.GraphLegendForm)().Single()
            Assert.Equal({"t1", "t2"}, lf.DataGridView.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)))
            Assert.True(m.FileGraphShowLegendMenuItem.Available)
            PickGraphMenu(m, "Legend Type", "On Chart")
            Assert.True(lf.IsDisposed)
            Assert.True(g.PeLegend.Show)
            PickGraphMenu(m, "Legend Type", "None")
            Assert.False(g.PeLegend.Show Or g.PeAnnotation.Table.Show)
            PickGraphMenu(m, "Legend Type", "On Graph")
            Assert.True(g.PeAnnotation.Table.Show)
            Assert.Equal(1, c.graphCurrentLegendStyle)

            ' Delete Selected > From Graph hides the selected trial
            m.SelectTrial({0})
            PickGraphMenu(m, "Delete Selected Trial(s)", "From Graph")
            Assert.Equal(0, g.PeData.SubsetsToShow(0))
            Assert.Equal(1, g.PeAnnotation.Table.Rows)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>J24: the popup items that open other windows: read coordinates, titles, edit trial.</summary>
    <Fact>
    Public Sub PopupMenuOpensReadCoordinatesTitlesAndEdit()
        Dim m = StartMain()
        Try
            LoadRad(m, "t1", 30, 1)
            PickGraphMenu(m, "Read Coordinates")
            Assert.True(m.ReadCoord.Visible)
            m.ReadCoord.Close()
            Dim titles = False
            WhenShown(Of TelteRex.GraphTitleDialog)(Sub(f)
                                                        titles = True
                                                        f.Cancel_Button.PerformClick()
                                                    End Sub)
            PickGraphMenu(m, "Graph Titles")
            Assert.True(titles)
            ' The trial has no raw data, so editing refuses with a message
            answered.Clear()
            PickGraphMenu(m, "Edit Trial", "Table Mode")
            Assert.Equal({"Edit Trial"}, answered)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>J24: a zoom box with Alt held averages each trial over it; a plain zoom only zooms.</summary>
    <Fact>
    Public Sub AltZoomAveragesTrialsIntoAverageForm()
        Dim m = StartMain()
        Try
            LoadRad(m, "t1", 40, 1)
            LoadRad(m, "t2", 40, 2)
            Dim g = m.Graph.Graph, r = g.PeFunction.GetRectGraph()
            Dim a As New Point(r.Left + r.Width \ 4, r.Top + 20), b As New Point(r.Left + r.Width \ 2, r.Bottom - 20)
            Drag(g, a, b)
            Assert.Empty(Application.OpenForms.OfType(Of TelteRex.GraphAverageForm)())
            PickGraphMenu(m, "Undo Zoom")

            HoldKeys(Keys.Alt)
            Try
                Raise(m.Graph, "OnKeyDown", New KeyEventArgs(Keys.Menu Or Keys.Alt))
                Drag(g, a, b)
            Finally
                HoldKeys(Keys.None)
            End Try
            Dim avg = Application.OpenForms.OfType(Of TelteRex.GraphAverageForm)().Single()
            Dim z = g.PeGrid.Zoom
            Assert.Equal("Average Speed", avg.Text)
            For s = 0 To 1
                Dim t = m.TrialData(s), ix = Enumerable.Range(0, 40).Where(Function(i) t.procTimeLine(i) >= CSng(z.MinX) AndAlso t.procTimeLine(i) <= CSng(z.MaxX)).ToList()
                Assert.NotEmpty(ix)
                Assert.Equal(Format(ix.Average(Function(i) t.procData(i)), "F2"), avg.DataGridView1.Rows(s).Cells(1).Value)
            Next
            ' One averaging zoom, then back to the plain zoom
            Assert.Equal(AllowZooming.HorzAndVert, g.PeUserInterface.Allow.Zooming)
            avg.Close()
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>J24: the legend table keeps its place, as fractions of the graph rectangle, through a resize.</summary>
    <Fact>
    Public Sub LegendTableKeepsItsPlaceThroughResize()
        Dim m = StartMain()
        Try
            LoadRad(m, "t1", 30, 1)
            Dim g = m.Graph.Graph, r = g.PeFunction.GetRectGraph()
            Dim fx = (r.Right - g.PeAnnotation.Table.X) / r.Right, fy = (r.Bottom - g.PeAnnotation.Table.Y) / r.Bottom
            m.Graph.Size = New Size(m.Graph.Width + 200, m.Graph.Height + 100)
            Pump(100)
            r = g.PeFunction.GetRectGraph()
            Assert.InRange(r.Right - fx * r.Right - g.PeAnnotation.Table.X, -1, 1)
            Assert.InRange(r.Bottom - fy * r.Bottom - g.PeAnnotation.Table.Y, -1, 1)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>J25: titles, sizes, styles and colours show on the graph at once; Cancel puts them back.</summary>
    <Fact>
    Public Sub TitlesDialogAppliesLiveAndCancelRestores()
        Dim m = StartMain()
        Try
            Dim g = m.Graph.Graph, live As New List(Of Object)
            Dim title = g.PeString.MainTitle, size = g.PeFont.SizeTitleCntl, textColor = g.PeColor.Text
            WhenShown(Of TelteRex.GraphTitleDialog)(
                Sub(f)
                    f.MainTitleTextBox.Focus()
                    f.MainTitleTextBox.Text = "My Runs"
                    f.CenterSubTitleTextBox.Focus()
                    f.CenterSubTitleTextBox.Text = "Track"
                    f.GenTextSizeNumUpDown.Focus()
                    f.GenTextSizeNumUpDown.Value = 150
                    f.MainItalicCheckBox.Focus()
                    f.MainItalicCheckBox.Checked = True
                    f.LabelFontFamilyComboBox.Focus()
                    f.LabelFontFamilyComboBox.SelectedIndex = f.LabelFontFamilyComboBox.Items.Count - 1
                    live.AddRange({g.PeString.MainTitle, g.PeString.MultiSubTitles(0), g.PeFont.SizeTitleCntl, g.PeFont.MainTitle.Italic,
                                   g.PeFont.Label.Font = f.LabelFontFamilyComboBox.SelectedItem})
                    AnswerDialog(Sub(d, cf)
                                     CType(d, ColorDialog).Color = Color.Red
                                     cf.DialogResult = DialogResult.OK
                                 End Sub)
                    f.TextColorButton.PerformClick()
                    live.Add(g.PeColor.Text.ToArgb())
                    f.Cancel_Button.PerformClick()
                End Sub)
            m.GraphTitlesMenuItem.PerformClick()
            Assert.Equal(New Object() {"My Runs", "|Track|", 1.5F, True, True, Color.Red.ToArgb()}, live)
            Assert.Equal(title, g.PeString.MainTitle)
            Assert.Equal(size, g.PeFont.SizeTitleCntl)
            Assert.Equal(textColor.ToArgb(), g.PeColor.Text.ToArgb())
            Assert.Equal(title, m.GrphConfig.graphCurrentMainTitle)
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>J26: settings saved to a .gcf and loaded back, user defaults, reset, and the exit prompt.</summary>
    <Fact>
    Public Sub GraphSettingsFilesResetAndExitPrompt()
        Dim userDefault = Path.Combine(TelteRex.SysConfigModule.userAppDataPath, TelteRex.SysConfigModule.configGraphDefaultFileName)
        Dim m = StartMain()
        Try
            Dim gcf = NewTempFile("mine.gcf")
            PickGraphMenu(m, "Line Width", "Bold")
            AnswerFile(gcf)
            m.GraphSettingsSaveMenuItem.PerformClick()
            Assert.Contains("<graphCurrentLineThickness>10<", File.ReadAllText(gcf))
            PickGraphMenu(m, "Line Width", "Fine")
            Answer(DialogResult.OK)
            AnswerFile(gcf)
            m.GraphSettingsLoadMenuItem.PerformClick()
            Pump(100)
            Assert.Equal(10, m.GrphConfig.graphCurrentLineThickness)
            Assert.Equal(CustomMenuState.Checked, m.Graph.Graph.PeUserInterface.Menu.CustomMenuState(8, 3))

            PickGraphMenu(m, "Show Tick Marks", "Y Axis")
            Answer(DialogResult.OK)
            m.GraphSettingsResetGraphMenuItem.PerformClick()
            Assert.Equal(0, m.GrphConfig.graphCurrentTickMarkY)
            Assert.Equal(0, CInt(m.Graph.Graph.PeGrid.Option.ShowTickMarkY))

            Answer(DialogResult.OK)
            m.GraphSettingsUserSaveMenuItem.PerformClick()
            Assert.True(File.Exists(userDefault))
            PickGraphMenu(m, "Line Width", "UltraBold")
            Answer(DialogResult.OK)
            m.GraphSettingsUserLoadMenuItem.PerformClick()
            Pump(100)
            Assert.Equal(10, m.GrphConfig.graphCurrentLineThickness)

            ' A change since the user default is offered for saving at exit
            PickGraphMenu(m, "Line Width", "UltraBold")
            CloseMain(m, DialogResult.Yes)
            Assert.Contains("<graphCurrentLineThickness>6<", File.ReadAllText(userDefault))
        Finally
            If Not m.IsDisposed Then CloseMain(m)
            File.Delete(userDefault)
        End Try
    End Sub

    ''' <summary>J27: the read coordinates window shows the trial, axis names and values under the cursor.</summary>
    <Fact>
    Public Sub ReadCoordinatesShowsThePointUnderTheCursor()
        Dim m = StartMain()
        Try
            LoadRad(m, "t1", 30, 1)
            Dim g = m.Graph.Graph, r = g.PeFunction.GetRectGraph()
            m.ReadCoordinatesMenuItem.PerformClick()
            Dim rc = m.ReadCoord
            Assert.Equal({"t1", "Time (sec)", "Speed (mph)", "0.00", "0.00"}, {rc.TrialNameLabel.Text, rc.XCoordLabel.Text, rc.YCoordLabel.Text, rc.XValueLabel.Text, rc.YValueLabel.Text})
            Raise(g, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, r.Left + r.Width \ 2, r.Top + r.Height \ 2, 0))
            Dim p = g.PeUserInterface.Cursor.Point
            Assert.InRange(p, 1, 29)
            Assert.Equal(m.TrialData(0).procTimeLine(p).ToString("F2"), rc.XValueLabel.Text)
            Assert.Equal(m.TrialData(0).procData(p).ToString("F2"), rc.YValueLabel.Text)
            ' Closing the window ends read mode
            rc.Close()
            Assert.Equal(0, CInt(g.PeUserInterface.Cursor.Mode))
        Finally
            CloseMain(m)
        End Try
    End Sub

    ''' <summary>J28: Graph > Export Graph writes the chart as an image file.</summary>
    <Fact>
    Public Sub ExportGraphWritesAnImage()
        Dim m = StartMain()
        Try
            LoadRad(m, "t1", 30, 1)
            Dim png = NewTempFile("graph.png")
            AnswerFile(png)
            m.ExportGraphMenuItem.PerformClick()
            Using img = Image.FromFile(png)
                Assert.Equal(Imaging.ImageFormat.Png, img.RawFormat)
                Assert.Equal(m.Graph.Graph.ClientSize, img.Size)
            End Using
        Finally
            CloseMain(m)
        End Try
    End Sub

End Class
