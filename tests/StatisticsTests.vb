' The statistics window, statistics setup and stat lists.
Public Class StatisticsTests
    Inherits ProgramTest

    Private Const K As Double = 5 * FtPerMphSec     'feet = K * t^2 on a 10 mph/s run

    ''' <summary>Loads a processed run (US units) at a mph/s for 15 s from rest, or decelerating from v0 if a is negative.</summary>
    Private Function LoadRun(name As String, a As Single, Optional v0 As Single = 0, Optional n As Integer = 704) As Integer
        Dim v(n - 1), acc(n - 1), d(n - 1) As Single
        For i = 0 To n - 1
            Dim t = i * Tp
            v(i) = Math.Max(0, v0 + a * t)
            acc(i) = CSng(a * GPerMphSec)
            d(i) = CSng((v0 * t + a / 2 * t * t) * FtPerMphSec)
        Next
        Return LoadRad(WriteRad(name, v, acc, d, dataType:=If(a < 0, 1, 0)))
    End Function

    Private Function Cell(trial As Integer, stat As Integer) As String
        With m.Stats
            Return CStr(If(.StatsList.ListFormatColumns, .DataGridView.Rows(trial).Cells(.statColBase + stat).Value, .DataGridView.Rows(stat).Cells(trial).Value))
        End With
    End Function

    ''' <summary>Checks the shown values of one trial: a number within 0.006, or Nothing for an empty cell.</summary>
    Private Sub Shows(trial As Integer, ParamArray want() As Object)
        For j = 0 To want.Length - 1
            If want(j) Is Nothing Then Assert.Equal("", Cell(trial, j)) Else Near(CDbl(want(j)), CDbl(Cell(trial, j)), 0.006, "stat " & j)
        Next
    End Sub

    Private Shared Function Tft(feet As Double) As Double
        Return Math.Sqrt(feet / K)
    End Function

    ' Statistics > Show gives the factory US stats of a 10 mph/s run (0-60 mph in 6 s, 60 ft
    ' in sqrt(60 / 7.33) s ...) and of a 5 mph/s run that never reaches 100 mph; Transpose shows
    ' them by column; a click on a trial's row, or column when transposed, selects that trial.
    <Fact>
    Public Sub FactoryStatsTransposeAndClick()
        Dim fast = LoadRun("fast", 10), slow = LoadRun("slow", 5)
        m.StatsViewMenuItem.PerformClick()
        Assert.Equal(FormWindowState.Normal, m.Stats.WindowState)
        Dim fastStats = {6, 10, Tft(60), Tft(330), Tft(660), 10 * Tft(660), Tft(1000), Tft(1320), 10 * Tft(1320), 703 * Tp * 10}
        Shows(fast, fastStats.Cast(Of Object).ToArray())
        Shows(slow, 12, Nothing, Tft(120), Tft(660), Tft(1320), 5 * Tft(1320), Nothing, Nothing, Nothing, 703 * Tp * 5)
        m.TransposeMenuItem.PerformClick()
        Assert.False(m.Stats.StatsList.ListFormatColumns)
        Assert.Equal(2, m.Stats.DataGridView.Columns.Count)
        Shows(fast, fastStats.Cast(Of Object).ToArray())
        Raise(m.Stats.DataGridView, "OnCellClick", New DataGridViewCellEventArgs(fast, 3))
        Assert.Equal(fast, TelteRex.SysConfigModule.activeTrialIndex)
        Assert.True(m.IsThisTrialSelected(fast) And Not m.IsThisTrialSelected(slow))
        m.TransposeMenuItem.PerformClick()
        Raise(m.Stats.DataGridView, "OnCellClick", New DataGridViewCellEventArgs(1, slow))
        Assert.Equal(slow, TelteRex.SysConfigModule.activeTrialIndex)
        Assert.True(m.IsThisTrialSelected(slow) And Not m.IsThisTrialSelected(fast))
    End Sub

    ' Statistics > Setup: a 0-30 mph time stat added, then replaced by 0-50 mph and, with
    ' nothing selected, added again; that one and the 0-100 mph stat deleted, a 1 ft rollout and
    ' the rows layout; the list saved and, after Restore Factory, loaded back (the paths below the
    ' file dialogs). The exit prompt saves it as the user default, which the next start shows,
    ' also after a Transpose from the menu only; Restore User brings it back after Restore Factory.
    <Fact>
    Public Sub StatsSetupEditsAndLists()
        Dim userSlm = Path.Combine(TelteRex.SysConfigModule.userAppDataPath, TelteRex.SysConfigModule.statsUserDefaultStatListFileName)
        Dim slm = Path.Combine(TempDir(), "edited.slm")
        Dim r = Tft(1)
        Dim edited = Sub(rows As Boolean)
                         Dim idx = LoadRun("run", 10)
                         Assert.Equal(rows, Not m.Stats.StatsList.ListFormatColumns)
                         Assert.DoesNotContain("0-100 mph Time", m.Stats.StatsList.StatName)
                         Shows(idx, 6 - r, Tft(61) - r, Tft(331) - r, Tft(661) - r, 10 * Tft(661), Tft(1001) - r, Tft(1321) - r, 10 * Tft(1321), 703 * Tp * 10, 5 - r)
                     End Sub
        File.Delete(userSlm)
        afterClose = Sub() File.Delete(userSlm)
        Dim run = LoadRun("run", 10)
        OnDialog(Of TelteRex.StatisticsSetupForm)(
            Sub(f)
                f.TabControl1.SelectedTab = f.TabPage3
                f.StatTypeComboBox.SelectedIndex = 2
                f.EndMeasNumUpDown.Value = 30
                f.ActivateCheckBox.Checked = True
                f.AddListButton.PerformClick()
                Assert.Equal("0-30 mph Time", f.StatsListBox.Items(10))
                Near(3, CDbl(Cell(run, 10)), 0.006, "0-30 mph")
                f.ReplaceSelectionRadioButton.Checked = True
                f.EndMeasNumUpDown.Value = 50
                f.AddListButton.PerformClick()
                Assert.Equal(11, m.Stats.StatsList.StatName.Length)
                Assert.Equal("0-50 mph Time", f.StatsListBox.Items(10))
                f.ClearAllMenuItem.PerformClick()
                f.AddListButton.PerformClick()
                Assert.Equal("0-50 mph Time", f.StatsListBox.Items(11))
                f.StatsListBox.Focus()
                f.StatsListBox.SetSelected(1, True)
                f.DeleteSelectedStatsMenuItem.PerformClick()
                f.SelectAllMenuItem.PerformClick()
                f.TabControl1.SelectedTab = f.TabPage2
                f.RolloutDistanceNumericUpDown.Value = 1
                f.RolloutYesRadioButton.Checked = True
                f.TabControl1.SelectedTab = f.TabPage1
                Raise(f.FormatRowsCheckBox, "OnClick", EventArgs.Empty)
                f.CloseButton1.PerformClick()
            End Sub)
        m.StatsSetupMenuItem.PerformClick()
        edited(True)
        m.Stats.SaveStatisticsList(slm)
        Answer(DialogResult.OK)
        OnDialog(Of TelteRex.StatisticsSetupForm)(Sub(f)
                                                      f.RestoreFactoryMenuItem.PerformClick()
                                                      f.CloseButton1.PerformClick()
                                                  End Sub)
        m.StatsSetupMenuItem.PerformClick()
        Assert.Equal(TelteRex.SysConfigModule.defaultUSStatNames, m.Stats.StatsList.StatName)
        Assert.True(m.Stats.LoadStatisticsList(slm))
        m.Stats.UpdateStats()
        edited(True)
        CloseMain(m, DialogResult.Yes)
        m = StartMain()
        edited(True)
        m.TransposeMenuItem.PerformClick()
        answered.Clear()
        CloseMain(m, DialogResult.Yes)
        Assert.Equal({"Ralsato Setup"}, answered)
        m = StartMain()
        edited(False)
        Answer(DialogResult.OK, DialogResult.OK)
        OnDialog(Of TelteRex.StatisticsSetupForm)(Sub(f)
                                                      f.RestoreFactoryMenuItem.PerformClick()
                                                      Assert.Equal(10, f.StatsListBox.Items.Count)
                                                      f.RestoreUserMenuItem.PerformClick()
                                                      f.CloseButton1.PerformClick()
                                                  End Sub)
        m.StatsSetupMenuItem.PerformClick()
        edited(False)
    End Sub

    ' CalculateStats: every stat type on a 10 mph/s run, without and with a 1 ft rollout and a 1 yd
    ' one (three feet in US units); reverse speed stats on a stop from 60 mph in 3.2 s. Forward
    ' stats are empty for the decel-only trial and reverse ones for the accel trial.
    <Fact>
    Public Sub EachStatTypeWithAndWithoutRollout()
        Dim run = LoadRun("run", 10), stopped = LoadRun("stop", -18.75F, 60, 151)
        Dim stats = {({0, 0, 100, 660}), ({1, 0, 0, 60}), ({2, 0, 0, 60}), ({3, 0, 0, 60}), ({4, 0, 2, 4}), ({5, 0, 2, 4}), ({6, 5, 0, 0}),
            ({7, 6, 0, 0}), ({8, 0, 0, 60}), ({9, 0, 594, 660}), ({10, 0, 0, 1320}), ({11, 0, 0, 1320}), ({2, 1, 50, 0}), ({3, 1, 50, 0})}
        Dim l As New TelteRex.StatsListDatum With {
            .StatName = stats.Select(Function(s) "s").ToArray(), .StatHeader1Text = .StatName, .StatHeader2Text = .StatName, .StatMeasUnits = .StatName,
            .StatChecked = stats.Select(Function(s) True).ToArray(), .StatSelected = .StatChecked, .StatValue = New Single(stats.Length - 1) {},
            .StatType = stats.Select(Function(s) s(0)).ToArray(), .StatRunType = stats.Select(Function(s) s(1)).ToArray(),
            .StatStartMeas = stats.Select(Function(s) CSng(s(2))).ToArray(), .StatEndMeas = stats.Select(Function(s) CSng(s(3))).ToArray()}
        m.Stats.StatsList = l
        Dim trap = 66 / (Tft(660) - Tft(594)) * 3600 / 5280
        For Each rd In {0, 1, 3}
            l.ListRolloutMode = rd > 0
            l.ListRolloutDistance = Math.Min(rd, 1)
            l.ListRolloutUnitsIndex = If(rd = 3, 1, 0)
            m.Stats.UpdateStats()
            Dim re = Tft(rd)
            Shows(run, 10 * (Tft(660 + rd) - Tft(100 + rd)), Tft(60 + rd) - re, 6 - re, 264 - rd, 20, K * ((4 + re) ^ 2 - (2 + re) ^ 2), 703 * Tp * 10,
                  703 * Tp - re, Tft(60), trap, Tft(1320 + rd) - re, 10 * Tft(1320 + rd), Nothing, Nothing)
            Shows(stopped, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 60 - 18.75 * Tp, 150 * Tp, Nothing, Nothing, Nothing, Nothing,
                  3.2 - 10 / 18.75, 2500 / 37.5 * FtPerMphSec)
        Next
    End Sub

End Class
