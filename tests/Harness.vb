' Helpers shared by the tests: start the program's main window as My.Application does, answer
' its modal message boxes, and pump the message loop.
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Harness

    Private answers As New Queue(Of DialogResult)
    Private answerTimer As System.Windows.Forms.Timer
    Friend answered As New List(Of String)

    ''' <summary>
    ''' Shows the program's main form, the default instance that My.Application starts, and lets
    ''' Main_Load run. Message boxes during the start are answered No.
    ''' </summary>
    Friend Function StartMain() As TelteRex.Main
        Answer()
        Dim m As TelteRex.Main = TelteRex.My.MyProject.Forms.Main
        m.Show()
        Pump(300)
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
