''' <summary>
''' Sends command frames over the main form's serial port and decodes the device's reply into a
''' MessageResponseDatum. SendMessage builds a frame with BuildMessage, which fills in the payload
''' length and a 16-bit checksum from CalculateChecksum, then calls ProcessMessage up to
''' MessageRetryCount times. ProcessMessage writes the frame and starts two Windows Forms timers,
''' then pumps DoEvents until a tick handler sets MsgReceiveComplete. The poll tick feeds incoming
''' bytes through a state machine, and the deadline tick forces an error. MessageReceiveState,
''' MsgReceiveComplete and MsgReceived are shared by the waiting loop, both tick handlers and
''' CancelMessage. ParseMessage checks a complete frame held in a byte array against the same
''' layout: start, destination, source, packet type, length LSB/MSB, command, antenna, config bytes,
''' then checksum LSB/MSB.
''' </summary>
Public Class MessageHandler

    ''' <summary>
    ''' Poll timer whose Tick handler reads whatever bytes are waiting and advances the receive
    ''' state machine by one byte at a time.
    ''' </summary>
    Friend WithEvents MsgReceiveTimer As Timer
    ''' <summary>
    ''' Deadline timer: its first tick ends the current exchange with RXERROR unless ProcessMessage
    ''' stops it first.
    ''' </summary>
    Friend WithEvents MsgReceiveErrorTimer As Timer
    Friend WithEvents MsgTransmitTimer As Timer
    ''' <summary>
    ''' Holds a MessageState value. CANCELLED is checked by SendMessage, the wait loop and the poll
    ''' tick; RXSUCCESS is the only state that ProcessMessage decodes.
    ''' </summary>
    Dim MessageReceiveState As Integer
    ''' <summary>
    ''' Ends the busy-wait loop in ProcessMessage; only the two tick handlers set it to True.
    ''' </summary>
    Dim MsgReceiveComplete As Boolean
    ''' <summary>
    ''' Number of config bytes expected, taken as the declared payload length minus 2 (command ID
    ''' and antenna number).
    ''' </summary>
    Dim MsgPayloadLength As Integer
    ''' <summary>
    ''' Index of the next config byte to store; reset to 0 by ProcessMessage before each attempt.
    ''' </summary>
    Dim MsgPayloadCount As Integer = 0
    ''' <summary>
    ''' Frame being assembled across poll ticks. Between sends its fields are overwritten rather
    ''' than the object being recreated; only CancelMessage replaces it.
    ''' </summary>
    Dim MsgReceived As MessageDatum
    ''' <summary>
    ''' Count of poll ticks in the current exchange, copied to resp.RXIntCount on success.
    ''' </summary>
    Dim msgRcvIntCount As Integer
    ''' <summary>
    ''' Times each DoEvents call in the wait loop.
    ''' </summary>
    Dim AppEventTime As New Stopwatch
    Dim main As Main
    Dim log As LogHandler

    Dim msgrcvbyte() As Byte
    ''' <summary>
    ''' Number of bytes that were available on the latest poll tick.
    ''' </summary>
    Dim msgrcvcount As Integer
    Dim msgreceiveActive As Boolean
    Dim msgdatasamples(100) As Integer
    Dim msgcurrsample As Integer

    ''' <summary>
    ''' Needs main to expose log, Config and SerialPort1 already; the intervals for the timers are
    ''' read from main.Config during initialisation.
    ''' </summary>
    Public Sub New(ByRef main As Main)
        Me.main = main
        log = main.log

        Call initMessageHandler()

    End Sub

    Private Sub initMessageHandler()

        Try
            log = New LogHandler(main)
            MsgReceiveTimer = New Timer
            MsgReceiveErrorTimer = New Timer
            MsgTransmitTimer = New Timer

            ' Windows Forms Timer intervals are in milliseconds. The error interval bounds the
            ' whole exchange, because nothing restarts that timer when bytes arrive.
            MsgReceiveTimer.Interval = main.Config.timerMessageResponseInterval
            MsgReceiveErrorTimer.Interval = main.Config.timerMessageResponseErrorInterval
            MsgTransmitTimer.Interval = main.Config.timerMessageTransmitInterval

            ' Stays IDLE until the first ProcessMessage sets START.
            MessageReceiveState = MessageState.IDLE
            MsgReceived = New MessageDatum
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when Open succeeds. A bad port name, a port already open or an unparsable
    ''' baud rate is logged and gives False.
    ''' </summary>
    Private Function OpenComPort() As Boolean
        OpenComPort = False
        Try
            main.SerialPort1.PortName = main.Config.SelectedInputPort
            main.SerialPort1.BaudRate = CInt(main.Config.SerialPortBaudRate)
            main.SerialPort1.Open()

            OpenComPort = True
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when one attempt gets a checksum-valid reply. On success, resp is filled by
    ''' that attempt's decoding. data1 becomes the single config byte of the outgoing frame.
    ''' </summary>
    Friend Function SendMessage(ByRef resp As MessageResponseDatum, ByVal messagetype As Integer, Optional ByVal data1 As Integer = 0) As Boolean
        SendMessage = False
        Try
            ' Only ProcessMessage moves the state back to START. After CancelMessage, therefore,
            ' every SendMessage call returns False here.
            If MessageReceiveState = MessageState.CANCELLED Then Exit Function

            If main.SerialPort1.IsOpen = False Then
                If logVerboseMode Then log.LogEvent("Error in SendMessage. Selected Serial Port (" & main.SerialPort1.PortName & ") not Available.", EventType.Exceptions)
                ' The box is modal, so the caller blocks until the user dismisses it.
                MessageBox.Show("Serial Port Error trying to Send Message", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If

            Dim newMessageDatum As New MessageDatum
            If BuildMessage(newMessageDatum, messagetype, data1) = False Then
                'Log message build error
                If logVerboseMode Then log.LogEvent("Error in BuildMessage. Message Type: " & messagetype, EventType.Exceptions)
                Exit Function
            End If

            ' Each attempt resends the whole frame and waits afresh. A failed attempt is only
            ' logged; the loop ends early on success or cancellation.
            For retries As Integer = 0 To MessageRetryCount - 1
                If MessageReceiveState = MessageState.CANCELLED Then Exit Function
                If ProcessMessage(messagetype, newMessageDatum, resp) = True Then
                    SendMessage = True
                    Exit For
                Else
                    If logVerboseMode Then log.LogEvent("ProcessMessage failed. Try : " & retries + 1 & " of " & [Enum].GetName(GetType(MsgCommandID), messagetype), EventType.Exceptions)
                    'Message failed or timed out.
                End If
            Next
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    ''' <summary>
    ''' Always produces one config value. The payload length is therefore 3, and the frame is 11
    ''' bytes long once the checksum is added.
    ''' </summary>
    Friend Function BuildMessage(ByRef message As MessageDatum, ByVal messageid As Integer, Optional ByVal data1 As Integer = 9999) As Boolean
        BuildMessage = False
        Try
            message.StartByte = MessageStartByte
            message.DestinationID = MessageTransmitDestination
            message.SourceID = MessageTransmitSource
            message.PacketType = 0
            message.AntennaNum = 0
            message.CommandID = messageid
            ReDim message.ConfigValue(0)
            message.ConfigValue(0) = data1

            'payload length is equal to 2 (command id and antenna num) plus the number of config value bytes
            Dim payload As Integer = 2 + message.ConfigValue.Length

            'split the payload into bytes
            Dim lsb As Integer = (payload) And &HFF
            Dim msb As Integer = (payload >> 8) And &HFF

            ' For the single config value, the payload is 3, which gives LSB 3 and MSB 0.
            message.PayloadLengthLSB = lsb
            message.PayloadLengthMSB = msb

            'calculate checksum
            Dim chk As Integer = CalculateChecksum(message)

            'split the checksum into bytes
            lsb = (chk) And &HFF
            ' The checksum is sent low byte first, matching how ParseMessage and the poll tick
            ' rebuild it as MSB*256+LSB.
            msb = (chk >> 8) And &HFF

            message.CheckSumLSB = lsb
            message.CheckSumMSB = msb

            Return True
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    ''' <summary>
    ''' Sends one frame and blocks, while keeping the UI pumped, until the reply is complete, the
    ''' deadline fires or the exchange is cancelled. Returns True only for RXSUCCESS, after decoding
    ''' MsgReceived into resp according to its command ID.
    ''' </summary>
    Friend Function ProcessMessage(ByVal messagetype As Integer, ByRef message As MessageDatum, ByRef resp As MessageResponseDatum) As Boolean
        ProcessMessage = False
        Dim blnSuccess As Boolean = False
        Try

            Dim temp() As Integer
            temp = ConvertMessageToString(message)

            ' Reset before writing so that the state machine starts from the start byte and
            ' ignores progress left over from an earlier attempt.
            MsgReceiveComplete = False
            MessageReceiveState = MessageState.START
            MsgPayloadCount = 0
            msgRcvIntCount = 0

            ' Drops stale bytes, such as a late reply to a previous attempt, so they cannot be
            ' parsed as this reply.
            main.SerialPort1.DiscardInBuffer()
            main.SerialPort1.DiscardOutBuffer()

            If MessageReceiveState = MessageState.CANCELLED Then Exit Function

            Dim bytar() As Byte
            bytar = ConvertIntegersToBytes(temp)
            main.SerialPort1.Write(bytar, 0, bytar.Length)

            ' Started after the write so that the deadline counts from transmission.
            MsgReceiveTimer.Start()                                             ' Start the message receive poll timer.
            MsgReceiveErrorTimer.Start()                                        ' Start the message receive error monitor.

            ' Windows Forms timers tick only while messages are pumped, so DoEvents is what lets
            ' both tick handlers and any cancel request run. On cancel it exits without stopping
            ' the timers, which CancelMessage has already done.
            Do
                If MessageReceiveState = MessageState.CANCELLED Then Exit Function
                If MsgReceiveComplete Then Exit Do
                AppEventTime.Reset()
                AppEventTime.Start()
                Application.DoEvents()
                AppEventTime.Stop()
                ' Keeps only the duration of the last DoEvents call, in milliseconds.
                resp.AppDoEvntTime = AppEventTime.ElapsedMilliseconds
            Loop

            MsgReceiveTimer.Stop()
            MsgReceiveErrorTimer.Stop()

            ' Any other end state comes from a wrong destination or source byte, a checksum
            ' mismatch, an exception in the tick, or the deadline.
            If MessageReceiveState = MessageState.RXSUCCESS Then
                resp.StringReturnValue = ""
                resp.IntegerReturnValue = 0
                Select Case MsgReceived.CommandID
                    Case 79                                 ' Version ID
                        Dim i As Integer
                        ' Version info is returned as Hexadecimal digits, so cast as string and convert to Hex
                        For i = MsgReceived.ConfigValue.Length - 1 To 0 Step -1
                            ' Bytes are read last to first and not zero-padded. For example,
                            ' ConfigValue {&H12, &H3} gives "3" then "12", so the result is "312".
                            resp.StringReturnValue = resp.StringReturnValue & Hex(Str(MsgReceived.ConfigValue(i)))
                        Next

                    Case 9, 22, 32, 33, 35, 38, 39, 41, 42, 137, 138, 160, 162, 164, 166, 167, 169, 170
                        ' return value should be an integer - combine all config value bytes into an integer
                        Dim x As Integer = 0
                        Dim mult As Integer = 0
                        Dim i As Integer
                        For i = MsgReceived.ConfigValue.Length - 1 To 0 Step -1
                            mult = i * 8
                            ' Little-endian assembly: ConfigValue {&H34, &H12} gives &H34 + (&H12
                            ' << 8) = &H1234 = 4660.
                            x = x + (MsgReceived.ConfigValue(i) << mult)
                        Next
                        resp.IntegerReturnValue = x

                    Case Else
                        Dim i As Integer
                        For i = 0 To MsgReceived.ConfigValue.Length - 1
                            ' Every other command is treated as text, one character per config
                            ' byte in the order received.
                            resp.StringReturnValue = resp.StringReturnValue & Chr(MsgReceived.ConfigValue(i))
                        Next
                End Select
                blnSuccess = True
                resp.RXIntCount = msgRcvIntCount

            Else
                If logVerboseMode Then log.LogEvent("Error in receiving message response - Message Type: " & [Enum].GetName(GetType(MsgCommandID), message.CommandID), EventType.Exceptions)
            End If

            Return blnSuccess
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    ''' <summary>
    ''' Validates a complete frame and returns its fields. Any rejection (too short, length
    ''' mismatch, bad checksum, wrong start byte or exception) returns a fresh, empty MessageDatum
    ''' instead of Nothing.
    ''' </summary>
    Friend Function ParseMessage(ByVal msgstr As Byte()) As MessageDatum
        Dim ReturnValue As MessageDatum
        ReturnValue = New MessageDatum
        Dim newReceivedMessage As MessageDatum
        newReceivedMessage = New MessageDatum
        Try
            ' 11 is the smallest frame: 8 header bytes, one config byte and two checksum bytes.
            If msgstr.Length < 11 Then
                Return ReturnValue
            End If

            ' The declared payload covers the command, the antenna and the config bytes, so it
            ' equals the total length minus 8. For an 11-byte frame it must be 3.
            Dim indicatedLength As Object = msgstr(4) + (CInt(msgstr(5)) << 8)
            If indicatedLength <> (msgstr.Length - 8) Then
                Return ReturnValue
            End If

            Dim calculatedChecksum As Integer = CalculateChecksum(msgstr)
            ' The checksum is stored low byte first in the last two bytes and rebuilt here as
            ' MSB*256+LSB.
            Dim msgChecksum As Integer = 256 * msgstr(msgstr.Length - 1) + msgstr(msgstr.Length - 2)

            If calculatedChecksum <> msgChecksum Then
                Return ReturnValue
            End If

            'Now set message datums
            If msgstr(0) = MessageStartByte Then
                newReceivedMessage.StartByte = msgstr(0)
            Else
                Return ReturnValue
            End If
            newReceivedMessage.DestinationID = msgstr(1)
            newReceivedMessage.SourceID = msgstr(2)
            newReceivedMessage.PacketType = msgstr(3)
            newReceivedMessage.PayloadLengthLSB = msgstr(4)
            newReceivedMessage.PayloadLengthMSB = msgstr(5)
            newReceivedMessage.CommandID = msgstr(6)
            newReceivedMessage.AntennaNum = msgstr(7)
            ' The config count is the payload minus 2. A payload of 3 gives upper bound 0, which
            ' is one config byte starting at offset 8.
            ReDim newReceivedMessage.ConfigValue(indicatedLength - 3)
            For i As Integer = 0 To indicatedLength - 3
                newReceivedMessage.ConfigValue(i) = msgstr(i + 8)
            Next
            newReceivedMessage.CheckSumLSB = msgstr(msgstr.Length - 2)
            newReceivedMessage.CheckSumMSB = msgstr(msgstr.Length - 1)

            ReturnValue = newReceivedMessage
        Catch ex As Exception
            log.LogException(ex)
        End Try
        Return ReturnValue
    End Function


    ''' <summary>
    ''' Sums the frame as 16-bit little-endian words: even-position bytes count as they are and
    ''' odd-position bytes are shifted left 8. Config values start at position 8, which is even, so
    ''' i Mod 2 keeps the same pairing as the byte-array overload.
    ''' </summary>
    Private Function CalculateChecksum(ByRef message As MessageDatum) As Integer
        CalculateChecksum = 0
        Try
            'calculate checksum for message that will be sent to the ralsato system
            'Note the ATS configuration value is sent with the lease significant value first
            CalculateChecksum = message.StartByte
            CalculateChecksum += (message.DestinationID << 8)
            CalculateChecksum += message.SourceID
            CalculateChecksum += (message.PacketType << 8)
            CalculateChecksum += message.PayloadLengthLSB
            CalculateChecksum += (message.PayloadLengthMSB << 8)
            CalculateChecksum += message.CommandID
            CalculateChecksum += (message.AntennaNum << 8)

            For i = 0 To message.ConfigValue.Length - 1
                If i Mod 2 = 0 Then CalculateChecksum += message.ConfigValue(i) Else CalculateChecksum += (message.ConfigValue(i) << 8)
            Next

            ' Carries above 16 bits are dropped. A sum of &H1_0005 becomes &H0005.
            CalculateChecksum = CalculateChecksum And &HFFFF
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    ''' <summary>
    ''' Byte-array form of the same checksum. It stops two bytes short of the end so that the stored
    ''' checksum is not summed into itself.
    ''' </summary>
    Private Function CalculateChecksum(ByVal msgstr As Byte()) As Integer
        CalculateChecksum = 0
        Try
            For i = 0 To msgstr.Length - 3
                If i Mod 2 = 0 Then
                    CalculateChecksum += msgstr(i)
                Else
                    CalculateChecksum += (CInt(msgstr(i)) << 8)
                End If
            Next
            CalculateChecksum = CalculateChecksum And &HFFFF
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the frame as an Integer array, not a string, of length config count + 10. Its byte
    ''' order is the one ParseMessage and the checksum expect.
    ''' </summary>
    Private Function ConvertMessageToString(ByRef message As MessageDatum) As Integer()
        ConvertMessageToString = New Integer() {}
        Try
            Dim result(message.ConfigValue.Length + 10 - 1) As Integer
            ' Assigned before filling, so an exception still returns an array of full length.
            ConvertMessageToString = result
            result(0) = message.StartByte
            result(1) = message.DestinationID
            result(2) = message.SourceID
            result(3) = message.PacketType
            result(4) = message.PayloadLengthLSB
            result(5) = message.PayloadLengthMSB
            result(6) = message.CommandID
            result(7) = message.AntennaNum

            For i = 0 To message.ConfigValue.Length - 1
                result(i + 8) = message.ConfigValue(i)
            Next

            result(8 + message.ConfigValue.Length) = message.CheckSumLSB
            result(9 + message.ConfigValue.Length) = message.CheckSumMSB
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    ''' <summary>
    ''' CByte raises an OverflowException for any value outside 0–255. The exception is rethrown, so
    ''' ProcessMessage logs it and returns False.
    ''' </summary>
    Friend Function ConvertIntegersToBytes(ByVal data As Integer()) As Byte()
        Dim byteData(data.Length - 1) As Byte

        Try
            Dim x As Integer
            For x = 0 To (data.Length - 1)
                byteData(x) = CByte(data(x))
            Next
        Catch ex As Exception
            log.LogException(ex)
            Throw
        End Try

        Return byteData
    End Function

    ''' <summary>
    ''' Stops all three timers and marks the state CANCELLED. This ends any wait loop at its next
    ''' pass and makes later SendMessage calls return False.
    ''' </summary>
    Friend Sub CancelMessage()
        Try
            MsgReceiveTimer.Stop()
            MsgReceiveErrorTimer.Stop()
            MsgTransmitTimer.Stop()
            MessageReceiveState = MessageState.CANCELLED
            MsgReceived = New MessageDatum
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Stops itself while handling and restarts at the end only if the frame is still incomplete,
    ''' so a completed exchange gets no further ticks.
    ''' </summary>
    Private Sub MsgReceiveTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles MsgReceiveTimer.Tick
        Try
            MsgReceiveTimer.Stop()
            If MessageReceiveState = MessageState.CANCELLED Then Exit Sub
            Dim msgbyte(0) As Byte
            msgRcvIntCount += 1
            msgrcvcount = main.SerialPort1.BytesToRead
            ' With nothing waiting, msgbyte stays one unused element and the byte loop below is
            ' skipped.
            If (msgrcvcount <> 0) Then
                ReDim msgbyte(msgrcvcount - 1)
                main.SerialPort1.Read(msgbyte, 0, msgbyte.Length)
                msgreceiveActive = True
            End If

            If msgrcvcount > 0 Then                             ' We have new data in.

                ' The state machine's position is held in fields, so a frame split across several
                ' reads resumes where the previous tick left off.
                For i As Integer = 0 To msgbyte.Length - 1
                    Select Case MessageReceiveState
                        Case MessageState.START
                            ' Noise before the start byte is skipped without raising an error.
                            If msgbyte(i) = MessageStartByte Then
                                MsgReceived.StartByte = msgbyte(i)
                                MessageReceiveState = MessageState.DESTINATIONID
                            Else                                                        ' Bad Byte or out of order byte.
                                ' Do Nothing

                            End If
                        Case MessageState.DESTINATIONID
                            If msgbyte(i) = MessageReceiveDestination Then
                                MsgReceived.DestinationID = msgbyte(i)
                                MessageReceiveState = MessageState.SOURCEID
                            Else                                                        ' Bad Byte or out of order byte.
                                ' Any unexpected address byte aborts the whole exchange, and the
                                ' remaining bytes of this read are dropped.
                                MessageReceiveState = MessageState.RXERROR
                                Exit For
                            End If
                        Case MessageState.SOURCEID
                            If msgbyte(i) = MessageReceiveSource Then
                                MsgReceived.SourceID = msgbyte(i)
                                MessageReceiveState = MessageState.PACKETTYPE
                            Else                                                        ' Bad Byte or out of order byte.
                                MessageReceiveState = MessageState.RXERROR
                                Exit For
                            End If
                        Case MessageState.PACKETTYPE
                            MsgReceived.PacketType = msgbyte(i)
                            MessageReceiveState = MessageState.PAYLOADLENGTHLSB
                        Case MessageState.PAYLOADLENGTHLSB
                            MsgReceived.PayloadLengthLSB = msgbyte(i)
                            MessageReceiveState = MessageState.PAYLOADLENGTHMSB
                        Case MessageState.PAYLOADLENGTHMSB
                            MsgReceived.PayloadLengthMSB = msgbyte(i)
                            ' LSB 3 and MSB 0 give one config byte. A payload of exactly 2 gives
                            ' zero, and ReDim(-1) makes an empty array. A payload below 2 makes
                            ' the ReDim fail, which the Catch turns into RXERROR.
                            MsgPayloadLength = ((MsgReceived.PayloadLengthMSB << 8) + MsgReceived.PayloadLengthLSB) - 2
                            ReDim MsgReceived.ConfigValue(MsgPayloadLength - 1)
                            MessageReceiveState = MessageState.COMMANDID
                        Case MessageState.COMMANDID
                            MsgReceived.CommandID = msgbyte(i)
                            MessageReceiveState = MessageState.ANTENNANUM
                        Case MessageState.ANTENNANUM
                            MsgReceived.AntennaNum = msgbyte(i)
                            ' With no config bytes, the checksum follows the antenna number
                            ' directly.
                            If MsgPayloadLength > 0 Then
                                MessageReceiveState = MessageState.CONFIGVALUES
                            Else
                                MessageReceiveState = MessageState.CHECKSUMLSB
                            End If
                        Case MessageState.CONFIGVALUES
                            MsgReceived.ConfigValue(MsgPayloadCount) = msgbyte(i)
                            MsgPayloadCount += 1
                            If MsgPayloadCount >= MsgPayloadLength Then
                                MessageReceiveState = MessageState.CHECKSUMLSB
                            End If
                        Case MessageState.CHECKSUMLSB
                            MsgReceived.CheckSumLSB = msgbyte(i)
                            MessageReceiveState = MessageState.CHECKSUMMSB
                        Case MessageState.CHECKSUMMSB
                            MsgReceived.CheckSumMSB = msgbyte(i)
                            Dim MsgReceivedChecksum As Integer = ((MsgReceived.CheckSumMSB << 8) + MsgReceived.CheckSumLSB)
                            ' Recomputed from the assembled fields with the same word pairing used
                            ' when sending.
                            Dim CalcChecksum As Integer = CalculateChecksum(MsgReceived)
                            If MsgReceivedChecksum = CalcChecksum Then                  ' Good Message..
                                MessageReceiveState = MessageState.RXSUCCESS
                                ' Bytes after the checksum in the same read are discarded.
                                Exit For
                            Else
                                MessageReceiveState = MessageState.RXERROR
                                Exit For
                            End If

                    End Select

                Next

                ' Marking completion lets the wait loop return, and SendMessage may then retry.
                If MessageReceiveState = MessageState.RXERROR Then              ' Bail out on Error..
                    MsgReceiveComplete = True
                    Exit Sub
                End If

            End If

            If MessageReceiveState = MessageState.RXSUCCESS Then
                MsgReceiveComplete = True
            Else
                MsgReceiveTimer.Start()
            End If

        Catch ex As Exception
            ' An exception ends the exchange as an error and shows a modal box on the UI thread.
            MessageReceiveState = MessageState.RXERROR
            MsgReceiveComplete = True
            log.LogException(ex)
            MessageBox.Show("An error occurred during messaging." & vbCrLf & ex.Message.ToString & vbCrLf & If(ex.InnerException Is Nothing, "", ex.InnerException.ToString), "Ralsato Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs once the error interval has passed since ProcessMessage started it, whether or not
    ''' bytes have arrived. A frame still in progress at that point is also abandoned as RXERROR.
    ''' </summary>
    Private Sub MsgReceiveErrorTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MsgReceiveErrorTimer.Tick
        Try
            ' We only come here if no data has been received in the allotted time.
            MsgReceiveErrorTimer.Stop()
            MessageReceiveState = MessageState.RXERROR
            MsgReceiveComplete = True
        Catch ex As Exception

        End Try
    End Sub

End Class

''' <summary>
''' One frame. Each field holds a single byte value stored as an Integer, except ConfigValue, which
''' holds zero or more.
''' </summary>
Public Class MessageDatum
    Friend StartByte As Integer
    Friend DestinationID As Integer
    Friend SourceID As Integer
    Friend PacketType As Integer = 0
    Friend PayloadLengthLSB As Integer
    Friend PayloadLengthMSB As Integer
    Friend CommandID As Integer
    Friend AntennaNum As Integer = 0
    ''' <summary>
    ''' Starts with one element; BuildMessage and the receivers ReDim it to the real config count.
    ''' </summary>
    Friend ConfigValue(0) As Integer
    Friend CheckSumLSB As Integer
    Friend CheckSumMSB As Integer
    Friend ReturnValue As Object
End Class

''' <summary>
''' Result of one SendMessage call, filled in by ProcessMessage.
''' </summary>
Public Class MessageResponseDatum
    Friend MessageSuccess As Boolean = False
    Friend StringReturnValue As String
    Friend IntegerReturnValue As Integer
    ''' <summary>
    ''' Poll ticks needed for the successful reply.
    ''' </summary>
    Friend RXIntCount As Integer
    ''' <summary>
    ''' Milliseconds taken by the last DoEvents call in the wait loop.
    ''' </summary>
    Friend AppDoEvntTime As Long
End Class
