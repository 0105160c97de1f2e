' J1: the program starts as My.Application starts it and exits cleanly.
Public Class StartTests

    <Fact>
    Public Sub StartShowsChildrenAndExitSavesSettings()
        Dim m = StartMain()
        Try
            Assert.True(m.IsMdiContainer)
            Assert.Same(m, m.Trials.MdiParent)
            Assert.Same(m, m.Graph.MdiParent)
            Assert.Same(m, m.Stats.MdiParent)
            Assert.True(m.StatusStrip1.Visible)
            Assert.NotNull(m.Config.FilterProfile)
            Assert.NotNull(m.GrphConfig)
            Assert.True(m.Stats.StatsList.StatName.Length > 1)
            m.Location = New Point(33, 44)
        Finally
            CloseMain(m)
        End Try
        Assert.True(m.IsDisposed)
        Assert.Equal(New Point(33, 44), TelteRex.My.MySettings.Default.MainLoc)
    End Sub

End Class
