' The program starts as My.Application starts it and exits cleanly.
Imports System.Text.RegularExpressions

Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub StartShowsChildrenAndExitSavesSettings()
        Assert.True(m.IsMdiContainer)
        Assert.Same(m, m.Trials.MdiParent)
        Assert.Same(m, m.Graph.MdiParent)
        Assert.Same(m, m.Stats.MdiParent)
        Assert.True(m.StatusStrip1.Visible)
        Assert.NotNull(m.Config.FilterProfile)
        Assert.NotNull(m.GrphConfig)
        Assert.True(m.Stats.StatsList.StatName.Length > 1)
        m.Location = New Point(33, 44)
        CloseMain(m)
        Assert.True(m.IsDisposed)
        Assert.Equal(New Point(33, 44), TelteRex.My.MySettings.Default.MainLoc)
        ' saved on a monitor left of this one, now gone
        TelteRex.My.MySettings.Default.MainLoc = New Point(-3000, 44)
        m = StartMain()
        Assert.Equal(Screen.PrimaryScreen.WorkingArea.Location, m.Location)
    End Sub

    ' Start and window arrangement as a user runs them, the program in a process of its own with a
    ' new user folder: the second start lays out the Trials window as the first did; after View >
    ' Arrange Windows > Tile Horizontal and User Default > Save as User Default the next start lays
    ' it out as saved.
    <Fact>
    Public Sub NextStartKeepsTheWindowArrangement()
        Dim home = TempDir()
        Dim first = RunProgram(home)
        Assert.Matches("^\d+,\d+ [1-9]\d*x[1-9]\d*$", first(0))
        Dim second = RunProgram(home, "alt+v w h", "alt+v w u s")
        Assert.Equal(first(0), second(0))
        Assert.NotEqual(first(0), second(1))
        Assert.Equal(second(1), RunProgram(home)(0))
    End Sub

    ''' <summary>
    ''' Runs TelteRex.exe with home as its user folder on the tests' display, types each group of
    ''' keys into its main window and exits through File > Exit. Returns the Trials window's place
    ''' and size as xdotool reads them at the start and after each group of keys.
    ''' </summary>
    Private Shared Function RunProgram(home As String, ParamArray keys() As String) As String()
        Dim psi As New ProcessStartInfo("mono", """" & New Uri(GetType(TelteRex.Main).Assembly.CodeBase).LocalPath & """") With {.UseShellExecute = False}
        For Each v In {"HOME", "XDG_DATA_HOME", "XDG_CONFIG_HOME", "TMPDIR"}
            psi.EnvironmentVariables(v) = home
        Next
        Dim trials = Function() Regex.Replace(Output("xdotool", "search --onlyvisible --name ""^Trials$"" getwindowgeometry"), "(?s).*Position: (\S+) .*Geometry: (\S+).*", "$1 $2").Trim()
        Dim type = Sub(k As String)
                       Output("xdotool", "search --onlyvisible --name ""^ TelteRex"" key --window %1 --delay 300 " & k)
                       Threading.Thread.Sleep(1000)
                   End Sub
        Using p = Process.Start(psi)
            Try
                WaitFor(Function() trials().Contains(" "), 30000)
                Threading.Thread.Sleep(1000)
                Dim seen As New List(Of String) From {trials()}
                For Each k In keys
                    type(k)
                    seen.Add(trials())
                Next
                type("alt+f x")
                Assert.True(p.WaitForExit(20000), "File > Exit ends the program")
                Return seen.ToArray()
            Finally
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Function

End Class
