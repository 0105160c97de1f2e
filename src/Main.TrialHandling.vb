' Part of the Main form: status-label and menu handlers that open the setup menu or the comment
' dialog, the path that turns a recorded, uploaded, loaded or copied trial into a filled TrialData
' slot, and a circular buffer of error records. A trial slot is reserved with GetNextTrialData,
' then filled and processed, then registered with the Trials, Stats and Graph forms and the three
' trial combo boxes. If the user cancels or a load fails, the slot is handed back with
' DeleteLastTrialData, so the slot being dropped must still be the newest one. Error records live
' in errorData, which has errorNumErrors slots: errorOutPtr marks the oldest record, errorInPtr
' the newest, errorViewPtr the one shown, and an empty Text marks an unused slot. Every routine
' catches its own exceptions and logs them instead of passing them on.
Option Strict On
Option Explicit On
Option Infer Off

Imports Teroid.NeedleGauge
Imports System.IO
Imports Gigasoft.ProEssentials.Enums
Imports Gigasoft.ProEssentials
Imports System.Runtime.InteropServices

Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region " Load Setup Page Functions "

    ''' <summary>
    ''' Double-clicking the filter type label opens the setup menu with setupStartOption set to 5;
    ''' the save label below uses 3 and the menu item uses 0, and each sets the value before calling
    ''' LoadSetupOptionsMenu.
    ''' </summary>
    Private Sub FilterTypeStatusLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilterTypeStatusLabel.DoubleClick
        Try

            setupStartOption = 5
            LoadSetupOptionsMenu()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub SaveStatusLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveStatusLabel.DoubleClick
        Try

            setupStartOption = 3
            LoadSetupOptionsMenu()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub TrialCommentStatusLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrialCommentStatusLabel.DoubleClick
        Try

            ' Only a valid, in-use active trial gets the dialog. On OK the label shows the
            ' empty-comment text or the first line of the comment, prefixed with " Comment:  ".
            ' Any other result leaves the label as it was.
            If ActiveTrialValid() = False Then Exit Sub

            If TrialData(activeTrialIndex).inUse = True Then
                Dim tcd As New TrialCommentDialog(Me, activeTrialIndex, True)
                If tcd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    If TrialData(activeTrialIndex).trialComment = "" Then
                        TrialCommentStatusLabel.Text = statusStripCommentEmptyStr
                    Else
                        TrialCommentStatusLabel.Text = ProcessCommentFirstLine(" Comment:  " & TrialData(activeTrialIndex).trialComment)
                    End If
                End If
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub GoToSetupOptionsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoToSetupOptionsMenuItem.Click
        Try

            setupStartOption = 0
            LoadSetupOptionsMenu()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    Private Sub EmptyErrorsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EmptyErrorsMenuItem.Click
        Try

            ErrorEmptyRecords()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

#End Region

#Region " Trial Handling "

    ' ************************************************************************************************
    '
    ' LoadTrial 
    '
    ' adds trial data structure to graph and stats forms after all processing has been done on trial.
    '
    ' ************************************************************************************************
    Friend Sub LoadTrial(ByVal trialindex As Integer)
        Try

            ' A failed Trials.AddTrial is only logged; Stats, Graph and the combo boxes are still
            ' updated, so the trial is registered everywhere else regardless.
            If Trials.AddTrial(trialindex) = False Then log.LogEvent("Trials.AddTrial failed", LogType.SysErr)
            Stats.AddTrial(trialindex)
            Graph.AddTrial(trialindex)
            UpdateMenuComboBoxes(TrialData(trialindex))

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ' ************************************************************************************************
    '
    ' UpdateMenuComboBoxes
    '
    ' Adds file name strings to the select trial multiwidth combobox that appears as a submenu item on
    ' each form
    '
    ' ************************************************************************************************
    Private Sub UpdateMenuComboBoxes(ByRef trial As TrialDatum)
        Try

            ' Adjust widths of data display comboboxes to accomodate more characters
            AdjustComboBoxesSize()
            ' Names are appended, so a combo box's item position matches its trial index only
            ' while trials are registered in index order; UpdateComboboxesTrialName depends on
            ' that match because it indexes Items by trialindex.
            TrialsSelectComboBox.Items.Add(trial.fileName)
            EditGraphComboBox.Items.Add(trial.fileName)
            EditTableComboBox.Items.Add(trial.fileName)

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ' ************************************************************************************************
    '
    ' UpdateComboboxesTrialName
    '
    ' ************************************************************************************************
    Private Sub UpdateComboboxesTrialName(ByVal trialindex As Integer)
        Try

            ' Overwrites the shown name at position trialindex in all three boxes; an index past
            ' Items.Count throws and is only logged.
            TrialsSelectComboBox.Items(trialindex) = TrialData(trialindex).fileName
            EditGraphComboBox.Items(trialindex) = TrialData(trialindex).fileName
            EditTableComboBox.Items(trialindex) = TrialData(trialindex).fileName

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ' ************************************************************************************************
    '
    ' RecordData 
    '
    ' displays the record form as a modal form and removes the new trial data item again if the
    ' recording is not completed.
    '
    ' ************************************************************************************************
    Private Sub RecordData()
        Try

            Dim trialindex As Integer
            ' The slot is reserved before the form opens so that its index can be handed to
            ' RecordForm.
            trialindex = GetNextTrialData()

            ' free old record form
            If Record.IsDisposed = False Then
                Record.Close()
            End If

            Record = New RecordForm(Me, Config, trialindex)
            Record.RecordMode = RecordMode

            ' Any result other than OK, including Cancel or closing the window, hands the reserved
            ' slot back and skips ManageNewTrial entirely.
            If Record.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                DeleteLastTrialData()
                Exit Sub
            End If

            ' Trial record successful 
            ManageNewTrial(trialindex)

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ' ************************************************************************************************
    '
    ' UploadData
    '
    ' Shows the upload form as a modal form
    '
    ' ************************************************************************************************
    Private Sub UploadData()
        Try

            ' free old upload form
            If Upload.IsDisposed = False Then
                Upload.Close()
            End If

            Upload = New UploadForm(Me)
            Upload.ShowDialog()

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

    ' ************************************************************************************************
    '
    ' ManageNewTrial
    '
    ' All handling required after arrays have been setup and has been determined that a new record be
    ' added to the trial data array.
    '
    ' ************************************************************************************************
    Private Sub ManageNewTrial(ByVal trialindex As Integer)
        Try
            Dim selTrials() As Integer
            Dim saved As Boolean

            ' Stamps the new trial with the current configuration. Both dataTypeIndex and
            ' rawDataTypeIndex take Config.DataTypeIndex.
            TrialData(trialindex).inUse = True
            TrialData(trialindex).trialDate = Now
            TrialData(trialindex).displayUnitsIndex = Config.DisplayUnitsIndex
            TrialData(trialindex).dataTypeIndex = Config.DataTypeIndex
            TrialData(trialindex).filterTypeIndex = Config.FilterTypeIndex
            TrialData(trialindex).rawDataTypeIndex = Config.DataTypeIndex
            TrialData(trialindex).radarUnitsIndex = Config.RadarUnitsIndex
            ' + binds tighter than &, so trialindex 2 gives "Trial 3", and the full name is that
            ' text joined to latestDataDirectory with no extension.
            TrialData(trialindex).fileName = "Trial " & trialindex + 1
            TrialData(trialindex).fullFileName = Path.Combine(latestDataDirectory, "Trial " & trialindex + 1)

            ' Trial auto edit is enabled
            ' call trial edit form in modal mode.  This form will be displayed whether user chose data
            ' recording, following a load trial, or an upload command.  If form is cancelled, trial is
            ' aborted.
            If Config.RecordAutoEdit = True Then
                Dim trialeditform As New TrialGraphEditForm(Me, trialindex)
                If trialeditform.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    DeleteLastTrialData()
                    Exit Sub
                End If
            Else
                ' No Data handling occurs when trial edit is run.  Here we must run it ourselves.
                ProcessTrial(trialindex)
            End If

            ' inUse is set again after editing, before the comment dialog and registration; the
            ' comment dialog's result is ignored.
            TrialData(trialindex).inUse = True
            If Config.RecordAutoComment = True Then
                Dim tcd As New TrialCommentDialog(Me, trialindex, True)
                tcd.ShowDialog()
            End If

            ' Registers the trial in the same order as LoadTrial, but here the result of
            ' Trials.AddTrial is not checked.
            Trials.AddTrial(trialindex)
            Stats.AddTrial(trialindex)
            Graph.AddTrial(trialindex)
            UpdateMenuComboBoxes(TrialData(trialindex))

            ' save Trial as configured
            saved = False
            ' SaveOptionsIndex 1 or 2 is passed straight on as SaveTrials' third argument; any
            ' other value, 0 included, skips saving.
            Select Case Config.SaveOptionsIndex
                Case 1
                    If SaveTrials(0, trialindex, 1) Then saved = True
                Case 2
                    If SaveTrials(0, trialindex, 2) Then saved = True
            End Select
            ' The trial is marked changed when saving is off or did not succeed, and marked
            ' unchanged only after a successful save. For example, option 2 with SaveTrials
            ' returning False gives True.
            If Config.SaveOptionsIndex = 0 Or saved = False Then
                MarkTrialChanged(trialindex, True)
            Else
                MarkTrialChanged(trialindex, False)
            End If

            ' A one-element array makes the new trial the only selection before it becomes the
            ' active trial.
            selTrials = {trialindex}
            SelectTrial(selTrials)
            ActivateTrial(trialindex)

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

#End Region

#Region " Handle Trial Data "

    ' ************************************************************************************************
    '
    ' ProcessUploadData
    '
    ' ************************************************************************************************
    Friend Function ProcessUploadData(ByRef rawdata() As Single) As Boolean
        Try
            Dim trialindex As Integer
            Dim lim As Integer
            Dim i As Integer

            ' Reserves a slot and sizes its raw arrays to the upload length before the loop writes
            ' indices 0 to lim - 1.
            trialindex = GetNextTrialData()
            lim = rawdata.Length
            ResizeRawTrialData(lim, trialindex)

            For i = 0 To lim - 1
                TrialData(trialindex).rawSampleNum(i) = i
                ' Time is the sample index times the timePeriod the new slot holds; with
                ' timePeriod 0.01, sample 3 sits at 0.03. An empty upload leaves the arrays empty,
                ' and ManageNewTrial still runs.
                TrialData(trialindex).rawTimeLine(i) = (i) * TrialData(trialindex).timePeriod
                TrialData(trialindex).rawData(i) = rawdata(i)
            Next

            ManageNewTrial(trialindex)

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    ' ************************************************************************************************
    '
    ' ProcessTrial 
    '
    ' at end of load and record operation, and if trialedit flag is set
    '
    ' ************************************************************************************************
    Friend Sub ProcessTrial(ByVal trialindex As Integer)
        Try

            ' Runs MathClass processing on the trial with every one of its seven flags False.
            Dim procMath As New MathClass(Me)

            procMath.ProcessTrialData(TrialData(trialindex), False, False, False, False, False, False, False)

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

#End Region

#Region " Handle Error Records "

    ''' <summary>
    ''' Steps a buffer index forward with wrap-around: with 10 slots, 4 gives 5 and 9 gives 0.
    ''' </summary>
    Friend Function ErrorIncrementPtrCnt(ByVal ptrcount As Integer) As Integer
        Try
            Dim cnt As Integer

            cnt = ptrcount
            cnt = cnt + 1
            If cnt >= errorNumErrors Then cnt = 0
            ErrorIncrementPtrCnt = cnt

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    ''' <summary>
    ''' Steps an index back with wrap-around: with 10 slots, 5 gives 4, and 0 or any negative value
    ''' gives 9.
    ''' </summary>
    Friend Function ErrorDecrementPtrCnt(ByVal ptrcount As Integer) As Integer
        Try
            Dim cnt As Integer

            cnt = ptrcount
            If cnt <= 0 Then
                cnt = errorNumErrors - 1
            Else
                cnt = cnt - 1
            End If
            ErrorDecrementPtrCnt = cnt

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the slot for the next message. When the newest slot is still empty the buffer holds
    ''' nothing, so that slot is reused without moving. When advancing would land on errorOutPtr the
    ''' buffer is full, errorInPtr stays put and the newest slot is returned for reuse. For example,
    ''' with 10 slots, out 0 and in 9, the next slot would be 0, so 9 comes back.
    ''' </summary>
    Friend Function ErrorGetNextRecord() As Integer
        Try
            Dim nextptr As Integer

            '   If there are no records then return without incrementing pointer 
            If errorData(errorInPtr).Text = "" Then Return errorInPtr

            nextptr = errorInPtr
            nextptr = nextptr + 1
            If nextptr >= errorNumErrors Then nextptr = 0

            '   check to make sure there is room for new record
            If nextptr <> errorOutPtr Then
                errorInPtr = nextptr
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
        Return errorInPtr
    End Function

    Friend Function ErrorDeleteRecord(ByVal ptr As Integer) As Integer
        Try
            Dim i As Integer
            Dim workptr As Integer
            Dim suctr As Integer

            ' Deleting the oldest record clears it. If it was the only record the pointers stay
            ' together; otherwise errorOutPtr moves forward and the view follows it.
            If ptr = errorOutPtr Then
                '   If only one element in array then empty it, don't increment outptr
                errorData(ptr) = New ErrorDatum
                If errorOutPtr = errorInPtr Then
                    Return errorViewPtr
                Else
                    errorOutPtr = ErrorIncrementPtrCnt(errorOutPtr)
                    errorViewPtr = errorOutPtr
                    Return errorViewPtr
                End If
            End If

            ' Deleting the newest record clears it, moves errorInPtr back one slot and puts the
            ' view there.
            If ptr = errorInPtr Then
                errorData(ptr) = New ErrorDatum
                errorInPtr = ErrorDecrementPtrCnt(errorInPtr)
                errorViewPtr = errorInPtr
                Return errorViewPtr
            End If

            ' A middle record is removed by shifting each later record down one slot until
            ' errorInPtr is reached; that slot is then cleared and errorInPtr moves back one. For
            ' example, with out 2, in 5 and ptr 3: slot 4 moves to 3, slot 5 moves to 4, slot 5 is
            ' cleared and in becomes 4. errorViewPtr is left unchanged.
            workptr = ptr
            suctr = ptr
            For i = 0 To errorData.Length - 1
                suctr = ErrorIncrementPtrCnt(suctr)
                If suctr = errorInPtr Then
                    '   set in ptr to previous record
                    errorData(workptr) = errorData(suctr)
                    errorData(suctr) = New ErrorDatum
                    errorInPtr = workptr
                    Exit For
                End If
                errorData(workptr) = errorData(suctr)
                workptr = suctr
            Next

        Catch ex As Exception
            log.LogException(ex)
        End Try
        Return errorViewPtr
    End Function

    Friend Function ErrorIncrementViewPtr() As Integer
        Try
            Dim count As Integer

            ' With the pointers together there is at most one record, so the view is first snapped
            ' onto it.
            If errorOutPtr = errorInPtr Then
                '   If only one element in array then keep pointers together
                errorViewPtr = errorOutPtr
            End If

            count = errorViewPtr
            ' Moves forward to the next slot with text, wrapping around. The scan covers at most
            ' errorNumErrors steps, so with every slot empty the view ends back where it started.
            For i As Integer = 0 To errorNumErrors - 1
                count = count + 1
                If count >= errorNumErrors Then count = 0
                If errorData(count).Text <> "" Then Exit For
            Next
            errorViewPtr = count

        Catch ex As Exception
            log.LogException(ex)
        End Try
        Return errorViewPtr
    End Function

    Friend Function ErrorDecrementViewPtr() As Integer
        Try
            Dim count As Integer

            ' Mirrors ErrorIncrementViewPtr going backwards, snapping the view to the single
            ' record first when the pointers meet.
            If errorOutPtr = errorInPtr Then
                '   If only one element in array then keep pointers together
                errorViewPtr = errorOutPtr
            End If

            count = errorViewPtr
            For i As Integer = 0 To errorNumErrors - 1
                If count <= 0 Then
                    count = errorNumErrors - 1
                Else
                    count = count - 1
                End If
                If errorData(count).Text <> "" Then Exit For
            Next
            errorViewPtr = count

        Catch ex As Exception
            log.LogException(ex)
        End Try
        Return errorViewPtr
    End Function

    Friend Function ErrorGetNumMessages() As Integer
        ErrorGetNumMessages = 0
        Try
            Dim msgCtr As Integer
            Dim ptrctr As Integer
            Dim workop As Integer
            Dim workip As Integer

            msgCtr = 0
            ' Counts the records twice: once by scanning every slot for text, and once by walking
            ' from errorOutPtr to errorInPtr. The count is returned only when both agree; a
            ' mismatch is logged and the function returns 0.
            For q2 As Integer = 0 To ErrorData.Length - 1
                If (ErrorData(q2).Text) <> "" Then
                    msgCtr = msgCtr + 1
                End If
            Next

            workop = errorOutPtr
            workip = errorInPtr
            ptrctr = 0

            If workop = workip And ErrorData(workop).Text = "" Then
                ptrctr = 0
            ElseIf workop = workip And ErrorData(workop).Text <> "" Then
                ptrctr = 1
            Else
                ' Counts both ends of the walk. For example, with out 2 and in 5 the counter goes
                ' 2, 3, 4 and stops when the next slot is 5, giving 4 for slots 2 to 5.
                ptrctr = 1
                For q2 As Integer = 0 To ErrorData.Length - 1
                    ptrctr = ptrctr + 1
                    If ErrorIncrementPtrCnt(workop) = workip Then
                        Exit For
                    End If
                    workop = ErrorIncrementPtrCnt(workop)
                Next
            End If

            If msgCtr = ptrctr Then
                ErrorGetNumMessages = msgCtr
            Else
                log.LogEvent("Error Message Number Mismatch in GetNumErrorMessages.  MsgCnt = " & msgCtr & "  PtrCnt = " & ptrctr, LogType.SysErr)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    Friend Function ErrorGetMessageNum(ByVal ptr As Integer) As Integer
        ErrorGetMessageNum = 0
        Try
            Dim ptrctr As Integer
            Dim workop As Integer
            Dim workip As Integer

            workop = errorOutPtr
            workip = errorInPtr
            ptrctr = 0

            ' Returns the 1-based position of ptr counted from the oldest record. For example,
            ' with 10 slots, out 8 and ptr 1, the walk passes 9 and 0 and gives 4.
            If ptr = workop And ErrorData(workop).Text = "" Then
                '   Should never occur
                ErrorGetMessageNum = 0
            ElseIf ptr = workop And ErrorData(workop).Text <> "" Then
                '   Should be message #1
                ErrorGetMessageNum = 1
            Else
                ptrctr = 1
                ' If ptr is never reached, the loop stops after ErrorData.Length passes and
                ' returns that count plus one.
                For q2 As Integer = 0 To ErrorData.Length - 1
                    ptrctr = ptrctr + 1
                    If ErrorIncrementPtrCnt(workop) = ptr Then
                        Exit For
                    End If
                    workop = ErrorIncrementPtrCnt(workop)
                Next
                ErrorGetMessageNum = ptrctr
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    Friend Function ErrorNoRecords() As Boolean
        ErrorNoRecords = False
        Try

            ' Both the empty buffer and a one-record buffer have the pointers together; only the
            ' empty slot text tells the empty case apart.
            If errorInPtr = errorOutPtr And ErrorData(errorInPtr).Text = "" Then
                ErrorNoRecords = True
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Function

    Friend Function ErrorEmptyRecords() As Boolean
        Try

            ' Replaces every slot with a fresh ErrorDatum, resets all three pointers to 0 and
            ' errorMsgCount to 1, then passes 0 to MarkStatusLabel. The function returns True even
            ' when an exception was logged.
            For q3 As Integer = 0 To errorNumErrors - 1
                ErrorData(q3) = New ErrorDatum()
                errorInPtr = 0
                errorOutPtr = 0
                errorViewPtr = 0
                errorMsgCount = 1
            Next 'q3

            MarkStatusLabel(0)

        Catch ex As Exception
            log.LogException(ex)
        End Try
        Return True
    End Function

#End Region

#Region " Load Copied Data File "

    Private Sub LoadDataFile()
        Try

            Dim trialindex As Integer

            ' Several .rad files can be picked at once. DereferenceLinks False returns a picked
            ' shortcut file itself rather than its target.
            OpenFileDialog1.Title = "Load Data File"
            OpenFileDialog1.Multiselect = True
            OpenFileDialog1.FileName = "*.rad"
            OpenFileDialog1.InitialDirectory = latestDataDirectory
            OpenFileDialog1.DereferenceLinks = False
            OpenFileDialog1.Filter = "Data Files (*.rad)|*.rad|All Files (*.*)|*.*"
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim rawdatafile As String
                ' The remembered folder is taken from the first selected file.
                latestDataDirectory = Path.GetDirectoryName(OpenFileDialog1.FileName)
                For Each fil As String In OpenFileDialog1.FileNames
                    ' Each file gets its own slot. A failed LoadProcData hands back that slot and
                    ' logs the error, and the loop moves on to the next file.
                    trialindex = GetNextTrialData()
                    If LoadProcData(fil, trialindex) Then
                        ' A raw data file with the same base name is loaded only if it exists, so
                        ' "run1.rad" also pulls in "run1.rda".
                        rawdatafile = System.IO.Path.ChangeExtension(fil, "rda")
                        If My.Computer.FileSystem.FileExists(rawdatafile) Then LoadRawData(rawdatafile, trialindex)
                        TrialData(trialindex).inUse = True
                        TrialData(trialindex).fileName = System.IO.Path.GetFileNameWithoutExtension(fil)
                        TrialData(trialindex).fullFileName = fil
                        ' Converts the loaded data from the trial's stored display units to the
                        ' current configured ones before LoadTrial hands it to the forms.
                        TrialMath.TranslateDataUnits(TrialData(trialindex), 5, TrialData(trialindex).displayUnitsIndex, Config.DisplayUnitsIndex)
                        LoadTrial(trialindex)
                        ActivateTrial(trialindex)
                    Else
                        DeleteLastTrialData()
                        log.LogEvent("Error loading file in Main.LoadCopiedFile - Filename: " & fil, LogType.SysErr)
                    End If
                Next
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

#End Region

#Region " Import Copied Data File "

    Private Sub LoadFile(ByVal filename As String)
        Try
            Dim trialindex As Integer

            ' Same steps as one pass of LoadDataFile's loop, for a single given path; no dialog is
            ' shown and latestDataDirectory is not changed.
            trialindex = GetNextTrialData()
            If LoadProcData(filename, trialindex) Then
                Dim rawdatafile As String = System.IO.Path.ChangeExtension(filename, "rda")
                If My.Computer.FileSystem.FileExists(rawdatafile) Then LoadRawData(rawdatafile, trialindex)
                TrialData(trialindex).inUse = True
                TrialData(trialindex).fileName = System.IO.Path.GetFileNameWithoutExtension(filename)
                TrialData(trialindex).fullFileName = filename
                TrialMath.TranslateDataUnits(TrialData(trialindex), 5, TrialData(trialindex).displayUnitsIndex, Config.DisplayUnitsIndex)
                LoadTrial(trialindex)
                ActivateTrial(trialindex)
            Else
                DeleteLastTrialData()
                log.LogEvent("Error loading file in Main.LoadCopiedFile - Filename: " & filename, LogType.SysErr)
            End If

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

#End Region

#Region " Copy Trial from Data "

    Private Sub CopyTrialFromData(ByVal fromtrialindex As String)
        Try
            Dim trialindex As Integer

            ' The source index arrives as a string and goes through CInt; text that is not a
            ' number throws there and is only logged. The new slot takes the whole source element,
            ' including its names and inUse flag. It is then registered with LoadTrial, but it is
            ' not reprocessed or activated.
            trialindex = GetNextTrialData()
            TrialData(trialindex) = TrialData(CInt(fromtrialindex))
            LoadTrial(trialindex)

        Catch ex As Exception
            log.LogException(ex)
        End Try
    End Sub

#End Region

End Class
