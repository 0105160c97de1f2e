''' <summary>
''' Table counterpart of TrialGraphEditForm: lists the samples of a working copy of the trial and
''' lets the user include or exclude them, change data type and filter, and reprocess. Only OK
''' writes the copy back to main.TrialData(tidx).
''' </summary>
Partial Public Class TrialTableEditForm
    Private main As Main
    Private log As LogHandler
    Private trial As TrialDatum
    Private tidx As Integer
    Private math As MathClass
    Private trialChanged As Boolean = False

    Friend Sub New(ByRef main As Main, trialindex As Integer)
        Me.main = main
        Me.log = main.log
        Me.tidx = trialindex
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        'set help file and associations
        HelpProvider1.HelpNamespace = appFilePath & helpFileName
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.Topic)
        HelpProvider1.SetHelpKeyword(Me, helpTrialTableEditForm)
    End Sub

    ''' <summary>
    ''' As in the graph editor, a trial that was never edited is processed from scratch and marked
    ''' changed, so OK saves it even if nothing else is changed.
    ''' </summary>
    Private Sub TrialTableEditForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            For iter = 0 To DataTypeNames.Length - 1
                DataTypeComboBox.Items.Add(DataTypeNames(iter))
            Next
            For iter = 0 To DataFilterNames.Length - 1
                FilterTypeComboBox.Items.Add(DataFilterNames(iter))
            Next
            'work on a copy so Cancel leaves the stored trial as it was
            trial = New TrialDatum(main)
            trial.CopyTrialData(main.TrialData(tidx), trial)
            Text = "EDITING  " & trial.fileName
            math = New MathClass(main)
            If Not trial.trialEdited Then
                trial.trialEdited = True
                ProcessData(True, False)
            Else
                PopulateTable()
            End If
            ' Set last: the Focused guards keep these from reprocessing.
            FilterTypeComboBox.SelectedIndex = trial.filterTypeIndex
            DataTypeComboBox.SelectedIndex = trial.dataTypeIndex
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' One row per sample in the range the graph editor plots: samples inserted by extrapolation
    ''' at either end are not listed, so row r is sample r + extrapStartInsPts. Speeds are the
    ''' trimmed readings (display units) before dropout handling and filtering.
    ''' </summary>
    Private Sub PopulateTable()
        Try
            Dim firstrow As Integer = TrialDataGridView.FirstDisplayedScrollingRowIndex
            TrialDataGridView.Rows.Clear()
            For j As Integer = trial.extrapStartInsPts To trial.trimData.Length - 1 - trial.extrapEndInsPts
                TrialDataGridView.Rows.Add(trial.sampleNum(j), trial.procTimeLine(j).ToString("F3"), trial.trimData(j).ToString("F2"), trial.inclPoint(j))
            Next
            ' Keep the view where it was after a reprocess.
            If firstrow > 0 And firstrow < TrialDataGridView.Rows.Count Then TrialDataGridView.FirstDisplayedScrollingRowIndex = firstrow
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The grid is read-only; a click in the Included column toggles that sample and reprocesses,
    ''' as a click on a point does in the graph editor.
    ''' </summary>
    Private Sub TrialDataGridView_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles TrialDataGridView.CellClick
        Try
            If e.RowIndex < 0 Or e.ColumnIndex <> IncludedColumn.Index Then Exit Sub
            Dim j As Integer = e.RowIndex + trial.extrapStartInsPts
            trial.inclPoint(j) = Not trial.inclPoint(j)
            SetControlsOff()
            ProcessData(False, False)
            SetControlsOn()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same passes as TrialGraphEditForm.ProcessData: startOver reprocesses from the raw data,
    ''' filterOnly re-filters, otherwise the inclusion flags are applied from the exclusion step on.
    ''' </summary>
    Private Sub ProcessData(ByVal startOver As Boolean, ByVal filterOnly As Boolean)
        Try
            If startOver Then
                math.ProcessTrialData(trial, False, False, False, False, False, False, False)
            ElseIf filterOnly Then
                math.ProcessTrialData(trial, True, True, True, True, True, False, False)
            Else
                math.ProcessTrialData(trial, True, True, False, False, False, False, False)
            End If
            trialChanged = True
            PopulateTable()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SetControlsOff()
        Cursor = Cursors.WaitCursor
        EditToolStrip.Enabled = False
        TrialDataGridView.Enabled = False
    End Sub

    Private Sub SetControlsOn()
        EditToolStrip.Enabled = True
        TrialDataGridView.Enabled = True
        Cursor = Cursors.Default
    End Sub

    Private Sub DataTypeComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DataTypeComboBox.SelectedIndexChanged
        Try
            ' Changes made in code (Load) and reselecting the current type are ignored.
            If Not DataTypeComboBox.Focused Or DataTypeComboBox.SelectedIndex = trial.dataTypeIndex Then Exit Sub
            SetControlsOff()
            trial.dataTypeIndex = DataTypeComboBox.SelectedIndex
            ProcessData(True, False) 'start over and process data
            SetControlsOn()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub FilterTypeComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FilterTypeComboBox.SelectedIndexChanged
        Try
            If Not FilterTypeComboBox.Focused Or FilterTypeComboBox.SelectedIndex = trial.filterTypeIndex Then Exit Sub
            SetControlsOff()
            trial.filterTypeIndex = FilterTypeComboBox.SelectedIndex
            ProcessData(False, True) 'filter and process data
            SetControlsOn()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub StartOverButton_Click(sender As Object, e As EventArgs) Handles StartOverButton.Click
        SetControlsOff()
        ProcessData(True, False)
        SetControlsOn()
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton1.Click
        Me.DialogResult = DialogResult.Cancel 'just exit
    End Sub

    ''' <summary>
    ''' OK tells the caller the stored trial was replaced; Ignore that nothing was saved.
    ''' </summary>
    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Try
            If trialChanged Then
                trial.CopyTrialData(trial, main.TrialData(tidx))
                Me.DialogResult = DialogResult.OK
            Else
                Me.DialogResult = DialogResult.Ignore
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

End Class
