' Stand-in for the ATS II radar gun: a plain replacement written for this project from the callers in
' src/ (MessageHandler, UploadForm, RecordForm, AboutGunForm, GunAutoSearchForm, GunDataTestForm).
' It speaks the program's frame protocol (framing values from src/ModuleMessaging.vb) and sends speed
' lines on stdin/stdout, so socat can put it on a pseudo-terminal (see stubs/with-gun.sh):
'   socat PTY,link=/tmp/telterex-gun/port,raw,echo=0 EXEC:"mono GunStandIn.exe [options] traces..."
' Each argument that is not an option is a stored trial: a trace file (one speed per line, in the
' gun's units, 46.875 samples/s) or a folder whose *.txt files are read in name order.
' Options:
'   --trigger FILE  (or env GUN_TRIGGER) while FILE exists the trigger is held: the live trace is
'                   streamed at the live rate, then FILE is deleted.
'   --live FILE     the live trace (default: the first stored trial).
'   --id TEXT, --type HEX, --version TEXT   product id, product type, software version.
' With save mode Auto a live run is also stored as a new trial when memory allows (over-write on
' drops the oldest trials to make room).
Imports System.IO
Imports System.Threading
Imports System.Globalization

Module StandIn

    Const LiveMs As Double = 1000 / 46.875          ' ATSIIGunRate
    Const FastMs As Double = 12                      ' above the program's 10 ms read timeout
    Const MemorySamples As Integer = 84375           ' 30 minutes at the live rate

    Class Trial
        Friend Speeds As List(Of Single)
        Friend Deleted As Boolean
    End Class

    Dim trials As New List(Of Trial)
    Dim live As List(Of Single)
    Dim selected, rate, saveMode, overWrite, trigger As Integer
    Dim packDone As Date = Date.MaxValue
    Dim productID As String = "ATS2-00417"
    Dim productType As String = ATSIIProductType
    Dim swVersion As String = "2.10"
    Dim streamRun As Integer                         ' a new start or a stop ends the running stream
    Dim output As Stream
    Dim gate As New Object

    Sub Main(ByVal args() As String)
        Dim trigFile As String = Environment.GetEnvironmentVariable("GUN_TRIGGER")
        Dim liveFile As String = Nothing
        Dim i As Integer = 0
        While i < args.Length
            Select Case args(i)
                Case "--trigger" : i += 1 : trigFile = args(i)
                Case "--live" : i += 1 : liveFile = args(i)
                Case "--id" : i += 1 : productID = args(i)
                Case "--type" : i += 1 : productType = args(i)
                Case "--version" : i += 1 : swVersion = args(i)
                Case Else
                    If Directory.Exists(args(i)) Then
                        For Each f As String In Directory.GetFiles(args(i), "*.txt").OrderBy(Function(s) s)
                            trials.Add(New Trial With {.Speeds = ReadTrace(f)})
                        Next
                    Else
                        trials.Add(New Trial With {.Speeds = ReadTrace(args(i))})
                    End If
            End Select
            i += 1
        End While
        If liveFile <> "" Then
            live = ReadTrace(liveFile)
        ElseIf trials.Count > 0 Then
            live = trials(0).Speeds
        Else
            live = New List(Of Single)
        End If
        ResetSettings()
        If trials.Count > 0 Then selected = 1
        output = Console.OpenStandardOutput()
        If trigFile <> "" Then
            Dim watcher As New Thread(Sub() WatchTrigger(trigFile))
            watcher.IsBackground = True
            watcher.Start()
        End If

        ' Requests: start, dest, src, type, length LSB/MSB, command, antenna, values, checksum LSB/MSB.
        Dim input As Stream = Console.OpenStandardInput()
        Dim buf(255) As Byte
        Dim rx As New List(Of Byte)
        Do
            Dim n As Integer = input.Read(buf, 0, buf.Length)
            If n <= 0 Then Exit Do
            rx.AddRange(buf.Take(n))
            Do
                Dim s As Integer = rx.IndexOf(CByte(MessageStartByte))
                If s < 0 Then rx.Clear() : Exit Do
                rx.RemoveRange(0, s)
                If rx.Count < 8 Then Exit Do
                Dim total As Integer = rx(4) + (CInt(rx(5)) << 8) + 8
                If total < 11 Then rx.RemoveAt(0) : Continue Do
                If rx.Count < total Then Exit Do
                Dim frame() As Byte = rx.Take(total).ToArray()
                ' A bad frame is ignored: only its start byte is dropped and the search goes on.
                If frame(1) <> MessageTransmitDestination OrElse frame(2) <> MessageTransmitSource OrElse
                   Checksum(frame) <> frame(total - 2) + (CInt(frame(total - 1)) << 8) Then
                    rx.RemoveAt(0)
                    Continue Do
                End If
                rx.RemoveRange(0, total)
                Dim value As Integer = 0
                For k As Integer = Math.Min(total - 3, 11) To 8 Step -1
                    value = (value << 8) + frame(k)
                Next
                SyncLock gate
                    Handle(frame(6), value)
                End SyncLock
            Loop
        Loop
    End Sub

    Function ReadTrace(ByVal path As String) As List(Of Single)
        Dim speeds As New List(Of Single)
        Dim v As Single
        For Each line As String In File.ReadAllLines(path)
            If Single.TryParse(line.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, v) Then speeds.Add(v)
        Next
        Return speeds
    End Function

    ''' <summary>Factory settings (command 84); stored trials are kept.</summary>
    Sub ResetSettings()
        rate = 0 : saveMode = 0 : overWrite = 0 : trigger = 1
    End Sub

    Function Stored() As Integer
        Return trials.Sum(Function(t) t.Speeds.Count)
    End Function

    Function Sel() As Trial
        If selected >= 1 AndAlso selected <= trials.Count Then Return trials(selected - 1)
        Return Nothing
    End Function

    Sub Handle(ByVal cmd As Integer, ByVal value As Integer)
        ' A pack completes once its time has passed: the deleted trials are removed.
        If Date.Now >= packDone Then
            trials.RemoveAll(Function(x) x.Deleted)
            packDone = Date.MaxValue
            If selected > trials.Count Then selected = trials.Count
        End If
        Dim t As Trial = Sel()
        Select Case cmd
            Case 9 : ReplyInt(cmd, saveMode)
            Case 22 : ReplyInt(cmd, CInt(Math.Floor(Math.Max(0, MemorySamples - Stored()) / 46.875)))
            Case 32 : ReplyInt(cmd, overWrite)
            Case 33 : ReplyInt(cmd, trials.Count)
            Case 35 : ReplyInt(cmd, If(t Is Nothing, 0, t.Speeds.Count))
            Case 37 : ReplyText(cmd, productID)
            Case 38 : ReplyInt(cmd, rate)
            Case 39 : ReplyInt(cmd, If(t IsNot Nothing AndAlso t.Deleted, 1, 0))
            Case 41 : ReplyInt(cmd, If(packDone = Date.MaxValue, 0, 1))
            Case 42 : ReplyInt(cmd, trigger)
            Case 79
                ' The program reads the bytes last to first as hex digits; two digits per byte.
                Dim b As New List(Of Integer)
                For k As Integer = productType.Length To 1 Step -2
                    b.Add(Convert.ToInt32(productType.Substring(Math.Max(0, k - 2), Math.Min(2, k)), 16))
                Next
                Reply(cmd, b.ToArray())
            Case 81 : ReplyText(cmd, swVersion)
            Case 84 : ResetSettings() : ReplyText(cmd, "OK")
            Case 137 : saveMode = value : ReplyInt(cmd, value)
            Case 138 : ReplyInt(cmd, value)
            Case 160 : overWrite = value : ReplyInt(cmd, value)
            Case 162
                If value >= 1 AndAlso value <= trials.Count Then selected = value
                ReplyInt(cmd, selected)
            Case 164
                streamRun += 1
                ReplyInt(cmd, value)
                If value = 1 AndAlso t IsNot Nothing Then
                    Dim run As Integer = streamRun
                    Dim ms As Double = If(rate = 1, FastMs, LiveMs)
                    Dim th As New Thread(Sub()
                                             Thread.Sleep(150)
                                             SendLines(t.Speeds, ms, run)
                                         End Sub)
                    th.IsBackground = True
                    th.Start()
                End If
            Case 166 : rate = value : ReplyInt(cmd, value)
            Case 167
                If t IsNot Nothing Then t.Deleted = (value <> 0)
                ReplyInt(cmd, If(t Is Nothing, 255, value))
            Case 169
                packDone = If(value = 1, Date.Now.AddSeconds(1.5), Date.MaxValue)
                ReplyInt(cmd, value)
            Case 170 : trigger = value : ReplyInt(cmd, value)
        End Select
    End Sub

    Sub ReplyText(ByVal cmd As Integer, ByVal text As String)
        Reply(cmd, text.Select(Function(c) AscW(c) And &HFF).ToArray())
    End Sub

    ''' <summary>
    ''' Little-endian, 1 to 4 bytes. Extra zero bytes and the antenna byte keep &amp;H0D (the program's
    ''' line end) out of the frame where the value allows.
    ''' </summary>
    Sub ReplyInt(ByVal cmd As Integer, ByVal value As Integer)
        Dim n As Integer = 1
        While n < 4 AndAlso (value >> (8 * n)) <> 0
            n += 1
        End While
        For len As Integer = n To 4
            For ant As Integer = 0 To 1
                Dim b(len - 1) As Integer
                For k As Integer = 0 To len - 1
                    b(k) = (value >> (8 * k)) And &HFF
                Next
                If Reply(cmd, b, ant, len = 4 AndAlso ant = 1) Then Return
            Next
        Next
    End Sub

    ''' <summary>
    ''' Sends the reply frame unless it holds &amp;H0D and force is False; returns whether it was sent.
    ''' </summary>
    Function Reply(ByVal cmd As Integer, ByVal values() As Integer, Optional ByVal ant As Integer = 0, Optional ByVal force As Boolean = True) As Boolean
        Dim f(values.Length + 9) As Byte
        f(0) = MessageStartByte : f(1) = MessageReceiveDestination : f(2) = MessageReceiveSource
        f(4) = CByte((values.Length + 2) And &HFF) : f(5) = CByte((values.Length + 2) >> 8)
        f(6) = CByte(cmd) : f(7) = CByte(ant)
        For k As Integer = 0 To values.Length - 1
            f(8 + k) = CByte(values(k))
        Next
        Dim c As Integer = Checksum(f)
        f(f.Length - 2) = CByte(c And &HFF) : f(f.Length - 1) = CByte(c >> 8)
        If Not force AndAlso f.Contains(CByte(13)) Then Return False
        output.Write(f, 0, f.Length)
        output.Flush()
        Return True
    End Function

    ''' <summary>16-bit sum of little-endian words over all bytes before the checksum.</summary>
    Function Checksum(ByVal f() As Byte) As Integer
        Dim sum As Integer = 0
        For k As Integer = 0 To f.Length - 3
            sum += If(k Mod 2 = 0, CInt(f(k)), CInt(f(k)) << 8)
        Next
        Return sum And &HFFFF
    End Function

    ''' <summary>
    ''' Sends one speed line per sample, each in one write ended by CR, paced ms apart and never
    ''' closer than 12 ms. run &lt; 0: not cancellable; otherwise it stops when streamRun changes.
    ''' </summary>
    Sub SendLines(ByVal speeds As List(Of Single), ByVal ms As Double, Optional ByVal run As Integer = -1)
        Dim clock As Stopwatch = Stopwatch.StartNew()
        For k As Integer = 0 To speeds.Count - 1
            Thread.Sleep(Math.Max(12, CInt(k * ms - clock.Elapsed.TotalMilliseconds)))
            SyncLock gate
                If run >= 0 AndAlso run <> streamRun Then Exit Sub
                Dim b() As Byte = Text.Encoding.ASCII.GetBytes(speeds(k).ToString("0.0#", CultureInfo.InvariantCulture) & vbCr)
                output.Write(b, 0, b.Length)
                output.Flush()
            End SyncLock
        Next
    End Sub

    Sub WatchTrigger(ByVal path As String)
        Do
            Thread.Sleep(100)
            If Not File.Exists(path) Then Continue Do
            SendLines(live, LiveMs)
            SyncLock gate
                If saveMode = 1 Then
                    While overWrite = 1 AndAlso trials.Count > 0 AndAlso Stored() + live.Count > MemorySamples
                        trials.RemoveAt(0)
                    End While
                    If Stored() + live.Count <= MemorySamples Then trials.Add(New Trial With {.Speeds = New List(Of Single)(live)})
                End If
            End SyncLock
            Try
                File.Delete(path)
            Catch
            End Try
        Loop
    End Sub

End Module
