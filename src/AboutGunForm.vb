''' <summary>
''' Queries a radar gun over the main form's shared serial port and shows its product ID, product
''' type, remaining memory time and software version in labels. On load it checks the ATS II config
''' flag, reopens the port with the configured name and baud rate, clears the labels and starts a
''' delay timer whose tick runs GetInfo. The reset button sends a reset command and restarts the
''' same timer with a longer interval, so the gun is queried again after the reset. Each requester
''' sends one command through MessageHandler and returns a sentinel ("" or -9) on failure, which
''' GetInfo turns into a continue prompt.
''' </summary>
Public Class AboutGunForm

    ''' <summary>
    ''' Owner form that supplies the shared SerialPort1, the Config settings and the logger, so any
    ''' port change here affects the rest of the program.
    ''' </summary>
    Private main As Main
    Private log As LogHandler
    Private msg As MessageHandler

    ''' <summary>
    ''' The logger is taken from main before InitializeComponent, while the message handler is built
    ''' only after the designer setup.
    ''' </summary>
    Public Sub New(ByRef main As Main)

        Me.main = main
        Me.log = main.log

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        msg = New MessageHandler(main)

    End Sub

#Region "Form Handlers"

    ''' <summary>
    ''' Closing the port on exit frees it for reopening elsewhere; a failure is only logged, so the
    ''' form still closes.
    ''' </summary>
    Private Sub AboutGunForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            If main.SerialPort1.IsOpen Then main.SerialPort1.Close()
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub AboutGunForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try
            ' SuppressKeyPress keeps Escape from reaching any control, and setting DialogResult
            ' closes the dialog as Cancel.
            If e.KeyValue = Keys.Escape Then e.SuppressKeyPress = True : DialogResult = DialogResult.Cancel
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub AboutGunForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            'Check the Config setting to see if the gun is ATS II capable
            If Not main.Config.ATSIIGunUsed Then
                ' Returning here skips opening the port and starting the delay timer, so no
                ' automatic query is sent to a gun that is not ATS II.
                MessageBox.Show("Radar Gun info is only available for ATS II radar guns.", "Notice", MessageBoxButtons.OK, MessageBoxIcon.Information)
                GetInfoButton.Enabled = False
                ResetGunButton.Enabled = False
                Exit Sub
            End If

            'Close the serial port if it is open
            If main.SerialPort1.IsOpen Then main.SerialPort1.Close()

            'Set name and baud rate
            main.SerialPort1.PortName = main.Config.SelectedInputPort
            main.SerialPort1.BaudRate = main.Config.SerialPortBaudRate

            ' SerialPort does not allow PortName to change while the port is open, hence the close
            ' above. An open failure is caught here so the form still loads, but execution
            ' continues and the delay timer is still started.
            Try
                'Attempt to open new port
                main.SerialPort1.Open()
            Catch ex As Exception
                'if port unobtainable, inform user and disable the gun buttons
                MessageBox.Show("Warning:  Selected Serial Port (" & main.SerialPort1.PortName & ") not Available." & vbNewLine & _
                "Verify the port selected is installed and available" & vbNewLine & _
                "on this computer.  If the selected port is being used " & vbNewLine & _
                "by another program, close that program and retry or" & vbNewLine & _
                "move to another port.", main.SerialPort1.PortName & " Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                GetInfoButton.Enabled = False
                ResetGunButton.Enabled = False
            End Try

            'Reset all info boxes
            ResetInfoBoxes()

            'Set the timer interval for a short delay
            StartDelayTimer.Interval = MessageGunInfoStartDelay
            'Start the delay timer
            StartDelayTimer.Start()

            'Set cursor
            Me.Cursor = Cursors.WaitCursor

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

#End Region

#Region "Button Handlers"

    ''' <summary>
    ''' The button is disabled while the request runs to prevent overlapping queries. The Exit Sub
    ''' inside the Try returns before the re-enable at the end, so that path leaves the button
    ''' disabled.
    ''' </summary>
    Private Sub GetInfoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetInfoButton.Click

        'disable gun info button
        GetInfoButton.Enabled = False

        Try

            'Check the Config setting to see if the gun is ATS II capable
            If Not main.Config.ATSIIGunUsed Then
                MessageBox.Show("Radar Gun info is only available for ATS II radar guns.", "Notice", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'Reset all info boxes
            ResetInfoBoxes()

            'request gun info
            GetInfo()

        Catch ex As Exception
            log.LogException(ex)
        End Try

        'enable gun info button
        GetInfoButton.Enabled = True

    End Sub

    ''' <summary>
    ''' Button2 (Cancel) is the default, so pressing Enter on the prompt does not reset the gun.
    ''' </summary>
    Private Sub ResetGunButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetGunButton.Click

        'disable gun reset button
        ResetGunButton.Enabled = False

        Try

            Dim choice As DialogResult = MessageBox.Show("Resetting the Radar Gun will re-load all factory settings." & vbNewLine & _
            "Any changes made to the factory configuration will have to" & vbNewLine & _
            "be re-entered manually.  Continue?", "Reset Radar Gun", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)

            If choice = Windows.Forms.DialogResult.OK Then
                'Reset all info boxes
                ResetInfoBoxes()
                ' ResetGun does not wait for the gun; SendReset starts the delay timer, and its
                ' tick re-reads the info later.
                ResetGun()
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

        'enable gun reset button
        ResetGunButton.Enabled = True

    End Sub

    ''' <summary>
    ''' Clears all six info labels so values from an earlier query are not left showing while a new
    ''' one runs.
    ''' </summary>
    Private Sub ResetInfoBoxes()

        Try
            ProductIDLabel.Text = ""
            ProductTypeLabel.Text = ""
            MemorySizeLabel.Text = ""
            SwVersionLabel.Text = ""
            HwVersionLabel.Text = ""
            SerialNumLabel.Text = ""
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click

        Try
            DialogResult = DialogResult.Cancel
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

#End Region

#Region "Timer Handlers"

    ''' <summary>
    ''' Stopping the timer first makes each start produce exactly one GetInfo call. This tick also
    ''' restores the cursor that Load or SendReset set to wait. Exceptions here are discarded
    ''' without logging.
    ''' </summary>
    Private Sub StartDelayTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StartDelayTimer.Tick

        Try

            'Stop interval timer
            StartDelayTimer.Stop()

            'Set cursor
            Me.Cursor = Cursors.Default

            'Get the gun info
            GetInfo()

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "System Function Handlers"

    Private Sub ResetGun()

        Try

            'Request Reset
            SendReset()

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Each item is requested in order. An empty string (or -9 for memory) means the request
    ''' failed, and the user is asked whether to continue; answering No ends the sequence and leaves
    ''' the remaining labels blank.
    ''' </summary>
    Private Sub GetInfo()

        Try

            'Initialize Variable
            Dim reply As String

            'Request ProductID
            reply = GetProductID()

            If Not reply = "" Then
                ProductIDLabel.Text = reply
            Else
                Dim choice As DialogResult = _
                MessageBox.Show("Error in Product ID.  Continue?", "Question", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If choice = Windows.Forms.DialogResult.No Then Exit Sub
            End If

            'Request Product Type
            reply = GetProductType()

            If Not reply = "" Then
                ProductTypeLabel.Text = GetProductTypeName(reply)
            Else
                Dim choice As DialogResult = _
                MessageBox.Show("Error in Product Type.  Continue?", "Question", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If choice = Windows.Forms.DialogResult.No Then Exit Sub
            End If

            'Request Remaining Memory Size
            Dim memsize As Integer = -9
            ' GetMemorySize returns -9 when the message fails, which matches the initial value
            ' checked below.
            memsize = GetMemorySize()

            If Not memsize = -9 Then
                ' The reply is a number of seconds. Hours are folded into minutes: 754 becomes 0 h
                ' 12 m 34 s, shown as "12 m 34 s", and 3725 becomes 1 h 2 m 5 s, shown as "62 m 05
                ' s".
                Dim mtime As TimeSpan = TimeSpan.FromSeconds(memsize)
                MemorySizeLabel.Text = String.Format("{0:0} m {1:00} s", mtime.Hours * 60 + mtime.Minutes, mtime.Seconds)
            Else
                Dim choice As DialogResult = _
                MessageBox.Show("Error in Momory Size.  Continue?", "Question", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If choice = Windows.Forms.DialogResult.No Then Exit Sub
            End If

            'Request Software Version
            reply = GetSwVersion()

            If Not reply = "" Then
                SwVersionLabel.Text = reply
            Else
                ' This is the last step, so the Yes/No answer is not read and the method ends
                ' either way.
                MessageBox.Show("Error in SW Version.  Continue?", "Question", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

#End Region

#Region "Message Senders"

    ''' <summary>
    ''' When SendMessage succeeds, the timer is restarted with MessageGunResetDelay and the wait
    ''' cursor is shown until the tick runs GetInfo. A failed send is only logged, and no re-query
    ''' is scheduled.
    ''' </summary>
    Private Sub SendReset()
        Try

            'Create the message container
            Dim reply As New MessageResponseDatum
            'Send the message
            If msg.SendMessage(reply, MsgCommandID.ResetGun, 0) Then
                Dim value As String = reply.StringReturnValue
                'Set the timer interval for a long delay
                StartDelayTimer.Interval = MessageGunResetDelay
                'Start the delay timer
                StartDelayTimer.Start()
                Me.Cursor = Cursors.WaitCursor
            Else
                log.LogEvent("Message error in SendReset", LogType.Info)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

#End Region

#Region "Message Requesters"

    ''' <summary>
    ''' SendMessage fills the response container and returns True on success. Otherwise, or on an
    ''' exception, the initial "" is returned, which GetInfo treats as an error.
    ''' </summary>
    Private Function GetProductID() As String

        Dim reply As String = ""

        Try

            'Create the message container
            Dim result As New MessageResponseDatum
            'Send the message
            If msg.SendMessage(result, MsgCommandID.GetProductID, 0) Then
                reply = result.StringReturnValue
            Else
                log.LogEvent("Message error in GetProductID", LogType.Info)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return reply

    End Function

    ''' <summary>
    ''' Same pattern for the product type. The raw reply is turned into display text by
    ''' GetProductTypeName in GetInfo.
    ''' </summary>
    Private Function GetProductType() As String

        Dim reply As String = ""

        Try

            'Create the message container
            Dim result As New MessageResponseDatum
            'Send the message
            If msg.SendMessage(result, MsgCommandID.GetProductType, 0) Then
                reply = result.StringReturnValue
            Else
                log.LogEvent("Message error in GetProductType", LogType.Info)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return reply

    End Function

    ''' <summary>
    ''' Sends GetMemoryTime and reads the integer field of the response. -9 is kept as the failure
    ''' value, both when the send fails and when an exception occurs.
    ''' </summary>
    Private Function GetMemorySize() As Integer

        Dim reply As Integer = -9

        Try

            'Create the message container
            Dim result As New MessageResponseDatum
            'Send the message
            If msg.SendMessage(result, MsgCommandID.GetMemoryTime, 0) Then
                reply = result.IntegerReturnValue
            Else
                log.LogEvent("Message error in GetMemorySize", LogType.Info)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return reply

    End Function

    ''' <summary>
    ''' Same pattern for the software version, returning "" when the send fails or an exception
    ''' occurs.
    ''' </summary>
    Private Function GetSwVersion() As String

        Dim reply As String = ""

        Try

            'Create the message container
            Dim result As New MessageResponseDatum
            'Send the message
            If msg.SendMessage(result, MsgCommandID.GetSwVersion, 0) Then
                reply = result.StringReturnValue
            Else
                log.LogEvent("Message error in GetSwVersion", LogType.Info)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return reply

    End Function

    ''' <summary>
    ''' Same pattern for GetHwVersion, returning "" when the send fails or an exception occurs.
    ''' </summary>
    Private Function GetHwVersion() As String

        Dim reply As String = ""

        Try

            'Create the message container
            Dim result As New MessageResponseDatum
            'Send the message
            If msg.SendMessage(result, MsgCommandID.GetHwVersion, 0) Then
                reply = result.StringReturnValue
            Else
                log.LogEvent("Message error in GetHwVersion", LogType.Info)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return reply

    End Function

    ''' <summary>
    ''' Same pattern for GetSerialNum, returning "" when the send fails or an exception occurs.
    ''' </summary>
    Private Function GetSerialNum() As String

        Dim reply As String = ""

        Try

            'Create the message container
            Dim result As New MessageResponseDatum
            'Send the message
            If msg.SendMessage(result, MsgCommandID.GetSerialNum, 0) Then
                reply = result.StringReturnValue
            Else
                log.LogEvent("Message error in GetSerialNum", LogType.Info)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

        Return reply

    End Function

#End Region

End Class
