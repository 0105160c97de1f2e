' Shows the loaded trials as grid rows and passes the user's clicks, drag selections and menu
' commands to the main form, which holds TrialData and decides what is selected, plotted, saved or
' deleted. Each grid row matches the TrialData entry with the same index, and the grid itself
' stores per-trial state: column 0 holds the trial number with a leading "*" for the active trial
' and a trailing "+" for a selected one, column 4 the saved flag and column 5 the plot flag. The
' main form calls the Friend methods here to add, mark, activate and delete rows, and many of them
' finish with UpdateDataGridSelection so the highlighted cells and the delete menu items follow
' the "+" markers. The form can also average the selected trials into a new trial, aligning trials
' of data type 1 at their last samples and other trials at their first samples.
Option Explicit On
Option Infer Off

Public Class TrialsForm
#Region "Variables"
    ''' <summary>
    ''' Owner form that holds TrialData and carries out selection, plotting, saving and deleting;
    ''' most handlers here only forward to it.
    ''' </summary>
    Private mainForm As Main
    ''' <summary>
    ''' Logger taken from the main form; the Catch blocks below report through it.
    ''' </summary>
    Private log As LogHandler

    Friend trialsTrialDataIndex As Integer

    ''' <summary>
    ''' Row index under the pointer at the last mouse press, or -1 over headers or empty space;
    ''' MouseUp compares it with the release row to detect a drag across rows.
    ''' </summary>
    Private mouseDownRow As Integer
#End Region

#Region "Form Code"
    'Internal sub to initialize the form
    Friend Sub New(ByRef mainForm As Main)
        Me.mainForm = mainForm
        ' The logger is stored before InitializeComponent runs, so it is already set when the
        ' form's handlers start reaching their Catch blocks.
        Me.log = mainForm.log

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Specifically for form help
        Me.KeyPreview = True
    End Sub

    'Exit form gracefully
    Private Sub TrialsForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling the close and minimizing keeps this instance and its grid rows in place, so
        ' the main form can keep calling the Friend methods below.
        Try
            'Simply minimize this window
            Me.WindowState = FormWindowState.Minimized
            e.Cancel = True
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub TrialsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The help file path is the application folder joined with the configured file name,
            ' and the keyword opens this form's topic for context help.
            HelpProvider1.HelpNamespace = SysConfigModule.appFilePath & SysConfigModule.helpFileName
            HelpProvider1.SetHelpNavigator(Me, HelpNavigator.Topic)
            HelpProvider1.SetHelpKeyword(Me, SysConfigModule.helpTrialsForm)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
#End Region

#Region "DataGrid Code"
    'DataGridView handles
    Private Sub DataGridView_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView.MouseDown
        Try
            'find out the Row which is clicked
            Dim downRow As System.Windows.Forms.DataGridView.HitTestInfo = DataGridView.HitTest(e.X, e.Y)
            ' HitTest returns RowIndex -1 for column headers and blank space, which MouseUp then
            ' treats as no drag.
            Me.mouseDownRow = downRow.RowIndex
        Catch ex As Exception
            'Errors come when clicking on the blank area of the grid
        End Try
    End Sub

    ''' <summary>
    ''' The column decides the action: the four text columns select the clicked trial; column 4
    ''' (saved) and column 5 (plot) act as toggles only when GetModKeyState returns 0, and with any
    ''' other value they select the trial instead.
    ''' </summary>
    Private Sub DataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView.CellClick
        Dim trialIndex As Integer
        Dim trialColumnIndex As Integer
        Try
            trialIndex = e.RowIndex
            ' RowIndex -1 means the click was on the column header row.
            If trialIndex = -1 Then Exit Sub
            trialColumnIndex = e.ColumnIndex
            With DataGridView
                Select Case trialColumnIndex
                    Case 0, 1, 2, 3
                        'Select Trial
                        Dim selTrialArray() As Integer = {trialIndex}
                        ' A one-element array asks the main form to make this trial the selection.
                        mainForm.SelectTrial(selTrialArray)
                    Case 4 'Toggle Saved State
                        ' The click has changed the grid's own cell selection, so the highlight is
                        ' first brought back in line with the "+" markers.
                        UpdateDataGridSelection()
                        If mainForm.GetModKeyState = 0 Then
                            ' Column 4 is not written here; the saved cell changes through calls
                            ' such as MarkTrialChanged.
                            mainForm.SaveTrials(0, trialIndex, 1)
                        Else
                            'Select Trial
                            Dim selTrialArray() As Integer = {trialIndex}
                            mainForm.SelectTrial(selTrialArray)
                        End If
                    Case 5 'Toggle Plot State
                        UpdateDataGridSelection()
                        If mainForm.GetModKeyState = 0 Then
                            ' The plot cell is flipped here and the graph is told the new state
                            ' right away, so column 5 and the shown trials stay matched.
                            If .Rows(trialIndex).Cells(trialColumnIndex).Value = True Then
                                .Rows(trialIndex).Cells(trialColumnIndex).Value = False
                                mainForm.ShowTrial(trialIndex, False)
                            Else
                                .Rows(trialIndex).Cells(trialColumnIndex).Value = True
                                mainForm.ShowTrial(trialIndex, True)
                            End If
                        Else
                            'Select Trial
                            Dim selTrialArray() As Integer = {trialIndex}
                            mainForm.SelectTrial(selTrialArray)
                        End If
                End Select
            End With
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Completes a drag selection: when the left button is released on a different row from the one
    ''' pressed, the rows the grid highlighted during the drag become the new selection in the main
    ''' form.
    ''' </summary>
    Private Sub DataGridView_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView.MouseUp
        'Only do this for the left button
        If e.Button <> MouseButtons.Left Then Exit Sub

        'find out which Row is clicked at Mouse Button Up
        Dim upRow As System.Windows.Forms.DataGridView.HitTestInfo = DataGridView.HitTest(e.X, e.Y)

        'Select the Rows only if the first Row is selected and the next slected Row is not same 
        'if the two Rows are same, Do not select the Rows. 
        If upRow.RowIndex = -1 Or Me.mouseDownRow = -1 Or upRow.RowIndex = Me.mouseDownRow Then Exit Sub

        Try
            Dim selectedRowNum As Integer = 0
            ' Starts as an empty array and grows by one per highlighted row, so it ends holding
            ' exactly the grid's selected row indices in the order SelectedRows yields them.
            Dim selRowIndices(-1) As Integer
            For Each row As DataGridViewRow In DataGridView.SelectedRows
                selectedRowNum += 1
                ReDim Preserve selRowIndices(selectedRowNum - 1)
                selRowIndices(selectedRowNum - 1) = row.Index
            Next

            ' A drag that leaves fewer than two rows highlighted is ignored; single rows are
            ' already handled by CellClick.
            If selectedRowNum < 2 Then Exit Sub

            'Select the Trial
            mainForm.SelectTrial(selRowIndices)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub DataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView.CellDoubleClick
        Try
            'If doubleclick on cell, then edit and graph view
            'Table view is already showing
            If e.ColumnIndex <= 3 Then
                ' A double-click on any of the four text columns switches to graph edit mode;
                ' double-clicks on the checkbox columns are left to CellClick.
                mainForm.EditGraphMode()
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the highlight follow the "+" marker at the end of each number cell: marked rows get
    ''' every cell selected, unmarked rows every cell deselected. The same pass records whether any
    ''' trial is marked, which enables the delete menu item here and the matching item on the graph
    ''' form.
    ''' </summary>
    Friend Sub UpdateDataGridSelection()
        Try
            Dim AnyTrialsSelected As Boolean = False

            Dim DataGridView As System.Windows.Forms.DataGridView = Me.DataGridView
            Dim numrows As Integer = DataGridView.Rows.Count
            For r As Integer = 0 To numrows - 1
                ' The last character is the selection marker written by SelectTrial, e.g. "  3 +"
                ' is selected while "  3  " is not.
                Dim Name_char() As Char = mainForm.Trials.DataGridView.Rows(r).Cells(0).Value
                Dim ncl As Integer = Name_char.Length
                If Name_char(ncl - 1) = "+" Then
                    For c As Integer = 0 To DataGridView.Columns.Count - 1
                        DataGridView.Rows(r).Cells(c).Selected = True
                    Next
                    AnyTrialsSelected = True
                Else
                    For c As Integer = 0 To DataGridView.Columns.Count - 1
                        DataGridView.Rows(r).Cells(c).Selected = False
                    Next
                End If
            Next

            DeleteSelectedTrialsToolStripMenuItem.Enabled = AnyTrialsSelected
            mainForm.Graph.SetSelectedMenuItem(AnyTrialsSelected)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
#End Region

#Region "Control Button Handlers"
    ''' <summary>
    ''' Sets the plot flag on every row, then redraws, re-syncs the highlight and refreshes the
    ''' statistics form.
    ''' </summary>
    Private Sub PlotAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlotAllButton.Click
        Try
            'Set all to Plot
            Dim DataGridView As System.Windows.Forms.DataGridView = Me.DataGridView
            For r As Integer = 0 To DataGridView.RowCount - 1
                DataGridView.Rows(r).Cells(5).Value = True
            Next

            'Update graph and statistics
            mainForm.ShowTrials()
            UpdateDataGridSelection()
            ' Unlike PlotNone, this also calls UpdateStats before re-syncing the statistics grid.
            mainForm.Stats.UpdateStats()
            mainForm.Stats.UpdateDataGridSelection()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PlotNoneButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlotNoneButton.Click
        Try
            'Set all to Not Plot
            Dim DataGridView As System.Windows.Forms.DataGridView = Me.DataGridView
            ' Clears column 5 on every row before the redraw; selection markers are left as they
            ' are.
            For r As Integer = 0 To DataGridView.RowCount - 1
                DataGridView.Rows(r).Cells(5).Value = False
            Next

            'Update graph and statistics
            mainForm.ShowTrials()
            UpdateDataGridSelection()
            mainForm.Stats.UpdateDataGridSelection()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PlotSelectedButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlotSelectedButton.Click
        Try
            PlotSelected()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Makes each row's plot flag equal its selection flag, so exactly the "+" trials are plotted
    ''' and the rest are turned off, then redraws and updates the statistics form.
    ''' </summary>
    Friend Sub PlotSelected()
        Try
            With Me.DataGridView
                For r As Integer = 0 To .RowCount - 1
                    If IsThisTrialSelected(r) = True Then
                        .Rows(r).Cells(5).Value = True
                    Else
                        .Rows(r).Cells(5).Value = False
                    End If
                Next
            End With

            'Update graph and statistics
            mainForm.ShowTrials()
            UpdateDataGridSelection()
            mainForm.Stats.UpdateDataGridSelection()
            mainForm.Stats.CalculateStats(9999, 9999)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
#End Region

#Region "Context Handlers"
    Private Sub EditGraphModeMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditGraphModeMenuItem.Click
        Try
            ' Exceptions from this and the table mode switch are caught without being logged.
            mainForm.EditGraphMode()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub EditTableModeMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditTableModeMenuItem.Click
        Try
            mainForm.EditTableMode()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DeleteFromGraphMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteFromGraphMenuItem.Click
        Try
            ' GetSelectedArray yields the selected indices, or a single SelectNoTrials element
            ' when nothing is selected.
            mainForm.DeleteSelectedFromGraph(Me.GetSelectedArray)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub DeleteFromMemoryMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteFromMemoryMenuItem.Click
        Try
            Dim SelectedArray() As Integer = Me.GetSelectedArray
            mainForm.DeleteSelectedFromMemory(SelectedArray, False)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub DeleteFromDiskMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteFromDiskMenuItem.Click
        Try
            mainForm.DeleteSelectedFromDisk(Me.GetSelectedArray)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PrintTrialsInfoMenuItem_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintTrialsInfoMenuItem.Click
        Try
            mainForm.PrintTrialsInfo()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PrintTrialsCommentsMenuItem_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintTrialsCommentsMenuItem.Click
        Try
            mainForm.PrintTrialsComments()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub AverageTrialsMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AverageTrialsMenuItem.Click
        Try
            Me.AverageSelectedTrials()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub EditCommentsMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditCommentsMenuItem.Click
        Try
            ' Walks every TrialData index and opens one modal comment dialog per selected trial,
            ' so the user edits them one after another; each ShowDialog blocks until that dialog
            ' closes.
            For i As Integer = 0 To mainForm.TrialData.Length - 1
                If IsThisTrialSelected(i) = True Then
                    'Create a new Trial Comment form and then show it
                    Dim TrialCommentDialog As New TrialCommentDialog(mainForm, i, True)
                    TrialCommentDialog.ShowDialog()
                End If
            Next
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SelectAllMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllMenuItem.Click
        Try
            ' The whole-set request is sent as one array element holding SelectAllTrials.
            Dim selectedtrials() As Integer = {SelectAllTrials}
            mainForm.SelectTrial(selectedtrials)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub ClearSelectionMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearSelectionMenuItem.Click
        Try
            Dim selectedtrials() As Integer = {SelectNoTrials}
            mainForm.SelectTrial(selectedtrials)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub InvertSelectionMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InvertSelectionMenuItem.Click
        Try
            ' Starts with the SelectNoTrials element, which the first unselected trial overwrites;
            ' if every trial is already selected the array stays as that one element.
            Dim selectedtrials() As Integer = {SelectNoTrials}
            Dim newloc As Integer = 0

            ' Collects the indices of unselected trials in ascending order, e.g. four trials with
            ' only 1 selected give {0, 2, 3}.
            For i As Integer = 0 To mainForm.TrialData.Length - 1
                If IsThisTrialSelected(i) = False Then
                    ReDim Preserve selectedtrials(newloc)
                    selectedtrials(newloc) = i
                    newloc = newloc + 1
                End If
            Next
            mainForm.SelectTrial(selectedtrials)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PlotAddToGraphMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlotAddToGraphMenuItem.Click
        Try
            mainForm.AddSelectedToGraph(GetSelectedArray)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PlotDeleteFromGraphMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlotDeleteFromGraphMenuItem.Click
        Try
            mainForm.DeleteSelectedFromGraph(GetSelectedArray)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PlotSelectedTrialsMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PlotSelectedTrialsMenuItem.Click
        Try
            ' Goes through the main form rather than calling this form's PlotSelected directly.
            mainForm.PlotSelected()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
#End Region

#Region "Internal functions"
    'Internal functions
    Friend Function AddTrial(ByVal trialindex As Integer) As Boolean
        ' Appends a row for TrialData(trialindex). The new row index must equal the trial index,
        ' because the other methods here address trials by row number. Returns True when the row
        ' is filled and False on a mismatch or a logged exception; the new row starts with no
        ' markers, plotted, and not highlighted.
        Try
            Dim DataGridView As System.Windows.Forms.DataGridView = Me.DataGridView

            'Add a row to the end of the grid
            DataGridView.Rows.Add()
            ' The number cell is written as two spaces, the one-based number and two spaces, e.g.
            ' row 2 becomes "  3  "; the outer spaces are the slots later replaced by "*" and "+".
            Dim dgvr As Integer = DataGridView.Rows.Count - 1
            ' A mismatch is logged and returns False before any cell of the added row is filled.
            If dgvr <> trialindex Then
                log.LogEvent("Trials index error", LogEventTypes.Error)
                Return False
            End If

            'Set the trial number
            DataGridView.Rows(dgvr).Cells(0).Value = "  " & (dgvr + 1).ToString & "  "

            'Set the filename
            DataGridView.Rows(dgvr).Cells(1).Value = mainForm.TrialData(trialindex).fileName

            'Show the data type
            DataGridView.Rows(dgvr).Cells(2).Value = ShortDataTypeNames(mainForm.TrialData(trialindex).dataTypeIndex)

            'Show trial duration
            Dim TimeLine As TimeSpan = TimeSpan.FromSeconds((mainForm.TrialData(trialindex).procData.Length - 1) * mainForm.TrialData(trialindex).timePeriod)
            ' Duration is (samples − 1) × timePeriod seconds, e.g. 1001 samples at 0.001 s give
            ' 1.0 s. The whole and fractional parts are split so the seconds field keeps tenths:
            ' for 75.5 s, Minutes is 1, Seconds is 15, the fraction is 0.5, and the cell shows
            ' "1:15.5".
            Dim wholeSeconds As Integer = Convert.ToInt32(Math.Truncate(CDec(TimeLine.TotalSeconds)))
            Dim fracSeconds As Single = CSng(TimeLine.TotalSeconds - wholeSeconds)
            Dim seconds As Single = CSng(TimeLine.Seconds + fracSeconds)
            DataGridView.Rows(dgvr).Cells(3).Value = String.Format("{0:0}:{1:00.0}", TimeLine.Minutes, seconds)

            'Set the saved state
            If mainForm.TrialData(trialindex).dataChanged = False Then
                ' Saved is the inverse of dataChanged, the same rule MarkTrialChanged applies.
                DataGridView.Rows(dgvr).Cells(4).Value = True
            Else
                DataGridView.Rows(dgvr).Cells(4).Value = False
            End If

            'Set the plot state
            DataGridView.Rows(dgvr).Cells(5).Value = True

            'Deselect the new row
            DataGridView.Rows(dgvr).Selected = False

            ' Re-syncs highlight and delete menu items with the markers now that a row was added.
            UpdateDataGridSelection()
            Return True
        Catch ex As Exception
            ' After a logged exception the function falls through and returns the default False.
            log.LogException(ex)
        End Try
    End Function

    ''' <summary>
    ''' Refreshes only the data type and duration cells of an existing row; name, saved and plot
    ''' cells are untouched. Returns True unless an exception was logged.
    ''' </summary>
    Friend Function UpdateTrialInfo(ByVal trialindex As Integer) As Boolean
        Dim ReturnValue As Boolean = False
        Try
            'Update the trial info
            Dim dgv As System.Windows.Forms.DataGridView = Me.DataGridView

            'Show the data type
            dgv.Rows(trialindex).Cells(2).Value = ShortDataTypeNames(mainForm.TrialData(trialindex).dataTypeIndex)

            'Show trial duration
            Dim TimeLine As TimeSpan = TimeSpan.FromSeconds((mainForm.TrialData(trialindex).procData.Length - 1) * mainForm.TrialData(trialindex).timePeriod)
            ' Same duration text as AddTrial, with the fractional seconds computed inline.
            dgv.Rows(trialindex).Cells(3).Value = String.Format("{0:0}:{1:00.0}", TimeLine.Minutes, TimeLine.Seconds + CSng(TimeLine.TotalSeconds - Math.Truncate(TimeLine.TotalSeconds)))

            UpdateDataGridSelection()
            ReturnValue = True
        Catch ex As Exception
            log.LogException(ex)
        End Try
        UpdateTrialInfo = ReturnValue
    End Function

    ''' <summary>
    ''' Sets or clears the selection marker by rewriting only the last character of the number cell,
    ''' leaving the "*" slot and the number intact. The highlight is not changed here;
    ''' UpdateDataGridSelection applies it.
    ''' </summary>
    Friend Sub SelectTrial(ByVal trialindex As Integer, ByVal value As Boolean)
        Try
            Dim DataGridView As System.Windows.Forms.DataGridView = Me.DataGridView
            Dim Name_char() As Char = DataGridView.Rows(trialindex).Cells(0).Value.ToString
            If value = True Then
                Name_char(Name_char.Length - 1) = "+"
            Else
                Name_char(Name_char.Length - 1) = " "
            End If
            Dim Name_string As New String(Name_char)
            DataGridView.Rows(trialindex).Cells(0).Value = Name_string
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the "*" marker: it is removed from the first character of every number cell and then
    ''' written into the given row, so after this call only that row carries it.
    ''' </summary>
    Friend Sub ActivateTrial(ByVal trialindex As Integer)
        Try
            Dim Name_char() As Char
            Dim Name_string As String
            'First, set any active trials to inactive
            'Change active state to false
            With Me.DataGridView
                For r As Integer = 0 To .Rows.Count - 1
                    Name_char = .Rows(r).Cells(0).Value.ToString
                    If Name_char(0) = "*" Then
                        Name_char(0) = " "
                        Name_string = New String(Name_char)
                        .Rows(r).Cells(0).Value = Name_string
                    End If
                Next
                'Add the active state
                Name_char = .Rows(trialindex).Cells(0).Value.ToString
                Name_char(0) = "*"
                Name_string = New String(Name_char)
                .Rows(trialindex).Cells(0).Value = Name_string

                'Select the Row
                For c As Integer = 0 To .ColumnCount - 1
                    ' The row's cells are highlighted here, but the UpdateDataGridSelection call
                    ' that follows re-syncs to the "+" markers, so the highlight stays only if the
                    ' row is also marked selected.
                    .Rows(trialindex).Cells(c).Selected = True
                Next
            End With

            UpdateDataGridSelection()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the plot flag for each listed row and redraws, and does nothing unless some row
    ''' carries "+". When GetSelectedArray supplies the indices, the guard keeps its no-selection
    ''' element from being used as a row index.
    ''' </summary>
    Friend Sub DeleteSelectedFromGraph(ByVal seltrialarray() As Integer)
        Try
            If AnyTrialsSelected = False Then Exit Sub

            'Set not to be plotted
            With Me.DataGridView
                For i As Integer = 0 To seltrialarray.Length - 1
                    .Rows(seltrialarray(i)).Cells(5).Value = False
                Next
            End With

            'Update grid and graph
            mainForm.ShowTrials()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of DeleteSelectedFromGraph that sets the plot flag instead of clearing it.
    ''' </summary>
    Friend Sub AddSelectedToGraph(ByVal seltrialarray() As Integer)
        Try
            If AnyTrialsSelected = False Then Exit Sub

            'Set to be plotted
            With Me.DataGridView
                For i As Integer = 0 To seltrialarray.Length - 1
                    .Rows(seltrialarray(i)).Cells(5).Value = True
                Next
            End With

            'Update grid and graph
            mainForm.ShowTrials()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the listed rows by shifting every later row up one place and then trimming the
    ''' surplus rows off the end, then finds activeTrialIndex again from the "*" marker. With
    ''' deleteAll the grid is emptied. The indices must be in ascending order, as GetSelectedArray
    ''' returns them.
    ''' </summary>
    Friend Sub DeleteSelectedFromMemory(ByVal seltrialarray() As Integer, Optional ByVal deleteAll As Boolean = False)
        Try
            Dim i As Integer
            Dim newloc As Integer

            'If we are deleting all then simply clear the grid and return
            If deleteAll = True Then
                DataGridView.Rows.Clear()
                ' -1 marks that no trial is active.
                activeTrialIndex = -1
                Exit Sub
            End If

            ' A Nothing array is logged and the grid is left unchanged.
            If seltrialarray Is Nothing Then
                log.LogEvent("Error in Trials.DeleteSelectedFromMemory - Selection Array is empty.", LogEventTypes.Error)
                Exit Sub
            End If

            'set the new selected location
            newloc = 0
            'Now delete the trials from memory
            Dim Firstnamechar As Char
            Dim Lastnamechar As Char
            With Me.DataGridView
                ' Entries are handled from last to first, so the shifts for a higher index never
                ' move a row that a lower index still refers to. E.g. rows 0–4 with {1, 3}: row 4
                ' moves to 3, then rows 2, 3, 4 move to 1, 2, 3, and the two end rows are removed,
                ' leaving the old rows 0, 2 and 4.
                For j As Integer = seltrialarray.Length - 1 To 0 Step -1
                    Dim trial As Integer = seltrialarray(j)
                    For k As Integer = trial To .Rows.Count - 2
                        Dim Trialname_char() As Char = .Rows(k).Cells(0).Value.ToString
                        Dim Nexttrialname_char() As Char = .Rows(k + 1).Cells(0).Value.ToString
                        ' The markers are taken from the row being moved up, so a trial keeps its
                        ' active and selected state while its number changes to its new position.
                        Firstnamechar = Nexttrialname_char(0)
                        Lastnamechar = Nexttrialname_char(Nexttrialname_char.Length - 1)
                        For i = 1 To .ColumnCount - 1
                            .Rows(k).Cells(i).Value = .Rows(k + 1).Cells(i).Value
                        Next
                        ' Rebuilt as marker, space, one-based number, space, marker, e.g. "* 2 +";
                        ' the other methods read only the first and last characters.
                        .Rows(k).Cells(0).Value = Firstnamechar & " " & (k + 1).ToString & " " & Lastnamechar
                        For c As Integer = 0 To .ColumnCount - 1
                            Dim test As String = .Rows(k).Cells(c).Value.ToString
                        Next
                    Next
                    newloc = newloc + 1
                Next
                'Remove the last rows from the grid
                Dim numrows As Integer = .Rows.Count
                Dim dgvr As DataGridViewRow
                ' One row per listed index is removed from the end, where the shifts have left
                ' duplicate rows.
                For newindex As Integer = 0 To newloc - 1
                    dgvr = .Rows(numrows - 1 - newindex)
                    .Rows.Remove(dgvr)
                Next

                'Find the active trial and activate it if any trials are left
                Dim sthere As Boolean = True
                ' The active trial may have moved up or been deleted, so its row is found again
                ' from the "*" marker; -1 when no row has it.
                For k As Integer = 0 To .RowCount - 1
                    Dim name_string As String = .Rows(k).Cells(0).Value.ToString
                    Dim name_char() As Char = name_string.ToCharArray
                    If name_char(0) = "*" Then
                        activeTrialIndex = k
                        sthere = False
                        Exit For
                    End If
                Next
                If sthere = True Then activeTrialIndex = -1
            End With

            UpdateDataGridSelection()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the indices of trials whose number cell ends in "+", in ascending order. With none
    ''' selected it returns a one-element array holding SelectNoTrials instead of an empty array.
    ''' The scan runs over mainForm.TrialData, so it assumes one grid row per entry.
    ''' </summary>
    Friend Function GetSelectedArray() As Integer()
        Dim SelectedTrialsArray() As Integer = {SelectNoTrials}
        Dim j As Integer = 0

        Try
            For i As Integer = 0 To mainForm.TrialData.Length - 1
                If IsThisTrialSelected(i) = True Then
                    j += 1
                    ' Grows by one per hit; the first hit overwrites the SelectNoTrials element.
                    ReDim Preserve SelectedTrialsArray(j - 1)
                    SelectedTrialsArray(j - 1) = i
                End If
            Next
        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return SelectedTrialsArray
    End Function

    ''' <summary>
    ''' One flag per TrialData entry, True where the trial is selected; entries not reached because
    ''' of an exception stay False.
    ''' </summary>
    Friend Function GetSelectionArray() As Boolean()
        Dim SelectedTrialsArray(mainForm.TrialData.Length - 1) As Boolean

        Try
            For i As Integer = 0 To mainForm.TrialData.Length - 1
                SelectedTrialsArray(i) = IsThisTrialSelected(i)
            Next
        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return SelectedTrialsArray
    End Function

    ''' <summary>
    ''' Rewrites the file name cell from TrialData; an index past the last grid row is ignored.
    ''' </summary>
    Friend Sub UpdateTrialName(ByVal trialindex As Integer)
        Try
            With Me.DataGridView
                If .Rows.Count > trialindex Then
                    .Rows(trialindex).Cells(1).Value = mainForm.TrialData(trialindex).fileName
                End If
            End With
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Friend Sub MarkTrialChanged(ByVal trialindex As Integer, ByVal value As Boolean)
        Try
            With Me.DataGridView
                If .Rows.Count > trialindex Then
                    ' Parsed as cell = (value = False), so a changed trial shows as not saved:
                    ' value True stores False.
                    .Rows(trialindex).Cells(4).Value = value = False
                End If
            End With
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new trial whose samples are the mean of the selected trials' processed data, after
    ''' checking that at least two are selected and that all share one sample rate. The result is as
    ''' long as the shortest selected trial. When every input has data type 1 the inputs are aligned
    ''' at their last samples; otherwise at their first samples.
    ''' </summary>
    Friend Sub AverageSelectedTrials()
        Try
            Dim TrialsToAverage() As String = {""}
            Dim IndexArray(0) As Integer
            ' Starts high so the first selected trial's length replaces it; it ends as the
            ' shortest procData length among the selection.
            Dim firstsample As Integer = 99999999

            'Get all of the selected trials
            With mainForm.Trials.DataGridView
                For i As Integer = 0 To .Rows.Count - 1
                    'Is this trial selected
                    If IsThisTrialSelected(i) = True Then
                        ' Slot 0 is empty until the first selected trial fills it; only later
                        ' trials grow the arrays, which keeps TrialsToAverage and IndexArray the
                        ' same length.
                        If TrialsToAverage(0) <> "" Then
                            ReDim Preserve TrialsToAverage(TrialsToAverage.Length)
                            ReDim Preserve IndexArray(IndexArray.Length)
                        End If
                        TrialsToAverage(TrialsToAverage.Length - 1) = CStr(.Rows(i).Cells(1).Value)
                        IndexArray(IndexArray.Length - 1) = i
                        If mainForm.TrialData(i).procData.Length < firstsample Then firstsample = mainForm.TrialData(i).procData.Length
                    End If
                Next
            End With

            'verify that at least 2 trials are selected
            If IndexArray.Length < 2 Then
                ' IndexArray is created with one element, so its length is 1 with zero or one
                ' trial selected, and both cases end here.
                MessageBox.Show("There must be at least two trials selected to perform an average.", "Average Trials")
                Exit Sub
            End If

            'Check that the time period is same on all!
            Dim samplerate As Single = mainForm.TrialData(IndexArray(0)).samplerate
            For i As Integer = 1 To IndexArray.Length - 1
                If mainForm.TrialData(IndexArray(i)).samplerate <> samplerate Then
                    MessageBox.Show("The trials must be recorded with the same gun to perform an average.", "Average Trials")
                    Exit Sub
                End If
            Next

            'check if the data types match
            'if all trials are acceleration, then set the average trial to acceleration.  otherwise, set it to data type 0
            Dim isAcceleration As Boolean = True
            For i As Integer = 0 To IndexArray.Length - 1
                If mainForm.TrialData(IndexArray(i)).dataTypeIndex <> 1 Then
                    isAcceleration = False
                    Exit For
                End If
            Next

            ' Reserves the TrialData slot for the average; the loops below write indices 0 to
            ' firstsample − 1 of its arrays, which relies on the resize to firstsample.
            Dim trialindex As Integer = mainForm.GetNextTrialData
            mainForm.ResizeProcTrialData(firstsample, mainForm.TrialData(trialindex))

            Try
                With mainForm.TrialData(trialindex)
                    'create the file name list for the comments
                    ReDim .avgTrialFileNameList(IndexArray.Length - 1)
                    ' The comment lists the source file names one per line, with no line break
                    ' after the last.
                    Dim tempcomment As String = "Trial averaged from:  " & vbCrLf
                    For i As Integer = 0 To IndexArray.Length - 1
                        ' Full paths of the sources are kept on the new trial, while only the
                        ' short names go into the comment.
                        .avgTrialFileNameList(i) = mainForm.TrialData(IndexArray(i)).fullFileName
                        Dim tempfile As String = mainForm.TrialData(IndexArray(i)).fileName
                        tempcomment = tempcomment & tempfile
                        If i = IndexArray.Length - 1 Then
                        Else
                            tempcomment = tempcomment & vbCrLf
                        End If
                    Next

                    'see if the trial is acceleration or position trial
                    .dataChanged = True
                    If isAcceleration = True Then
                        .dataTypeIndex = 1
                    Else
                        .dataTypeIndex = 0
                    End If
                    ' The calculated type starts equal to the stored type, and units follow the
                    ' current configuration rather than the sources.
                    .calcDataTypeIndex = .dataTypeIndex
                    .displayUnitsIndex = mainForm.Config.DisplayUnitsIndex
                    .filterTypeIndex = mainForm.TrialData(IndexArray(0)).filterTypeIndex
                    .fileName = "Average"
                    .fullFileName = defaultDataDirectory & "Average.rad"
                    .indexNum = trialindex
                    .inUse = True
                    .isAverageTrial = True
                    .procLength = firstsample
                    .samplerate = mainForm.TrialData(IndexArray(0)).samplerate
                    .swVersion = SWVersionName
                    If .samplerate <> 0 Then
                        .timePeriod = 1 / .samplerate
                    Else
                        log.LogEvent("SampleRate is 0 in Average Selected Trials.", LogEventTypes.Error)
                    End If
                    .trialComment = tempcomment
                    .trialDate = Now
                    .trialEdited = False

                    ' Aligned at the ends: each output sample averages, from every input, the
                    ' sample at the same distance from its last sample. E.g. inputs of 100 and 80
                    ' samples give 80 outputs; output 79 averages samples 99 and 79, and output 0
                    ' averages samples 20 and 0.
                    If isAcceleration = True Then
                        For i As Integer = 0 To firstsample - 1
                            .inclPoint(firstsample - 1 - i) = True
                            .sampleNum(firstsample - 1 - i) = firstsample - 1 - i
                            .procTimeLine(firstsample - 1 - i) = (firstsample - 1 - i) * .timePeriod
                            Dim tempsum As Single = 0
                            For j As Integer = 0 To IndexArray.Length - 1
                                Dim lastIndex As Integer = mainForm.TrialData(IndexArray(j)).procData.Length - 1
                                Dim k As Integer = lastIndex - i
                                Dim pos_value As Single = mainForm.TrialData(IndexArray(j)).procData(k)
                                tempsum = tempsum + pos_value
                            Next
                            Dim avg_value As Single = tempsum / IndexArray.Length
                            mainForm.TrialData(trialindex).procData(firstsample - 1 - i) = avg_value
                        Next
                    Else
                        ' Aligned at the starts: output i averages sample i of every input, so
                        ' longer inputs lose their tail samples.
                        For i As Integer = 0 To firstsample - 1
                            .inclPoint(i) = True
                            .sampleNum(i) = i
                            .procTimeLine(i) = i * .timePeriod
                            Dim tempsum As Single = 0
                            For j As Integer = 0 To IndexArray.Length - 1
                                Dim accel_value As Single = mainForm.TrialData(IndexArray(j)).procData(i)
                                tempsum = tempsum + accel_value
                            Next
                            Dim avg_value As Single = tempsum / IndexArray.Length
                            mainForm.TrialData(trialindex).procData(i) = avg_value
                        Next
                    End If
                End With

            Catch ex As Exception
                ' Exits before LoadTrial, so a partly filled average is never loaded;
                ' DeleteLastTrialData is called for the reserved slot.
                log.LogException(ex)
                mainForm.DeleteLastTrialData()
                Exit Sub
            End Try

            ' Runs the trial math on the finished average, then loads it and makes it the active
            ' trial.
            mainForm.TrialMath.CalculateAccelDist(mainForm.TrialData(trialindex))
            mainForm.LoadTrial(trialindex)
            mainForm.ActivateTrial(trialindex)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Counts rows whose plot cell is True; returns 0 if the scan raises an exception.
    ''' </summary>
    Friend Function GetNumTrialsToShow() As Integer
        Dim NumTrialsToShow As Integer

        Try
            NumTrialsToShow = 0
            Dim grid As System.Windows.Forms.DataGridView = Me.DataGridView
            For i As Integer = 0 To grid.RowCount - 1
                If grid.Rows(i).Cells(5).Value = True Then
                    NumTrialsToShow = NumTrialsToShow + 1
                End If
            Next
        Catch ex As Exception
            log.LogException(ex)
            Return 0
        End Try

        Return NumTrialsToShow
    End Function

    ''' <summary>
    ''' Reads a row's plot flag, converting the Object index with CInt; returns False for an empty
    ''' grid or after a logged error.
    ''' </summary>
    Friend Function GetShowThisTrial(ByVal trialindex As Object) As Boolean
        Dim ReturnValue As Boolean = False

        Try
            Dim dgv As System.Windows.Forms.DataGridView = Me.DataGridView
            If dgv.Rows.Count > 0 Then
                ReturnValue = CBool(dgv.Rows(CInt(trialindex)).Cells(5).Value)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
        GetShowThisTrial = ReturnValue
    End Function

    ''' <summary>
    ''' True when the row's number cell ends in "+"; False for an empty grid, and an out-of-range
    ''' index is logged and also gives False.
    ''' </summary>
    Friend Function IsThisTrialSelected(ByVal trialindex As Object) As Boolean
        Dim ReturnValue As Boolean = False

        Try
            Dim grid As System.Windows.Forms.DataGridView = Me.DataGridView
            If grid.Rows.Count > 0 Then
                Dim Name_char() As Char = grid.Rows(CInt(trialindex)).Cells(0).Value.ToString
                If Name_char(Name_char.Length - 1) = "+" Then
                    ReturnValue = True
                Else
                    ReturnValue = False
                End If
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Reads the saved checkbox in column 4; False for an empty grid or after a logged error.
    ''' </summary>
    Friend Function IsThisTrialSaved(ByVal trialindex As Object) As Boolean
        Dim ReturnValue As Boolean = False

        Try
            Dim DataGridView As System.Windows.Forms.DataGridView = Me.DataGridView
            If DataGridView.Rows.Count > 0 Then
                If CBool(DataGridView.Rows(CInt(trialindex)).Cells(4).Value) = True Then
                    ReturnValue = True
                Else
                    ReturnValue = False
                End If
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Stops at the first row ending in "+". The function name serves as the return variable, so
    ''' after an exception it returns False unless a marker had already been found.
    ''' </summary>
    Friend Function AnyTrialsSelected() As Boolean
        Try
            AnyTrialsSelected = False
            For i As Integer = 0 To Me.DataGridView.Rows.Count - 1
                Dim Name_char() As Char = Me.DataGridView.Rows(i).Cells(0).Value.ToString
                Dim nLen As Integer = Name_char.Length
                If Name_char(nLen - 1) = "+" Then
                    AnyTrialsSelected = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function
#End Region
End Class
