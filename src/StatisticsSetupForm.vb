' The form edits the statistics list held by a StatisticsForm: it shows the list's entries in a
' multi-select list box, lets the user build a new statistic from a type and a start/end measure,
' and sets the sheet layout and rollout options. Most edits write straight into Stats.StatsList,
' set the shared statChanged flag and call Stats.UpdateStats so the results grid is redrawn.
' Rollout edits instead enable ReCalcStatsButton, and that button applies them. List box positions
' double as indexes into every StatsList array and into the grid's columns or rows, so
' PopulateStatSetupForm runs again after load, restore and delete. Many handlers act only when
' their control has focus, so values set from code are not taken as user edits.
Option Explicit On
Imports System.IO
Imports System.Windows.Forms

Public Class StatisticsSetupForm

    ' This form is used to select the statistics, rollout distance and distance/time units used for output

    Dim Main As Main
    ''' <summary>
    ''' Statistics window whose StatsList arrays this form reads and writes, and whose UpdateStats
    ''' and DataGridView reflect each change.
    ''' </summary>
    Dim Stats As StatisticsForm
    ''' <summary>
    ''' Taken from main.log in the constructor; every handler's Catch block reports through it
    ''' instead of letting the exception reach the caller.
    ''' </summary>
    Dim log As LogHandler
    ''' <summary>
    ''' Read for DisplayUnitsIndex, which chooses the unit words used in labels, names and headers.
    ''' </summary>
    Dim config As SetupConfig

    ''' <summary>
    ''' Stats, log and config are assigned before InitializeComponent, so they are ready when the
    ''' Load handler calls PopulateStatSetupForm.
    ''' </summary>
    Friend Sub New(ByRef main As main, ByRef Stats As StatisticsForm)
        Me.Stats = Stats
        log = main.log
        config = main.Config
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        HelpProvider1.HelpNamespace = appFilePath + helpFileName
        ' Pressing help on this form opens the help file at the statistics setup topic rather than
        ' at its table of contents.
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.Topic)
        HelpProvider1.SetHelpKeyword(Me, helpStatisticsSetupForm)
    End Sub


    ''' <summary>
    ''' Rebuilds every control from Stats.StatsList and config. It runs on Load and after any action
    ''' that replaces or shrinks the list, so that list box item i again matches entry i of each
    ''' StatsList array.
    ''' </summary>
    Friend Sub PopulateStatSetupForm()
        Try
            With StatsListBox
                .Items.Clear()
                ' An empty first header counts as an empty list, and the box stays blank.
                ' Otherwise one item is added per StatName entry, in array order.
                If Stats.StatsList.StatHeader1Text(0) <> "" Then
                    For StatCount = 0 To Stats.StatsList.StatName.Length - 1
                        .Items.Add(Stats.StatsList.StatHeader1Text(StatCount))
                        ' Selecting from code here does not write back, because
                        ' StatsListBox_SelectedIndexChanged exits unless the list box has focus.
                        If Stats.StatsList.StatChecked(StatCount) Then StatsListBox.SetSelected(StatCount, True)
                    Next
                End If
            End With

            ' set sheet format options
            ListNameTextBox.Text = Stats.StatsList.ListTextName
            ' The two check boxes work as an exclusive pair. Checking one here raises its
            ' CheckStateChanged handler, which unchecks the other.
            If Stats.StatsList.ListFormatColumns Then
                FormatColumnsCheckBox.Checked = True
            Else
                FormatRowsCheckBox.Checked = True
            End If
            ' set rollout and units options
            RolloutDistanceNumericUpDown.Value = CDec(Stats.StatsList.ListRolloutDistance)
            RolloutUnitsComboBox.SelectedIndex = Stats.StatsList.ListRolloutUnitsIndex
            ' Setting a radio button raises its CheckedChanged handler, which enables or disables
            ' the distance and units controls to match.
            If Stats.StatsList.ListRolloutMode = False Then
                RolloutNoRadioButton.Checked = True
            Else
                RolloutYesRadioButton.Checked = True
            End If

            ' set new statistic type combo box options
            With StatTypeComboBox
                .Items.Clear()
                ' All but the last four names are always offered. For example, with twelve names
                ' the loop adds indexes 0 to 7. Combo box positions therefore equal StatTypeNames
                ' indexes, which the Get functions below rely on.
                For StatCount = 0 To StatTypeNames.Length - 5
                    .Items.Add(StatTypeNames(StatCount))
                Next
                ' Types 8 to 11 are offered only when DisplayUnitsIndex is 1.
                If config.DisplayUnitsIndex = 1 Then
                    .Items.Add(StatTypeNames(8))
                    .Items.Add(StatTypeNames(9))
                    .Items.Add(StatTypeNames(10))
                    .Items.Add(StatTypeNames(11))
                End If
            End With

            ' set default new type
            StatTypeComboBox.SelectedIndex = 0
            ' set defalut add type
            AddListRadioButton.Checked = True

            'set focus to close button
            CloseButton1.Focus()


        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Turning rollout off disables its inputs. The rollout settings are written and recalculation
    ''' is enabled only when the user clicked this button; nothing is recalculated here.
    ''' </summary>
    Private Sub RolloutNoRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles RolloutNoRadioButton.CheckedChanged
        Try

            If RolloutNoRadioButton.Checked Then
                RolloutDistanceNumericUpDown.Enabled = False
                RolloutUnitsComboBox.Enabled = False
                ' Focus tells a click apart from PopulateStatSetupForm setting the button from
                ' code.
                If RolloutNoRadioButton.Focused Then
                    UpdateRollout()
                    ReCalcStatsButton.Enabled = True
                End If
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the No handler, this one writes the rollout settings back even when the button was
    ''' set from code. Only the recalculate button waits for a real click.
    ''' </summary>
    Private Sub RolloutYesRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles RolloutYesRadioButton.CheckedChanged
        Try

            If RolloutYesRadioButton.Checked Then
                RolloutDistanceNumericUpDown.Enabled = True
                RolloutUnitsComboBox.Enabled = True
                UpdateRollout()
                If RolloutYesRadioButton.Focused Then
                    ReCalcStatsButton.Enabled = True
                End If
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps ListFormatColumns, the grid selection mode and the two check boxes in step. Column
    ''' format uses FullRowSelect and row format uses FullColumnSelect, the same pairing LoadList
    ''' reads back.
    ''' </summary>
    Private Sub FormatColumnsCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles FormatColumnsCheckBox.CheckStateChanged
        Try

            If FormatColumnsCheckBox.Checked Then
                ' The list is changed only when it differs from the box. So when unchecking the
                ' partner box re-enters through its handler, the list already matches and the grid
                ' is not redrawn twice.
                If Stats.StatsList.ListFormatColumns = False Then
                    Stats.StatsList.ListFormatColumns = True
                    Stats.DataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    Stats.UpdateStats()
                    statChanged = True
                End If
                ' Trace: the user checks Columns, the list switches to columns, then Rows is
                ' unchecked. The Rows handler's Else branch finds ListFormatColumns already True
                ' and Columns already checked, so the recursion stops.
                If FormatRowsCheckBox.Checked Then FormatRowsCheckBox.Checked = False
            Else
                If Stats.StatsList.ListFormatColumns Then
                    Stats.StatsList.ListFormatColumns = False
                    Stats.DataGridView.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                    Stats.UpdateStats()
                    statChanged = True
                End If
                ' Unchecking Columns directly checks Rows instead, so one of the two boxes stays
                ' checked.
                If FormatRowsCheckBox.Checked = False Then FormatRowsCheckBox.Checked = True
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the Columns handler with the two boxes swapped. It follows the same
    ''' change-only-if-different rule so the pair settles after one re-entry.
    ''' </summary>
    Private Sub FormatRowsCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles FormatRowsCheckBox.CheckStateChanged
        Try

            If FormatRowsCheckBox.Checked Then
                If Stats.StatsList.ListFormatColumns Then
                    Stats.StatsList.ListFormatColumns = False
                    Stats.DataGridView.SelectionMode = DataGridViewSelectionMode.FullColumnSelect
                    Stats.UpdateStats()
                    statChanged = True
                End If
                If FormatColumnsCheckBox.Checked Then FormatColumnsCheckBox.Checked = False
            Else
                If Stats.StatsList.ListFormatColumns = False Then
                    Stats.StatsList.ListFormatColumns = True
                    Stats.DataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    Stats.UpdateStats()
                    statChanged = True
                End If
                If FormatColumnsCheckBox.Checked = False Then FormatColumnsCheckBox.Checked = True

            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Redraws the grid one last time before closing, so its state matches the list however the
    ''' form was left.
    ''' </summary>
    Private Sub CloseButton1_Click(sender As Object, e As EventArgs) Handles CloseButton1.Click
        Try
            Stats.UpdateStats()
            Close()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub StatTypeComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles StatTypeComboBox.SelectedIndexChanged
        Try
            ' SelectedIndex is read through a late-bound Object rather than through the combo box
            ' field.
            Dim senderobj As Object
            senderobj = sender

            UpdateNewStatType(CInt(senderobj.selectedindex))
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the labels of the start/end measure group for a statistic type. Types 0–1 measure
    ''' distance, 2–3 speed and 4–5 seconds, matching GetMeasureUnits. Types 6 and above take no
    ''' range, so the group is disabled.
    ''' </summary>
    Private Sub UpdateNewStatType(idx As Integer)
        Try
            If idx >= 6 Then
                StatMeasurementGroupBox.Enabled = False
            Else
                StatMeasurementGroupBox.Enabled = True
                Select Case idx
                    Case 0
                        ' DistanceUnitsNames and SpeedUnitsNames are indexed by DisplayUnitsIndex,
                        ' the same index GetStatName switches on.
                        StartMeasLabel.Text = DistanceUnitsNames(config.DisplayUnitsIndex)
                        EndMeasLabel.Text = DistanceUnitsNames(config.DisplayUnitsIndex)
                    Case 1
                        StartMeasLabel.Text = DistanceUnitsNames(config.DisplayUnitsIndex)
                        EndMeasLabel.Text = DistanceUnitsNames(config.DisplayUnitsIndex)
                    Case 2
                        StartMeasLabel.Text = SpeedUnitsNames(config.DisplayUnitsIndex)
                        EndMeasLabel.Text = SpeedUnitsNames(config.DisplayUnitsIndex)
                    Case 3
                        StartMeasLabel.Text = SpeedUnitsNames(config.DisplayUnitsIndex)
                        EndMeasLabel.Text = SpeedUnitsNames(config.DisplayUnitsIndex)
                    Case 4
                        StartMeasLabel.Text = "sec"
                        EndMeasLabel.Text = "sec"
                    Case 5
                        StartMeasLabel.Text = "sec"
                        EndMeasLabel.Text = "sec"
                End Select
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Either appends a statistic built from the editor controls, or overwrites a selected one. The
    ''' value 999 marks that no target index has been found yet.
    ''' </summary>
    Private Sub AddListButton_Click(sender As Object, e As EventArgs) Handles AddListButton.Click
        Dim idx As Integer = 999
        Try

            ' find idx of new or selected stat
            If AddListRadioButton.Checked Then
                ' Appending uses the current count as the new index, and InsertStat makes room in
                ' StatsList before CopyStat fills it.
                idx = StatsListBox.Items.Count
                Stats.InsertStat(idx)
            Else
                ' In replace mode with several items selected, the loop leaves idx at the highest
                ' selected index.
                For StatCount = 0 To StatsListBox.Items.Count - 1
                    If StatsListBox.GetSelected(StatCount) Then
                        idx = StatCount
                    End If
                Next
            End If

            ' if no row is selected then add new one
            If idx = 999 Then
                idx = StatsListBox.Items.Count
                Stats.InsertStat(idx)
            End If

            CopyStat(idx)

            ' update displayed list
            If AddListRadioButton.Checked Or idx >= StatsListBox.Items.Count Then
                StatsListBox.Items.Add(Stats.StatsList.StatHeader1Text(idx))
            Else
                StatsListBox.Items(idx) = Stats.StatsList.StatHeader1Text(idx)
            End If
            ' This SetSelected runs without list box focus, so the sync handler ignores it.
            ' CopyStat has already set StatChecked from the same check box.
            If ActivateCheckBox.Checked Then StatsListBox.SetSelected(idx, True)

            ' update Names text if it is the factory default
            If ListNameTextBox.Text = statsFactoryDefaultStatListTextName Then
                ListNameTextBox.Text = ""
            End If

            statChanged = True
            Stats.UpdateStats()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub LoadListButton_Click(sender As Object, e As EventArgs) Handles LoadListButton.Click
        Try
            LoadList()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SaveListButton_Click(sender As Object, e As EventArgs) Handles SaveListButton.Click
        Try
            SaveList()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub NewListButton_Click(sender As Object, e As EventArgs) Handles NewListButton.Click
        Try
            NewList()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub RestoreUserMenuItem_Click(sender As Object, e As EventArgs) Handles RestoreUserMenuItem.Click
        Try
            RestoreUser()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub RestoreFactoryMenuItem_Click(sender As Object, e As EventArgs) Handles RestoreFactoryMenuItem.Click
        Try
            RestoreFactoryClick()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub LoadListMenuItem_Click(sender As Object, e As EventArgs) Handles LoadListMenuItem.Click
        Try
            LoadList()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SaveListMenuItem_Click(sender As Object, e As EventArgs) Handles SaveListMenuItem.Click
        Try
            SaveList()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SaveUserMenuItem_Click(sender As Object, e As EventArgs) Handles SaveUserMenuItem.Click
        Try
            SaveUser()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub NewListMenuItem_Click(sender As Object, e As EventArgs) Handles NewListMenuItem.Click
        Try
            NewList()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the user default list from userAppDataPath after confirmation, then repopulates,
    ''' because the number and order of entries may have changed. A missing file only produces an
    ''' error message.
    ''' </summary>
    Private Sub RestoreUser()
        Try
            If File.Exists(Path.Combine(userAppDataPath, statsUserDefaultStatListFileName)) Then
                If MessageBox.Show("This will overwrite the current statistics.  Continue?", "Restore User Default Statistics List", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                    Stats.LoadStatisticsList(statsUserDefaultStatListFileName)
                    PopulateStatSetupForm()
                    statChanged = True
                    Stats.UpdateStats()
                End If
            Else
                MessageBox.Show("User default statistics file not found.", "Restore User Default Statistics List", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, swaps in the factory default statistics and repopulates the form from
    ''' them.
    ''' </summary>
    Private Sub RestoreFactoryClick()
        Try
            If MessageBox.Show("This will overwrite the current statistics.  Continue?", "Restore Factory Statistics List", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                Stats.LoadFactoryDefaultStats()
                PopulateStatSetupForm()
                statChanged = True
                Stats.UpdateStats()
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Passes Nothing as the file name to LoadStatisticsList. The layout flag is then rebuilt from
    ''' the grid's selection mode, using the pairing the format check boxes keep (FullRowSelect
    ''' means columns).
    ''' </summary>
    Friend Sub LoadList()
        Try
            If MessageBox.Show("This will overwrite the current list of statistics.  Continue?", "Load Statistics List", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                Stats.LoadStatisticsList(Nothing)
                If Stats.DataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
                    Stats.StatsList.ListFormatColumns = True
                Else
                    Stats.StatsList.ListFormatColumns = False
                End If
                PopulateStatSetupForm()
                statChanged = True
                Stats.UpdateStats()
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves under an empty name, then clears statChanged so no unsaved edits remain flagged. The
    ''' skipmsg argument is not read.
    ''' </summary>
    Friend Sub SaveList(Optional ByVal skipmsg As Boolean = False)
        Try

            Stats.SaveStatisticsList("")
            statChanged = False

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' With skipmsg True no prompt is shown; option1 stays Cancel, but the Or skipmsg test still
    ''' lets the save go ahead.
    ''' </summary>
    Friend Sub SaveUser(Optional ByVal skipmsg As Boolean = False)
        Try
            Dim option1 As DialogResult = DialogResult.Cancel
            If skipmsg = False Then option1 = MessageBox.Show("This will overwrite the current file of user default statistics.  Continue?", "Save User Default Stats List", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If option1 = DialogResult.OK Or skipmsg = True Then
                ' The list is renamed to the user default name and stamped with the current
                ' DisplayUnitsIndex before writing, so the saved file records the units its labels
                ' were built with.
                Stats.StatsList.ListTextName = statsUserDefaultStatListTextName
                Stats.StatsList.ListDisplayUnitsIndex = config.DisplayUnitsIndex
                ListNameTextBox.Text = statsUserDefaultStatListTextName
                Stats.SaveStatisticsList(statsUserDefaultStatListFileName)
                statChanged = False
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the list after confirmation and marks it changed.
    ''' </summary>
    Private Sub NewList()
        Try
            If MessageBox.Show("This will empty the list of all current statistics.  Continue?", "New Stats List", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                Stats.NewStatisticsList()
                statChanged = True
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the user default list file after a confirmation that warns the factory defaults will
    ''' load next start. If the file is missing, an error message is shown instead.
    ''' </summary>
    Private Sub DeleteUser()
        Try
            If File.Exists(Path.Combine(userAppDataPath, statsUserDefaultStatListFileName)) Then
                If MessageBox.Show("This will permanently delete the User Default statistics list file" + vbCrLf + " and the Factory Default statistics will be loaded the next time " + vbCrLf + " the application loads.  Continue?", "Delete User Default Stats List", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                    File.Delete(Path.Combine(userAppDataPath, statsUserDefaultStatListFileName))
                End If
            Else
                MessageBox.Show("User Default statistics file not found.", "Delete User Default Statistics List", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The list name is stored only when focus leaves the box, and statChanged is set only if the
    ''' text really differs.
    ''' </summary>
    Private Sub ListNameTextBox_Leave(sender As Object, e As EventArgs) Handles ListNameTextBox.Leave
        Try
            If Stats.StatsList.ListTextName <> ListNameTextBox.Text Then
                Stats.StatsList.ListTextName = ListNameTextBox.Text
                statChanged = True
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the pending rollout settings and recalculates, under a wait cursor. The button is
    ''' then disabled until the next rollout edit enables it again.
    ''' </summary>
    Private Sub ReCalcStatsButton_Click(sender As Object, e As EventArgs) Handles ReCalcStatsButton.Click
        Try
            Cursor = Cursors.WaitCursor
            UpdateRollout()
            Stats.UpdateStats()
            ReCalcStatsButton.Enabled = False
            Cursor = Cursors.Default
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the rollout controls into StatsList and flags a change. The Decimal distance becomes
    ''' a Single, and it is stored as 0 whenever rollout is off.
    ''' </summary>
    Private Sub UpdateRollout()
        Try

            Stats.StatsList.ListRolloutMode = RolloutYesRadioButton.Checked
            Stats.StatsList.ListRolloutUnitsIndex = RolloutUnitsComboBox.SelectedIndex
            If Stats.StatsList.ListRolloutMode Then Stats.StatsList.ListRolloutDistance = CSng(RolloutDistanceNumericUpDown.Value) Else Stats.StatsList.ListRolloutDistance = 0
            statChanged = True

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub RolloutUnitsComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RolloutUnitsComboBox.SelectedIndexChanged
        Try
            ' The focus check ignores the SelectedIndex set by PopulateStatSetupForm, so loading
            ' the form does not enable recalculation.
            If RolloutUnitsComboBox.Focused Then
                UpdateRollout()
                ReCalcStatsButton.Enabled = True
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub RolloutDistanceNumericUpDown_ValueChanged(sender As Object, e As EventArgs) Handles RolloutDistanceNumericUpDown.ValueChanged
        Try
            ' Same focus guard as the units combo box, so only user edits mark rollout as pending.
            If RolloutDistanceNumericUpDown.Focused Then
                UpdateRollout()
                ReCalcStatsButton.Enabled = True
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub StatisticsSetupForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            PopulateStatSetupForm()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Selecting from code does not raise the sync handler's work, so each StatChecked flag is
    ''' cleared here alongside the list box.
    ''' </summary>
    Private Sub ClearAllMenuItem_Click(sender As Object, e As EventArgs) Handles ClearAllMenuItem.Click
        Try
            With StatsListBox
                For StatCount = 0 To .Items.Count - 1
                    .SetSelected(StatCount, False)
                    Stats.StatsList.StatChecked(StatCount) = False
                Next
            End With

            statChanged = True
            Stats.UpdateStats()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies each item's selection state into StatChecked, then redraws. Each index must have a
    ''' grid column (column format) or row (row format), so the loop stops and logs at the first
    ''' index beyond the grid.
    ''' </summary>
    Private Sub StatsListBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles StatsListBox.SelectedIndexChanged
        Try

            Dim threshold As Integer
            ' Programmatic selection changes, such as those made while populating, are ignored.
            If StatsListBox.Focused = False Then Exit Sub

            With StatsListBox
                For StatCount = 0 To .Items.Count - 1
                    With Stats.DataGridView
                        If Stats.StatsList.ListFormatColumns Then
                            threshold = .Columns.Count - 1
                            If StatCount > threshold Then
                                Dim logstr As String = "Error i StatsListBox_SelectedIndexChanged - StatsListBox index is greater than datagridview column count."
                                log.LogEvent(logstr, LogType.SysErr)
                                Exit For
                            End If
                        Else
                            threshold = .Rows.Count - 1
                            If StatCount > threshold Then
                                Dim logstr As String = "Error i StatsListBox_SelectedIndexChanged - StatsListBox index is greater than datagridview row count."
                                log.LogEvent(logstr, LogType.SysErr)
                                Exit For
                            End If
                        End If
                    End With

                    ' Only entries whose state changed are touched. A newly selected entry loads
                    ' its type and measures into the editor controls, so replace mode starts from
                    ' that statistic.
                    If Stats.StatsList.StatChecked(StatCount) <> .GetSelected(StatCount) Then
                        Stats.StatsList.StatChecked(StatCount) = .GetSelected(StatCount)
                        If .GetSelected(StatCount) Then
                            ' Setting the type here raises StatTypeComboBox_SelectedIndexChanged,
                            ' which updates the measure labels before the values are loaded.
                            StatTypeComboBox.SelectedIndex = Stats.StatsList.StatType(StatCount)
                            StartMeasNumUpDown.Value = CDec(Stats.StatsList.StatStartMeas(StatCount))
                            EndMeasNumUpDown.Value = CDec(Stats.StatsList.StatEndMeas(StatCount))
                        End If
                    End If

                Next
            End With

            statChanged = True
            Stats.UpdateStats()
        Catch ex As Exception
            log.LogException(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Selects every item and sets every StatChecked flag. The flags are set directly because the
    ''' list box lacks focus during this menu action.
    ''' </summary>
    Private Sub SelectAllMenuItem_Click(sender As Object, e As EventArgs) Handles SelectAllMenuItem.Click
        Try

            With StatsListBox
                For StatCount = 0 To .Items.Count - 1
                    .SetSelected(StatCount, True)
                    Stats.StatsList.StatChecked(StatCount) = True
                Next
            End With

            statChanged = True
            Stats.UpdateStats()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Flips each item's selection and its StatChecked flag together, keeping the list box and
    ''' StatsList in step.
    ''' </summary>
    Private Sub InvertSelectionMenuItem_Click(sender As Object, e As EventArgs) Handles InvertSelectionMenuItem.Click
        Try

            With StatsListBox
                For StatCount = 0 To .Items.Count - 1
                    If .GetSelected(StatCount) Then
                        .SetSelected(StatCount, False)
                        Stats.StatsList.StatChecked(StatCount) = False
                    Else
                        .SetSelected(StatCount, True)
                        Stats.StatsList.StatChecked(StatCount) = True
                    End If
                Next
            End With
            statChanged = True
            Stats.UpdateStats()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected statistics. Repopulating afterwards rebuilds the list box so its
    ''' positions line up with the shrunken arrays.
    ''' </summary>
    Private Sub DeleteSelectedStatsMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteSelectedStatsMenuItem.Click
        Try

            With StatsListBox
                ' The loop runs from the end, so each DeleteStat shifts only entries already
                ' visited. For example, deleting index 1 then index 0 never moves an index still
                ' to be checked.
                For StatCount = .Items.Count - 1 To 0 Step -1
                    If .GetSelected(StatCount) Then
                        Stats.DeleteStat(StatCount)
                    End If
                Next
            End With

            If Stats.StatsList.ListTextName = statsFactoryDefaultStatListTextName Then
                Stats.StatsList.ListTextName = ""
            End If

            PopulateStatSetupForm()
            statChanged = True
            Stats.UpdateStats()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills every StatsList field at index from the editor controls and the Get helpers. The first
    ''' header equals the generated name. StatValue is reset to 0 so the next UpdateStats computes
    ''' it afresh.
    ''' </summary>
    Private Sub CopyStat(index As Integer)
        ' This copies the fields in the input form to the stats list
        Try

            Stats.StatsList.StatSelected(index) = ActivateCheckBox.Checked

            Stats.StatsList.StatName(index) = GetStatName()

            Stats.StatsList.StatHeader1Text(index) = Stats.StatsList.StatName(index)
            Stats.StatsList.StatHeader2Text(index) = GetStatUnits()
            Stats.StatsList.StatChecked(index) = ActivateCheckBox.Checked
            Stats.StatsList.StatType(index) = StatTypeComboBox.SelectedIndex
            Stats.StatsList.StatRunType(index) = GetStatRunType()
            Stats.StatsList.StatStartMeas(index) = CSng(StartMeasNumUpDown.Value)
            Stats.StatsList.StatEndMeas(index) = CSng(EndMeasNumUpDown.Value)
            Stats.StatsList.StatMeasUnits(index) = GetMeasureUnits()
            Stats.StatsList.StatValue(index) = 0

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the statistic name from a start-end range plus a type and unit suffix. For example,
    ''' start 0, end 60, type 0 and DisplayUnitsIndex 1 give "0-60 Feet Speed". Types 6–11 discard
    ''' the range and use their StatTypeNames entry alone.
    ''' </summary>
    Private Function GetStatName() As String
        GetStatName = ""
        Try

            ' start with stat label
            ' if the start or end label is a whole number, then don't show the decimal
            Dim startmeasnum = CSng(StartMeasNumUpDown.Value)
            ' Fix truncates toward zero, and a zero remainder means a whole number. For example,
            ' 12.5 gives integer 12 and fraction 0.5, so the control's decimal text "12.5" is
            ' used. A value of 60 prints as "60" with no decimal part.
            Dim startmeasi As Integer = CInt(Fix(startmeasnum))
            Dim startmeasf As Single = startmeasnum - startmeasi
            Dim endmeasnum = CSng(EndMeasNumUpDown.Value)
            Dim endmeasi As Integer = CInt(Fix(endmeasnum))
            Dim endmeasf As Single = endmeasnum - endmeasi
            If startmeasf = 0 Then
                GetStatName = startmeasi.ToString + "-"
            Else
                GetStatName = StartMeasNumUpDown.Value.ToString + "-"
            End If

            If endmeasf = 0 Then
                GetStatName = GetStatName + endmeasi.ToString
            Else
                GetStatName = GetStatName + EndMeasNumUpDown.Value.ToString
            End If

            Select Case StatTypeComboBox.SelectedIndex
                Case 6
                    GetStatName = StatTypeNames(6)
                Case 7
                    GetStatName = StatTypeNames(7)
                Case 9
                    GetStatName = StatTypeNames(9)
                Case 8
                    GetStatName = StatTypeNames(8)
                Case 10
                    GetStatName = StatTypeNames(10)
                Case 11
                    GetStatName = StatTypeNames(11)
                Case 0
                    ' A DisplayUnitsIndex outside 1–4 adds no suffix and leaves only the range.
                    Select Case config.DisplayUnitsIndex
                        Case 1
                            GetStatName += " Feet Speed"
                        Case 2, 3
                            GetStatName += " Meters Speed"
                        Case 4
                            GetStatName += " NMiles Speed"
                    End Select
                Case 1
                    Select Case config.DisplayUnitsIndex
                        Case 1
                            GetStatName += " Feet Time"
                        Case 2, 3
                            GetStatName += " Meters Time"
                        Case 4
                            GetStatName += " NMiles Time"
                    End Select
                Case 2
                    Select Case config.DisplayUnitsIndex
                        Case 1
                            GetStatName += " mph Time"
                        Case 2
                            GetStatName += " kph Time"
                        Case 3
                            GetStatName += " m/s Time"
                        Case 4
                            GetStatName += " nm/h Time"
                    End Select
                Case 3
                    Select Case config.DisplayUnitsIndex
                        Case 1
                            GetStatName += " mph Dist"
                        Case 2
                            GetStatName += " kph Dist"
                        Case 3
                            GetStatName += " m/s Dist"
                        Case 4
                            GetStatName += " nm/h Dist"
                    End Select
                Case 4
                    GetStatName += " Sec Speed"
                Case 5
                    GetStatName += " Sec Dist"
            End Select

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the unit of the statistic's result, which becomes the second header line. Types 0,
    ''' 4, 6, 9 and 11 give speed, types 1, 2, 7, 8 and 10 give seconds, and types 3 and 5 give
    ''' distance, the reverse of the measured range.
    ''' </summary>
    Private Function GetStatUnits() As String
        GetStatUnits = ""
        Try

            Select Case StatTypeComboBox.SelectedIndex
                Case 0, 4, 6, 9, 11
                    Select Case config.DisplayUnitsIndex
                        Case 1
                            GetStatUnits = "mph"
                        Case 2
                            GetStatUnits = "kph"
                        Case 3
                            GetStatUnits = "m/s"
                        Case 4
                            GetStatUnits = "nm/h"
                    End Select
                Case 1, 2, 7, 8, 10
                    GetStatUnits = "sec"
                Case 3, 5
                    Select Case config.DisplayUnitsIndex
                        Case 1
                            GetStatUnits = "feet"
                        ' DisplayUnitsIndex 2 and 3 both use meters for distance; they differ only
                        ' in speed units.
                        Case 2, 3
                            GetStatUnits = "meters"
                        Case 4
                            GetStatUnits = "nmiles"
                    End Select
            End Select

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    ''' <summary>
    ''' Unit of the start/end range. For types 0–5 it matches the labels set by UpdateNewStatType.
    ''' For example, type 3 measures between speeds, so the range is in mph when DisplayUnitsIndex
    ''' is 1.
    ''' </summary>
    Private Function GetMeasureUnits() As String
        ' this gets the units to be measured according to the stat type
        GetMeasureUnits = ""
        Try

            Select Case StatTypeComboBox.SelectedIndex
                Case 2, 3, 6, 9, 11
                    Select Case config.DisplayUnitsIndex
                        Case 1
                            GetMeasureUnits = "mph"
                        Case 2
                            GetMeasureUnits = "kph"
                        Case 3
                            GetMeasureUnits = "m/s"
                        Case 4
                            GetMeasureUnits = "nm/h"
                    End Select
                Case 4, 5, 7, 8, 10
                    GetMeasureUnits = "sec"
                Case 0, 1
                    Select Case config.DisplayUnitsIndex
                        Case 1
                            GetMeasureUnits = "feet"
                        Case 2, 3
                            GetMeasureUnits = "meters"
                        Case 4
                            GetMeasureUnits = "nmiles"
                    End Select
            End Select

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    ''' <summary>
    ''' Maps the selected type to a run type. An index matched by no Case returns 0, the function's
    ''' default value.
    ''' </summary>
    Private Function GetStatRunType() As Integer
        Try

            ' runtype 0 = time, 1 or 2 = dist start to stop, 3=all time, 4=all dist, 5=refdatum handle, 6=refdatum debark
            Select Case StatTypeComboBox.SelectedIndex
                Case 6
                    GetStatRunType = 5
                Case 7
                    GetStatRunType = 6
                Case 4, 5, 8, 9, 10, 11
                    GetStatRunType = 0
                Case 0, 1, 2, 3
                    ' A rising range is run type 0 and a falling or equal range is 1. For example,
                    ' start 60 and end 0 give 1.
                    If EndMeasNumUpDown.Value > StartMeasNumUpDown.Value Then
                        GetStatRunType = 0
                    Else
                        GetStatRunType = 1
                    End If
            End Select

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    ''' <summary>
    ''' The confirmation defaults to Cancel (Button2), so pressing Enter keeps the file. A missing
    ''' file is skipped without any message.
    ''' </summary>
    Private Sub DeleteUserMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteUserMenuItem.Click
        Try

            If MessageBox.Show("Permanently delete User Default statistics list file?", "Ralsato Statistics", MessageBoxButtons.OKCancel,
                   MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.OK Then
                If My.Computer.FileSystem.FileExists(Path.Combine(userAppDataPath, statsUserDefaultStatListFileName)) Then
                    My.Computer.FileSystem.DeleteFile(Path.Combine(userAppDataPath, statsUserDefaultStatListFileName))
                End If
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

End Class
