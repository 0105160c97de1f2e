' The graph window, its settings menu, the titles dialog, graph settings files, read
' coordinates and export.
Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums

''' <summary>
''' Drives the graph in the main window through its menus, popup settings items, dialogs and mouse
''' input, then checks both the chart control's properties and the saved graph config. Each test
''' loads trials through LoadRun, which writes a .rad file with linear speed, constant acceleration
''' and quadratic distance, so the expected plotted values are easy to compute. PickGraphMenu is the
''' shared way into the chart's popup: it opens the settings menu, walks item texts down to a leaf,
''' closes the popup, then clicks the leaf while watching paint events to confirm the whole chart
''' was redrawn. Answer and PickFiles are called before the click that raises the prompt or file
''' dialog they answer.
''' </summary>
Public Class GraphTests
    Inherits ProgramTest

    ''' <summary>Opens name.rad with n samples: speed k*i, accel k, dist k*i*i/2. Returns the trial's index.</summary>
    Private Function LoadRun(name As String, n As Integer, k As Single) As Integer
        ' Samples are 0 to n-1, so sample x gets speed k*x, acceleration k and distance k*x*x/2.
        ' For example, with k = 2, sample 3 has speed 6 and distance 9.
        Dim i = Enumerable.Range(0, n)
        ' WriteRad writes the three arrays under the given name, and LoadRad's result is handed
        ' back as the trial index.
        Return LoadRad(WriteRad(name, i.Select(Function(x) k * x).ToArray(), i.Select(Function(x) k).ToArray(), i.Select(Function(x) k * x * x / 2).ToArray()))
    End Function

    ''' <summary>
    ''' Opens Graph > Graph Settings and clicks the popup item at the path of item texts; the whole
    ''' chart must be drawn again once the menu has closed.
    ''' </summary>
    Private Sub PickGraphMenu(ParamArray itemPath() As String)
        ' The flag whole becomes true only when some paint event covers the entire client
        ' rectangle.
        Dim g = m.Graph.Graph, whole = False
        m.GraphSettingsMenuItem.PerformClick()
        ' The chart's context menu is fetched by its field name "popup".
        Dim popup = CType(Field(g, "popup"), ContextMenuStrip)
        Dim items = popup.Items, it As ToolStripMenuItem = Nothing
        For Each p In itemPath
            ' First throws when no item at this level has exactly this text, so a misspelt path
            ' fails the test here instead of clicking some other item.
            it = items.OfType(Of ToolStripMenuItem)().First(Function(x) x.Text = p)
            items = it.DropDownItems
        Next
        ' The popup is closed and messages are pumped before the paint handler is attached, so the
        ' redraw from the popup closing is not counted as the redraw caused by the item.
        popup.Close()
        Pump(50)
        ' OrElse keeps whole true once it is set, and a paint clipped to part of the chart leaves
        ' it false.
        Dim painted As PaintEventHandler = Sub(sender, e) whole = whole OrElse e.ClipRectangle.Contains(g.ClientRectangle)
        AddHandler g.Paint, painted
        ' PerformClick still fires the leaf's handler after its popup has closed.
        it.PerformClick()
        Pump(50)
        RemoveHandler g.Paint, painted
        Assert.True(whole, String.Join(" > ", itemPath) & " left the chart undrawn")
    End Sub

    ''' <summary>Each graph type plots the trials' matching arrays, padded to the longest trial.</summary>
    <Fact>
    Public Sub GraphTypesPlotTheTrials()
        LoadRun("t1", 30, 1)
        ' t1 has 30 samples and t2 has 40 samples at twice the slope; i is t2's index, and t is
        ' its processed data.
        Dim i = LoadRun("t2", 40, 2), t = m.TrialData(i)
        Dim g = m.Graph.Graph
        ' The five arrays are parallel: index k gives the menu item, its x and y arrays and its
        ' axis label, and k also equals the stored graph type.
        Dim items = {m.SpeedTimeMenuItem, m.SpeedDistanceMenuItem, m.DistanceTimeMenuItem, m.AccelerationTimeMenuItem, m.AccelerationDistanceMenuItem}
        Dim xs = {t.procTimeLine, t.procDist, t.procTimeLine, t.procTimeLine, t.procDist}
        Dim ys = {t.procData, t.procData, t.procDist, t.procAccel, t.procAccel}
        Dim yl = {"Speed (mph)", "Speed (mph)", "Distance (feet)", "Acceleration (g)", "Acceleration (g)"}
        ' Going from 4 down to 0 means every click after the first switches away from a different
        ' type.
        For k = 4 To 0 Step -1
            items(k).PerformClick()
            Pump(50)
            Assert.Equal(k, m.GrphConfig.graphCurrentGraphType)
            Assert.True(items(k).Checked)
            Assert.Equal(yl(k), g.PeString.YAxisLabel)
            ' Points is 40, the length of the longer trial, so t1's subset is padded past its 30
            ' samples.
            Assert.Equal(2, g.PeData.Subsets)
            Assert.Equal(40, g.PeData.Points)
            ' Point 33 lies beyond t1's 30 samples but within t2's 40, so subset 1 (t2) holds real
            ' values there.
            Assert.Equal(xs(k)(33), g.PeData.X(1, 33))
            Assert.Equal(ys(k)(33), g.PeData.Y(1, 33))
            ' The padding in subset 0 (t1) is graphNullData, not zero.
            Assert.Equal(TelteRex.SysConfigModule.graphNullData, g.PeData.Y(0, 33))
        Next
        ' The annotation table has one row per trial, and column 1 of row 1 names t2.
        Assert.Equal(2, g.PeAnnotation.Table.Rows)
        Assert.Equal("t2", g.PeAnnotation.Table.Text(1, 1))
    End Sub

    ''' <summary>The popup settings items set the chart and the saved config.</summary>
    <Fact>
    Public Sub PopupMenuSetsTheGraphAndConfig()
        LoadRun("t1", 30, 1)
        LoadRun("t2", 30, 2)
        Dim g = m.Graph.Graph, c = m.GrphConfig
        ' Each pick is checked on both the chart property and the matching config field, so the
        ' two must change together.
        PickGraphMenu("Show Tick Marks", "X Axis")
        Assert.Equal(2, CInt(g.PeGrid.Option.ShowTickMarkX))
        Assert.Equal(2, c.graphCurrentTickMarkX)
        PickGraphMenu("Line Width", "Bold")
        Assert.Equal(10, CInt(g.PePlot.SubsetLineTypes(1)))
        Assert.Equal(10, c.graphCurrentLineThickness)
        PickGraphMenu("Show Point Symbols")
        Assert.Equal(17, CInt(g.PePlot.Methods(1)))
        Assert.True(c.graphCurrentShowSymbols)
        PickGraphMenu("Symbol Size", "Large")
        Assert.Equal(2, CInt(g.PePlot.PointSize))
        PickGraphMenu("Graph Quality", "Good")
        Assert.Equal(0, CInt(g.PeConfigure.RenderEngine))
        PickGraphMenu("Graph Type", "Distance-Time")
        Assert.True(m.DistanceTimeMenuItem.Checked)
        Assert.Equal("Distance (feet)", g.PeString.YAxisLabel)
        ' Reset View asks for confirmation, which is answered OK ahead of the click.
        Answer(DialogResult.OK)
        PickGraphMenu("Reset View", "Graph Settings")
        ' The reset returns the X tick marks from 2 to 0.
        Assert.Equal(0, CInt(g.PeGrid.Option.ShowTickMarkX))

        ' Legend types: none, table on the graph, the chart's own legend, a separate window
        PickGraphMenu("Legend Type", "In Window")
        ' Single fails if the legend window opened more than once or not at all.
        Dim lf = Application.OpenForms.OfType(Of TelteRex.GraphLegendForm)().Single()
        ' Column 1 of the legend grid lists the trial names in load order.
        Assert.Equal({"t1", "t2"}, lf.DataGridView.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)))
        Assert.True(m.FileGraphShowLegendMenuItem.Available)
        PickGraphMenu("Legend Type", "On Chart")
        ' Switching to another legend type disposes the separate legend window.
        Assert.True(lf.IsDisposed)
        Assert.True(g.PeLegend.Show)
        PickGraphMenu("Legend Type", "None")
        ' Or over the two flags makes this assert fail if either the chart legend or the
        ' annotation table is still shown.
        Assert.False(g.PeLegend.Show Or g.PeAnnotation.Table.Show)
        PickGraphMenu("Legend Type", "On Graph")
        Assert.True(g.PeAnnotation.Table.Show)
        ' The On Graph choice is saved as legend style 1.
        Assert.Equal(1, c.graphCurrentLegendStyle)

        ' Delete Selected > From Graph hides the selected trial
        m.SelectTrial({0})
        ' From Graph only hides trial 0: SubsetsToShow(0) becomes 0, while the legend table drops
        ' to one row.
        PickGraphMenu("Delete Selected Trial(s)", "From Graph")
        Assert.Equal(0, g.PeData.SubsetsToShow(0))
        Assert.Equal(1, g.PeAnnotation.Table.Rows)
    End Sub

    ''' <summary>The popup items that open other windows: read coordinates, titles, edit trial.</summary>
    <Fact>
    Public Sub PopupMenuOpensReadCoordinatesTitlesAndEdit()
        LoadRun("t1", 30, 1)
        PickGraphMenu("Read Coordinates")
        Assert.True(m.ReadCoord.Visible)
        m.ReadCoord.Close()
        Dim titles = False
        ' The handler cancels the titles dialog at once, so the modal call returns and titles
        ' proves the dialog opened.
        OnDialog(Of TelteRex.GraphTitleDialog)(Sub(f)
                                                    titles = True
                                                    f.Cancel_Button.PerformClick()
                                                End Sub)
        PickGraphMenu("Graph Titles")
        Assert.True(titles)
        ' The trial has no raw data, so editing refuses with a message
        answered.Clear()
        PickGraphMenu("Edit Trial", "Table Mode")
        Assert.Equal({"Edit Trial"}, answered)
    End Sub

    ''' <summary>A zoom box with Alt held averages each trial over it; a plain zoom only zooms.</summary>
    <Fact>
    Public Sub AltZoomAveragesTrialsIntoAverageForm()
        LoadRun("t1", 40, 1)
        LoadRun("t2", 40, 2)
        Dim g = m.Graph.Graph, r = g.PeFunction.GetRectGraph()
        ' The drag runs from a quarter to half of the graph width and from 20 px below the top to
        ' 20 px above the bottom.
        Dim a As New Point(r.Left + r.Width \ 4, r.Top + 20), b As New Point(r.Left + r.Width \ 2, r.Bottom - 20)
        ' A drag without Alt zooms and opens no average window.
        Drag(g, a, b)
        Assert.Empty(Application.OpenForms.OfType(Of TelteRex.GraphAverageForm)())
        ' The zoom is undone so the Alt drag covers the same data range as the plain one.
        PickGraphMenu("Undo Zoom")

        ' Alt is held and a key-down for Menu with Alt is raised on the graph before the drag, and
        ' Finally releases the key even if the drag fails, so later tests don't run with Alt down.
        Hold(Keys.Alt)
        Try
            Raise(m.Graph, "OnKeyDown", New KeyEventArgs(Keys.Menu Or Keys.Alt))
            Drag(g, a, b)
        Finally
            Hold(Keys.None)
        End Try
        Dim avg = Application.OpenForms.OfType(Of TelteRex.GraphAverageForm)().Single()
        ' The zoom limits left by the Alt drag are the range that was averaged.
        Dim z = g.PeGrid.Zoom
        Assert.Equal("Average Speed", avg.Text)
        For s = 0 To 1
            ' These are the indexes of samples whose time falls within the zoomed X range,
            ' compared as Single like the trial arrays.
            Dim t = m.TrialData(s), ix = Enumerable.Range(0, 40).Where(Function(i) t.procTimeLine(i) >= CSng(z.MinX) AndAlso t.procTimeLine(i) <= CSng(z.MaxX)).ToList()
            Assert.NotEmpty(ix)
            ' Row s of the average grid shows that trial's mean speed with two decimals.
            Assert.Equal(Format(ix.Average(Function(i) t.procData(i)), "F2"), avg.DataGridView1.Rows(s).Cells(1).Value)
        Next
        ' One averaging zoom, then back to the plain zoom
        Assert.Equal(AllowZooming.HorzAndVert, g.PeUserInterface.Allow.Zooming)
        avg.Close()
    End Sub

    ''' <summary>The legend table keeps its place, as fractions of the graph rectangle, through a resize.</summary>
    <Fact>
    Public Sub LegendTableKeepsItsPlaceThroughResize()
        LoadRun("t1", 30, 1)
        Dim g = m.Graph.Graph, r = g.PeFunction.GetRectGraph()
        ' fx and fy hold the table's distance from the rectangle's right and bottom edges as
        ' fractions of Right and Bottom. For example, with Right = 800 and table X = 600, fx is
        ' 0.25, so after the rectangle widens to Right = 1000 the table should sit at X = 750.
        Dim fx = (r.Right - g.PeAnnotation.Table.X) / r.Right, fy = (r.Bottom - g.PeAnnotation.Table.Y) / r.Bottom
        m.Graph.Size = New Size(m.Graph.Width + 200, m.Graph.Height + 100)
        Pump(100)
        r = g.PeFunction.GetRectGraph()
        ' One pixel either way is allowed for rounding.
        Assert.InRange(r.Right - fx * r.Right - g.PeAnnotation.Table.X, -1, 1)
        Assert.InRange(r.Bottom - fy * r.Bottom - g.PeAnnotation.Table.Y, -1, 1)
    End Sub

    ''' <summary>Titles, sizes, styles and colours show on the graph at once; Cancel puts them back.</summary>
    <Fact>
    Public Sub TitlesDialogAppliesLiveAndCancelRestores()
        Dim g = m.Graph.Graph, live As New List(Of Object)
        ' The original title, size and text colour are kept to compare against after Cancel.
        Dim title = g.PeString.MainTitle, size = g.PeFont.SizeTitleCntl, textColor = g.PeColor.Text
        OnDialog(Of TelteRex.GraphTitleDialog)(
            Sub(f)
                ' Each control gets focus before its value changes, in the order a user's edit
                ' would produce.
                f.MainTitleTextBox.Focus()
                f.MainTitleTextBox.Text = "My Runs"
                f.CenterSubTitleTextBox.Focus()
                f.CenterSubTitleTextBox.Text = "Track"
                f.GenTextSizeNumUpDown.Focus()
                ' A spinner value of 150 shows up as 1.5 in SizeTitleCntl.
                f.GenTextSizeNumUpDown.Value = 150
                f.MainItalicCheckBox.Focus()
                f.MainItalicCheckBox.Checked = True
                f.LabelFontFamilyComboBox.Focus()
                f.LabelFontFamilyComboBox.SelectedIndex = f.LabelFontFamilyComboBox.Items.Count - 1
                ' These values are read while the dialog is still open, which shows the changes
                ' reach the graph before any OK. The last entry is True when the label font equals
                ' the chosen family.
                live.AddRange({g.PeString.MainTitle, g.PeString.MultiSubTitles(0), g.PeFont.SizeTitleCntl, g.PeFont.MainTitle.Italic,
                               g.PeFont.Label.Font = f.LabelFontFamilyComboBox.SelectedItem})
                ' The colour picker is matched by its type name DialogForm; its handler sets red
                ' on the dialog's ColorDialog and returns OK.
                OnDialog(Of Form)(Sub(cf)
                                      f.ColorDialog1.Color = Color.Red
                                      cf.DialogResult = DialogResult.OK
                                  End Sub, Function(cf) cf.GetType().Name = "DialogForm")
                f.TextColorButton.PerformClick()
                live.Add(g.PeColor.Text.ToArgb())
                f.Cancel_Button.PerformClick()
            End Sub)
        m.GraphTitlesMenuItem.PerformClick()
        ' The centre subtitle is stored as "|Track|" in MultiSubTitles(0).
        Assert.Equal(New Object() {"My Runs", "|Track|", 1.5F, True, True, Color.Red.ToArgb()}, live)
        Assert.Equal(title, g.PeString.MainTitle)
        Assert.Equal(size, g.PeFont.SizeTitleCntl)
        Assert.Equal(textColor.ToArgb(), g.PeColor.Text.ToArgb())
        ' Cancel also leaves the saved config's main title unchanged.
        Assert.Equal(title, m.GrphConfig.graphCurrentMainTitle)
    End Sub

    ''' <summary>Settings saved to a .gcf and loaded back, user defaults, reset, and the exit prompt.</summary>
    <Fact>
    Public Sub GraphSettingsFilesResetAndExitPrompt()
        Dim userDefault = Path.Combine(TelteRex.SysConfigModule.userAppDataPath, TelteRex.SysConfigModule.configGraphDefaultFileName)
        ' The user default file is deleted after the window closes, so later runs start without
        ' it.
        afterClose = Sub() File.Delete(userDefault)
        Dim gcf = Path.Combine(TempDir(), "mine.gcf")
        PickGraphMenu("Line Width", "Bold")
        PickFiles(gcf)
        m.GraphSettingsSaveMenuItem.PerformClick()
        ' Bold is saved to the file as thickness 10.
        Assert.Contains("<graphCurrentLineThickness>10<", File.ReadAllText(gcf))
        PickGraphMenu("Line Width", "Fine")
        ' Loading a settings file asks for confirmation first, which is answered OK.
        Answer(DialogResult.OK)
        PickFiles(gcf)
        m.GraphSettingsLoadMenuItem.PerformClick()
        Pump(100)
        Assert.Equal(10, m.GrphConfig.graphCurrentLineThickness)
        ' Loading the file also restores the popup's check mark for the loaded width.
        Assert.Equal(CustomMenuState.Checked, m.Graph.Graph.PeUserInterface.Menu.CustomMenuState(8, 3))

        PickGraphMenu("Show Tick Marks", "Y Axis")
        Answer(DialogResult.OK)
        ' Reset zeroes the Y tick marks in both the config and the chart.
        m.GraphSettingsResetGraphMenuItem.PerformClick()
        Assert.Equal(0, m.GrphConfig.graphCurrentTickMarkY)
        Assert.Equal(0, CInt(m.Graph.Graph.PeGrid.Option.ShowTickMarkY))

        Answer(DialogResult.OK)
        m.GraphSettingsUserSaveMenuItem.PerformClick()
        Assert.True(File.Exists(userDefault))
        PickGraphMenu("Line Width", "UltraBold")
        Answer(DialogResult.OK)
        ' The user default was saved while the width was still Bold from the .gcf, so loading it
        ' after UltraBold brings back 10.
        m.GraphSettingsUserLoadMenuItem.PerformClick()
        Pump(100)
        Assert.Equal(10, m.GrphConfig.graphCurrentLineThickness)

        ' A change since the user default is offered for saving at exit
        PickGraphMenu("Line Width", "UltraBold")
        ' Closing after a change since the user default answers Yes to the save prompt, and
        ' UltraBold is then stored as 6.
        CloseMain(m, DialogResult.Yes)
        Assert.Contains("<graphCurrentLineThickness>6<", File.ReadAllText(userDefault))
    End Sub

    ''' <summary>The read coordinates window shows the trial, axis names and values under the cursor.</summary>
    <Fact>
    Public Sub ReadCoordinatesShowsThePointUnderTheCursor()
        LoadRun("t1", 30, 1)
        Dim g = m.Graph.Graph, r = g.PeFunction.GetRectGraph()
        m.ReadCoordinatesMenuItem.PerformClick()
        Dim rc = m.ReadCoord
        ' Before any click the labels show t1, both axis names and zero values.
        Assert.Equal({"t1", "Time (sec)", "Speed (mph)", "0.00", "0.00"}, {rc.TrialNameLabel.Text, rc.XCoordLabel.Text, rc.YCoordLabel.Text, rc.XValueLabel.Text, rc.YValueLabel.Text})
        ' A click in the middle of the graph rectangle moves the cursor onto a data point.
        Raise(g, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, r.Left + r.Width \ 2, r.Top + r.Height \ 2, 0))
        Dim p = g.PeUserInterface.Cursor.Point
        ' The point must be an interior one of t1's 30 samples.
        Assert.InRange(p, 1, 29)
        Assert.Equal(m.TrialData(0).procTimeLine(p).ToString("F2"), rc.XValueLabel.Text)
        Assert.Equal(m.TrialData(0).procData(p).ToString("F2"), rc.YValueLabel.Text)
        ' Closing the window ends read mode
        rc.Close()
        ' Closing the window sets the cursor mode back to 0.
        Assert.Equal(0, CInt(g.PeUserInterface.Cursor.Mode))
    End Sub

    ''' <summary>Graph > Export Graph writes the chart as an image file.</summary>
    <Fact>
    Public Sub ExportGraphWritesAnImage()
        LoadRun("t1", 30, 1)
        Dim png = Path.Combine(TempDir(), "graph.png")
        ' The save dialog's path is queued before the export click.
        PickFiles(png)
        m.ExportGraphMenuItem.PerformClick()
        Using img = Image.FromFile(png)
            Assert.Equal(Imaging.ImageFormat.Png, img.RawFormat)
            ' The exported image has the chart's client size.
            Assert.Equal(m.Graph.Graph.ClientSize, img.Size)
        End Using
    End Sub

End Class
