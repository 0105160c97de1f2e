' Routes the Main MDI form's menu clicks, toolbar combo-box changes and status-strip double-clicks
' to routines elsewhere in the class and to the Trials, Stats and Graph child windows. Most
' handlers wrap their single call in Try/Catch and pass exceptions to log.LogException, so a
' failing action is logged and the form keeps running. The window-layout and toolbar handlers
' catch exceptions and ignore them instead. Trial selection arrives either from
' Trials.GetSelectedArray, read at click time, or from a combo box's SelectedIndex. Shared state
' lives in fields such as TrialData, the prn* print flags and page settings, and setupStartOption,
' which the status-label handlers set just before LoadSetupOptionsMenu. PopulateStatusStrip fills
' the status labels from Config when no trial is given, or from that trial's own settings.
Option Explicit On

Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SelectedIndexChanged also fires when code sets the index, so the Focused test limits the
    ''' reaction to changes made while the combo box has focus, and programmatic updates do not
    ''' switch into graph edit mode.
    ''' </summary>
    Private Sub EditGraphComboBox_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditGraphComboBox.SelectedIndexChanged
        Try
            If EditGraphComboBox.Focused Then
                ' The combo position is used directly as the trial index, both for ActivateTrial
                ' and as a one-element array for SelectTrial.
                Dim tempObj As ToolStripComboBox = CType(sender, ToolStripComboBox)
                ActivateTrial(tempObj.SelectedIndex)
                SelectTrial({tempObj.SelectedIndex})
                EditGraphMode()
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the graph combo box, but it ends in EditTableMode. The Focused gate again
    ''' filters out index changes made by code.
    ''' </summary>
    Private Sub EditTableComboBox_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditTableComboBox.SelectedIndexChanged
        Try
            If EditTableComboBox.Focused Then
                Dim tempObj As ToolStripComboBox = CType(sender, ToolStripComboBox)
                ActivateTrial(tempObj.SelectedIndex)
                SelectTrial({tempObj.SelectedIndex})

                EditTableMode()
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each delete variant reads the current selection from the Trials window at the moment of the
    ''' click, so it acts on whatever is selected there.
    ''' </summary>
    Private Sub TrialsDeleteFromGraphMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteFromGraphMenuItem.Click
        Try
            DeleteSelectedFromGraph(Trials.GetSelectedArray)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub TrialsDeleteFromMemoryMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteFromMemoryMenuItem.Click
        Try
            DeleteSelectedFromMemory(Trials.GetSelectedArray, False)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub TrialsDeleteFromDiskMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteFromDiskMenuItem.Click
        Try
            DeleteSelectedFromDisk(Trials.GetSelectedArray)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub TrialsAverageSelectedTrialsMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Trials.AverageSelectedTrials()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

#Region "------------------ Graph Menu Clicks ------------------"

    ''' <summary>
    ''' Graph Menu Change Graph Type.
    ''' </summary>
    Private Sub GraphTypeMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SpeedTimeMenuItem.Click, SpeedDistanceMenuItem.Click, DistanceTimeMenuItem.Click,
        AccelerationTimeMenuItem.Click, AccelerationDistanceMenuItem.Click
        Try
            ' All five graph-type menu items share this handler, and each item's Tag holds the
            ' graph type that is compared against GrphConfig.graphCurrentGraphType.
            Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            If menuItem.Tag = GrphConfig.graphCurrentGraphType Then
                'Do not allow any action if it is already selected
                Exit Sub
            End If

            'Change Y axis units
            ChangeGraphType(CInt(menuItem.Tag))

            ' This runs only after ChangeGraphType returns. If ChangeGraphType throws, control
            ' jumps to the Catch and the Graph window never receives the new Tag.
            Graph.GraphMenuUpdateGraphType(menuItem.Tag)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GraphReadCoordinatesMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReadCoordinatesMenuItem.Click
        Try
            ReadCoordinates()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GraphSettingsMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GraphSettingsMenuItem.Click
        Try
            Graph.ShowGraphSettingsMenu()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GraphViewMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GraphViewMenuItem.Click
        Try
            ShowGraphWindow()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GraphTitlesMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GraphTitlesMenuItem.Click
        Try
            GraphEditTitle()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

#End Region

#Region "------------------ Stats Menu Clicks ------------------"

    Private Sub StatsViewMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StatsViewMenuItem.Click
        Try
            ShowStatsWindow()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub StatsSetupStatsMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StatsSetupMenuItem.Click
        Try
            Stats.ShowSetupStats()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
#End Region

#Region "------------------ View Menu Clicks ------------------"
    Private Sub ViewTrialsMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewTrialsMenuItem.Click
        Try
            ' Toggles the Trials child window. A minimized window is restored and brought to the
            ' front with Activate, and any other state, including Maximized, is minimized.
            If Trials.WindowState = FormWindowState.Minimized Then
                Trials.WindowState = FormWindowState.Normal
                Trials.Activate()
            Else
                Trials.WindowState = FormWindowState.Minimized
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub ViewStatisticsMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewStatisticsMenuItem.Click
        Try
            ' Same toggle as for Trials, applied to the Stats window.
            If Stats.WindowState = FormWindowState.Minimized Then
                Stats.WindowState = FormWindowState.Normal
                Stats.Activate()
            Else
                Stats.WindowState = FormWindowState.Minimized
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub ViewGraphMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewGraphMenuItem.Click
        Try
            ' Same toggle, applied to the Graph window.
            If Graph.WindowState = FormWindowState.Minimized Then
                Graph.WindowState = FormWindowState.Normal
                Graph.Activate()
            Else
                Graph.WindowState = FormWindowState.Minimized
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub ViewHorizontalMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewHorizontalMenuItem.Click
        Try
            ' Exceptions from the MDI layout calls are caught and dropped here, not logged like
            ' the other handlers.
            Me.LayoutMdi(MdiLayout.TileHorizontal)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ViewVerticalMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewVerticalMenuItem.Click
        Try
            Me.LayoutMdi(MdiLayout.TileVertical)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ViewCascadeMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewCascadeMenuItem.Click
        Try
            Me.LayoutMdi(MdiLayout.Cascade)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ViewArrangeIconsMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewArrangeIconsMenuItem.Click
        Try
            ' The three children are minimized first because MdiLayout.ArrangeIcons only arranges
            ' the icons of minimized children. Without this step, open windows would stay where
            ' they are.
            Trials.WindowState = FormWindowState.Minimized
            Stats.WindowState = FormWindowState.Minimized
            Graph.WindowState = FormWindowState.Minimized
            Me.LayoutMdi(MdiLayout.ArrangeIcons)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ViewATSDefaultMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ATSDefaultMenuItem.Click
        Try
            WindowsArrangeATSDefault()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub ViewToolbarMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewToolbarMenuItem.Click
        Try
            ' CheckState is converted to its integer value. Unchecked (0) hides the toolbar, while
            ' Checked (1) and Indeterminate (2) both show it.
            Select Case CInt(ViewToolbarMenuItem.CheckState)
                Case 0
                    RalsatoToolStrip.Visible = False
                Case Else
                    RalsatoToolStrip.Visible = True
            End Select

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "------------------ Setup Menu Clicks ------------------"

    Private Sub LoadUserDefaultMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LoadUserDefaultMenuItem.Click
        Try
            LoadUserWindowArrangement()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SaveAsUserDefaultMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveAsUserDefaultMenuItem.Click
        Try
            SaveUserWindowArrangement()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SetupOptionsMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OptionsSetupMenuItem.Click
        Try
            LoadSetupOptionsMenu()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SetupViewMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SetupViewMenuItem.Click
        Try
            ' Opens the same setup options menu as OptionsSetupMenuItem. Unlike the status-label
            ' handlers, it does not assign setupStartOption before the call.
            LoadSetupOptionsMenu()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

#End Region

#Region "------------------ Help Menu Clicks ------------------"
    Private Sub HelpAboutMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpAboutMenuItem.Click
        Try
            ' The form passes itself to the dialog constructor, and ShowDialog blocks until the
            ' About box is closed.
            Dim aboutDialog As New AboutForm(Me)
            aboutDialog.ShowDialog()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub HelpAboutATSIIRadarGunToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutATSIIRadarGunToolStripMenuItem.Click
        Try
            Dim aboutRadarGunDialog As New AboutGunForm(Me)
            aboutRadarGunDialog.ShowDialog()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub HelpMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpContentsMenuItem1.Click
        Try
            StartHelpContents()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub HelpIndexMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpIndexMenuItem.Click
        Try
            StartHelpIndex()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub VisitRalsatoRadarMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles VisitRalsatoRadarMenuItem.Click
        Try
            ' Process.Start hands the stored site name to the shell, which opens it with its
            ' default handler. A failure, such as having no registered handler, is logged.
            System.Diagnostics.Process.Start(ralsatoWebSiteName)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub UsersGuideMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UsersGuideMenuItem.Click
        Try
            ' The guide path is built from the application folder and the file name with
            ' Path.Combine. If the file is missing, Process.Start throws and the exception is
            ' logged.
            System.Diagnostics.Process.Start(IO.Path.Combine(appFilePath, usersGuideName))
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

#End Region

#Region "------------------ File Menu Clicks ------------------"

    Private Sub ExportGraphMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportGraphMenuItem.Click
        Try
            ShowGraphExportDialog()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub ShowGraphExportDialog()
        Try
            ' PeFunction of the ProEssentials control on the Graph window is cast to FunctionItems
            ' to reach its built-in Export dialog. An invalid cast ends up in the Catch and is
            ' logged.
            Dim graphFunctionItems As Gigasoft.ProEssentials.FunctionItems = CType(Graph.Graph.PeFunction, Gigasoft.ProEssentials.FunctionItems)
            graphFunctionItems.Dialog.Export()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub FileGraphShowLegendMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FileGraphShowLegendMenuItem.Click
        Try
            ShowGraphLegendWindow()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub ShowGraphLegendWindow()
        Try
            ' Any exception is logged inside this routine, so the click handler's own Catch never
            ' receives one from this call.
            Graph.BuildGraphLegendForm()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Friend Sub ShowGraphLegendMenuItem(ByVal visible As Boolean)
        Try
            ' Friend so that code outside the menu can show or hide the legend item. The argument
            ' is copied straight to Visible.
            FileGraphShowLegendMenuItem.Visible = visible
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub EditCommentsMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditCommentsMenuItem.Click
        Try
            Dim trialIndex As Integer
            ' Walks every TrialData slot in index order and opens one modal comment dialog for
            ' each selected trial. With three trials selected, the user sees three dialogs one
            ' after another; with none selected, nothing appears.
            For trialIndex = 0 To TrialData.Length - 1
                If IsThisTrialSelected(trialIndex) Then
                    ' Each dialog must be closed before the loop goes on to test the next index,
                    ' because ShowDialog is modal.
                    Dim commentDialog As New TrialCommentDialog(Me, trialIndex, True)
                    commentDialog.ShowDialog()
                End If
            Next
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub TransposeMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TransposeMenuItem.Click
        Try
            Stats.TransposeStats()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub StatLoadListMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StatLoadListMenuItem.Click
        Try
            Stats.LoadStatsList()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub StatSaveListMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StatSaveListMenuItem.Click
        Try
            Stats.SaveStatsList()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

#End Region

#Region "------------------ Plot Menu Clicks ------------------"

    Private Sub AverageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AverageToolStripMenuItem.Click
        Try
            ' The Plot menu's average item does the same thing as the average handler in the
            ' Trials section.
            Trials.AverageSelectedTrials()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PlotSelectedTrialsMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PlotSelectedTrialsMenuItem.Click
        Try
            PlotSelected()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PlotAddToGraphMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PlotAddToGraphMenuItem.Click
        Try
            ' Adds the Trials window's current selection to the graph. The delete handler below
            ' takes the same array.
            AddSelectedToGraph(Trials.GetSelectedArray)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PlotDeleteFromGraphMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PlotDeleteFromGraphMenuItem.Click
        Try
            DeleteSelectedFromGraph(Trials.GetSelectedArray)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

#End Region

#Region "------------------ Print Menu Clicks ------------------"

    Private Sub PrintOpenDialogMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintOpenDialogMenuItem.Click
        Try
            PrintOpenDialog()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PrintGraphMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintGraphMenuItem.Click
        Try
            ' PrintGraph(True) is also what the Graph print menu item calls, so both menus print
            ' the same way.
            PrintGraph(True)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub InfoPageSetupMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InfoPageSetupMenuItem.Click
        Try
            ' The dialog is loaded with the current info page settings so it opens on them. The
            ' result is copied back only when the user presses OK, so Cancel leaves
            ' prnInfoPageSettings unchanged.
            With PageSetupDialog1
                .PageSettings = prnInfoPageSettings
                .AllowPrinter = True

                If .ShowDialog = Windows.Forms.DialogResult.OK Then prnInfoPageSettings = .PageSettings

            End With
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub InfoPreviewMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InfoPreviewMenuItem.Click
        Try
            ' Only the first TrialData slot is checked. If it is not in use, the preview is
            ' refused with a warning before any print document is created.
            If Not TrialData(0).inUse Then
                MessageBox.Show("No data to preview.", "Preview Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            Else
                ' A new PrintDocument is created for every preview and given the info page
                ' settings as its defaults.
                PrintDocument1 = New System.Drawing.Printing.PrintDocument
                Dim prnStatsTemp As Boolean
                Dim prnTrialsTemp As Boolean
                Dim pnrCommentsTemp As Boolean
                Dim prnGraphTemp As Boolean
                With PrintDocument1
                    .DefaultPageSettings = prnInfoPageSettings
                End With
                ' The four section flags are copied to locals so the preview can force every
                ' section on and the user's own choices can be put back afterwards.
                prnStatsTemp = prnPrintStats
                prnTrialsTemp = prnPrintTrials
                pnrCommentsTemp = prnPrintComments
                prnGraphTemp = prnPrintGraph

                With PrintPreviewDialog1
                    .Document = PrintDocument1
                End With
                ' prnItem is reset to 1 before every preview. prnPrintGraph is forced on and is
                ' saved and restored with the others.
                prnItem = 1
                prnPrintGraph = True
                prnPrintStats = True
                prnPrintTrials = True
                prnPrintComments = True
                ' ShowDialog is modal, so the restore below runs only after the preview window
                ' closes. If the dialog throws, control goes to the Catch and the flags keep their
                ' forced values.
                PrintPreviewDialog1.ShowDialog()

                prnPrintStats = prnStatsTemp
                prnPrintTrials = prnTrialsTemp
                prnPrintComments = pnrCommentsTemp
                prnPrintGraph = prnGraphTemp
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GraphPageSetupMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GraphPageSetupMenuItem.Click
        Try
            With PageSetupDialog1
                ' Same OK-only pattern as the info page setup, but it applies to
                ' prnGraphPageSettings, so graph and info printouts keep separate layouts.
                .PageSettings = prnGraphPageSettings
                .AllowPrinter = True
                If .ShowDialog = Windows.Forms.DialogResult.OK Then prnGraphPageSettings = .PageSettings
            End With

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GraphPreviewMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GraphPreviewMenuItem.Click
        Try
            ' Same empty-data guard as the info preview, again checking only TrialData(0).
            If Not TrialData(0).inUse Then
                MessageBox.Show("No data to preview.", "Preview Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            Else

                ' The graph preview uses a separate PrintDocument2 with the graph page settings,
                ' and it leaves the prn* section flags and prnItem untouched.
                PrintDocument2 = New System.Drawing.Printing.PrintDocument
                With PrintDocument2
                    .DefaultPageSettings = prnGraphPageSettings
                End With

                With PrintPreviewDialog1
                    .Document = PrintDocument2
                End With
                PrintPreviewDialog1.ShowDialog()

            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GraphPrintGraphMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GraphPrintGraphMenuItem.Click
        Try
            PrintGraph(True)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PrintTrialsInfoMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintTrialsInfoMenuItem.Click
        Try
            PrintTrialsInfo()
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub PrintTrialsCommentsMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintTrialsCommentsMenuItem.Click
        Try
            PrintTrialsComments()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PrintStatisticsMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintStatisticsMenuItem.Click
        Try
            PrintStatistics()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

#End Region

#Region "------------------ Misc Menu Level Sub Routines ------------------"
    ''' <summary>
    ''' trial is Optional and defaults to Nothing. With Nothing, the data type and filter labels
    ''' come from Config and the name and comment labels are cleared; otherwise all four come from
    ''' the trial's own indexes, file name and comment.
    ''' </summary>
    Friend Sub PopulateStatusStrip(Optional ByRef trial As TrialDatum = Nothing)
        Try

            PortStatusLabel.Text = "Port:  " & Config.SelectedInputPort
            ' RadarUnitsNames is indexed directly by Config.RadarUnitsIndex. An index outside the
            ' array throws, the exception is logged, and every label after this one keeps its old
            ' text.
            InputUnitsStatusLabel.Text = "Input Units:  " & RadarUnitsNames(Config.RadarUnitsIndex)

            ' Only save option indexes 0, 1 and 2 have a label. Any other value leaves
            ' SaveStatusLabel showing its previous text.
            Select Case Config.SaveOptionsIndex
                Case 0
                    SaveStatusLabel.Text = "Manual Save"
                Case 1
                    SaveStatusLabel.Text = "Auto Save"
                Case 2
                    SaveStatusLabel.Text = "Quick Save"
            End Select

            If trial Is Nothing Then
                DataTypeStatusLabel.Text = DataTypeNames(Config.DataTypeIndex)
                FilterTypeStatusLabel.Text = "Filter: " & DataFilterNames(Config.FilterTypeIndex)
                TrialNameStatusLabel.Text = Nothing
                TrialCommentStatusLabel.Text = Nothing
            Else
                DataTypeStatusLabel.Text = DataTypeNames(trial.dataTypeIndex)
                FilterTypeStatusLabel.Text = "Filter: " & DataFilterNames(trial.filterTypeIndex)
                TrialNameStatusLabel.Text = " Trial Name:  " & trial.fileName
                ' An empty comment shows statusStripCommentEmptyStr. Otherwise the comment is
                ' prefixed and passed through ProcessCommentFirstLine; for a comment "Wet track"
                ' the input is " Comment:  Wet track".
                If trial.trialComment = "" Then
                    TrialCommentStatusLabel.Text = statusStripCommentEmptyStr
                Else
                    TrialCommentStatusLabel.Text = ProcessCommentFirstLine(" Comment:  " & trial.trialComment)
                End If
            End If


        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub StatusStatusLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StatusStatusLabel.DoubleClick
        Try
            ' The error log dialog opens only when the LogScreenEnabled user setting is on. With
            ' it off, the double-click does nothing.
            If My.Settings.LogScreenEnabled Then
                Dim statusErrorLogDialog As New StatusErrorDialog(Me)

                ' MarkStatusLabel(0) is called only when the dialog returns OK.
                If statusErrorLogDialog.ShowDialog() = DialogResult.OK Then MarkStatusLabel(0)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PortStatusLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PortStatusLabel.DoubleClick
        Try
            ' Each status-label double-click stores its own setupStartOption value (1 here, 2 for
            ' input units, 4 for data type) and then opens the same setup menu. The value is
            ' assigned first so it is already in place when LoadSetupOptionsMenu runs.
            setupStartOption = 1
            LoadSetupOptionsMenu()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub InputUnitsStatusLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InputUnitsStatusLabel.DoubleClick
        Try
            setupStartOption = 2
            LoadSetupOptionsMenu()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub DataTypeStatusLabel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DataTypeStatusLabel.DoubleClick
        Try
            setupStartOption = 4
            LoadSetupOptionsMenu()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
#End Region

End Class
