' Trials in memory selected, plotted, deleted, cut and pasted, averaged and commented
' as the user does it, and the selection rules they rest on.
Imports TelteRex.SysConfigModule

Public Class TrialManageTests
    Inherits ProgramTest

    <Fact>
    Public Sub SelectPlotAndDeleteTrials()
        OpenThree()
        Dim grid = m.Trials.DataGridView
        ClickCell(1, 0)
        ClickCell(1, 2, Keys.Shift)
        ClickCell(1, 1, Keys.Control)
        Assert.Equal({0, 2}, m.Trials.GetSelectedArray())
        Assert.Equal(0, activeTrialIndex)
        ClickCell(5, 0)
        Assert.Equal(0, m.Graph.Graph.PeData.SubsetsToShow(0))
        m.Trials.PlotNoneButton.PerformClick()
        m.PlotSelectedTrialsMenuItem.PerformClick()
        Assert.Equal({1, 0, 1}, {m.Graph.Graph.PeData.SubsetsToShow(0), m.Graph.Graph.PeData.SubsetsToShow(1), m.Graph.Graph.PeData.SubsetsToShow(2)})
        Answer(DialogResult.OK)
        Press(m, Keys.Delete)
        Assert.Equal("b", grid.Rows.Cast(Of DataGridViewRow).Single().Cells(1).Value)
        Assert.Equal({"b"}, m.TrialsSelectComboBox.Items.Cast(Of String)())
        Assert.Equal("b", m.TrialData.Single().fileName)
    End Sub

    ' A selection is a trailing "+" in the grid's first column; none selected is the one-element
    ' {SelectNoTrials}, which the graph and delete commands take as nothing to do. Opening a trial
    ' moves the Select Trial combo without selecting; a pick in it selects and activates.
    <Fact>
    Public Sub SelectionSentinelsAndGraphCommands()
        OpenThree()
        Assert.Equal({SelectNoTrials}, m.Trials.GetSelectedArray())
        Press(m, Keys.A Or Keys.Control)
        Assert.Equal({0, 1, 2}, m.Trials.GetSelectedArray())
        m.DeleteFromGraphMenuItem.PerformClick()
        Assert.Equal(0, m.Trials.GetNumTrialsToShow())
        m.PlotAddToGraphMenuItem.PerformClick()
        Assert.Equal(3, m.Trials.GetNumTrialsToShow())
        m.Trials.ClearSelectionMenuItem.PerformClick()
        Assert.Equal({SelectNoTrials}, m.Trials.GetSelectedArray())
        answered.Clear()
        m.PlotDeleteFromGraphMenuItem.PerformClick()
        m.DeleteFromMemoryMenuItem.PerformClick()
        Assert.Equal(3, m.Trials.GetNumTrialsToShow())
        Assert.Equal(3, m.TrialData.Length)
        Assert.Empty(answered)
        m.TrialsSelectComboBox.SelectedIndex = 1
        Assert.Equal(1, activeTrialIndex)
        Assert.Equal({1}, m.Trials.GetSelectedArray())
    End Sub

    <Fact>
    Public Sub CutThenPasteBringsTrialsBackAsCopies()
        OpenThree()
        ClickCell(1, 1)
        Answer(DialogResult.OK)
        Press(m, Keys.X Or Keys.Control)
        Assert.Equal({"a", "c"}, m.TrialsSelectComboBox.Items.Cast(Of String)())
        Press(m, Keys.V Or Keys.Control)
        Press(m, Keys.V Or Keys.Control)
        Assert.Equal({"a", "c", "Copy of b", "Copy 2 of b"}, m.TrialsSelectComboBox.Items.Cast(Of String)())
        Assert.Equal("Copy 2 of b", m.Trials.DataGridView.Rows(3).Cells(1).Value)
        Assert.False(m.Trials.IsThisTrialSaved(3))
    End Sub

    <Fact>
    Public Sub AverageOfSelectedTrialsSavesAsRad()
        Dim dir = TempDir()
        m.ShowMultipleInstance({WriteRad("p", {0, 10, 20, 30, 40}, dir:=dir), WriteRad("q", {0, 20, 40, 60}, dir:=dir)})
        Press(m, Keys.A Or Keys.Control)
        m.AverageToolStripMenuItem.PerformClick()
        Dim avg = m.TrialData(2)
        Assert.Equal("Average", m.Trials.DataGridView.Rows(2).Cells(1).Value)
        Assert.Equal({0.0F, 15, 30, 45}, avg.procData)
        Assert.Equal("Trial averaged from:  " & vbCrLf & "p" & vbCrLf & "q", avg.trialComment)
        PickFiles(Path.Combine(dir, "avg.rad"))
        ClickCell(4, 2)
        Assert.True(m.Trials.IsThisTrialSaved(2))
        Assert.False(File.Exists(Path.Combine(dir, "avg.rda")))
        m.ShowMultipleInstance({Path.Combine(dir, "avg.rad")})
        Assert.Equal(avg.procData, m.TrialData(3).procData)
    End Sub

    ' Two or more trials of one sample rate; decel runs (data type 1) are aligned at their ends.
    <Fact>
    Public Sub AverageNeedsTwoTrialsOfOneRateAndAlignsDecelRunsAtTheirEnds()
        m.ShowMultipleInstance({WriteRad("p", {8, 6, 4, 2, 0}), WriteRad("q", {4, 2, 0, 0})})
        ClickCell(1, 0)
        m.Trials.AverageTrialsMenuItem.PerformClick()
        m.TrialData(1).samplerate = 31.25
        Press(m, Keys.A Or Keys.Control)
        m.Trials.AverageTrialsMenuItem.PerformClick()
        Assert.Equal({"Average Trials", "Average Trials"}, answered)
        Assert.Equal(2, m.TrialData.Length)
        m.TrialData(1).samplerate = m.TrialData(0).samplerate
        m.TrialData(0).dataTypeIndex = 1
        m.TrialData(1).dataTypeIndex = 1
        m.Trials.AverageTrialsMenuItem.PerformClick()
        Assert.Equal({5.0F, 3, 1, 0}, m.TrialData(2).procData)
        Assert.Equal({0, 1, 2, 3}, m.TrialData(2).sampleNum)
    End Sub

    <Fact>
    Public Sub CommentsEditedFromEachEntryPoint()
        OpenThree()
        ClickCell(1, 1)
        EditComment("first line" & vbCrLf & "second")
        Raise(m.TrialCommentStatusLabel, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal(" Comment:  first line...", m.TrialCommentStatusLabel.Text)
        Assert.False(m.Trials.IsThisTrialSaved(1))
        EditComment("menu")
        m.EditCommentsMenuItem.PerformClick()
        EditComment("context")
        m.Trials.EditCommentsMenuItem.PerformClick()
        Assert.Equal("context", m.TrialData(1).trialComment)
        Assert.Equal("hello", m.TrialData(0).trialComment)
    End Sub

    ' The .rad reader skips blank lines, so a comment keeps only lines with text and its file
    ' loads back; an emptied comment saves a file that loads back with none.
    <Fact>
    Public Sub CommentWithBlankLinesSavesAFileThatLoads()
        Dim rad = WriteRad("k", {1, 2, 3, 4}, raw:={1, 2, 3, 4})
        m.ShowMultipleInstance({rad})
        ClickCell(1, 0)
        EditComment("one" & vbCrLf & vbCrLf & "two" & vbCrLf)
        m.Trials.EditCommentsMenuItem.PerformClick()
        m.SaveTrials(DialogSaveOption.SaveSingleTrial, 0, 0)
        m.ShowMultipleInstance({rad})
        Assert.Equal("one" & vbCrLf & "two", m.TrialData(1).trialComment)
        EditComment("")
        m.Trials.EditCommentsMenuItem.PerformClick()
        m.SaveTrials(DialogSaveOption.SaveSingleTrial, 0, 0)
        m.ShowMultipleInstance({rad})
        Assert.Empty(answered)
        Assert.Null(m.TrialData(2).trialComment)
    End Sub

    ''' <summary>Opens trials a, b and c; c is active.</summary>
    Private Sub OpenThree()
        m.ShowMultipleInstance({WriteRad("a", {1, 2, 3, 4}), WriteRad("b", {2, 3, 4, 5}), WriteRad("c", {3, 4, 5, 6})})
    End Sub

    ''' <summary>Clicks a Trials grid cell with the modifier keys held.</summary>
    Private Sub ClickCell(col As Integer, row As Integer, Optional modifiers As Keys = Keys.None)
        Hold(modifiers)
        Try
            Raise(m.Trials.DataGridView, "OnCellClick", New DataGridViewCellEventArgs(col, row))
        Finally
            Hold(Keys.None)
        End Try
    End Sub

    ''' <summary>Types the text into the next comment dialog and clicks OK.</summary>
    Private Shared Sub EditComment(text As String)
        OnDialog(Of TelteRex.TrialCommentDialog)(
            Sub(d)
                d.CommentTextBox.Text = text
                d.OK_Button.PerformClick()
            End Sub)
    End Sub

End Class
