' Editing a trial in graph and table mode, and the processing rules of MathClass.

Public Class ProcessingTests
    Inherits ProgramTest

    ''' <summary>Zooms the graph onto a data box with two drags; returns the data-to-pixel map of the view.</summary>
    Private Shared Function ZoomTo(g As Gigasoft.ProEssentials.Pesgo, x0 As Double, x1 As Double, y0 As Double, y1 As Double) As Func(Of Double, Double, Point)
        Dim map As Func(Of Double, Double, Point) = Nothing
        For pass = 0 To 1
            Dim r = g.PeFunction.GetRectGraph()
            If map Is Nothing Then Drag(g, New Point(r.Left + 1, r.Top + 1), New Point(r.Right - 1, r.Bottom - 1)) Else Drag(g, map(x0, y1), map(x1, y0))
            Dim z = g.PeGrid.Zoom, zx0 = z.MinX, zx1 = z.MaxX, zy0 = z.MinY, zy1 = z.MaxY, v = g.PeFunction.GetRectGraph()
            map = Function(x, y) New Point(CInt(v.Left + (x - zx0) / (zx1 - zx0) * v.Width), CInt(v.Bottom - (y - zy0) / (zy1 - zy0) * v.Height))
        Next
        Return map
    End Function

    ''' <summary>A 10 mph/s run with a +0.3 mph bump at samples 210 to 214 (once the start is inserted).</summary>
    Private Function LoadBump() As Integer
        Dim raw = Ramp(10, 10, 400)
        For i = 205 To 209 : raw(i) += 0.3F : Next
        Return LoadRad(WriteRad("bump", {0, 1}, raw:=raw))
    End Function

    ''' <summary>Checks the edit OK stored: the filter, the bump excluded but sample 212, the trial unsaved.</summary>
    Private Sub EditStored(idx As Integer, filter As Integer)
        Assert.Equal(filter, m.TrialData(idx).filterTypeIndex)
        Assert.False(m.TrialData(idx).inclPoint(211))
        Assert.True(m.TrialData(idx).inclPoint(212))
        Assert.False(CBool(m.Trials.DataGridView.Rows(idx).Cells(4).Value))
    End Sub

    ' The graph editor from the toolbar. Filter None and Start Over show the raw bump, the data
    ' type restarts processing, a point-mode box excludes the bump, a click includes one point,
    ' a new filter and Process smooth it; OK stores the edit in the trial. An Alt-drag box
    ' exclusion is then dropped by Cancel.
    <Fact>
    Public Sub GraphEditOkStoresEditsCancelDoesNot()
        Dim idx = LoadBump()
        Dim r1, r2 As Double
        OnDialog(Of TelteRex.TrialGraphEditForm)(
            Sub(f)
                Dim tr As TelteRex.TrialDatum = Field(f, "trial")
                Dim bump = Function() tr.procData(212) - 10 * tr.procTimeLine(212)
                f.FilterTypeComboBox.Focus()
                f.FilterTypeComboBox.SelectedIndex = 0
                f.StartOverButton.PerformClick()
                Near(0.3, bump(), 0.001, "raw bump")
                f.DataTypeComboBox.Focus()
                f.DataTypeComboBox.SelectedIndex = 2
                Assert.Equal(0, tr.extrapStartInsPts)
                f.DataTypeComboBox.SelectedIndex = 0
                Assert.Equal(10, tr.extrapStartInsPts)
                Dim t212 = tr.procTimeLine(212), v212 = 10 * t212
                Dim map = ZoomTo(f.Graph, t212 - 7 * Tp, t212 + 8 * Tp, v212 - 2, v212 + 2)
                f.PointSelectModeButton.PerformClick()
                Drag(f.Graph, map(t212 - 2.5 * Tp, v212 + 1), map(t212 + 2.5 * Tp, v212 - 1))
                f.ExcludePointsButton.PerformClick()
                Assert.Equal({True, False, False, False, False, False, True}, tr.inclPoint.Skip(209).Take(7).ToArray())
                Near(0, bump(), 0.001, "bump excluded")
                Click(f.Graph, map(t212, tr.trimData(212)))
                Assert.True(tr.inclPoint(212))
                Near(0.3, bump(), 0.001, "point included")
                f.FilterTypeComboBox.Focus()
                f.FilterTypeComboBox.SelectedIndex = 4
                r1 = bump()
                f.ProcessDataButton.PerformClick()
                r2 = bump()
                f.OKButton.PerformClick()
            End Sub)
        m.EditGraphToolStripButton.PerformClick()
        Assert.InRange(r1, 0.05, 0.25)
        Assert.InRange(r2, 0.01, r1 - 0.01)
        EditStored(idx, 4)
        OnDialog(Of TelteRex.TrialGraphEditForm)(
            Sub(f)
                Dim tr As TelteRex.TrialDatum = Field(f, "trial")
                Dim t212 = tr.procTimeLine(212), v212 = tr.trimData(212)
                Dim map = ZoomTo(f.Graph, t212 - 7 * Tp, t212 + 8 * Tp, v212 - 2, v212 + 2)
                Raise(f, "OnKeyDown", New KeyEventArgs(Keys.Menu Or Keys.Alt))
                Drag(f.Graph, map(t212 - Tp / 2, v212 + 1), map(t212 + Tp / 2, v212 - 1))
                f.ExcludePointsButton.PerformClick()
                Raise(f, "OnKeyUp", New KeyEventArgs(Keys.Menu))
                Assert.False(tr.inclPoint(212))
                f.CancelButton1.PerformClick()
            End Sub)
        m.EditGraphToolStripButton.PerformClick()
        Assert.True(m.TrialData(idx).inclPoint(212))
    End Sub

    ' The table editor from the toolbar, on the trial with filter None: clicks in the Included
    ' column exclude the bump and include one sample again; OK stores, Cancel does not.
    <Fact>
    Public Sub TableEditOkStoresEditsCancelDoesNot()
        Dim idx = LoadBump()
        m.TrialData(idx).filterTypeIndex = 0
        OnDialog(Of TelteRex.TrialTableEditForm)(
            Sub(f)
                Dim tr As TelteRex.TrialDatum = Field(f, "trial")
                Dim bump = Function() tr.procData(212) - 10 * tr.procTimeLine(212)
                Dim clickRow = Sub(r As Integer) Raise(f.TrialDataGridView, "OnCellClick", New DataGridViewCellEventArgs(f.IncludedColumn.Index, r))
                Assert.Equal(400, f.TrialDataGridView.Rows.Count)      'the inserted start is not listed
                For r = 200 To 204 : clickRow(r) : Next
                Near(0, bump(), 0.001, "bump excluded")
                clickRow(202)
                Assert.True(CBool(f.TrialDataGridView.Rows(202).Cells(f.IncludedColumn.Index).Value))
                Near(0.3, bump(), 0.001, "sample included")
                f.OKButton.PerformClick()
            End Sub)
        m.EditTableToolStripButton.PerformClick()
        EditStored(idx, 0)
        OnDialog(Of TelteRex.TrialTableEditForm)(
            Sub(f)
                Raise(f.TrialDataGridView, "OnCellClick", New DataGridViewCellEventArgs(f.IncludedColumn.Index, 202))
                Assert.False(CType(Field(f, "trial"), TelteRex.TrialDatum).inclPoint(212))
                f.CancelButton1.PerformClick()
            End Sub)
        m.EditTableToolStripButton.PerformClick()
        Assert.True(m.TrialData(idx).inclPoint(212))
    End Sub

    ' A run at 10 mph/s measured in kph, with a dropout to zero and a spike, comes out in mph
    ' from the inserted start at zero speed: v = a t, accel a in g, distance a t^2 / 2 in feet.
    <Fact>
    Public Sub ProcessedRunFollowsPhysics()
        Dim raw = Ramp(10, 10, 400)
        raw(105) = 0
        raw(205) += 20
        For i = 0 To raw.Length - 1 : raw(i) = TelteRex.XlateSpeedUnits(1, 2, raw(i)) : Next
        Dim idx = LoadRad(WriteRad("run", {0, 1}, raw:=raw, radarUnits:=2))
        m.ProcessTrial(idx)
        Dim tr = m.TrialData(idx)
        Assert.Equal(410, tr.procData.Length)
        Assert.Equal(10, tr.extrapStartInsPts)
        Assert.Equal(0, tr.calcDataTypeIndex)
        Assert.False(tr.inclPoint(110) Or tr.inclPoint(210))
        For i = 0 To 390 Step 5
            Dim t = tr.procTimeLine(i)
            Near(i * Tp, t, 0.00001, "time")
            Near(10 * t, tr.procData(i), If(i < 20, 0.1, 0.01), "speed " & i)
            Near(10 * GPerMphSec, tr.procAccel(i), If(i < 20, 0.05, 0.001), "accel " & i)
            Near(5 * t * t * FtPerMphSec, tr.procDist(i), 0.01, "dist " & i)
        Next
    End Sub

    ' A decel-only run gets a ramp to zero speed appended, an accel-decel run ramps at both ends;
    ' the decel run covers v0 t - d t^2 / 2 from its first sample on (filter None).
    <Fact>
    Public Sub RunEndsAreExtrapolatedToZeroSpeed()
        Dim idx = LoadRad(WriteRad("decel", {0, 1}, raw:=Ramp(20, 8, 300).Reverse().ToArray(), dataType:=1))
        Dim tr = m.TrialData(idx)
        tr.filterTypeIndex = 0
        m.ProcessTrial(idx)
        Assert.Equal(1, tr.calcDataTypeIndex)
        Assert.Equal(8, tr.extrapEndInsPts)
        Assert.Equal(308, tr.procData.Length)
        Dim v0 = 20 * Tp * 307
        For i = 0 To 307 Step 7
            Dim t = tr.procTimeLine(i)
            Near(v0 - 20 * t, tr.procData(i), 0.01, "speed " & i)
            Near((v0 * t - 10 * t * t) * FtPerMphSec, tr.procDist(i), 0.05, "dist " & i)
            Near(-20 * GPerMphSec, tr.procAccel(i), 0.001, "accel " & i)
        Next
        Near(v0 * Tp * FtPerMphSec, tr.procDist(1), 0.01, "first interval")
        Near(0, tr.procData(307), 0.001, "end speed")
        Near(v0 * v0 / 40 * FtPerMphSec, tr.procDist(307), 0.1, "stopping distance")
        Dim up = Ramp(10, 10, 300, tail:=0)
        idx = LoadRad(WriteRad("both", {0, 1}, raw:=up.Concat(up.Skip(5).Take(200).Reverse()).Concat({0F, 0F}).ToArray(), dataType:=3))
        tr = m.TrialData(idx)
        tr.filterTypeIndex = 0
        m.ProcessTrial(idx)
        Assert.Equal(6, tr.calcDataTypeIndex)
        Assert.Equal(10, tr.extrapStartInsPts)
        Assert.Equal(10, tr.extrapEndInsPts)
        Assert.Equal(520, tr.procData.Length)
        Near(0, tr.procData(0), 0.001, "start speed")
        Near(0, tr.procData(519), 0.001, "end speed")
    End Sub

    ' Leading and trailing zeros are trimmed (time starts at the first reading); a zero, a repeated
    ' reading and a jump faster than the range limit are excluded; interpolation types 1 to 3
    ' refill them on the run, type 0 leaves them as read.
    <Fact>
    Public Sub DropoutsAreExcludedAndInterpolated()
        Dim raw = Ramp(10, 10, 300)
        raw(50) = 0
        raw(100) = raw(99)
        raw(150) += 5
        Dim idx = LoadRad(WriteRad("drops", {0, 1}, raw:=raw, dataType:=2))
        Dim tr = m.TrialData(idx)
        tr.filterTypeIndex = 0
        For interp = 0 To 3
            m.Config.FilterProfile.interpolationTypeIndex = interp
            m.ProcessTrial(idx)
            Assert.Equal(300, tr.procData.Length)
            Near(0, tr.procTimeLine(0), 0)
            Assert.Equal({True, False, True, False, True, False, True}, {44, 45, 94, 95, 144, 145, 146}.Select(Function(j) tr.inclPoint(j)).ToArray())
            For Each j In {45, 95, 145}
                Near(If(interp = 0, tr.trimData(j), 10 * Tp * (j + 10)), tr.procData(j), 0.01, "interpolation " & interp & " at " & j)
            Next
        Next
    End Sub

    ' Each filter of DataFilterNames on a 10 mph/s run with a +-0.1 mph ripple of period 4 samples:
    ' None keeps the ripple, every other filter reduces it, more for the stronger filters, and
    ' none moves the run.
    <Fact>
    Public Sub EachFilterSmoothsWithoutShiftingTheRun()
        Dim raw = Ramp(10, 10, 400)
        For i = 5 To 404 : raw(i) += If((i \ 2) Mod 2 = 0, 0.1F, -0.1F) : Next
        Dim idx = LoadRad(WriteRad("ripple", {0, 1}, raw:=raw))
        Dim tr = m.TrialData(idx)
        Dim amp(7) As Double
        For code = 0 To 7
            tr.filterTypeIndex = code
            m.ProcessTrial(idx)
            Dim res = Enumerable.Range(100, 200).Select(Function(i) tr.procData(i) - 10 * tr.procTimeLine(i)).ToArray()
            amp(code) = res.Max() - res.Min()
            Near(0, res.Average(), 0.001, "mean of filter " & code)
            If code > 0 Then Assert.True(amp(code) < 0.7 * amp(0), TelteRex.DataFilterNames(code) & " ripple " & amp(code))
        Next
        Near(0.2, amp(0), 0.001)
        Assert.True(amp(1) > amp(2) And amp(2) > amp(3), "low pass 8, 3.5, 3.5 x3")
        Assert.True(amp(4) > amp(5) And amp(5) > amp(7), "moving average 3, 5, 9")
    End Sub

    ' Units: one run processed for each display units index gives the same physical speed,
    ' acceleration and distance in that system's units.
    <Fact>
    Public Sub EachDisplayUnitsGivesTheSamePhysicalRun()
        For u = 1 To 4
            m.Config.DisplayUnitsIndex = u
            Dim idx = LoadRad(WriteRad("units" & u, {0, 1}, raw:=Ramp(10, 10, 300)))
            m.ProcessTrial(idx)
            Dim tr = m.TrialData(idx), t = tr.procTimeLine(200)
            Assert.Equal(u, tr.displayUnitsIndex)
            Dim v = TelteRex.XlateSpeedUnits(1, u, 10 * t), a = TelteRex.XlateAccelUnits(1, u, 10 * GPerMphSec), d = TelteRex.XlateDistUnits(1, u, 5 * t * t * FtPerMphSec)
            Near(v, tr.procData(200), v * 0.0001, "speed in " & u)
            Near(a, tr.procAccel(200), a * 0.0001, "accel in " & u)
            Near(d, tr.procDist(200), d * 0.0001, "dist in " & u)
        Next
    End Sub

End Class
