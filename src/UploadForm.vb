' Lists the trials stored on a radar gun in a grid and lets the user mark or unmark them as
' deleted, pack them, switch the upload rate, and upload selected trials as sample arrays to
' mainForm.ProcessUploadData. All device traffic goes through a MessageHandler over
' mainForm.SerialPort1, which Load opens and FormClosing closes. Packing and uploading run as busy
' loops that call DoEvents while WinForms timers poll the device or drain the serial port. Those
' timers end the loops by setting shared flags such as packResponseComplete and uploadComplete.
' SetPackState and SetUploadState keep each numbered state's flags, timers and status-panel
' controls consistent.
Imports System.Threading
Imports System.ComponentModel
Imports System.Windows.Forms
Partial Public Class UploadForm

    ''' <summary>
    ''' Supplies the logger, Config, the shared SerialPort1 and the ProcessUploadData sink. This
    ''' form reconfigures and opens that port in Load and closes it again when the form closes.
    ''' </summary>
    Private mainForm As Main
    Private log As LogHandler
    Private msg As MessageHandler

    Friend trialsTrialDataIndex As Integer
    ''' <summary>
    ''' Stored-trial count from the last successful GetNumTrials reply in RefreshTrialList; it
    ''' bounds the loop that builds the grid rows.
    ''' </summary>
    Private trialCount As Integer

    ''' <summary>
    ''' Countdown of PackResponseTimer ticks left before packing is treated as timed out. It is
    ''' reloaded from Config.timerPackResponseTries by Load and by every SetPackState case, and
    ''' decremented once per tick.
    ''' </summary>
    Private packTryCount As Integer
    ''' <summary>
    ''' PackTrials spins until this is True. The tick handler, the cancel button or SetPackState set
    ''' it, and the abort and cancel flags next to it choose which ending PackTrials shows.
    ''' </summary>
    Private packResponseComplete As Boolean
    Private packResponseAbort As Boolean
    Private packResponseCancel As Boolean
    Private packState As Integer
    Private uploadState As Integer

    ''' <summary>
    ''' Ends the wait loop in UploadRecords. It is set by the timeout tick, by the receive tick on
    ''' overflow, by CancelUpload, by UploadError and by SetUploadState(5). The error flags below
    ''' then decide which follow-up prompt UploadRecords shows.
    ''' </summary>
    Private uploadComplete As Boolean
    Private uploadCancel As Boolean
    Private uploadSizeError As Boolean
    Private uploadCancelError As Boolean
    Private uploadWaitForDataError As Boolean
    Private uploadAbort As Boolean
    ''' <summary>
    ''' Expected sample count of the trial being uploaded, taken from GetTrialLength in
    ''' UploadRecords. The receive tick compares currsample with it to detect completion or overrun,
    ''' and it also serves as the progress bar Maximum.
    ''' </summary>
    Private trialLength As Integer
    ''' <summary>
    ''' Growth step for rawData: the buffer starts with 8192 elements (indices 0 to 8191) and is
    ''' extended by this many elements whenever a receive tick would overflow it.
    ''' </summary>
    Private dataSizeIncrement As Integer = 8192
    Private rawData(dataSizeIncrement - 1) As Single
    Private rcvstr As String
    Private rcvcount As Integer
    Private parsecount As Integer
    ''' <summary>
    ''' False from BeginUpload until the first line of an upload arrives. The first line switches
    ''' the panel to state 4; while it stays False, each receive tick reports state 2 and re-arms
    ''' itself.
    ''' </summary>
    Private receiveActive As Boolean
    Private datasamples(100) As Integer
    ''' <summary>
    ''' Number of samples stored in rawData for the current trial, which is also the next index to
    ''' write. BeginUpload resets it to 0.
    ''' </summary>
    Private currsample As Integer
    Private msgrcvbytes(100) As Integer

    Private messageSendBuffer() As Integer
    Private messageSendCount As Integer
    Private messageSendComplete As Boolean

    Private messageReceiveBuffer() As Integer
    Private messageReceiveComplete As Boolean
    Private messageTimeout As Boolean
    Private messageReceiveState As Integer

    ''' <summary>
    ''' Takes the logger from mainForm before InitializeComponent, so designer-time code that logs
    ''' through this form already has it. KeyPreview lets the form's KeyDown see Escape before any
    ''' focused child control does.
    ''' </summary>
    Friend Sub New(ByRef mainForm As Main)
        Me.mainForm = mainForm
        log = mainForm.log

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.KeyPreview = True
        ' Every device command in this form is sent through this handler, which is built from the
        ' same mainForm that owns the serial port.
        msg = New MessageHandler(mainForm)

        ' F1 help opens the help file at appFilePath & helpFileName, at the topic keyed by
        ' helpUploadForm.
        HelpProvider1.HelpNamespace = appFilePath & helpFileName
        HelpProvider1.SetHelpNavigator(Me, HelpNavigator.Topic)
        HelpProvider1.SetHelpKeyword(Me, helpUploadForm)

    End Sub

    ''' <summary>
    ''' Closes the shared port when this form closes for any reason, so the port is left closed for
    ''' whatever runs next in mainForm.
    ''' </summary>
    Private Sub UploadForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If mainForm.SerialPort1.IsOpen Then
                mainForm.SerialPort1.Close()
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub UploadForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Without the gun-type flag in Config, the toolstrip and grid are disabled and Load
            ' returns early. The port is not touched and no refresh is scheduled, so the form
            ' stays open but inert.
            If Not mainForm.Config.ATSIIGunUsed Then
                MessageBox.Show("Uploading is only available for ATS II radar guns.", "Upload Error", _
                             MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                ToolStrip1.Enabled = False
                DataGridView.Enabled = False
                Return
            End If

            ' The port is closed before being reconfigured because SerialPort throws if PortName
            ' is changed while the port is open.
            If mainForm.SerialPort1.IsOpen Then
                mainForm.SerialPort1.Close()
            End If
            mainForm.SerialPort1.PortName = mainForm.Config.SelectedInputPort
            mainForm.SerialPort1.BaudRate = mainForm.Config.SerialPortBaudRate

            Try
                mainForm.SerialPort1.Open()
            Catch ex As Exception
                MessageBox.Show("Warning:  Selected Serial Port (" & mainForm.SerialPort1.PortName & ") not Available." & vbCrLf & _
                             "Verify the port selected is installed and available" & vbCrLf & _
                             "on this computer.  If the selected port is being used " & vbCrLf & _
                             "by another program, close that program and retry or" & vbCrLf & _
                             "move to another port.", _
                             mainForm.SerialPort1.PortName & " Error", _
                             MessageBoxButtons.OK, MessageBoxIcon.Warning)

                ' Setting DialogResult ends a modal ShowDialog. None of the timers have been
                ' configured or started on this path, so no device exchange follows.
                DialogResult = Windows.Forms.DialogResult.Cancel
                Return
            End Try

            ' Timer intervals and the pack try budget come from Config. The pack timeout in
            ' milliseconds is roughly timerPackResponseTries × timerPackResponseInterval.
            PackResponseTimer.Interval = mainForm.Config.timerPackResponseInterval
            packTryCount = mainForm.Config.timerPackResponseTries

            UploadReceiveTimer.Interval = mainForm.Config.timerUploadReceiveInterval
            UploadTimeoutTimer.Interval = mainForm.Config.timerUploadTimeoutInterval
            ' Both status panels start in state 0: timers stopped, labels hidden, group boxes
            ' disabled.
            SetPackState(0)
            SetUploadState(0)
            ' The first RefreshTrialList runs from StartDelayTimer's tick rather than here. Load
            ' therefore returns and the form can show before the blocking serial exchanges begin.
            StartDelayTimer.Start()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub UploadForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Escape closes the form with Cancel. SuppressKeyPress keeps the key from reaching the
            ' focused control.
            If e.KeyValue = Keys.Escape Then
                DialogResult = System.Windows.Forms.DialogResult.Cancel
                e.SuppressKeyPress = True
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ' Support Routines

    Private Sub DataGridView_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView.CellDoubleClick
        ' Every long operation is bracketed by SetControlsOff and SetControlsOn. Upload and pack
        ' pump messages with DoEvents, so leaving the toolstrip enabled would let a second
        ' operation start inside the first. Because the Try catches everything, SetControlsOn
        ' always runs afterwards.
        SetControlsOff()
        Try
            UploadRecords()
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    ''' <summary>
    ''' Wired to MouseUp although named for a cell click. After each mouse release it makes column
    ''' 0's check box mirror the grid selection: every row is unchecked first, then each selected
    ''' row is checked. Checks set any other way are lost on the next click.
    ''' </summary>
    Private Sub DataGridView_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView.MouseUp
        Dim rowsel As Integer
        Dim dg As DataGridView
        Dim sr As Object

        Try
            dg = DataGridView
            For rowsel = 0 To dg.Rows.Count - 1
                dg.Rows(rowsel).Cells(0).Value = False
            Next
            ' SelectedRows is held as Object and iterated late-bound; each item is still a
            ' DataGridViewRow.
            sr = dg.SelectedRows
            For Each row As DataGridViewRow In sr
                row.Cells(0).Value = True
            Next
            dg = Nothing
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub SelectAllButton_Click(sender As Object, e As EventArgs) Handles SelectAllToolStripButton.Click
        Try
            SelectAll()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Selects every row, then checks column 0 of the selected rows, leaving the same state the
    ''' MouseUp handler would produce. On an empty grid, RowCount - 1 is -1 and neither loop runs.
    ''' </summary>
    Private Sub SelectAll()
        Dim rowcount, rowsel As Integer
        Dim dg As DataGridView
        Dim sr As Object

        Try
            dg = DataGridView
            rowcount = dg.RowCount - 1
            For rowsel = 0 To rowcount
                dg.Rows(rowsel).Selected = True
            Next
            sr = dg.SelectedRows
            For Each row As DataGridViewRow In sr
                row.Cells(0).Value = True
            Next
            dg = Nothing
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SelectNoneButton_Click(sender As Object, e As EventArgs) Handles SelectNoneToolStripButton.Click
        Try
            SelectNone()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears both the selection and the column 0 check on every row, because the upload and delete
    ''' paths read the check column rather than the selection.
    ''' </summary>
    Private Sub SelectNone()
        Dim rowcount, rowsel As Integer
        Dim dg As DataGridView

        Try
            dg = DataGridView
            rowcount = dg.RowCount - 1
            For rowsel = 0 To rowcount
                dg.Rows(rowsel).Selected = False
                dg.Rows(rowsel).Cells(0).Value = False

            Next
            dg = Nothing
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub RefreshToolStripButton_Click(sender As Object, e As EventArgs) Handles RefreshToolStripButton.Click
        SetControlsOff()
        Try
            RefreshTrialList()
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    Private Sub UploadToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadToolStripButton.Click
        SetControlsOff()
        Try
            UploadRecords()
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        SetControlsOff()
        Try
            DeleteTrials()
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    ''' <summary>
    ''' Grid row i stands for device trial i + 1, because RefreshTrialList adds rows in trial order
    ''' starting at 1. Only rows checked in column 0 are deleted. Deleted rows stay in the grid and
    ''' are greyed by DeleteTrial through RowDeleteMark.
    ''' </summary>
    Private Sub DeleteTrials()
        Dim rowcount, rowsel As Integer
        Dim dg As DataGridView

        Try
            dg = DataGridView
            rowcount = dg.Rows.Count - 1
            For rowsel = 0 To rowcount
                If dg.Rows(rowsel).Cells(0).Value = True Then
                    DeleteTrial(rowsel)
                End If
            Next
            dg = Nothing
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same as DeleteTrials but keyed on column 3, which UploadRecords sets True once a trial's
    ''' data has been handed to mainForm.ProcessUploadData.
    ''' </summary>
    Private Sub DeleteUploadedRecords()
        Dim rowcount, rowsel As Integer
        Dim dg As DataGridView

        Try
            dg = DataGridView
            rowcount = dg.Rows.Count - 1
            For rowsel = 0 To rowcount
                If dg.Rows(rowsel).Cells(3).Value = True Then
                    DeleteTrial(rowsel)
                End If
            Next
            dg = Nothing
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Undeletes checked rows and clears each row's check afterwards. The context-menu version
    ''' further down uses row selection instead and leaves checks alone.
    ''' </summary>
    Private Sub UnDeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnDeleteToolStripButton.Click
        Dim rownum As Integer
        Dim dg As DataGridView

        SetControlsOff()

        Try
            dg = DataGridView
            For rownum = 0 To dg.Rows.Count - 1
                If dg.Rows(rownum).Cells(0).Value = True Then
                    UnDeleteTrial(rownum)
                    dg.Rows(rownum).Cells(0).Value = False
                End If
            Next
            dg = Nothing
        Catch ex As Exception
            log.LogException(ex)
        End Try

        SetControlsOn()
    End Sub

    ''' <summary>
    ''' The grid is rebuilt after packing because packing permanently erases trials marked as
    ''' deleted. The refresh runs whether packing completed, was declined at the prompt, timed out
    ''' or was cancelled.
    ''' </summary>
    Private Sub PackTrialsToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PackTrialsToolStripButton.Click
        SetControlsOff()
        Try
            PackTrials()
            RefreshTrialList()
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    Private Sub LiveRateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LiveRateButton.Click
        Try
            ' Rate 0 is reported as "Live" and 1 as "Fast" by GetUploadRate. Reading the rate back
            ' afterwards updates RateStatusLabel from the device rather than from the value
            ' requested.
            SetUploadRate(0)
            GetUploadRate()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub FastRateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FastRateButton.Click
        Try
            SetUploadRate(1)
            GetUploadRate()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GetRateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetRateButton.Click
        Try
            GetUploadRate()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub UploadCancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadCancelButton.Click
        Try
            ' Only sets flags and the cancelled panel state; the wait loop in UploadRecords, still
            ' running under DoEvents, sees them and sends the stop command.
            CancelUpload()
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub PackOKButton_Click(sender As Object, e As EventArgs) Handles PackOKButton.Click

        Try
            ' Returns the pack panel to its idle state 0 once the user acknowledges the result.
            SetPackState(0)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' PackTrials starts this timer after a successful pack; its single tick resets the panel as
    ''' the OK button would.
    ''' </summary>
    Private Sub PackCompleteTimer_Tick(sender As Object, e As EventArgs) Handles PackCompleteTimer.Tick
        Try
            PackCompleteTimer.Stop()
            SetPackState(0)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub PackCancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PackCancelButton.Click
        Try
            ' The confirmation defaults to No. On Yes, PackTrials' loop sees complete plus cancel
            ' on its next pass, sends SetPack 0 and shows "Cancelled!".
            If MessageBox.Show("Canceling the Packing function may cause loss of data and should" & vbCrLf & _
                "only be done if an error is determined to have occurred." & vbCrLf & vbCrLf & _
                "Are you sure you want to cancel?", _
                "Packing Cancel Warning", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Exclamation, _
                MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then

                Return
            End If
            packResponseComplete = True
            packResponseCancel = True
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Wired to MouseEnter, so merely hovering over the pack cancel button moves keyboard focus to
    ''' it.
    ''' </summary>
    Private Sub PackCancelButton_GotFocus(sender As Object, e As EventArgs) Handles PackCancelButton.MouseEnter
        Try
            PackCancelButton.Focus()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' UploadReceiveTimer restarts this timer on every line received, so a tick means no line
    ''' arrived for a whole interval. If receiving had begun (state 4) the upload ends as a size
    ''' error (state 8); otherwise it ends as no data received (state 3).
    ''' </summary>
    Private Sub UploadTimeoutTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadTimeoutTimer.Tick
        Try
            UploadTimeoutTimer.Stop()
            uploadComplete = True
            If uploadState = 4 Then
                SetUploadState(8)
            Else
                SetUploadState(3)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub UploadOKButton_Click(sender As Object, e As EventArgs) Handles UploadOKButton.Click
        Try
            ' Acknowledging the result returns the upload panel to idle state 0.
            SetUploadState(0)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub RefreshContextMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshContextMenuItem.Click
        SetControlsOff()
        Try
            RefreshTrialList()
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    Private Sub PackContextMenuItem_Click(sender As Object, e As EventArgs) Handles PackContextMenuItem.Click
        SetControlsOff()
        Try
            PackTrials()
            RefreshTrialList()
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    Private Sub SelectAllContextMenuItem_Click(sender As Object, e As EventArgs) Handles SelectAllContextMenuItem.Click
        Try
            SelectAll()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SelectNoneContextMenuItem_Click(sender As Object, e As EventArgs) Handles SelectNoneContextMenuItem.Click
        Try
            SelectNone()
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Disables the toolstrip and the upload-rate group; the grid and its context menu stay
    ''' enabled.
    ''' </summary>
    Private Sub SetControlsOff()
        Try
            ToolStrip1.Enabled = False
            UploadRateGroupBox.Enabled = False
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub SetControlsOn()
        Try
            ToolStrip1.Enabled = True
            UploadRateGroupBox.Enabled = True
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub DeleteMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteMenuItem.Click
        SetControlsOff()
        Try
            DeleteTrials()
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    Private Sub UnDeleteMenuItem_Click(sender As Object, e As EventArgs) Handles UnDeleteMenuItem.Click
        Dim rownum As Integer
        Dim dg As DataGridView

        SetControlsOff()

        Try
            dg = DataGridView
            For rownum = 0 To dg.Rows.Count - 1
                If dg.Rows(rownum).Selected = True Then
                    UnDeleteTrial(rownum)
                End If
            Next
            dg = Nothing
        Catch ex As Exception
            log.LogException(ex)
        End Try

        SetControlsOn()
    End Sub

    Private Sub UploadMenuItem_Click(sender As Object, e As EventArgs) Handles UploadMenuItem.Click
        SetControlsOff()
        Try
            UploadRecords()
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub
    Private Sub DeleteUploadedMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteUploadedMenuItem.Click
        SetControlsOff()
        Try
            DeleteUploadedRecords()
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the device. It reads the upload rate, remaining memory time and trial
    ''' count, then for each trial it selects it, reads its length and delete flag, and adds a row.
    ''' Any failure prompts the user, and declining jumps to retFunction, keeping whatever rows were
    ''' already added. The local trialLength hides the field of the same name, so refreshing never
    ''' disturbs the length used by an upload.
    ''' </summary>
    Private Sub RefreshTrialList()

        Dim response As New MessageDatum
        Dim trialdata As New MessageResponseDatum
        Dim trialnum As Integer
        Dim trialplace As Integer
        Dim trialLength As Integer
        Dim timeSpanStr As String
        Dim span As TimeSpan
        Dim secs As Single
        Dim isDeleted As Boolean

        Try
            trialdata = New MessageResponseDatum
            ' Rows are cleared before any device call, so an early exit leaves only the rows added
            ' in this pass.
            DataGridView.Rows.Clear()
            NumTrialsLabel.Text = "Number of stored trials: "

            '###Get the radar gun upload rate
            If Not GetUploadRate() Then
                If MessageBox.Show("Error in getting Upload Rate.", "Upload Error", _
                             MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Cancel Then

                    GoTo retFunction
                End If
            End If

            '###Get the amount of available memory in the radar gun
            If msg.SendMessage(trialdata, MsgCommandID.GetMemoryTime, 0) Then
                ' The reply is a count of seconds, shown as total minutes and seconds. For
                ' example, 3725 gives a span of 1 h 2 m 5 s, displayed as "62 m 05 s".
                span = TimeSpan.FromSeconds(trialdata.IntegerReturnValue)
                TimeRemainingLabel.Text = String.Format("{0:0} m {1:00} s", span.Hours * 60 + span.Minutes, span.Seconds)

            Else
                log.LogEvent("Message error in Upload.GetMemAvailable", LogType.Info)
                If MessageBox.Show("Error in getting Memory Available.", "Upload Error", _
                             MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Cancel Then

                    GoTo retFunction
                End If
            End If

            '###Get the number of stored trials in the radar gun
            If msg.SendMessage(trialdata, MsgCommandID.GetNumTrials, 0) Then
                ' If this message fails and the user picks OK, trialCount keeps its value from the
                ' previous refresh and the row loop below uses it.
                trialCount = trialdata.IntegerReturnValue
                NumTrialsLabel.Text &= trialCount
            Else
                log.LogEvent("Message error in Upload.GetNumTrials", LogType.Info)
                If MessageBox.Show("Error in Getting Number of Trials.", "Upload Error", _
                             MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Cancel Then

                    GoTo retFunction
                End If
            End If

            '###Stop here if there are no stored trials
            If trialCount = 0 Then

                MessageBox.Show("No Trials are stored in the Radar Gun.", "Upload Data", _
                                             MessageBoxButtons.OK, MessageBoxIcon.Information)
                GoTo retFunction
            End If
            '###Stop here if there is an erroneous stored trial count reported
            '###from the radar gun.  This condition has been seen and is unknown what
            '###may have caused it.  It may be corrected after a power cycle an gun.  
            If trialCount > 65535 Then
                MessageBox.Show("Error in Trial Count from Radar Gun.", "Upload Error", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)

                GoTo retFunction
            End If

            '###populate the grid with the trial location and length.
            With DataGridView
                For trialnum = 1 To trialCount
                    ' These defaults are what a row shows when a message fails and the user
                    ' continues: length 0 displays as "00:00.000" and the row is not marked
                    ' deleted.
                    trialplace = -9999
                    trialLength = 0
                    isDeleted = False
                    ' SetSelectedTrial replies with the trial number it selected; any other value
                    ' is reported, but the user may continue.
                    If msg.SendMessage(trialdata, MsgCommandID.SetSelectedTrial, trialnum) Then
                        trialplace = trialdata.IntegerReturnValue
                        If trialplace <> trialnum Then
                            log.LogEvent("Return error in Upload.SetSelectedTrial, Trial " & trialnum, LogType.Info)
                            If MessageBox.Show("Error when Selecting Trial " & trialnum & "." & vbCrLf & vbCrLf & _
                                                 "Return Value = " & trialplace & "." & "   Continue?", _
                                                 "Upload Refresh Error", _
                                                 MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                                GoTo retFunction
                            End If
                        End If
                    Else
                        log.LogEvent("Message error in Upload.SetSelectedTrial, Trial " & trialnum, LogType.Info)
                        If MessageBox.Show("Message Error in Selecting Trial " & trialnum & ".  Continue?", _
                                             "Upload Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                            GoTo retFunction
                        End If
                    End If

                    ' GetTrialLength and GetDeleteStatus act on the currently selected trial, so
                    ' they must follow SetSelectedTrial for the same trial number.
                    If msg.SendMessage(trialdata, MsgCommandID.GetTrialLength, 0) Then
                        trialLength = trialdata.IntegerReturnValue
                    Else
                        log.LogEvent("Message error in Upload.GetTrialLength, Trial " & trialnum, LogType.Info)
                        If MessageBox.Show("Error in Getting Length of Trial " & trialnum & ".  Continue?", _
                                             "Upload Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                            GoTo retFunction
                        End If
                    End If

                    If msg.SendMessage(trialdata, MsgCommandID.GetDeleteStatus, 0) Then
                        ' Any non-zero reply counts as deleted.
                        isDeleted = trialdata.IntegerReturnValue <> 0
                    Else
                        log.LogEvent("Message error in Upload.GetDeleteStatus, Trial " & trialnum, LogType.Info)
                        If MessageBox.Show("Error in Getting Delete Status of Trial " & trialnum & ".  Continue?", _
                                             "Upload Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                            GoTo retFunction
                        End If
                    End If

                    ' The length is a sample count and the configured gun rate is samples per
                    ' second. For example, 150000 samples at 2000 gives 75 s; secs = 75 - 0 - 60 =
                    ' 15, shown as "01:15.000". A zero rate makes the value non-finite,
                    ' FromSeconds throws, and the refresh ends through the outer Catch.
                    span = TimeSpan.FromSeconds(trialLength * (1 / mainForm.Config.ATSIIGunRate))
                    secs = span.TotalSeconds - span.Hours * 3600 - span.Minutes * 60
                    timeSpanStr = String.Format("{0:00}:{1:00.000}", span.Hours * 60 + span.Minutes, secs)
                    ' Columns by index: 0 check box, 1 name, 2 duration, 3 uploaded flag, 4
                    ' deleted flag. UploadRecords reads index 4 as the deleted flag, while
                    ' RowDeleteMark writes the last column.
                    .Rows.Add(False, "Gun Trial " & trialnum, timeSpanStr, False, isDeleted)
                    RowDeleteMark(.Rows.Count - 1, isDeleted)

                Next
            End With
        Catch ex As Exception
            log.LogException(ex)
        End Try
' Every early exit lands here so the grid repaints with whatever was built.
retFunction:
        DataGridView.Refresh()
    End Sub

    ''' <summary>
    ''' Grid row rownum is device trial rownum + 1. The trial is selected first and the device's
    ''' echo is checked, then SetDeleteStatus 1 is sent. The row is greyed only when the device
    ''' echoes 1, so the grid does not show a trial as deleted unless the device confirmed it.
    ''' </summary>
    Private Sub DeleteTrial(rownum As Integer)
        Dim trialdata As MessageResponseDatum

        Try
            trialdata = New MessageResponseDatum
            If msg.SendMessage(trialdata, MsgCommandID.SetSelectedTrial, rownum + 1) Then
                If trialdata.IntegerReturnValue <> rownum + 1 Then
                    log.LogEvent("Return error in Upload.SetSelectedTrial, Trial " & rownum + 1, LogType.Info)
                    If MessageBox.Show("Return Error in Selecting Trial " & rownum + 1 & ".  Continue?", _
                                         "Upload Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                        Return
                    End If
                End If
            Else
                log.LogEvent("Message error in Upload.SetSelectedTrial, Trial " & rownum + 1, LogType.Info)
                If MessageBox.Show("Error in Selecting Trial " & rownum + 1 & ".  Continue?", _
                                     "Upload Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                    Return
                End If
            End If

            With DataGridView
                If msg.SendMessage(trialdata, MsgCommandID.SetDeleteStatus, 1) Then
                    If trialdata.IntegerReturnValue <> 1 Then
                        log.LogEvent("Return error in Upload.DeleteTrial, Trial " & rownum + 1, LogType.Info)
                        MessageBox.Show("Return Error in Deleting Trial " & rownum + 1 & ".", _
                                             "Upload Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
                    Else
                        RowDeleteMark(rownum, True)
                    End If
                Else
                    log.LogEvent("Message error in Upload.DeleteTrial, Trial " & rownum + 1, LogType.Info)
                    MessageBox.Show("Error in Deleting Trial " & rownum + 1 & ".", _
                                         "Upload Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
                End If

            End With

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Mirrors DeleteTrial. It selects trial rownum + 1, sends SetDeleteStatus 0, and restores the
    ''' row's colour only when the device echoes 0.
    ''' </summary>
    Private Sub UnDeleteTrial(rownum As Integer)
        Dim trialdata As MessageResponseDatum

        Try
            trialdata = New MessageResponseDatum
            If msg.SendMessage(trialdata, MsgCommandID.SetSelectedTrial, rownum + 1) Then
                If trialdata.IntegerReturnValue <> rownum + 1 Then
                    log.LogEvent("Return error in Upload.SetSelectedTrial, Trial " & rownum + 1, LogType.Info)
                    If MessageBox.Show("Return Error in Selecting Trial " & rownum + 1 & ".  Continue?", _
                                         "UnDelete Trial", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                        Return
                    End If
                End If
            Else
                log.LogEvent("Message error in Upload.SetSelectedTrial, Trial " & rownum + 1, LogType.Info)
                If MessageBox.Show("Error in Selecting Trial " & rownum + 1 & ".  Continue?", _
                                     "UnDelete Trial", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                    Return
                End If
            End If

            With DataGridView
                If msg.SendMessage(trialdata, MsgCommandID.SetDeleteStatus, 0) Then
                    If trialdata.IntegerReturnValue <> 0 Then
                        log.LogEvent("Return error in Upload.UnDeleteTrial, Trial " & rownum + 1, LogType.Info)
                        MessageBox.Show("Return Error in UnDeleting Trial " & rownum + 1 & ".", _
                                             "Upload Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        RowDeleteMark(rownum, False)
                    End If
                Else
                    log.LogEvent("Message error in Upload.UnDeleteTrial, Trial " & rownum + 1, LogType.Info)
                    MessageBox.Show("Error in UnDeleting Trial " & rownum + 1 & ".", _
                                         "Upload Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Greys every cell and sets the last column True when marking a row deleted, or restores
    ''' ControlText and clears that column when unmarking. An out-of-range rownum throws inside the
    ''' Try and is only logged.
    ''' </summary>
    Private Sub RowDeleteMark(rownum As Integer, value As Boolean)
        Dim columnnum As Integer

        Try
            With DataGridView
                If value Then
                    For columnnum = 0 To .Columns.Count - 1
                        .Rows(rownum).Cells(columnnum).Style.ForeColor = Drawing.Color.Gray
                    Next
                    .Rows(rownum).Cells(.Columns.Count - 1).Value = True
                Else
                    For columnnum = 0 To .Columns.Count - 1
                        .Rows(rownum).Cells(columnnum).Style.ForeColor = Drawing.SystemColors.ControlText
                    Next
                    .Rows(rownum).Cells(.Columns.Count - 1).Value = False
                End If
            End With
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Packing is asynchronous on the device: SetPack 1 starts it, then PackResponseTimer polls
    ''' GetPackStatus while this method spins on packResponseComplete. The abort and cancel flags
    ''' then pick one of three endings: complete (state 2), timed out (state 4, SetPack 0) or
    ''' cancelled (SetPack 0, state 3).
    ''' </summary>
    Private Sub PackTrials()
        Dim trialdata As MessageResponseDatum
        Dim status As Integer

        Try
            If MessageBox.Show("Packing the trials will permanently erase trials" & vbCrLf & _
                "marked as deleted.  This may take a few minutes." & vbCrLf & vbCrLf & _
                "Are you sure you want to Pack the trials?", _
                "Packing Trials Warning", _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Exclamation, _
                MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then

                Return
            End If

            trialdata = New MessageResponseDatum
            ' State 0 stops both pack timers and clears every flag; state 1 then shows "Packing."
            ' and enables the panel so the cancel button can be used during the loop.
            SetPackState(0)
            SetPackState(1)
            If msg.SendMessage(trialdata, MsgCommandID.SetPack, 1) Then
                status = trialdata.IntegerReturnValue
            Else
                If logVerboseMode Then log.LogEvent("Message error in Upload.PackTrials.", LogType.Info)
                MessageBox.Show("Error in Packing Trial.", _
                                 "Upload Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            ' Stop then Start restarts the interval, so the first poll happens one full interval
            ' after SetPack is sent.
            PackResponseTimer.Stop()
            PackResponseTimer.Start()

            ' The loop pumps messages with DoEvents so that PackResponseTimer ticks and the cancel
            ' button, both on this UI thread, can run and set packResponseComplete. Without
            ' DoEvents the flag would never change.
            Do
                If packResponseComplete Then
                    If Not packResponseCancel Then
                        If Not packResponseAbort Then
                            SetPackState(2)
                            PackCompleteTimer.Start()
                        Else
                            SetPackState(4)
                            If msg.SendMessage(trialdata, MsgCommandID.SetPack, 0) Then
                                status = trialdata.IntegerReturnValue
                            Else
                                If logVerboseMode Then log.LogEvent("Message error in Upload.PackTrials.", LogType.Info)
                                MessageBox.Show("Error in Packing Trial.", _
                                                 "Upload Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End If
                    Else
                        If msg.SendMessage(trialdata, MsgCommandID.SetPack, 0) Then
                            status = trialdata.IntegerReturnValue
                        Else
                            If logVerboseMode Then log.LogEvent("Message error in Upload.PackTrials.", LogType.Info)
                            MessageBox.Show("Error in Packing Trial.", _
                                                 "Upload Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        SetPackState(3)
                    End If
                    Exit Do
                Else
                    My.Application.DoEvents()
                End If
            Loop


        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Each case sets packState, the three pack flags, the panel's labels and buttons, and reloads
    ''' packTryCount, so entering a state always leaves them consistent. Cases 2 to 4 stop
    ''' PackResponseTimer and set packResponseComplete, which ends the wait loop in PackTrials. Case
    ''' 1 does not start the timer; PackTrials does that after sending SetPack.
    ''' </summary>
    Private Sub SetPackState(state As Integer)
        Try
            Select Case state
                Case 0  '##First time initialization
                    PackResponseTimer.Stop()
                    PackCompleteTimer.Stop()
                    packState = 0
                    packResponseComplete = False
                    packResponseAbort = False
                    packResponseCancel = False
                    PackCountLabel.Text = 0
                    PackingLabel.Visible = False
                    PackCompleteLabel.Visible = False
                    PackOKButton.Enabled = False
                    PackCancelButton.Enabled = True
                    packTryCount = mainForm.Config.timerPackResponseTries
                    PackCountLabel.Text = 0
                    PackCountUnitsLabel.Text = "ms"
                    PackCompleteLabel.ForeColor = SystemColors.WindowText
                    PackStatusGroupBox.Enabled = False

                Case 1  '###Pack Clicked
                    packState = 1
                    PackStatusGroupBox.Enabled = True
                    packResponseComplete = False
                    packResponseAbort = False
                    packResponseCancel = False
                    PackingLabel.Visible = True
                    PackingLabel.Text = "Packing."
                    PackCompleteLabel.Visible = False
                    packTryCount = mainForm.Config.timerPackResponseTries

                Case 2  '##Pack complete
                    packState = 2
                    PackResponseTimer.Stop()
                    packResponseComplete = True
                    packResponseAbort = False
                    packResponseCancel = False
                    PackingLabel.Text = "Packing...."
                    PackCompleteLabel.Text = "Complete!"
                    PackCompleteLabel.Visible = True
                    PackOKButton.Enabled = True
                    PackCancelButton.Enabled = False
                    packTryCount = mainForm.Config.timerPackResponseTries

                Case 3  '##Pack cancelled
                    packState = 3
                    PackResponseTimer.Stop()
                    packResponseComplete = True
                    packResponseAbort = False
                    packResponseCancel = True
                    PackingLabel.Text = "Packing...."
                    PackCompleteLabel.ForeColor = Drawing.Color.Red
                    PackCompleteLabel.Text = "Cancelled!"
                    PackCompleteLabel.Visible = True
                    PackOKButton.Enabled = True
                    PackCancelButton.Enabled = False
                    packTryCount = mainForm.Config.timerPackResponseTries

                Case 4  '##Pack timed out
                    packState = 4
                    PackResponseTimer.Stop()
                    packResponseComplete = True
                    packResponseAbort = True
                    packResponseCancel = False
                    PackingLabel.Text = "Packing...."
                    PackCompleteLabel.ForeColor = Drawing.Color.Red
                    PackCompleteLabel.Text = "Timeout!"
                    PackCompleteLabel.Visible = True
                    PackOKButton.Enabled = True
                    PackCancelButton.Enabled = False
                    packTryCount = mainForm.Config.timerPackResponseTries
            End Select
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Sends SaveRecordToFlash and keeps the device's integer reply in status. A failed exchange is
    ''' logged only in verbose mode, but the error box always appears.
    ''' </summary>
    Private Sub SaveRecordToFlash()
        Dim trialdata As MessageResponseDatum
        Dim status As Integer

        Try
            trialdata = New MessageResponseDatum

            '###Save the gun stored trial to the gun's Flash memory.
            If msg.SendMessage(trialdata, MsgCommandID.SaveRecordToFlash, 0) Then
                status = trialdata.IntegerReturnValue
            Else
                If logVerboseMode Then log.LogEvent("Message error in Upload.SaveRecordToFlash", LogType.Info)
                MessageBox.Show("Error in Saving Record to Flash", _
                                 "Upload Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Each tick drains every line currently readable from the port into tempData, then appends
    ''' them to rawData and checks the count against trialLength. The timer stops itself first and
    ''' is restarted only while more data is expected, so ticks do not pile up while this one runs
    ''' or shows a message box.
    ''' </summary>
    Private Sub UploadReceiveTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadReceiveTimer.Tick
        Dim rcvfloat As Single
        Dim i As Integer
        Dim tempData(1023) As Single
        Dim line As String

        UploadReceiveTimer.Stop()

        '###Read the the serial input buffer untill empty.
        rcvcount = 0

        Try
            Do
                Try
                    ' Any exception from ReadLine, including a read timeout when the buffer holds
                    ' no complete line, ends the drain loop for this tick.
                    line = mainForm.SerialPort1.ReadLine()

                Catch ex As Exception         '###Valid for a timeout condition.
                    Exit Do
                End Try
                ' Restarting the timeout timer on every line means it measures silence since the
                ' last line, not the total upload time.
                UploadTimeoutTimer.Stop()
                UploadTimeoutTimer.Start()
                '###Convert the received string to a 4 byte float and store it.
                Try
                    ' Val reads the leading numeric text of the line as a Double, which is
                    ' narrowed to Single; text with no leading number gives 0.
                    rcvfloat = Val(line)
                Catch ex As Exception
                    log.LogException(ex)
                    rcvfloat = 0
                End Try

                tempData(rcvcount) = rcvfloat
                rcvcount += 1
                ' 1024 lines in a single tick fill tempData. The upload then ends as a size error
                ' (state 8, which stops both timers), and none of this tick's lines are copied
                ' into rawData.
                If rcvcount > tempData.Length - 1 Then
                    SetUploadState(2)
                    uploadComplete = True
                    SetUploadState(8)
                    Return
                End If
                ' The first line of the upload switches the panel from waiting to receiving. Once
                ' in state 4, a later timeout is reported as a size error instead of as no data.
                If Not receiveActive Then
                    receiveActive = True
                    SetUploadState(4)
                End If
            Loop

            ' Nothing received yet, so the panel shows "Waiting for data." and the tick re-arms.
            ' UploadTimeoutTimer, started by UploadRecords, keeps running and ends the wait with
            ' state 3 if nothing ever arrives.
            If Not receiveActive Then
                SetUploadState(2)
                UploadReceiveTimer.Start()
                Return
            End If

            '###Move the converted data to the global storage 
            '###incrementing the global storage by dataIncrement if necessary.
            Dim currLength As Integer
            ' One growth step is always enough, because a tick adds at most 1023 samples and the
            ' step is 8192. For example, length 8192 with currsample 8000 and rcvcount 300 needs
            ' 8300, so rawData grows to 16384 elements.
            currLength = rawData.Length
            If currLength < currsample + rcvcount Then

                ReDim Preserve rawData(currLength + dataSizeIncrement - 1)
            End If
            For i = 0 To rcvcount - 1
                rawData(currsample) = tempData(i)
                UploadProgressBar.Value = currsample
                Dim percentValue As Integer
                ' Percent is taken before currsample is incremented. For example, sample index
                ' 2500 of trialLength 10000 gives CInt(25.0) = 25.
                percentValue = CInt(currsample * 100 / trialLength)
                PercentCompleteLabel.Text = percentValue
                currsample += 1
            Next

            ' Exactly trialLength samples completes the upload (state 5 sets uploadComplete). More
            ' than that sets uploadSizeError and state 6, which also sets uploadAbort; fewer
            ' re-arms the timer for the next batch.
            If currsample = trialLength Then
                SetUploadState(5)
            ElseIf currsample > trialLength Then
                uploadSizeError = True
                SetUploadState(6)
            Else
                UploadReceiveTimer.Start()
            End If
        Catch ex As Exception
            ' Any other failure during a tick stops the upload through UploadError, which sets
            ' uploadComplete and uploadAbort and shows the error state.
            log.LogException(ex)
            MessageBox.Show("An error occurred during Uploading.  Uploading cancelled.", "Upload Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            UploadError()
        End Try

    End Sub

    ''' <summary>
    ''' Upload panel states: 0 idle, 1 begun, 2 waiting, 3 no data, 4 receiving, 5 complete, 6
    ''' receive error, 7 cancelled, 8 size error. Cases 2 and 4 only change labels, while the end
    ''' states stop both upload timers. Several cases also set a flag that UploadRecords reads after
    ''' its wait loop: 5 uploadComplete, 6 uploadAbort, 7 clears uploadAbort, 8 uploadSizeError, 3
    ''' uploadWaitForDataError.
    ''' </summary>
    Friend Sub SetUploadState(ByVal state As Integer)
        Try
            Select Case state
                Case 0  '##First time initialization
                    ' State 0 is also entered after each trial is processed, so the panel is idle
                    ' and disabled between uploads.
                    UploadReceiveTimer.Stop()
                    UploadTimeoutTimer.Stop()
                    UploadProgressBar.Value = 0
                    UploadNameLabel.Text = "Trial"
                    UploadNameLabel.Visible = False
                    PercentCompleteLabel.Text = 0
                    UploadProgressLabel.ForeColor = SystemColors.WindowText
                    UploadProgressLabel.Text = "Progress..."
                    UploadProgressLabel.Visible = False
                    PercentCompleteLabel.Visible = False
                    PercentMarkLabel.Visible = False

                    UploadStatusGroupBox.Enabled = False
                    UploadOKButton.Enabled = False
                    UploadCancelButton.Enabled = True
                    uploadState = 0

                Case 1  '###Upload Begun
                    UploadProgressBar.Value = 0
                    UploadNameLabel.Visible = True
                    UploadNameLabel.Text = "Trial"
                    PercentCompleteLabel.Text = 0
                    UploadProgressLabel.ForeColor = SystemColors.WindowText
                    UploadProgressLabel.Visible = True
                    UploadProgressLabel.Text = "Progress..."
                    PercentCompleteLabel.Visible = True
                    PercentMarkLabel.Visible = True
                    PercentCompleteLabel.Visible = True
                    PercentMarkLabel.Visible = True

                    UploadOKButton.Enabled = False
                    UploadCancelButton.Enabled = True
                    UploadStatusGroupBox.Enabled = True
                    uploadState = 1
                Case 2  '##Waiting for Data
                    UploadProgressLabel.Text = "Waiting for data."
                    PercentCompleteLabel.Visible = False
                    PercentMarkLabel.Visible = False
                    uploadState = 2

                Case 4  '##Receiving Data
                    UploadProgressLabel.Text = "Progress..."
                    PercentCompleteLabel.Visible = True
                    PercentMarkLabel.Visible = True
                    uploadState = 4

                Case 5  '###Upload Complete
                    UploadReceiveTimer.Stop()
                    UploadTimeoutTimer.Stop()
                    UploadOKButton.Enabled = True
                    UploadCancelButton.Enabled = False
                    uploadState = 5
                    uploadComplete = True

                Case 6  '###Receive Error
                    UploadReceiveTimer.Stop()
                    UploadTimeoutTimer.Stop()
                    PercentCompleteLabel.Visible = False
                    PercentMarkLabel.Visible = False
                    UploadProgressLabel.ForeColor = Drawing.Color.Red
                    UploadProgressLabel.Text = "Timeout."
                    UploadOKButton.Enabled = True
                    UploadCancelButton.Enabled = False
                    uploadState = 6
                    uploadAbort = True

                Case 7  '###Upload Cancelled
                    UploadReceiveTimer.Stop()
                    UploadTimeoutTimer.Stop()
                    uploadState = 7
                    ' Clearing uploadAbort keeps a cancel from being reported with the abort
                    ' prompt, which UploadRecords checks first.
                    uploadAbort = False
                    PercentCompleteLabel.Visible = False
                    PercentMarkLabel.Visible = False
                    UploadProgressLabel.ForeColor = Drawing.Color.Red
                    UploadProgressLabel.Text = "Cancelled."
                    UploadOKButton.Enabled = True
                    UploadCancelButton.Enabled = False

                Case 8  '###Upload Size Error
                    UploadReceiveTimer.Stop()
                    UploadTimeoutTimer.Stop()
                    PercentCompleteLabel.Visible = False
                    PercentMarkLabel.Visible = False
                    UploadProgressLabel.ForeColor = Drawing.Color.Red
                    UploadProgressLabel.Text = "Size Error."
                    UploadOKButton.Enabled = True
                    UploadCancelButton.Enabled = False
                    uploadState = 8
                    uploadSizeError = True

                Case 3  '###No Data Received
                    UploadReceiveTimer.Stop()
                    UploadTimeoutTimer.Stop()
                    PercentCompleteLabel.Visible = False
                    PercentMarkLabel.Visible = False
                    UploadProgressLabel.ForeColor = Drawing.Color.Red
                    UploadProgressLabel.Text = "No Data Received."
                    UploadOKButton.Enabled = True
                    UploadCancelButton.Enabled = False
                    uploadState = 3
                    uploadWaitForDataError = True

            End Select
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The timer stops itself on its first tick, so the initial refresh runs exactly once per Load.
    ''' </summary>
    Private Sub StartDelayTimer_Tick(sender As Object, e As EventArgs) Handles StartDelayTimer.Tick
        SetControlsOff()
        Try
            StartDelayTimer.Stop()
            RefreshTrialList()
        Catch ex As Exception
            log.LogException(ex)
        End Try
        SetControlsOn()
    End Sub

    Private Sub PackResponseTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PackResponseTimer.Tick
        Dim elapsedTime As Integer
        Dim elapsedTimeSec As Single
        Dim response As MessageResponseDatum

        Try
            PackResponseTimer.Stop()
            ' Elapsed time counts ticks so far times the interval. With 100 tries at 500 ms, the
            ' first tick (packTryCount 100) shows 500 ms. The third tick (packTryCount 98) shows
            ' 1500 ms, displayed as "1.50 sec".
            elapsedTime = (mainForm.Config.timerPackResponseTries - packTryCount + 1) * PackResponseTimer.Interval

            If elapsedTime > 999 Then
                elapsedTimeSec = elapsedTime / 1000.0
                PackCountLabel.Text = Format(elapsedTimeSec, "F2")
                ' Once switched to "sec", the units label stays that way until SetPackState resets
                ' it to "ms".
                PackCountUnitsLabel.Text = "sec"
            Else
                PackCountLabel.Text = elapsedTime
            End If

            response = New MessageResponseDatum
            ' With a budget of T, the first T - 1 ticks each poll GetPackStatus and the T-th tick
            ' sets complete plus abort, which PackTrials reports as a timeout.
            packTryCount -= 1
            If packTryCount > 0 Then
                If msg.SendMessage(response, MsgCommandID.GetPackStatus, 0) Then
                    ' A status of 0 means packing has finished. State 2 stops this timer and sets
                    ' packResponseComplete, so the loop in PackTrials ends with "Complete!".
                    If response.IntegerReturnValue = 0 Then
                        SetPackState(2)
                        Return
                    End If
                Else
                    If logVerboseMode Then log.LogEvent("Message error in Upload.PackResponseTimer.", LogType.Info)
                    MessageBox.Show("Error in Packing Response.", _
                                 "Upload Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    packResponseComplete = True
                    packResponseAbort = False
                    Return
                End If

                ' The label cycles through one to four dots on each poll, which shows the device
                ' is still being polled.
                If PackingLabel.Text = "Packing." Then
                    PackingLabel.Text = "Packing.."
                ElseIf PackingLabel.Text = "Packing.." Then
                    PackingLabel.Text = "Packing..."
                ElseIf PackingLabel.Text = "Packing..." Then
                    PackingLabel.Text = "Packing...."
                ElseIf PackingLabel.Text = "Packing...." Then
                    PackingLabel.Text = "Packing."
                End If

                ' The timer is re-armed only after a poll that reported packing still in progress.
                PackResponseTimer.Start()
            Else
                packResponseComplete = True
                packResponseAbort = True
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the device reports rate 0 ("Live") or 1 ("Fast"). A message failure,
    ''' any other value or an exception leaves the result False and the label "----". The result is
    ''' set by assigning to the function name, so the False from the first line stands unless a
    ''' valid rate is read.
    ''' </summary>
    Private Function GetUploadRate() As Boolean
        Dim response As String
        Dim data As MessageResponseDatum
        Dim rate As Integer

        GetUploadRate = False

        Try
            response = "----"
            data = New MessageResponseDatum
            If msg.SendMessage(data, MsgCommandID.GetUploadRate, 0) Then
                rate = data.IntegerReturnValue
                If rate = 0 Then
                    response = "Live"
                    GetUploadRate = True
                ElseIf rate = 1 Then
                    response = "Fast"
                    GetUploadRate = True
                Else
                    MessageBox.Show("Error in Upload Rate response.", "Upload Error", _
                                 MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If
            Else
                log.LogEvent("Message error in Upload.GetUploadRate", LogType.Info)
            End If
            RateStatusLabel.Text = response

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    ''' <summary>
    ''' Uploads every row that is checked and not marked deleted, in grid order. For each one it
    ''' selects the trial, reads its length and delete status, streams its samples through the
    ''' timers, and hands the trimmed rawData to mainForm.ProcessUploadData. Its two flags record
    ''' whether any checked, non-deleted row was found and whether any checked row was deleted; they
    ''' choose the message shown when nothing was uploaded.
    ''' </summary>
    Private Sub UploadRecords()
        Dim trialnum As Integer
        Dim dg As DataGridView
        Dim uploadIsDeleted As Boolean

        Try
            ' If a prompt's No returns early, this group is not re-enabled here; the caller's
            ' SetControlsOn re-enables it.
            UploadRateGroupBox.Enabled = False
            Dim trialdata As MessageResponseDatum
            trialdata = New MessageResponseDatum
            Dim invalidGridSelection As Boolean = False
            Dim deleteGridSelection As Boolean = False
            dg = DataGridView

            '### Process the trial only if it is selected in the Data Grid.

            For trialnum = 0 To dg.Rows.Count - 1

                '###Is this trial checked?
                If dg.Rows(trialnum).Cells(0).Value And dg.Rows(trialnum).Cells(4).Value Then
                    deleteGridSelection = True
                End If
                '###Is this trial checked and not deleted?
                If dg.Rows(trialnum).Cells(0).Value And Not dg.Rows(trialnum).Cells(4).Value Then
                    invalidGridSelection = True

                    '###Select the trial.
                    If msg.SendMessage(trialdata, MsgCommandID.SetSelectedTrial, trialnum + 1) Then
                        ' The device echoes the trial number it selected; a mismatch lets the user
                        ' continue or abandon the remaining rows.
                        If trialdata.IntegerReturnValue <> trialnum + 1 Then
                            log.LogEvent("Return error in Upload.SetSelectedTrial, Trial " & trialnum + 1, LogType.Info)
                            If MessageBox.Show("Return Error in Selecting Trial " & trialnum + 1 & ".  Continue?", _
                                                 "Upload Records", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                                Return
                            End If
                        End If
                    Else

                        log.LogEvent("Message error in Upload.SetSelectedTrial, Trial " & trialnum + 1, LogType.Info)

                        If MessageBox.Show("Error in Selecting Trial " & trialnum + 1 & ".  Continue?", _
                                             "Upload Records", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                            Return
                        End If

                    End If

                    '###Get Trial length.
                    If msg.SendMessage(trialdata, MsgCommandID.GetTrialLength, 0) Then

                        ' Sets the form-level trialLength that the receive tick compares against,
                        ' and sizes the progress bar to it.
                        trialLength = trialdata.IntegerReturnValue
                        UploadProgressBar.Maximum = trialLength
                    Else
                        log.LogEvent("Message error in Upload.GetTrialLength, Trial " & trialnum + 1, LogType.Info)
                        If MessageBox.Show("Error in Getting Length of Trial " & trialnum + 1 & ".  Continue?", _
                                             "Upload Records", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                            Return
                        End If

                    End If

                    '###Get deleted trial status.
                    If msg.SendMessage(trialdata, MsgCommandID.GetDeleteStatus, 0) Then
                        ' The delete status is read again from the device because the grid's
                        ' column 4 may be stale. The Integer reply converts to Boolean, with any
                        ' non-zero value meaning deleted.
                        uploadIsDeleted = trialdata.IntegerReturnValue
                    Else
                        log.LogEvent("Message error in Upload.GetDeleteStatus, Trial " & trialnum + 1, LogType.Info)
                        If MessageBox.Show("Error in Getting Delete Status of Trial " & trialnum + 1 & ".  Continue?", _
                                             "Upload Records", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                            Return
                        End If
                    End If
                    If Not uploadIsDeleted Then
                        '###Process the trial only if its length is a valid number. 
                        '#Avoids a Gun problem in which it may report data length of all zeros when count or
                        '#info messages are NOT properly Acked.

                        If trialLength <> 0 And trialLength <= 65535 Then
                            '###Begin the upload
                            BeginUpload()

                            '###Add the Gun's Trial name to the Upload Form
                            UploadNameLabel.Text = "Trial " & trialnum + 1
                            ' Both timers are running before SetUpload 1 is sent. That message's
                            ' reply is not checked; success or failure is judged only by what the
                            ' receive and timeout ticks observe.
                            UploadTimeoutTimer.Start()
                            UploadReceiveTimer.Start()
                            msg.SendMessage(trialdata, MsgCommandID.SetUpload, 1)

                            ' DoEvents lets the timer ticks and the cancel button run on this
                            ' thread. The loop exits as soon as uploadComplete is set; on a cancel
                            ' it first sends SetUpload 0 and expects a reply of 0, setting
                            ' uploadCancelError otherwise.
                            Do
                                If uploadComplete Then
                                    If Not uploadCancel Then
                                        Exit Do
                                    End If
                                    If msg.SendMessage(trialdata, MsgCommandID.SetUpload, 0) Then
                                        If trialdata.IntegerReturnValue <> 0 Then
                                            uploadCancelError = True
                                            log.LogEvent("Error in Upload Cancel Message response.", LogType.Info)
                                            MessageBox.Show("Error in Upload Cancel response.", _
                                                 "Upload Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        End If
                                    Else
                                        uploadCancelError = True
                                        log.LogEvent("Message error in Cancel UploadRecords.", LogType.Info)
                                        MessageBox.Show("Error in Cancel Upload.", _
                                                             "Upload Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    End If
                                    Exit Do
                                Else
                                    My.Application.DoEvents()
                                End If

                            Loop

                            ' The follow-ups are checked in order: abort, size error, cancel,
                            ' cancel error, no data. Yes falls through and processes the partial
                            ' data, No skips to the next row, and Cancel leaves the row loop.
                            ' Skipped rows do not reset the panel to state 0.
                            If uploadAbort Then
                                'stop the Radar Gun Upload with ACK 0
                                msg.SendMessage(trialdata, MsgCommandID.SetUpload, 0)

                                Dim answer As Windows.Forms.DialogResult = MessageBox.Show("Upload Aborted due to error.  Process available data anyway?", _
                                             "Upload Error", _
                                             MessageBoxButtons.YesNoCancel, _
                                             MessageBoxIcon.Question)
                                If answer = Windows.Forms.DialogResult.Cancel Then
                                    Exit For
                                ElseIf answer = Windows.Forms.DialogResult.No Then
                                    Continue For
                                End If
                            ElseIf uploadSizeError Then
                                'stop the Radar Gun Upload with ACK 0
                                msg.SendMessage(trialdata, MsgCommandID.SetUpload, 0)

                                Dim answer As Windows.Forms.DialogResult = MessageBox.Show("Size error during upload.  Process available data anyway?", _
                                             "Upload Error", _
                                             MessageBoxButtons.YesNoCancel, _
                                             MessageBoxIcon.Question)
                                If answer = Windows.Forms.DialogResult.Cancel Then
                                    Exit For
                                ElseIf answer = Windows.Forms.DialogResult.No Then
                                    Continue For
                                End If
                            ElseIf uploadCancel Then
                                Dim answer As Windows.Forms.DialogResult = MessageBox.Show("Upload Canceled.  Process available data anyway?", _
                                             "Upload Error", _
                                             MessageBoxButtons.YesNoCancel, _
                                             MessageBoxIcon.Question)
                                If answer = Windows.Forms.DialogResult.Cancel Then
                                    Exit For
                                ElseIf answer = Windows.Forms.DialogResult.No Then
                                    Continue For
                                End If
                            ElseIf uploadCancelError Then
                                msg.SendMessage(trialdata, MsgCommandID.SetUpload, 0)

                                Dim answer As Windows.Forms.DialogResult = MessageBox.Show("Error during Cancel Upload.  Process available data anyway?", _
                                             "Upload Error", _
                                             MessageBoxButtons.YesNoCancel, _
                                             MessageBoxIcon.Question)
                                If answer = Windows.Forms.DialogResult.Cancel Then
                                    Exit For
                                ElseIf answer = Windows.Forms.DialogResult.No Then
                                    Continue For
                                End If
                            ElseIf uploadWaitForDataError Then
                                msg.SendMessage(trialdata, MsgCommandID.SetUpload, 0)
                                ' With no data there is nothing to process: OK moves on to the
                                ' next row and Cancel stops the whole upload.
                                If MessageBox.Show("No Data Received.", "Upload Error", _
                                                     MessageBoxButtons.OKCancel, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Cancel Then
                                    Exit For
                                Else
                                    Continue For
                                End If
                            End If
                            '###Adjust the length of the stored data to the real number of samples stored.
                            If currsample < 1 Then
                                currsample = 1
                            End If
                            ReDim Preserve rawData(currsample - 1)

                            mainForm.ProcessUploadData(rawData)
                            ' Marking column 3 makes the row eligible for DeleteUploadedRecords.
                            dg.Rows(trialnum).Cells(3).Value = True
                            SetUploadState(0)
                        Else
                            MessageBox.Show("Trial " & trialnum + 1 & " has invalid length." & vbCrLf & _
                                "Uploading is not available.", _
                                "Upload Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        End If
                    Else
                        MessageBox.Show("Trial " & trialnum + 1 & " is deleted in Radar Gun." & vbCrLf & _
                                      "Uploading is not available.", _
                                      "Upload Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            Next
            ' This runs only when no checked, non-deleted row was found. It tells the user whether
            ' the checked rows were all deleted or nothing was checked.
            If Not invalidGridSelection Then
                If deleteGridSelection Then
                    MessageBox.Show("Deleted trials can not be Uploaded.", _
                      "Upload Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("No trials selected.", _
                      "Upload Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            dg = Nothing
            UploadRateGroupBox.Enabled = True
        Catch ex As Exception
            log.LogException(ex)

        End Try


    End Sub

    ''' <summary>
    ''' Resets every upload flag, currsample and receiveActive before each trial, so state from the
    ''' previous trial cannot end or misreport this one. ReDim without Preserve allocates a new
    ''' array, so the array already handed to ProcessUploadData is not overwritten.
    ''' </summary>
    Private Sub BeginUpload()

        Try

            currsample = 0
            uploadComplete = False
            uploadSizeError = False
            uploadCancel = False
            uploadCancelError = False
            uploadWaitForDataError = False
            uploadAbort = False
            receiveActive = False
            ReDim rawData(dataSizeIncrement - 1)

            ' Both buffers are discarded so stale bytes from earlier command exchanges or an
            ' earlier upload are not read as samples by the receive tick.
            mainForm.SerialPort1.DiscardOutBuffer()
            mainForm.SerialPort1.DiscardInBuffer()
            SetUploadState(1)
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    Private Sub CompleteUpload()

    End Sub

    ''' <summary>
    ''' Sets both flags the wait loop in UploadRecords needs to exit through its cancel path; state
    ''' 7 stops both upload timers so no further ticks change state.
    ''' </summary>
    Private Sub CancelUpload()
        Try
            uploadComplete = True
            uploadCancel = True
            SetUploadState(7)
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Used when a receive tick throws. It sets uploadComplete and uploadAbort so UploadRecords
    ''' stops waiting and offers to process the data received so far.
    ''' </summary>
    Private Sub UploadError()
        Try
            uploadComplete = True
            uploadAbort = True
            SetUploadState(6)
        Catch ex As Exception
            log.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The device echoes the rate it applied; a different value shows an error box. A failed
    ''' exchange is only logged, and callers follow with GetUploadRate, so the label shows what the
    ''' device actually reports.
    ''' </summary>
    Private Sub SetUploadRate(rate As Integer)
        Dim response As MessageResponseDatum

        Try
            response = New MessageResponseDatum
            If msg.SendMessage(response, MsgCommandID.SetUploadRate, rate) Then
                If response.IntegerReturnValue <> rate Then
                    log.LogEvent("Error in Upload.SetUploadRate response.", LogType.Info)
                    MessageBox.Show("Error in Set Upload Rate response.", "Upload Error", _
                                 MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                log.LogEvent("Message error in Upload.SetUploadRate", LogType.Info)
            End If
        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

End Class
