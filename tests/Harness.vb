' Helpers shared by the tests: start the program's main window as My.Application does, answer
' its message boxes and dialogs, write trial files, and give it the keys and mouse events a user would.
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Base of the test classes: m is the program's main window, started on first use. When xunit
''' disposes the test's class instance, the dialog steps stop, the main window is closed (its exit
''' prompts answered No), afterClose runs, the temp folders go and a failure inside a dialog step is
''' reported.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Private started As TelteRex.Main
    ''' <summary>Runs after the main window is closed at the end of the test: files and settings put back.</summary>
    Protected afterClose As Action

    ''' <summary>
    ''' The main window; the first use starts it. Answers and dialog steps queued before the start
    ''' would meet the start's own message boxes, so a test that queues them first sets m = StartMain().
    ''' </summary>
    Protected Property m As TelteRex.Main
        Get
            If started Is Nothing Then started = Start()
            Return started
        End Get
        Set(value As TelteRex.Main)
            started = value
        End Set
    End Property

    Protected Overridable Function Start() As TelteRex.Main
        Return StartMain()
    End Function

    ''' <summary>Opens the trial files through Main's second-instance path; returns the active trial's index.</summary>
    Protected Function LoadRad(ParamArray rads() As String) As Integer
        m.ShowMultipleInstance(rads)
        Pump(50)
        Return TelteRex.SysConfigModule.activeTrialIndex
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        StopSteps()
        If started IsNot Nothing AndAlso Not started.IsDisposed Then CloseMain(started)
        afterClose?.Invoke()
        RemoveTempDirs()
        CheckDialog()
    End Sub

End Class

Friend Module Harness

    Friend Const Tp As Single = 1 / 46.875F      'ATS II sample period
    Friend Const FtPerMphSec As Double = 5280 / 3600
    Friend Const GPerMphSec As Double = 0.44704 / 9.80665

    Private answers As New Queue(Of DialogResult)
    Private answerTimer As System.Windows.Forms.Timer
    Friend answered As New List(Of String)
    Private stepTimers As New List(Of System.Windows.Forms.Timer)
    Private dialogError As Exception
    Private ReadOnly tempRoot As String = Path.Combine(Path.GetTempPath(), "telterex-tests-" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' Shows the program's main form, the default instance that My.Application starts, and lets
    ''' Main_Load run. Message boxes during the start are answered No; answered then starts empty.
    ''' </summary>
    Friend Function StartMain() As TelteRex.Main
        Answer()
        Dim m As TelteRex.Main = TelteRex.My.MyProject.Forms.Main
        m.Show()
        Pump(300)
        answered.Clear()
        Return m
    End Function

    ''' <summary>
    ''' Closes the main form, answering each exit prompt with the given results (No by default).
    ''' </summary>
    Friend Sub CloseMain(m As TelteRex.Main, ParamArray results() As DialogResult)
        Answer(results)
        m.Close()
        Pump(100)
        m.Dispose()
        answers.Clear()
    End Sub

    ''' <summary>
    ''' Queues the results for the next modal dialogs; a dialog with none queued is answered No.
    ''' </summary>
    Friend Sub Answer(ParamArray results() As DialogResult)
        For Each r In results
            answers.Enqueue(r)
        Next
        If answerTimer Is Nothing Then
            answerTimer = New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler answerTimer.Tick, AddressOf AnswerModal
            answerTimer.Start()
        End If
    End Sub

    Private Sub AnswerModal(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso f.Visible AndAlso f.GetType().FullName.Contains("MessageBox") Then
                answered.Add(f.Text)
                f.DialogResult = If(answers.Count > 0, answers.Dequeue(), DialogResult.No)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Drives the program's dialogs: runs each action once its condition holds, in order, from a
    ''' timer that keeps ticking inside modal loops. The next step's timer starts before an action
    ''' runs, so an action may open a further dialog for the next step to take. An exception in a
    ''' step, or a step not reached in 60 s, cancels the open dialogs and the steps left so that no
    ''' test hangs; the exception is reported at the end of the test.
    ''' </summary>
    Friend Sub Steps(ParamArray s() As (ready As Func(Of Boolean), act As Action))
        If s.Length = 0 Then Return
        Dim t As New System.Windows.Forms.Timer With {.Interval = 50}
        Dim until = DateTime.Now.AddSeconds(60)
        stepTimers.Add(t)
        AddHandler t.Tick, Sub()
                               Try
                                   If DateTime.Now > until OrElse dialogError IsNot Nothing Then
                                       t.Stop()
                                       CancelDialogs()
                                   ElseIf s(0).ready() Then
                                       t.Stop()
                                       Steps(s.Skip(1).ToArray())
                                       s(0).act()
                                   End If
                               Catch ex As Exception
                                   If dialogError Is Nothing Then dialogError = ex
                                   CancelDialogs()
                               End Try
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Runs act on the next dialog of type T (that matches) once it is on top; act must close it.</summary>
    Friend Sub OnDialog(Of T As Form)(act As Action(Of T), Optional match As Func(Of T, Boolean) = Nothing)
        Dim f As T = Nothing
        Steps((Function() Shown(f, match), Sub() act(f)))
    End Sub

    ''' <summary>True when the newest visible modal form is a T (that matches); f is set to it.</summary>
    Friend Function Shown(Of T As Form)(ByRef f As T, Optional match As Func(Of T, Boolean) = Nothing) As Boolean
        Dim top = TryCast(Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal AndAlso x.Visible), T)
        If top Is Nothing OrElse (match IsNot Nothing AndAlso Not match(top)) Then Return False
        f = top
        Return True
    End Function

    ''' <summary>
    ''' Answers the next file dialogs (Mono's own dialog form) in order: types each path into the
    ''' file name box and clicks Open or Save.
    ''' </summary>
    Friend Sub PickFiles(ParamArray paths() As String)
        Steps(paths.Select(Function(p As String) As (ready As Func(Of Boolean), act As Action)
                               Dim f As Form = Nothing
                               Return (Function() Shown(f, Function(x) x.GetType().Name = "DialogForm"),
                                       Sub()
                                           f.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = p
                                           f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                                       End Sub)
                           End Function).ToArray())
    End Sub

    Private Sub CancelDialogs()
        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible).ToList()
            f.DialogResult = DialogResult.Cancel
        Next
    End Sub

    Friend Sub StopSteps()
        For Each t In stepTimers
            t.Dispose()
        Next
        stepTimers.Clear()
    End Sub

    ''' <summary>Rethrows the first failure inside a dialog step since the last check.</summary>
    Friend Sub CheckDialog()
        Dim ex = dialogError
        dialogError = Nothing
        If ex IsNot Nothing Then Throw New Exception("In dialog: " & ex.Message, ex)
    End Sub

    ''' <summary>A new folder under the tests' temp folder, which goes at the end of each test.</summary>
    Friend Function TempDir() As String
        Dim d = Path.Combine(tempRoot, Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    Friend Sub RemoveTempDirs()
        If Directory.Exists(tempRoot) Then Directory.Delete(tempRoot, True)
    End Sub

    ''' <summary>
    ''' Writes name &amp; ext, a trial file in the layout the program reads: line 1 RALSATO, the program
    ''' and the culture of the numbers (en-US); the trial name; the date, written invariant; the
    ''' count of comment lines, then the lines; sample rate, sample count, data type and units (1, US:
    ''' mph, g, feet); four heading lines; a row a sample (number, time, speed, acceleration,
    ''' distance); END OF FILE. With raw, the .rda beside it holds the raw speeds after its header,
    ''' radar units, data type and count. Returns the path, in dir or in a new temp folder.
    ''' </summary>
    Friend Function WriteRad(name As String, speeds As Single(), Optional accel As Single() = Nothing, Optional dist As Single() = Nothing,
                             Optional raw As Single() = Nothing, Optional dataType As Integer = 0, Optional radarUnits As Integer = 1,
                             Optional comment As String = "hello", Optional ext As String = ".rad", Optional dir As String = Nothing) As String
        Dim inv = Globalization.CultureInfo.InvariantCulture
        Dim header = "RALSATO TelteRex " & TelteRex.SysConfigModule.SWVersionName & " using ATS II, format: en-US"
        Dim comments = If(comment = "", New String() {}, comment.Split({vbCrLf}, StringSplitOptions.None))
        Dim l As New List(Of String) From {header, "TRIAL NAME  : " & name, "01/15/2020 14:30:00 (InvariantDate)", CStr(comments.Length)}
        l.AddRange(comments)
        l.AddRange({"SAMPLE RATE :  46.875", "SAMPLES     : " & CStr(speeds.Length - 1).PadLeft(7), "DATA TYPE   : " & dataType, "UNITS       : 1",
                    "Speed Units : mph", "Accel Units : g", "Dist  Units : feet", "Sample Time Speed Accel Dist"})
        For i = 0 To speeds.Length - 1
            l.Add(String.Format(inv, "{0} {1} {2} {3} {4}", i, i * Tp, speeds(i), If(accel Is Nothing, 0, accel(i)), If(dist Is Nothing, 0, dist(i))))
        Next
        l.Add("END OF FILE")
        Dim rad = Path.Combine(If(dir, TempDir()), name & ext)
        File.WriteAllLines(rad, l)
        If raw IsNot Nothing Then
            File.WriteAllLines(Path.ChangeExtension(rad, "rda"), {header, CStr(radarUnits), CStr(dataType), CStr(raw.Length - 3)}.Concat(raw.Select(Function(v) v.ToString("R", inv))))
        End If
        Return rad
    End Function

    ''' <summary>Raw speeds: lead zeros, then a * Tp * (i + n0) for count samples, then tail zeros.</summary>
    Friend Function Ramp(a As Single, n0 As Integer, count As Integer, Optional lead As Integer = 5, Optional tail As Integer = 5) As Single()
        Dim v(lead + count + tail - 1) As Single
        For i = 0 To count - 1
            v(lead + i) = a * Tp * (i + n0)
        Next
        Return v
    End Function

    Friend Sub Near(want As Double, got As Double, tol As Double, Optional what As String = "")
        Assert.True(Math.Abs(want - got) <= tol, what & " want " & want & " got " & got)
    End Sub

    ''' <summary>The value of a private field.</summary>
    Friend Function Field(o As Object, name As String) As Object
        Return o.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(o)
    End Function

    ''' <summary>Calls a protected or private method of a control or form (event raisers, handlers).</summary>
    Friend Function Raise(target As Object, name As String, ParamArray args() As Object) As Object
        Dim t = target.GetType()
        Do
            Dim mi = t.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly)
            If mi IsNot Nothing Then Return mi.Invoke(target, args)
            t = t.BaseType
        Loop
    End Function

    ''' <summary>
    ''' Holds the Shift, Ctrl and Alt of modifiers in the state the program reads (Control.ModifierKeys;
    ''' under Mono the X11 driver's key state table, which the X key events would set).
    ''' </summary>
    Friend Sub Hold(modifiers As Keys)
        Dim x11 = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUIX11")
        Dim kb = x11.GetField("Keyboard", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim table = CType(kb.GetType().GetField("key_state_table", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(kb), Byte())
        table(&H10) = If((modifiers And Keys.Shift) <> 0, &H80, 0)
        table(&H11) = If((modifiers And Keys.Control) <> 0, &H80, 0)
        table(&H12) = If((modifiers And Keys.Alt) <> 0, &H80, 0)
    End Sub

    ''' <summary>A key pressed on target with the modifiers in keyData held, as its KeyDown handlers get it.</summary>
    Friend Sub Press(target As Control, keyData As Keys)
        Hold(keyData)
        Try
            Raise(target, "OnKeyDown", New KeyEventArgs(keyData))
        Finally
            Hold(Keys.None)
        End Try
        Pump(50)
    End Sub

    ''' <summary>A left-button drag on a control from p1 to p2.</summary>
    Friend Sub Drag(c As Control, p1 As Point, p2 As Point, Optional click As Boolean = False)
        Raise(c, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, p1.X, p1.Y, 0))
        Raise(c, If(click, "OnMouseClick", "OnMouseMove"), New MouseEventArgs(MouseButtons.Left, If(click, 1, 0), p2.X, p2.Y, 0))
        Raise(c, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, p2.X, p2.Y, 0))
        Pump(100)
    End Sub

    ''' <summary>A left-button click on a control at p.</summary>
    Friend Sub Click(c As Control, p As Point)
        Drag(c, p, p, True)
    End Sub

    ''' <summary>What a program run with these arguments writes to its standard output.</summary>
    Friend Function Output(program As String, args As String) As String
        Using p = Process.Start(New ProcessStartInfo(program, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            Dim s = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return s
        End Using
    End Function

    ''' <summary>Runs the message loop for the given time.</summary>
    Friend Sub Pump(ms As Integer)
        Dim until = DateTime.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While DateTime.Now < until
    End Sub

    ''' <summary>Pumps until the condition holds or the time runs out.</summary>
    Friend Function WaitFor(cond As Func(Of Boolean), ms As Integer) As Boolean
        Dim until = DateTime.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            If cond() Then Return True
            Thread.Sleep(10)
        Loop While DateTime.Now < until
        Return cond()
    End Function

End Module
