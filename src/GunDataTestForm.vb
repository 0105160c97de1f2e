Public Class GunDataTestForm

    Private activeLabelPointer As Integer = 0
    Private speedDataPointer As Integer = 0
    Private receiveActive As Boolean
    ''' <summary>
    ''' Should match the "Last 4" label and the list box height.
    ''' </summary>
    Private DataListSize As Integer = 4
    Private noDataLabel As String = "Not Receiving..."
    Private dataActiveLabels() As String = New String() {".", "..", "...", "....",
            ".....", "......", ".......", "........", ".........", "..........",
            "...........", "............", ".............", "..............",
            "...............", "................", ".................", "..................",
            "...................", "....................", ".....................", "......................",
            ".......................", "........................"}

    Private main As Main

    Public Sub New(ByRef main As Main)

        Me.main = main

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Sub OKButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles OKButton1.Click
        Try
            Me.DialogResult = DialogResult.Cancel
        Catch ex As Exception
            'sink the exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs for every way the dialog closes, including OK, Esc and the title bar.
    ''' </summary>
    Private Sub GunDataTestForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If (main.SerialPort1.IsOpen) Then
                'close the serial port so other processes can access it
                main.SerialPort1.Close()
            End If
        Catch ex As Exception
            'sink the exception
        End Try
    End Sub

    Private Sub GunDataTestForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If (e.KeyValue = Keys.Escape) Then
                ' KeyPreview is on, so Esc reaches the form even when a child control has focus.
                Me.DialogResult = DialogResult.Cancel
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub GunDataTestForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If (main.SerialPort1.IsOpen) Then
                'close the serial port so we can change the port name and then reopen
                main.SerialPort1.Close()
            End If

            'get COM port name and baud rate from saved config
            main.SerialPort1.PortName = main.Config.SelectedInputPort
            ' CInt throws on a non-numeric setting; the outer Catch then leaves the dialog open
            ' with no timers running.
            main.SerialPort1.BaudRate = CInt(main.Config.SerialPortBaudRate)

            Me.Text = "Gun Data on " & main.SerialPort1.PortName

            'open and setup the Select Port
            Try
                main.SerialPort1.Open()
            Catch ex As Exception
                MessageBox.Show("Warning:  Selected Serial Port (" & main.SerialPort1.PortName &
                        ") not Available." & vbCrLf &
                        "Verify the port selected is installed and available" & vbCrLf &
                        "on this computer.  If the selected port is being used " & vbCrLf &
                        "by another program, close that program and retry or" & vbCrLf &
                        "move to another port.", main.SerialPort1.PortName & " Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Closing the dialog and returning here keeps the timers from starting on a port
                ' that is not open.
                Me.DialogResult = DialogResult.Cancel
                Exit Sub
            End Try

            'setup the data status box
            DataActiveLabel.Text = dataActiveLabels(0)
            ' Must run before the timers start, because ReceiveTimer writes to list items by
            ' index.
            ClearDataListBox()

            'start the timers that monitor the Receive port
            TimeoutTimer.Start()
            ReceiveTimer.Start()

        Catch ex As Exception

        End Try
    End Sub

    'Timer used to Rx data from serial port
    Private Sub ReceiveTimer_Tick(sender As Object, e As EventArgs) Handles ReceiveTimer.Tick
        ' Stopped for the whole tick so a slow ReadLine cannot let another tick start; it is
        ' restarted at the end, even after an error.
        ReceiveTimer.Stop()
        Dim localBuffer As String = ""
        Dim newData As Single
        Dim it As Integer = 0
        'set buffer size much larger than data size
        Dim receiveBuf(255) As Single
        Try
            ' Reads lines until ReadLine throws, which ends a burst once no complete line is
            ' waiting.
            Do
                If main.SerialPort1.IsOpen Then
                    Try
                        'get next line of data
                        localBuffer = main.SerialPort1.ReadLine()
                    Catch
                        'GET OUT OF THE LOOP ON EXCEPTION
                        Exit Do
                    End Try
                End If
                'convert string to numeric value
                newData = Val(localBuffer)
                'store data in the buffer
                receiveBuf(it) = newData
                it = it + 1
                'if the buffer is full, stop reading and show the data, otherwise continue
                If (it > receiveBuf.Length - 1) Then
                    Exit Do
                End If
                'change data active label as needed
                If Not receiveActive Then
                    'this the first data after a timeout
                    receiveActive = True
                    DataActiveLabel.ForeColor = System.Drawing.SystemColors.WindowText
                    DataActiveLabel.Text = dataActiveLabels(0)
                End If
            Loop
            ' The timeout timer is restarted only when readings arrived, so the red warning shows
            ' after 500 ms without a reading.
            If it > 0 Then
                'restart the data timeout timer
                TimeoutTimer.Stop()
                TimeoutTimer.Start()
                'advance the data active 'throbber'
                DataActiveLabel.Text = dataActiveLabels(activeLabelPointer)
                activeLabelPointer += 1
                If activeLabelPointer > dataActiveLabels.Length - 1 Then
                    activeLabelPointer = 0
                End If
                'if one or more speeds were received, add the data to the list box 
                For index As Integer = 0 To it - 1
                    'update listbox here
                    DataListBox.Items(speedDataPointer) = receiveBuf(index)
                    speedDataPointer += 1
                    If speedDataPointer > DataListSize - 1 Then
                        speedDataPointer = 0
                    End If
                Next
            End If

        Catch ex As Exception

        End Try
        ReceiveTimer.Start()
    End Sub

    Private Sub TimeoutTimer_Tick(sender As Object, e As EventArgs) Handles TimeoutTimer.Tick
        Try
            ' Clearing this flag makes the next reading reset the label colour and the dots.
            receiveActive = False
            DataActiveLabel.Text = noDataLabel
            DataActiveLabel.ForeColor = System.Drawing.Color.Red
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ClearDataListBox()
        Try
            DataListBox.Items.Clear()
            For index As Integer = 0 To DataListSize - 1
                DataListBox.Items.Add("---")
            Next
            DataActiveLabel.Text = noDataLabel
            DataActiveLabel.ForeColor = System.Drawing.Color.Red
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ClearDataButton_Click(sender As Object, e As EventArgs) Handles ClearDataButton.Click
        Try
            ClearDataListBox()
        Catch ex As Exception

        End Try
    End Sub
End Class
